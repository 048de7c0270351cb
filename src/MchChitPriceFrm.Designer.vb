<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MchChitPriceFrm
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
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Label1 = New System.Windows.Forms.Label
        Me.MipPrs0Opt = New System.Windows.Forms.RadioButton
        Me.MipPrs5Opt = New System.Windows.Forms.RadioButton
        Me.MipPrs4Opt = New System.Windows.Forms.RadioButton
        Me.MipPrs3Opt = New System.Windows.Forms.RadioButton
        Me.MipPrs2Opt = New System.Windows.Forms.RadioButton
        Me.MipPrs1Opt = New System.Windows.Forms.RadioButton
        Me.MipTpsChk = New System.Windows.Forms.CheckBox
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.Label2 = New System.Windows.Forms.Label
        Me.MchPrs0Opt = New System.Windows.Forms.RadioButton
        Me.MchPrs8Opt = New System.Windows.Forms.RadioButton
        Me.MchPrs7Opt = New System.Windows.Forms.RadioButton
        Me.MchPrs6Opt = New System.Windows.Forms.RadioButton
        Me.MchPrs5Opt = New System.Windows.Forms.RadioButton
        Me.MchPrs4Opt = New System.Windows.Forms.RadioButton
        Me.MchPrs3Opt = New System.Windows.Forms.RadioButton
        Me.MchPrs2Opt = New System.Windows.Forms.RadioButton
        Me.MchPrs1Opt = New System.Windows.Forms.RadioButton
        Me.MchTpsChk = New System.Windows.Forms.CheckBox
        Me.ChtEnterCmd = New System.Windows.Forms.Button
        Me.ChtExitCmd = New System.Windows.Forms.Button
        Me.MipLastChk = New System.Windows.Forms.CheckBox
        Me.MchLastChk = New System.Windows.Forms.CheckBox
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Panel1.Controls.Add(Me.MipLastChk)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.MipPrs0Opt)
        Me.Panel1.Controls.Add(Me.MipPrs5Opt)
        Me.Panel1.Controls.Add(Me.MipPrs4Opt)
        Me.Panel1.Controls.Add(Me.MipPrs3Opt)
        Me.Panel1.Controls.Add(Me.MipPrs2Opt)
        Me.Panel1.Controls.Add(Me.MipPrs1Opt)
        Me.Panel1.Controls.Add(Me.MipTpsChk)
        Me.Panel1.Location = New System.Drawing.Point(5, 5)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(190, 82)
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label1.Location = New System.Drawing.Point(5, 5)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(179, 15)
        Me.Label1.Text = "매입전표 가격 선택"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'MipPrs0Opt
        '
        Me.MipPrs0Opt.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.MipPrs0Opt.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.MipPrs0Opt.Location = New System.Drawing.Point(127, 59)
        Me.MipPrs0Opt.Name = "MipPrs0Opt"
        Me.MipPrs0Opt.Size = New System.Drawing.Size(57, 16)
        Me.MipPrs0Opt.TabIndex = 15
        Me.MipPrs0Opt.Text = "없음"
        '
        'MipPrs5Opt
        '
        Me.MipPrs5Opt.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.MipPrs5Opt.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.MipPrs5Opt.Location = New System.Drawing.Point(66, 59)
        Me.MipPrs5Opt.Name = "MipPrs5Opt"
        Me.MipPrs5Opt.Size = New System.Drawing.Size(57, 16)
        Me.MipPrs5Opt.TabIndex = 14
        Me.MipPrs5Opt.Text = "지정B"
        '
        'MipPrs4Opt
        '
        Me.MipPrs4Opt.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.MipPrs4Opt.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.MipPrs4Opt.Location = New System.Drawing.Point(5, 59)
        Me.MipPrs4Opt.Name = "MipPrs4Opt"
        Me.MipPrs4Opt.Size = New System.Drawing.Size(57, 16)
        Me.MipPrs4Opt.TabIndex = 13
        Me.MipPrs4Opt.Text = "지정A"
        '
        'MipPrs3Opt
        '
        Me.MipPrs3Opt.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.MipPrs3Opt.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.MipPrs3Opt.Location = New System.Drawing.Point(127, 41)
        Me.MipPrs3Opt.Name = "MipPrs3Opt"
        Me.MipPrs3Opt.Size = New System.Drawing.Size(57, 16)
        Me.MipPrs3Opt.TabIndex = 3
        Me.MipPrs3Opt.Text = "매입C"
        '
        'MipPrs2Opt
        '
        Me.MipPrs2Opt.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.MipPrs2Opt.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.MipPrs2Opt.Location = New System.Drawing.Point(66, 41)
        Me.MipPrs2Opt.Name = "MipPrs2Opt"
        Me.MipPrs2Opt.Size = New System.Drawing.Size(57, 16)
        Me.MipPrs2Opt.TabIndex = 2
        Me.MipPrs2Opt.Text = "매입B"
        '
        'MipPrs1Opt
        '
        Me.MipPrs1Opt.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.MipPrs1Opt.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.MipPrs1Opt.Location = New System.Drawing.Point(5, 41)
        Me.MipPrs1Opt.Name = "MipPrs1Opt"
        Me.MipPrs1Opt.Size = New System.Drawing.Size(57, 16)
        Me.MipPrs1Opt.TabIndex = 1
        Me.MipPrs1Opt.Text = "매입A"
        '
        'MipTpsChk
        '
        Me.MipTpsChk.BackColor = System.Drawing.Color.Silver
        Me.MipTpsChk.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.MipTpsChk.Location = New System.Drawing.Point(5, 23)
        Me.MipTpsChk.Name = "MipTpsChk"
        Me.MipTpsChk.Size = New System.Drawing.Size(179, 15)
        Me.MipTpsChk.TabIndex = 0
        Me.MipTpsChk.Text = "지정가A우선"
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Panel2.Controls.Add(Me.MchLastChk)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.MchPrs0Opt)
        Me.Panel2.Controls.Add(Me.MchPrs8Opt)
        Me.Panel2.Controls.Add(Me.MchPrs7Opt)
        Me.Panel2.Controls.Add(Me.MchPrs6Opt)
        Me.Panel2.Controls.Add(Me.MchPrs5Opt)
        Me.Panel2.Controls.Add(Me.MchPrs4Opt)
        Me.Panel2.Controls.Add(Me.MchPrs3Opt)
        Me.Panel2.Controls.Add(Me.MchPrs2Opt)
        Me.Panel2.Controls.Add(Me.MchPrs1Opt)
        Me.Panel2.Controls.Add(Me.MchTpsChk)
        Me.Panel2.Location = New System.Drawing.Point(5, 91)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(190, 99)
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label2.Location = New System.Drawing.Point(5, 5)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(179, 15)
        Me.Label2.Text = "매출전표 가격 선택"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'MchPrs0Opt
        '
        Me.MchPrs0Opt.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.MchPrs0Opt.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.MchPrs0Opt.Location = New System.Drawing.Point(127, 77)
        Me.MchPrs0Opt.Name = "MchPrs0Opt"
        Me.MchPrs0Opt.Size = New System.Drawing.Size(57, 16)
        Me.MchPrs0Opt.TabIndex = 16
        Me.MchPrs0Opt.Text = "없음"
        '
        'MchPrs8Opt
        '
        Me.MchPrs8Opt.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.MchPrs8Opt.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.MchPrs8Opt.Location = New System.Drawing.Point(66, 77)
        Me.MchPrs8Opt.Name = "MchPrs8Opt"
        Me.MchPrs8Opt.Size = New System.Drawing.Size(57, 16)
        Me.MchPrs8Opt.TabIndex = 12
        Me.MchPrs8Opt.Text = "지정B"
        '
        'MchPrs7Opt
        '
        Me.MchPrs7Opt.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.MchPrs7Opt.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.MchPrs7Opt.Location = New System.Drawing.Point(5, 77)
        Me.MchPrs7Opt.Name = "MchPrs7Opt"
        Me.MchPrs7Opt.Size = New System.Drawing.Size(57, 16)
        Me.MchPrs7Opt.TabIndex = 11
        Me.MchPrs7Opt.Text = "지정A"
        '
        'MchPrs6Opt
        '
        Me.MchPrs6Opt.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.MchPrs6Opt.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.MchPrs6Opt.Location = New System.Drawing.Point(127, 59)
        Me.MchPrs6Opt.Name = "MchPrs6Opt"
        Me.MchPrs6Opt.Size = New System.Drawing.Size(57, 16)
        Me.MchPrs6Opt.TabIndex = 10
        Me.MchPrs6Opt.Text = "특판C"
        '
        'MchPrs5Opt
        '
        Me.MchPrs5Opt.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.MchPrs5Opt.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.MchPrs5Opt.Location = New System.Drawing.Point(66, 59)
        Me.MchPrs5Opt.Name = "MchPrs5Opt"
        Me.MchPrs5Opt.Size = New System.Drawing.Size(57, 16)
        Me.MchPrs5Opt.TabIndex = 9
        Me.MchPrs5Opt.Text = "특판B"
        '
        'MchPrs4Opt
        '
        Me.MchPrs4Opt.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.MchPrs4Opt.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.MchPrs4Opt.Location = New System.Drawing.Point(5, 59)
        Me.MchPrs4Opt.Name = "MchPrs4Opt"
        Me.MchPrs4Opt.Size = New System.Drawing.Size(57, 16)
        Me.MchPrs4Opt.TabIndex = 8
        Me.MchPrs4Opt.Text = "특판A"
        '
        'MchPrs3Opt
        '
        Me.MchPrs3Opt.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.MchPrs3Opt.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.MchPrs3Opt.Location = New System.Drawing.Point(127, 41)
        Me.MchPrs3Opt.Name = "MchPrs3Opt"
        Me.MchPrs3Opt.Size = New System.Drawing.Size(57, 16)
        Me.MchPrs3Opt.TabIndex = 7
        Me.MchPrs3Opt.Text = "판매C"
        '
        'MchPrs2Opt
        '
        Me.MchPrs2Opt.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.MchPrs2Opt.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.MchPrs2Opt.Location = New System.Drawing.Point(66, 41)
        Me.MchPrs2Opt.Name = "MchPrs2Opt"
        Me.MchPrs2Opt.Size = New System.Drawing.Size(57, 16)
        Me.MchPrs2Opt.TabIndex = 6
        Me.MchPrs2Opt.Text = "판매B"
        '
        'MchPrs1Opt
        '
        Me.MchPrs1Opt.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.MchPrs1Opt.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.MchPrs1Opt.Location = New System.Drawing.Point(5, 41)
        Me.MchPrs1Opt.Name = "MchPrs1Opt"
        Me.MchPrs1Opt.Size = New System.Drawing.Size(57, 16)
        Me.MchPrs1Opt.TabIndex = 5
        Me.MchPrs1Opt.Text = "판매A"
        '
        'MchTpsChk
        '
        Me.MchTpsChk.BackColor = System.Drawing.Color.Silver
        Me.MchTpsChk.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.MchTpsChk.Location = New System.Drawing.Point(5, 23)
        Me.MchTpsChk.Name = "MchTpsChk"
        Me.MchTpsChk.Size = New System.Drawing.Size(179, 15)
        Me.MchTpsChk.TabIndex = 4
        Me.MchTpsChk.Text = "지정가A우선"
        '
        'ChtEnterCmd
        '
        Me.ChtEnterCmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ChtEnterCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ChtEnterCmd.Location = New System.Drawing.Point(61, 194)
        Me.ChtEnterCmd.Name = "ChtEnterCmd"
        Me.ChtEnterCmd.Size = New System.Drawing.Size(38, 22)
        Me.ChtEnterCmd.TabIndex = 17
        Me.ChtEnterCmd.Text = "확인"
        '
        'ChtExitCmd
        '
        Me.ChtExitCmd.BackColor = System.Drawing.Color.Silver
        Me.ChtExitCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ChtExitCmd.Location = New System.Drawing.Point(102, 194)
        Me.ChtExitCmd.Name = "ChtExitCmd"
        Me.ChtExitCmd.Size = New System.Drawing.Size(38, 22)
        Me.ChtExitCmd.TabIndex = 16
        Me.ChtExitCmd.Text = "취소"
        '
        'MipLastChk
        '
        Me.MipLastChk.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.MipLastChk.Font = New System.Drawing.Font("Tahoma", 7.0!, System.Drawing.FontStyle.Regular)
        Me.MipLastChk.Location = New System.Drawing.Point(102, 24)
        Me.MipLastChk.Name = "MipLastChk"
        Me.MipLastChk.Size = New System.Drawing.Size(80, 13)
        Me.MipLastChk.TabIndex = 16
        Me.MipLastChk.Text = "최종가우선"
        '
        'MchLastChk
        '
        Me.MchLastChk.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.MchLastChk.Font = New System.Drawing.Font("Tahoma", 7.0!, System.Drawing.FontStyle.Regular)
        Me.MchLastChk.Location = New System.Drawing.Point(102, 24)
        Me.MchLastChk.Name = "MchLastChk"
        Me.MchLastChk.Size = New System.Drawing.Size(80, 13)
        Me.MchLastChk.TabIndex = 17
        Me.MchLastChk.Text = "최종가우선"
        '
        'MchChitPriceFrm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(200, 221)
        Me.Controls.Add(Me.ChtEnterCmd)
        Me.Controls.Add(Me.ChtExitCmd)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "MchChitPriceFrm"
        Me.Text = "전표 가격 선택"
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents MipPrs1Opt As System.Windows.Forms.RadioButton
    Friend WithEvents MipTpsChk As System.Windows.Forms.CheckBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents MipPrs0Opt As System.Windows.Forms.RadioButton
    Friend WithEvents MipPrs5Opt As System.Windows.Forms.RadioButton
    Friend WithEvents MipPrs4Opt As System.Windows.Forms.RadioButton
    Friend WithEvents MipPrs3Opt As System.Windows.Forms.RadioButton
    Friend WithEvents MipPrs2Opt As System.Windows.Forms.RadioButton
    Friend WithEvents MchPrs8Opt As System.Windows.Forms.RadioButton
    Friend WithEvents MchPrs7Opt As System.Windows.Forms.RadioButton
    Friend WithEvents MchPrs6Opt As System.Windows.Forms.RadioButton
    Friend WithEvents MchPrs5Opt As System.Windows.Forms.RadioButton
    Friend WithEvents MchPrs4Opt As System.Windows.Forms.RadioButton
    Friend WithEvents MchPrs3Opt As System.Windows.Forms.RadioButton
    Friend WithEvents MchPrs2Opt As System.Windows.Forms.RadioButton
    Friend WithEvents MchPrs1Opt As System.Windows.Forms.RadioButton
    Friend WithEvents MchTpsChk As System.Windows.Forms.CheckBox
    Friend WithEvents MchPrs0Opt As System.Windows.Forms.RadioButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ChtEnterCmd As System.Windows.Forms.Button
    Friend WithEvents ChtExitCmd As System.Windows.Forms.Button
    Friend WithEvents MipLastChk As System.Windows.Forms.CheckBox
    Friend WithEvents MchLastChk As System.Windows.Forms.CheckBox
End Class
