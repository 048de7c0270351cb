<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PrnConfigFrm
    Inherits System.Windows.Forms.Form

    'Form은 Dispose를 재정의하여 구성 요소 목록을 정리합니다.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows Form 디자이너에 필요합니다.
    Private components As System.ComponentModel.IContainer

    '참고: 다음 프로시저는 Windows Form 디자이너에 필요합니다.
    '수정하려면 Windows Form 디자이너를 사용하십시오.  
    '코드 편집기를 사용하여 수정하지 마십시오.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ChtEnterCmd = New System.Windows.Forms.Button
        Me.ChtExitCmd = New System.Windows.Forms.Button
        Me.PrnEdNoCmd = New System.Windows.Forms.Button
        Me.PrnStNoCmd = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.Button3 = New System.Windows.Forms.Button
        Me.Button6 = New System.Windows.Forms.Button
        Me.Button7 = New System.Windows.Forms.Button
        Me.Button8 = New System.Windows.Forms.Button
        Me.ChtTitle0Cmd = New System.Windows.Forms.Button
        Me.ChtTitle1Cmd = New System.Windows.Forms.Button
        Me.ChtTitle2Cmd = New System.Windows.Forms.Button
        Me.ChtAll1Cmd = New System.Windows.Forms.Button
        Me.ChtAll0Cmd = New System.Windows.Forms.Button
        Me.ChtOpt12Opt = New System.Windows.Forms.Button
        Me.ChtOpt11Opt = New System.Windows.Forms.Button
        Me.ChtOpt10Opt = New System.Windows.Forms.Button
        Me.ChtOpt22Opt = New System.Windows.Forms.Button
        Me.ChtOpt21Opt = New System.Windows.Forms.Button
        Me.ChtOpt20Opt = New System.Windows.Forms.Button
        Me.ChtOpt32Opt = New System.Windows.Forms.Button
        Me.ChtOpt31Opt = New System.Windows.Forms.Button
        Me.ChtOpt30Opt = New System.Windows.Forms.Button
        Me.ChtStNoTxt = New System.Windows.Forms.TextBox
        Me.ChtEdNoTxt = New System.Windows.Forms.TextBox
        Me.ChtTitle5Cmd = New System.Windows.Forms.Button
        Me.ChtTitle4Cmd = New System.Windows.Forms.Button
        Me.ChtTitle3Cmd = New System.Windows.Forms.Button
        Me.Button4 = New System.Windows.Forms.Button
        Me.ChtChitCmd = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'ChtEnterCmd
        '
        Me.ChtEnterCmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ChtEnterCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ChtEnterCmd.Location = New System.Drawing.Point(80, 206)
        Me.ChtEnterCmd.Name = "ChtEnterCmd"
        Me.ChtEnterCmd.Size = New System.Drawing.Size(38, 22)
        Me.ChtEnterCmd.TabIndex = 1
        Me.ChtEnterCmd.Text = "확인"
        '
        'ChtExitCmd
        '
        Me.ChtExitCmd.BackColor = System.Drawing.Color.Silver
        Me.ChtExitCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ChtExitCmd.Location = New System.Drawing.Point(121, 206)
        Me.ChtExitCmd.Name = "ChtExitCmd"
        Me.ChtExitCmd.Size = New System.Drawing.Size(38, 22)
        Me.ChtExitCmd.TabIndex = 0
        Me.ChtExitCmd.Text = "취소"
        '
        'PrnEdNoCmd
        '
        Me.PrnEdNoCmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.PrnEdNoCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.PrnEdNoCmd.Location = New System.Drawing.Point(5, 93)
        Me.PrnEdNoCmd.Name = "PrnEdNoCmd"
        Me.PrnEdNoCmd.Size = New System.Drawing.Size(62, 21)
        Me.PrnEdNoCmd.TabIndex = 58
        Me.PrnEdNoCmd.Text = "종료위치"
        '
        'PrnStNoCmd
        '
        Me.PrnStNoCmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.PrnStNoCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.PrnStNoCmd.Location = New System.Drawing.Point(5, 71)
        Me.PrnStNoCmd.Name = "PrnStNoCmd"
        Me.PrnStNoCmd.Size = New System.Drawing.Size(62, 21)
        Me.PrnStNoCmd.TabIndex = 57
        Me.PrnStNoCmd.Text = "시작위치"
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Button2.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.Button2.Location = New System.Drawing.Point(5, 49)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(62, 21)
        Me.Button2.TabIndex = 56
        Me.Button2.Text = "인쇄방식"
        '
        'Button3
        '
        Me.Button3.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Button3.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.Button3.Location = New System.Drawing.Point(5, 5)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(62, 21)
        Me.Button3.TabIndex = 54
        Me.Button3.Text = "인쇄종류"
        '
        'Button6
        '
        Me.Button6.BackColor = System.Drawing.Color.Silver
        Me.Button6.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.Button6.Location = New System.Drawing.Point(5, 159)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(62, 21)
        Me.Button6.TabIndex = 61
        Me.Button6.Text = "옵션#03"
        '
        'Button7
        '
        Me.Button7.BackColor = System.Drawing.Color.Silver
        Me.Button7.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.Button7.Location = New System.Drawing.Point(5, 137)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(62, 21)
        Me.Button7.TabIndex = 60
        Me.Button7.Text = "옵션#02"
        '
        'Button8
        '
        Me.Button8.BackColor = System.Drawing.Color.Silver
        Me.Button8.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.Button8.Location = New System.Drawing.Point(5, 115)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(62, 21)
        Me.Button8.TabIndex = 59
        Me.Button8.Text = "옵션#01"
        '
        'ChtTitle0Cmd
        '
        Me.ChtTitle0Cmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ChtTitle0Cmd.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.ChtTitle0Cmd.Location = New System.Drawing.Point(68, 5)
        Me.ChtTitle0Cmd.Name = "ChtTitle0Cmd"
        Me.ChtTitle0Cmd.Size = New System.Drawing.Size(54, 21)
        Me.ChtTitle0Cmd.TabIndex = 62
        '
        'ChtTitle1Cmd
        '
        Me.ChtTitle1Cmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ChtTitle1Cmd.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.ChtTitle1Cmd.Location = New System.Drawing.Point(123, 5)
        Me.ChtTitle1Cmd.Name = "ChtTitle1Cmd"
        Me.ChtTitle1Cmd.Size = New System.Drawing.Size(54, 21)
        Me.ChtTitle1Cmd.TabIndex = 63
        '
        'ChtTitle2Cmd
        '
        Me.ChtTitle2Cmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ChtTitle2Cmd.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.ChtTitle2Cmd.Location = New System.Drawing.Point(178, 5)
        Me.ChtTitle2Cmd.Name = "ChtTitle2Cmd"
        Me.ChtTitle2Cmd.Size = New System.Drawing.Size(54, 21)
        Me.ChtTitle2Cmd.TabIndex = 64
        '
        'ChtAll1Cmd
        '
        Me.ChtAll1Cmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ChtAll1Cmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtAll1Cmd.Location = New System.Drawing.Point(123, 49)
        Me.ChtAll1Cmd.Name = "ChtAll1Cmd"
        Me.ChtAll1Cmd.Size = New System.Drawing.Size(54, 21)
        Me.ChtAll1Cmd.TabIndex = 66
        Me.ChtAll1Cmd.Text = "일부"
        '
        'ChtAll0Cmd
        '
        Me.ChtAll0Cmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ChtAll0Cmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtAll0Cmd.ForeColor = System.Drawing.Color.Black
        Me.ChtAll0Cmd.Location = New System.Drawing.Point(68, 49)
        Me.ChtAll0Cmd.Name = "ChtAll0Cmd"
        Me.ChtAll0Cmd.Size = New System.Drawing.Size(54, 21)
        Me.ChtAll0Cmd.TabIndex = 65
        Me.ChtAll0Cmd.Text = "전체"
        '
        'ChtOpt12Opt
        '
        Me.ChtOpt12Opt.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ChtOpt12Opt.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.ChtOpt12Opt.Location = New System.Drawing.Point(178, 115)
        Me.ChtOpt12Opt.Name = "ChtOpt12Opt"
        Me.ChtOpt12Opt.Size = New System.Drawing.Size(54, 21)
        Me.ChtOpt12Opt.TabIndex = 69
        '
        'ChtOpt11Opt
        '
        Me.ChtOpt11Opt.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ChtOpt11Opt.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.ChtOpt11Opt.Location = New System.Drawing.Point(123, 115)
        Me.ChtOpt11Opt.Name = "ChtOpt11Opt"
        Me.ChtOpt11Opt.Size = New System.Drawing.Size(54, 21)
        Me.ChtOpt11Opt.TabIndex = 68
        '
        'ChtOpt10Opt
        '
        Me.ChtOpt10Opt.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ChtOpt10Opt.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.ChtOpt10Opt.Location = New System.Drawing.Point(68, 115)
        Me.ChtOpt10Opt.Name = "ChtOpt10Opt"
        Me.ChtOpt10Opt.Size = New System.Drawing.Size(54, 21)
        Me.ChtOpt10Opt.TabIndex = 67
        '
        'ChtOpt22Opt
        '
        Me.ChtOpt22Opt.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ChtOpt22Opt.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.ChtOpt22Opt.Location = New System.Drawing.Point(178, 137)
        Me.ChtOpt22Opt.Name = "ChtOpt22Opt"
        Me.ChtOpt22Opt.Size = New System.Drawing.Size(54, 21)
        Me.ChtOpt22Opt.TabIndex = 72
        '
        'ChtOpt21Opt
        '
        Me.ChtOpt21Opt.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ChtOpt21Opt.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.ChtOpt21Opt.Location = New System.Drawing.Point(123, 137)
        Me.ChtOpt21Opt.Name = "ChtOpt21Opt"
        Me.ChtOpt21Opt.Size = New System.Drawing.Size(54, 21)
        Me.ChtOpt21Opt.TabIndex = 71
        '
        'ChtOpt20Opt
        '
        Me.ChtOpt20Opt.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ChtOpt20Opt.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.ChtOpt20Opt.Location = New System.Drawing.Point(68, 137)
        Me.ChtOpt20Opt.Name = "ChtOpt20Opt"
        Me.ChtOpt20Opt.Size = New System.Drawing.Size(54, 21)
        Me.ChtOpt20Opt.TabIndex = 70
        '
        'ChtOpt32Opt
        '
        Me.ChtOpt32Opt.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ChtOpt32Opt.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.ChtOpt32Opt.Location = New System.Drawing.Point(178, 159)
        Me.ChtOpt32Opt.Name = "ChtOpt32Opt"
        Me.ChtOpt32Opt.Size = New System.Drawing.Size(54, 21)
        Me.ChtOpt32Opt.TabIndex = 75
        '
        'ChtOpt31Opt
        '
        Me.ChtOpt31Opt.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ChtOpt31Opt.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.ChtOpt31Opt.Location = New System.Drawing.Point(123, 159)
        Me.ChtOpt31Opt.Name = "ChtOpt31Opt"
        Me.ChtOpt31Opt.Size = New System.Drawing.Size(54, 21)
        Me.ChtOpt31Opt.TabIndex = 74
        '
        'ChtOpt30Opt
        '
        Me.ChtOpt30Opt.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ChtOpt30Opt.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.ChtOpt30Opt.Location = New System.Drawing.Point(68, 159)
        Me.ChtOpt30Opt.Name = "ChtOpt30Opt"
        Me.ChtOpt30Opt.Size = New System.Drawing.Size(54, 21)
        Me.ChtOpt30Opt.TabIndex = 73
        '
        'ChtStNoTxt
        '
        Me.ChtStNoTxt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtStNoTxt.Location = New System.Drawing.Point(68, 71)
        Me.ChtStNoTxt.Name = "ChtStNoTxt"
        Me.ChtStNoTxt.Size = New System.Drawing.Size(164, 21)
        Me.ChtStNoTxt.TabIndex = 76
        '
        'ChtEdNoTxt
        '
        Me.ChtEdNoTxt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtEdNoTxt.Location = New System.Drawing.Point(68, 93)
        Me.ChtEdNoTxt.Name = "ChtEdNoTxt"
        Me.ChtEdNoTxt.Size = New System.Drawing.Size(164, 21)
        Me.ChtEdNoTxt.TabIndex = 77
        '
        'ChtTitle5Cmd
        '
        Me.ChtTitle5Cmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ChtTitle5Cmd.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.ChtTitle5Cmd.Location = New System.Drawing.Point(178, 27)
        Me.ChtTitle5Cmd.Name = "ChtTitle5Cmd"
        Me.ChtTitle5Cmd.Size = New System.Drawing.Size(54, 21)
        Me.ChtTitle5Cmd.TabIndex = 80
        '
        'ChtTitle4Cmd
        '
        Me.ChtTitle4Cmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ChtTitle4Cmd.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.ChtTitle4Cmd.Location = New System.Drawing.Point(123, 27)
        Me.ChtTitle4Cmd.Name = "ChtTitle4Cmd"
        Me.ChtTitle4Cmd.Size = New System.Drawing.Size(54, 21)
        Me.ChtTitle4Cmd.TabIndex = 79
        '
        'ChtTitle3Cmd
        '
        Me.ChtTitle3Cmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ChtTitle3Cmd.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.ChtTitle3Cmd.Location = New System.Drawing.Point(68, 27)
        Me.ChtTitle3Cmd.Name = "ChtTitle3Cmd"
        Me.ChtTitle3Cmd.Size = New System.Drawing.Size(54, 21)
        Me.ChtTitle3Cmd.TabIndex = 78
        '
        'Button4
        '
        Me.Button4.BackColor = System.Drawing.Color.Silver
        Me.Button4.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.Button4.Location = New System.Drawing.Point(5, 181)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(62, 21)
        Me.Button4.TabIndex = 81
        Me.Button4.Text = "기타옵션"
        '
        'ChtChitCmd
        '
        Me.ChtChitCmd.BackColor = System.Drawing.Color.Silver
        Me.ChtChitCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtChitCmd.Location = New System.Drawing.Point(68, 181)
        Me.ChtChitCmd.Name = "ChtChitCmd"
        Me.ChtChitCmd.Size = New System.Drawing.Size(164, 21)
        Me.ChtChitCmd.TabIndex = 82
        Me.ChtChitCmd.Text = "거래명세서 출력 옵션"
        '
        'PrnConfigFrm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(238, 235)
        Me.Controls.Add(Me.ChtChitCmd)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.ChtTitle5Cmd)
        Me.Controls.Add(Me.ChtTitle4Cmd)
        Me.Controls.Add(Me.ChtTitle3Cmd)
        Me.Controls.Add(Me.ChtEdNoTxt)
        Me.Controls.Add(Me.ChtStNoTxt)
        Me.Controls.Add(Me.ChtOpt32Opt)
        Me.Controls.Add(Me.ChtOpt31Opt)
        Me.Controls.Add(Me.ChtOpt30Opt)
        Me.Controls.Add(Me.ChtOpt22Opt)
        Me.Controls.Add(Me.ChtOpt21Opt)
        Me.Controls.Add(Me.ChtOpt20Opt)
        Me.Controls.Add(Me.ChtOpt12Opt)
        Me.Controls.Add(Me.ChtOpt11Opt)
        Me.Controls.Add(Me.ChtOpt10Opt)
        Me.Controls.Add(Me.ChtAll1Cmd)
        Me.Controls.Add(Me.ChtAll0Cmd)
        Me.Controls.Add(Me.ChtTitle2Cmd)
        Me.Controls.Add(Me.ChtTitle1Cmd)
        Me.Controls.Add(Me.ChtTitle0Cmd)
        Me.Controls.Add(Me.Button6)
        Me.Controls.Add(Me.Button7)
        Me.Controls.Add(Me.Button8)
        Me.Controls.Add(Me.PrnEdNoCmd)
        Me.Controls.Add(Me.PrnStNoCmd)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.ChtEnterCmd)
        Me.Controls.Add(Me.ChtExitCmd)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "PrnConfigFrm"
        Me.Text = "인쇄 조건 설정"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ChtEnterCmd As System.Windows.Forms.Button
    Friend WithEvents ChtExitCmd As System.Windows.Forms.Button
    Friend WithEvents PrnEdNoCmd As System.Windows.Forms.Button
    Friend WithEvents PrnStNoCmd As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents ChtTitle0Cmd As System.Windows.Forms.Button
    Friend WithEvents ChtTitle1Cmd As System.Windows.Forms.Button
    Friend WithEvents ChtTitle2Cmd As System.Windows.Forms.Button
    Friend WithEvents ChtAll1Cmd As System.Windows.Forms.Button
    Friend WithEvents ChtAll0Cmd As System.Windows.Forms.Button
    Friend WithEvents ChtOpt12Opt As System.Windows.Forms.Button
    Friend WithEvents ChtOpt11Opt As System.Windows.Forms.Button
    Friend WithEvents ChtOpt10Opt As System.Windows.Forms.Button
    Friend WithEvents ChtOpt22Opt As System.Windows.Forms.Button
    Friend WithEvents ChtOpt21Opt As System.Windows.Forms.Button
    Friend WithEvents ChtOpt20Opt As System.Windows.Forms.Button
    Friend WithEvents ChtOpt32Opt As System.Windows.Forms.Button
    Friend WithEvents ChtOpt31Opt As System.Windows.Forms.Button
    Friend WithEvents ChtOpt30Opt As System.Windows.Forms.Button
    Friend WithEvents ChtStNoTxt As System.Windows.Forms.TextBox
    Friend WithEvents ChtEdNoTxt As System.Windows.Forms.TextBox
    Friend WithEvents ChtTitle5Cmd As System.Windows.Forms.Button
    Friend WithEvents ChtTitle4Cmd As System.Windows.Forms.Button
    Friend WithEvents ChtTitle3Cmd As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents ChtChitCmd As System.Windows.Forms.Button
End Class
