<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GdsSeltFrm
    Inherits System.Windows.Forms.Form

    'Form은 Dispose를 재정의하여 구성 요소 목록을 정리합니다.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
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
        Me.ChtSetsFme = New System.Windows.Forms.Panel
        Me.SetMipHelpCmd = New System.Windows.Forms.Button
        Me.SetEdNo0Cmd = New System.Windows.Forms.Button
        Me.SetEdNo2Cmd = New System.Windows.Forms.Button
        Me.SetStNo2Cmd = New System.Windows.Forms.Button
        Me.SetEdNo1Cmd = New System.Windows.Forms.Button
        Me.SetStNo1Cmd = New System.Windows.Forms.Button
        Me.SetEdNo2Txt = New System.Windows.Forms.TextBox
        Me.SetStNo2Txt = New System.Windows.Forms.TextBox
        Me.SetGdsUseChk = New System.Windows.Forms.CheckBox
        Me.ChtEnterCmd = New System.Windows.Forms.Button
        Me.SetMipNotChk = New System.Windows.Forms.CheckBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.SetEdNo1Txt = New System.Windows.Forms.TextBox
        Me.SetEdNo0Txt = New System.Windows.Forms.TextBox
        Me.SetStNo1Txt = New System.Windows.Forms.TextBox
        Me.SetStNo0Txt = New System.Windows.Forms.TextBox
        Me.SetMipNameTxt = New System.Windows.Forms.TextBox
        Me.SetMipNoTxt = New System.Windows.Forms.TextBox
        Me.SetGdsBarTxt = New System.Windows.Forms.TextBox
        Me.SetGdsKygTxt = New System.Windows.Forms.TextBox
        Me.SetGdsNameTxt = New System.Windows.Forms.TextBox
        Me.SetSeekTxt = New System.Windows.Forms.TextBox
        Me.SetGdsBarCmd = New System.Windows.Forms.Button
        Me.SetGdsKygCmd = New System.Windows.Forms.Button
        Me.SetGdsNameCmd = New System.Windows.Forms.Button
        Me.SetSeekCmd = New System.Windows.Forms.Button
        Me.SetMipNoCmd = New System.Windows.Forms.Button
        Me.SetStNo0Cmd = New System.Windows.Forms.Button
        Me.ChtExitCmd = New System.Windows.Forms.Button
        Me.ChtSetsFme.SuspendLayout()
        Me.SuspendLayout()
        '
        'ChtSetsFme
        '
        Me.ChtSetsFme.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ChtSetsFme.Controls.Add(Me.SetMipHelpCmd)
        Me.ChtSetsFme.Controls.Add(Me.SetEdNo0Cmd)
        Me.ChtSetsFme.Controls.Add(Me.SetEdNo2Cmd)
        Me.ChtSetsFme.Controls.Add(Me.SetStNo2Cmd)
        Me.ChtSetsFme.Controls.Add(Me.SetEdNo1Cmd)
        Me.ChtSetsFme.Controls.Add(Me.SetStNo1Cmd)
        Me.ChtSetsFme.Controls.Add(Me.SetEdNo2Txt)
        Me.ChtSetsFme.Controls.Add(Me.SetStNo2Txt)
        Me.ChtSetsFme.Controls.Add(Me.SetGdsUseChk)
        Me.ChtSetsFme.Controls.Add(Me.ChtEnterCmd)
        Me.ChtSetsFme.Controls.Add(Me.SetMipNotChk)
        Me.ChtSetsFme.Controls.Add(Me.Label1)
        Me.ChtSetsFme.Controls.Add(Me.SetEdNo1Txt)
        Me.ChtSetsFme.Controls.Add(Me.SetEdNo0Txt)
        Me.ChtSetsFme.Controls.Add(Me.SetStNo1Txt)
        Me.ChtSetsFme.Controls.Add(Me.SetStNo0Txt)
        Me.ChtSetsFme.Controls.Add(Me.SetMipNameTxt)
        Me.ChtSetsFme.Controls.Add(Me.SetMipNoTxt)
        Me.ChtSetsFme.Controls.Add(Me.SetGdsBarTxt)
        Me.ChtSetsFme.Controls.Add(Me.SetGdsKygTxt)
        Me.ChtSetsFme.Controls.Add(Me.SetGdsNameTxt)
        Me.ChtSetsFme.Controls.Add(Me.SetSeekTxt)
        Me.ChtSetsFme.Controls.Add(Me.SetGdsBarCmd)
        Me.ChtSetsFme.Controls.Add(Me.SetGdsKygCmd)
        Me.ChtSetsFme.Controls.Add(Me.SetGdsNameCmd)
        Me.ChtSetsFme.Controls.Add(Me.SetSeekCmd)
        Me.ChtSetsFme.Controls.Add(Me.SetMipNoCmd)
        Me.ChtSetsFme.Controls.Add(Me.SetStNo0Cmd)
        Me.ChtSetsFme.Controls.Add(Me.ChtExitCmd)
        Me.ChtSetsFme.Location = New System.Drawing.Point(5, 5)
        Me.ChtSetsFme.Name = "ChtSetsFme"
        Me.ChtSetsFme.Size = New System.Drawing.Size(229, 190)
        '
        'SetMipHelpCmd
        '
        Me.SetMipHelpCmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.SetMipHelpCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.SetMipHelpCmd.Location = New System.Drawing.Point(40, 49)
        Me.SetMipHelpCmd.Name = "SetMipHelpCmd"
        Me.SetMipHelpCmd.Size = New System.Drawing.Size(13, 21)
        Me.SetMipHelpCmd.TabIndex = 67
        Me.SetMipHelpCmd.Text = "?"
        '
        'SetEdNo0Cmd
        '
        Me.SetEdNo0Cmd.BackColor = System.Drawing.Color.Silver
        Me.SetEdNo0Cmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.SetEdNo0Cmd.Location = New System.Drawing.Point(40, 27)
        Me.SetEdNo0Cmd.Name = "SetEdNo0Cmd"
        Me.SetEdNo0Cmd.Size = New System.Drawing.Size(13, 21)
        Me.SetEdNo0Cmd.TabIndex = 66
        Me.SetEdNo0Cmd.Text = "k"
        '
        'SetEdNo2Cmd
        '
        Me.SetEdNo2Cmd.BackColor = System.Drawing.Color.Silver
        Me.SetEdNo2Cmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.SetEdNo2Cmd.Location = New System.Drawing.Point(128, 27)
        Me.SetEdNo2Cmd.Name = "SetEdNo2Cmd"
        Me.SetEdNo2Cmd.Size = New System.Drawing.Size(13, 21)
        Me.SetEdNo2Cmd.TabIndex = 65
        Me.SetEdNo2Cmd.Text = "k"
        '
        'SetStNo2Cmd
        '
        Me.SetStNo2Cmd.BackColor = System.Drawing.Color.Silver
        Me.SetStNo2Cmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.SetStNo2Cmd.Location = New System.Drawing.Point(128, 5)
        Me.SetStNo2Cmd.Name = "SetStNo2Cmd"
        Me.SetStNo2Cmd.Size = New System.Drawing.Size(13, 21)
        Me.SetStNo2Cmd.TabIndex = 64
        Me.SetStNo2Cmd.Text = "k"
        '
        'SetEdNo1Cmd
        '
        Me.SetEdNo1Cmd.BackColor = System.Drawing.Color.Silver
        Me.SetEdNo1Cmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.SetEdNo1Cmd.Location = New System.Drawing.Point(84, 27)
        Me.SetEdNo1Cmd.Name = "SetEdNo1Cmd"
        Me.SetEdNo1Cmd.Size = New System.Drawing.Size(13, 21)
        Me.SetEdNo1Cmd.TabIndex = 63
        Me.SetEdNo1Cmd.Text = "k"
        '
        'SetStNo1Cmd
        '
        Me.SetStNo1Cmd.BackColor = System.Drawing.Color.Silver
        Me.SetStNo1Cmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.SetStNo1Cmd.Location = New System.Drawing.Point(84, 5)
        Me.SetStNo1Cmd.Name = "SetStNo1Cmd"
        Me.SetStNo1Cmd.Size = New System.Drawing.Size(13, 21)
        Me.SetStNo1Cmd.TabIndex = 62
        Me.SetStNo1Cmd.Text = "k"
        '
        'SetEdNo2Txt
        '
        Me.SetEdNo2Txt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.SetEdNo2Txt.Location = New System.Drawing.Point(143, 27)
        Me.SetEdNo2Txt.Name = "SetEdNo2Txt"
        Me.SetEdNo2Txt.Size = New System.Drawing.Size(36, 21)
        Me.SetEdNo2Txt.TabIndex = 42
        '
        'SetStNo2Txt
        '
        Me.SetStNo2Txt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.SetStNo2Txt.Location = New System.Drawing.Point(143, 5)
        Me.SetStNo2Txt.Name = "SetStNo2Txt"
        Me.SetStNo2Txt.Size = New System.Drawing.Size(36, 21)
        Me.SetStNo2Txt.TabIndex = 41
        '
        'SetGdsUseChk
        '
        Me.SetGdsUseChk.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.SetGdsUseChk.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.SetGdsUseChk.Location = New System.Drawing.Point(166, 117)
        Me.SetGdsUseChk.Name = "SetGdsUseChk"
        Me.SetGdsUseChk.Size = New System.Drawing.Size(56, 17)
        Me.SetGdsUseChk.TabIndex = 37
        Me.SetGdsUseChk.Text = "단품"
        '
        'ChtEnterCmd
        '
        Me.ChtEnterCmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ChtEnterCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtEnterCmd.Location = New System.Drawing.Point(78, 162)
        Me.ChtEnterCmd.Name = "ChtEnterCmd"
        Me.ChtEnterCmd.Size = New System.Drawing.Size(36, 20)
        Me.ChtEnterCmd.TabIndex = 35
        Me.ChtEnterCmd.Text = "확인"
        '
        'SetMipNotChk
        '
        Me.SetMipNotChk.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.SetMipNotChk.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.SetMipNotChk.Location = New System.Drawing.Point(187, 51)
        Me.SetMipNotChk.Name = "SetMipNotChk"
        Me.SetMipNotChk.Size = New System.Drawing.Size(35, 17)
        Me.SetMipNotChk.TabIndex = 33
        Me.SetMipNotChk.Text = "X"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(182, 6)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(11, 14)
        Me.Label1.Text = "~"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'SetEdNo1Txt
        '
        Me.SetEdNo1Txt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.SetEdNo1Txt.Location = New System.Drawing.Point(99, 27)
        Me.SetEdNo1Txt.Name = "SetEdNo1Txt"
        Me.SetEdNo1Txt.Size = New System.Drawing.Size(28, 21)
        Me.SetEdNo1Txt.TabIndex = 29
        '
        'SetEdNo0Txt
        '
        Me.SetEdNo0Txt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.SetEdNo0Txt.Location = New System.Drawing.Point(55, 27)
        Me.SetEdNo0Txt.Name = "SetEdNo0Txt"
        Me.SetEdNo0Txt.Size = New System.Drawing.Size(28, 21)
        Me.SetEdNo0Txt.TabIndex = 28
        '
        'SetStNo1Txt
        '
        Me.SetStNo1Txt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.SetStNo1Txt.Location = New System.Drawing.Point(99, 5)
        Me.SetStNo1Txt.Name = "SetStNo1Txt"
        Me.SetStNo1Txt.Size = New System.Drawing.Size(28, 21)
        Me.SetStNo1Txt.TabIndex = 26
        '
        'SetStNo0Txt
        '
        Me.SetStNo0Txt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.SetStNo0Txt.Location = New System.Drawing.Point(55, 5)
        Me.SetStNo0Txt.Name = "SetStNo0Txt"
        Me.SetStNo0Txt.Size = New System.Drawing.Size(28, 21)
        Me.SetStNo0Txt.TabIndex = 25
        '
        'SetMipNameTxt
        '
        Me.SetMipNameTxt.Enabled = False
        Me.SetMipNameTxt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.SetMipNameTxt.Location = New System.Drawing.Point(105, 49)
        Me.SetMipNameTxt.Name = "SetMipNameTxt"
        Me.SetMipNameTxt.Size = New System.Drawing.Size(119, 21)
        Me.SetMipNameTxt.TabIndex = 24
        '
        'SetMipNoTxt
        '
        Me.SetMipNoTxt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.SetMipNoTxt.Location = New System.Drawing.Point(55, 49)
        Me.SetMipNoTxt.Name = "SetMipNoTxt"
        Me.SetMipNoTxt.Size = New System.Drawing.Size(49, 21)
        Me.SetMipNoTxt.TabIndex = 23
        '
        'SetGdsBarTxt
        '
        Me.SetGdsBarTxt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.SetGdsBarTxt.Location = New System.Drawing.Point(55, 137)
        Me.SetGdsBarTxt.Name = "SetGdsBarTxt"
        Me.SetGdsBarTxt.Size = New System.Drawing.Size(169, 21)
        Me.SetGdsBarTxt.TabIndex = 22
        '
        'SetGdsKygTxt
        '
        Me.SetGdsKygTxt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.SetGdsKygTxt.Location = New System.Drawing.Point(55, 115)
        Me.SetGdsKygTxt.Name = "SetGdsKygTxt"
        Me.SetGdsKygTxt.Size = New System.Drawing.Size(169, 21)
        Me.SetGdsKygTxt.TabIndex = 21
        '
        'SetGdsNameTxt
        '
        Me.SetGdsNameTxt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.SetGdsNameTxt.Location = New System.Drawing.Point(55, 93)
        Me.SetGdsNameTxt.Name = "SetGdsNameTxt"
        Me.SetGdsNameTxt.Size = New System.Drawing.Size(169, 21)
        Me.SetGdsNameTxt.TabIndex = 20
        '
        'SetSeekTxt
        '
        Me.SetSeekTxt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.SetSeekTxt.Location = New System.Drawing.Point(55, 71)
        Me.SetSeekTxt.Name = "SetSeekTxt"
        Me.SetSeekTxt.Size = New System.Drawing.Size(169, 21)
        Me.SetSeekTxt.TabIndex = 0
        '
        'SetGdsBarCmd
        '
        Me.SetGdsBarCmd.BackColor = System.Drawing.Color.Silver
        Me.SetGdsBarCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.SetGdsBarCmd.Location = New System.Drawing.Point(5, 137)
        Me.SetGdsBarCmd.Name = "SetGdsBarCmd"
        Me.SetGdsBarCmd.Size = New System.Drawing.Size(48, 21)
        Me.SetGdsBarCmd.TabIndex = 17
        Me.SetGdsBarCmd.Text = "바코드"
        '
        'SetGdsKygCmd
        '
        Me.SetGdsKygCmd.BackColor = System.Drawing.Color.Silver
        Me.SetGdsKygCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.SetGdsKygCmd.Location = New System.Drawing.Point(5, 115)
        Me.SetGdsKygCmd.Name = "SetGdsKygCmd"
        Me.SetGdsKygCmd.Size = New System.Drawing.Size(48, 21)
        Me.SetGdsKygCmd.TabIndex = 16
        Me.SetGdsKygCmd.Text = "규격"
        '
        'SetGdsNameCmd
        '
        Me.SetGdsNameCmd.BackColor = System.Drawing.Color.Silver
        Me.SetGdsNameCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.SetGdsNameCmd.Location = New System.Drawing.Point(5, 93)
        Me.SetGdsNameCmd.Name = "SetGdsNameCmd"
        Me.SetGdsNameCmd.Size = New System.Drawing.Size(48, 21)
        Me.SetGdsNameCmd.TabIndex = 15
        Me.SetGdsNameCmd.Text = "상품명"
        '
        'SetSeekCmd
        '
        Me.SetSeekCmd.BackColor = System.Drawing.Color.Silver
        Me.SetSeekCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.SetSeekCmd.Location = New System.Drawing.Point(5, 71)
        Me.SetSeekCmd.Name = "SetSeekCmd"
        Me.SetSeekCmd.Size = New System.Drawing.Size(48, 21)
        Me.SetSeekCmd.TabIndex = 14
        Me.SetSeekCmd.Text = "검색"
        '
        'SetMipNoCmd
        '
        Me.SetMipNoCmd.BackColor = System.Drawing.Color.Silver
        Me.SetMipNoCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.SetMipNoCmd.Location = New System.Drawing.Point(5, 49)
        Me.SetMipNoCmd.Name = "SetMipNoCmd"
        Me.SetMipNoCmd.Size = New System.Drawing.Size(34, 21)
        Me.SetMipNoCmd.TabIndex = 13
        Me.SetMipNoCmd.Text = "매입"
        '
        'SetStNo0Cmd
        '
        Me.SetStNo0Cmd.BackColor = System.Drawing.Color.Silver
        Me.SetStNo0Cmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.SetStNo0Cmd.Location = New System.Drawing.Point(5, 5)
        Me.SetStNo0Cmd.Name = "SetStNo0Cmd"
        Me.SetStNo0Cmd.Size = New System.Drawing.Size(48, 21)
        Me.SetStNo0Cmd.TabIndex = 12
        Me.SetStNo0Cmd.Text = "범위"
        '
        'ChtExitCmd
        '
        Me.ChtExitCmd.BackColor = System.Drawing.Color.Silver
        Me.ChtExitCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtExitCmd.Location = New System.Drawing.Point(118, 162)
        Me.ChtExitCmd.Name = "ChtExitCmd"
        Me.ChtExitCmd.Size = New System.Drawing.Size(36, 20)
        Me.ChtExitCmd.TabIndex = 7
        Me.ChtExitCmd.Text = "취소"
        '
        'GdsSeltFrm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(238, 199)
        Me.Controls.Add(Me.ChtSetsFme)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "GdsSeltFrm"
        Me.Text = "상품 조회 조건"
        Me.ChtSetsFme.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ChtSetsFme As System.Windows.Forms.Panel
    Friend WithEvents SetMipNotChk As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents SetEdNo1Txt As System.Windows.Forms.TextBox
    Friend WithEvents SetEdNo0Txt As System.Windows.Forms.TextBox
    Friend WithEvents SetStNo1Txt As System.Windows.Forms.TextBox
    Friend WithEvents SetStNo0Txt As System.Windows.Forms.TextBox
    Friend WithEvents SetMipNameTxt As System.Windows.Forms.TextBox
    Friend WithEvents SetMipNoTxt As System.Windows.Forms.TextBox
    Friend WithEvents SetGdsBarTxt As System.Windows.Forms.TextBox
    Friend WithEvents SetGdsKygTxt As System.Windows.Forms.TextBox
    Friend WithEvents SetGdsNameTxt As System.Windows.Forms.TextBox
    Friend WithEvents SetSeekTxt As System.Windows.Forms.TextBox
    Friend WithEvents SetGdsBarCmd As System.Windows.Forms.Button
    Friend WithEvents SetGdsKygCmd As System.Windows.Forms.Button
    Friend WithEvents SetGdsNameCmd As System.Windows.Forms.Button
    Friend WithEvents SetSeekCmd As System.Windows.Forms.Button
    Friend WithEvents SetMipNoCmd As System.Windows.Forms.Button
    Friend WithEvents SetStNo0Cmd As System.Windows.Forms.Button
    Friend WithEvents ChtExitCmd As System.Windows.Forms.Button
    Friend WithEvents ChtEnterCmd As System.Windows.Forms.Button
    Friend WithEvents SetGdsUseChk As System.Windows.Forms.CheckBox
    Friend WithEvents SetEdNo2Txt As System.Windows.Forms.TextBox
    Friend WithEvents SetStNo2Txt As System.Windows.Forms.TextBox
    Friend WithEvents SetEdNo0Cmd As System.Windows.Forms.Button
    Friend WithEvents SetEdNo2Cmd As System.Windows.Forms.Button
    Friend WithEvents SetStNo2Cmd As System.Windows.Forms.Button
    Friend WithEvents SetEdNo1Cmd As System.Windows.Forms.Button
    Friend WithEvents SetStNo1Cmd As System.Windows.Forms.Button
    Friend WithEvents SetMipHelpCmd As System.Windows.Forms.Button
End Class
