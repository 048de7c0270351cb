<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TrsSeltFrm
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
        Me.ChtSetsFme = New System.Windows.Forms.Panel
        Me.SetPsnHelpCmd = New System.Windows.Forms.Button
        Me.SetEdNoCmd = New System.Windows.Forms.Button
        Me.Button1 = New System.Windows.Forms.Button
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.SetTrsIO2Opt = New System.Windows.Forms.RadioButton
        Me.SetTrsIO1Opt = New System.Windows.Forms.RadioButton
        Me.SetTrsIO0Opt = New System.Windows.Forms.RadioButton
        Me.ChtEnterCmd = New System.Windows.Forms.Button
        Me.ChtExitCmd = New System.Windows.Forms.Button
        Me.SetPsnNotChk = New System.Windows.Forms.CheckBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.SetEdNoTxt = New System.Windows.Forms.TextBox
        Me.SetStNoTxt = New System.Windows.Forms.TextBox
        Me.SetPsnNameTxt = New System.Windows.Forms.TextBox
        Me.SetPsnNoTxt = New System.Windows.Forms.TextBox
        Me.SetTrsNameTxt = New System.Windows.Forms.TextBox
        Me.SetSeekTxt = New System.Windows.Forms.TextBox
        Me.SetTrsNameCmd = New System.Windows.Forms.Button
        Me.SetSeekCmd = New System.Windows.Forms.Button
        Me.SetPsnNoCmd = New System.Windows.Forms.Button
        Me.SetStNoCmd = New System.Windows.Forms.Button
        Me.ChtSetsFme.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'ChtSetsFme
        '
        Me.ChtSetsFme.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ChtSetsFme.Controls.Add(Me.SetPsnHelpCmd)
        Me.ChtSetsFme.Controls.Add(Me.SetEdNoCmd)
        Me.ChtSetsFme.Controls.Add(Me.Button1)
        Me.ChtSetsFme.Controls.Add(Me.Panel2)
        Me.ChtSetsFme.Controls.Add(Me.ChtEnterCmd)
        Me.ChtSetsFme.Controls.Add(Me.ChtExitCmd)
        Me.ChtSetsFme.Controls.Add(Me.SetPsnNotChk)
        Me.ChtSetsFme.Controls.Add(Me.Label1)
        Me.ChtSetsFme.Controls.Add(Me.SetEdNoTxt)
        Me.ChtSetsFme.Controls.Add(Me.SetStNoTxt)
        Me.ChtSetsFme.Controls.Add(Me.SetPsnNameTxt)
        Me.ChtSetsFme.Controls.Add(Me.SetPsnNoTxt)
        Me.ChtSetsFme.Controls.Add(Me.SetTrsNameTxt)
        Me.ChtSetsFme.Controls.Add(Me.SetSeekTxt)
        Me.ChtSetsFme.Controls.Add(Me.SetTrsNameCmd)
        Me.ChtSetsFme.Controls.Add(Me.SetSeekCmd)
        Me.ChtSetsFme.Controls.Add(Me.SetPsnNoCmd)
        Me.ChtSetsFme.Controls.Add(Me.SetStNoCmd)
        Me.ChtSetsFme.Location = New System.Drawing.Point(5, 5)
        Me.ChtSetsFme.Name = "ChtSetsFme"
        Me.ChtSetsFme.Size = New System.Drawing.Size(229, 145)
        '
        'SetPsnHelpCmd
        '
        Me.SetPsnHelpCmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.SetPsnHelpCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.SetPsnHelpCmd.Location = New System.Drawing.Point(40, 27)
        Me.SetPsnHelpCmd.Name = "SetPsnHelpCmd"
        Me.SetPsnHelpCmd.Size = New System.Drawing.Size(13, 21)
        Me.SetPsnHelpCmd.TabIndex = 68
        Me.SetPsnHelpCmd.Text = "?"
        '
        'SetEdNoCmd
        '
        Me.SetEdNoCmd.BackColor = System.Drawing.Color.Silver
        Me.SetEdNoCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.SetEdNoCmd.Location = New System.Drawing.Point(121, 5)
        Me.SetEdNoCmd.Name = "SetEdNoCmd"
        Me.SetEdNoCmd.Size = New System.Drawing.Size(13, 21)
        Me.SetEdNoCmd.TabIndex = 61
        Me.SetEdNoCmd.Text = "k"
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.Silver
        Me.Button1.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.Button1.Location = New System.Drawing.Point(5, 93)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(48, 21)
        Me.Button1.TabIndex = 53
        Me.Button1.Text = "구분"
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Panel2.Controls.Add(Me.SetTrsIO2Opt)
        Me.Panel2.Controls.Add(Me.SetTrsIO1Opt)
        Me.Panel2.Controls.Add(Me.SetTrsIO0Opt)
        Me.Panel2.Location = New System.Drawing.Point(55, 93)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(146, 21)
        '
        'SetTrsIO2Opt
        '
        Me.SetTrsIO2Opt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.SetTrsIO2Opt.Location = New System.Drawing.Point(98, 3)
        Me.SetTrsIO2Opt.Name = "SetTrsIO2Opt"
        Me.SetTrsIO2Opt.Size = New System.Drawing.Size(47, 16)
        Me.SetTrsIO2Opt.TabIndex = 11
        Me.SetTrsIO2Opt.TabStop = False
        Me.SetTrsIO2Opt.Text = "매출"
        '
        'SetTrsIO1Opt
        '
        Me.SetTrsIO1Opt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.SetTrsIO1Opt.Location = New System.Drawing.Point(51, 3)
        Me.SetTrsIO1Opt.Name = "SetTrsIO1Opt"
        Me.SetTrsIO1Opt.Size = New System.Drawing.Size(47, 16)
        Me.SetTrsIO1Opt.TabIndex = 10
        Me.SetTrsIO1Opt.TabStop = False
        Me.SetTrsIO1Opt.Text = "매입"
        '
        'SetTrsIO0Opt
        '
        Me.SetTrsIO0Opt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.SetTrsIO0Opt.Location = New System.Drawing.Point(5, 3)
        Me.SetTrsIO0Opt.Name = "SetTrsIO0Opt"
        Me.SetTrsIO0Opt.Size = New System.Drawing.Size(47, 16)
        Me.SetTrsIO0Opt.TabIndex = 8
        Me.SetTrsIO0Opt.TabStop = False
        Me.SetTrsIO0Opt.Text = "전체"
        '
        'ChtEnterCmd
        '
        Me.ChtEnterCmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ChtEnterCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtEnterCmd.Location = New System.Drawing.Point(76, 118)
        Me.ChtEnterCmd.Name = "ChtEnterCmd"
        Me.ChtEnterCmd.Size = New System.Drawing.Size(36, 20)
        Me.ChtEnterCmd.TabIndex = 49
        Me.ChtEnterCmd.Text = "확인"
        '
        'ChtExitCmd
        '
        Me.ChtExitCmd.BackColor = System.Drawing.Color.Silver
        Me.ChtExitCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtExitCmd.Location = New System.Drawing.Point(116, 118)
        Me.ChtExitCmd.Name = "ChtExitCmd"
        Me.ChtExitCmd.Size = New System.Drawing.Size(36, 20)
        Me.ChtExitCmd.TabIndex = 48
        Me.ChtExitCmd.Text = "취소"
        '
        'SetPsnNotChk
        '
        Me.SetPsnNotChk.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.SetPsnNotChk.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.SetPsnNotChk.Location = New System.Drawing.Point(187, 29)
        Me.SetPsnNotChk.Name = "SetPsnNotChk"
        Me.SetPsnNotChk.Size = New System.Drawing.Size(35, 17)
        Me.SetPsnNotChk.TabIndex = 44
        Me.SetPsnNotChk.Text = "X"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(107, 6)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(11, 14)
        Me.Label1.Text = "~"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'SetEdNoTxt
        '
        Me.SetEdNoTxt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.SetEdNoTxt.Location = New System.Drawing.Point(136, 5)
        Me.SetEdNoTxt.Name = "SetEdNoTxt"
        Me.SetEdNoTxt.Size = New System.Drawing.Size(49, 21)
        Me.SetEdNoTxt.TabIndex = 43
        '
        'SetStNoTxt
        '
        Me.SetStNoTxt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.SetStNoTxt.Location = New System.Drawing.Point(55, 5)
        Me.SetStNoTxt.Name = "SetStNoTxt"
        Me.SetStNoTxt.Size = New System.Drawing.Size(49, 21)
        Me.SetStNoTxt.TabIndex = 40
        '
        'SetPsnNameTxt
        '
        Me.SetPsnNameTxt.Enabled = False
        Me.SetPsnNameTxt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.SetPsnNameTxt.Location = New System.Drawing.Point(105, 27)
        Me.SetPsnNameTxt.Name = "SetPsnNameTxt"
        Me.SetPsnNameTxt.Size = New System.Drawing.Size(119, 21)
        Me.SetPsnNameTxt.TabIndex = 39
        '
        'SetPsnNoTxt
        '
        Me.SetPsnNoTxt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.SetPsnNoTxt.Location = New System.Drawing.Point(55, 27)
        Me.SetPsnNoTxt.Name = "SetPsnNoTxt"
        Me.SetPsnNoTxt.Size = New System.Drawing.Size(49, 21)
        Me.SetPsnNoTxt.TabIndex = 38
        '
        'SetTrsNameTxt
        '
        Me.SetTrsNameTxt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.SetTrsNameTxt.Location = New System.Drawing.Point(55, 71)
        Me.SetTrsNameTxt.Name = "SetTrsNameTxt"
        Me.SetTrsNameTxt.Size = New System.Drawing.Size(169, 21)
        Me.SetTrsNameTxt.TabIndex = 37
        '
        'SetSeekTxt
        '
        Me.SetSeekTxt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.SetSeekTxt.Location = New System.Drawing.Point(55, 49)
        Me.SetSeekTxt.Name = "SetSeekTxt"
        Me.SetSeekTxt.Size = New System.Drawing.Size(169, 21)
        Me.SetSeekTxt.TabIndex = 0
        '
        'SetTrsNameCmd
        '
        Me.SetTrsNameCmd.BackColor = System.Drawing.Color.Silver
        Me.SetTrsNameCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.SetTrsNameCmd.Location = New System.Drawing.Point(5, 71)
        Me.SetTrsNameCmd.Name = "SetTrsNameCmd"
        Me.SetTrsNameCmd.Size = New System.Drawing.Size(48, 21)
        Me.SetTrsNameCmd.TabIndex = 35
        Me.SetTrsNameCmd.Text = "거래명"
        '
        'SetSeekCmd
        '
        Me.SetSeekCmd.BackColor = System.Drawing.Color.Silver
        Me.SetSeekCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.SetSeekCmd.Location = New System.Drawing.Point(5, 49)
        Me.SetSeekCmd.Name = "SetSeekCmd"
        Me.SetSeekCmd.Size = New System.Drawing.Size(48, 21)
        Me.SetSeekCmd.TabIndex = 34
        Me.SetSeekCmd.Text = "검색"
        '
        'SetPsnNoCmd
        '
        Me.SetPsnNoCmd.BackColor = System.Drawing.Color.Silver
        Me.SetPsnNoCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.SetPsnNoCmd.Location = New System.Drawing.Point(5, 27)
        Me.SetPsnNoCmd.Name = "SetPsnNoCmd"
        Me.SetPsnNoCmd.Size = New System.Drawing.Size(34, 21)
        Me.SetPsnNoCmd.TabIndex = 33
        Me.SetPsnNoCmd.Text = "담당"
        '
        'SetStNoCmd
        '
        Me.SetStNoCmd.BackColor = System.Drawing.Color.Silver
        Me.SetStNoCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.SetStNoCmd.Location = New System.Drawing.Point(5, 5)
        Me.SetStNoCmd.Name = "SetStNoCmd"
        Me.SetStNoCmd.Size = New System.Drawing.Size(48, 21)
        Me.SetStNoCmd.TabIndex = 32
        Me.SetStNoCmd.Text = "범위"
        '
        'TrsSeltFrm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(238, 155)
        Me.Controls.Add(Me.ChtSetsFme)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "TrsSeltFrm"
        Me.Text = "거래 조회 조건"
        Me.ChtSetsFme.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ChtSetsFme As System.Windows.Forms.Panel
    Friend WithEvents SetPsnNotChk As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents SetEdNoTxt As System.Windows.Forms.TextBox
    Friend WithEvents SetStNoTxt As System.Windows.Forms.TextBox
    Friend WithEvents SetPsnNameTxt As System.Windows.Forms.TextBox
    Friend WithEvents SetPsnNoTxt As System.Windows.Forms.TextBox
    Friend WithEvents SetTrsNameTxt As System.Windows.Forms.TextBox
    Friend WithEvents SetSeekTxt As System.Windows.Forms.TextBox
    Friend WithEvents SetTrsNameCmd As System.Windows.Forms.Button
    Friend WithEvents SetSeekCmd As System.Windows.Forms.Button
    Friend WithEvents SetPsnNoCmd As System.Windows.Forms.Button
    Friend WithEvents SetStNoCmd As System.Windows.Forms.Button
    Friend WithEvents ChtEnterCmd As System.Windows.Forms.Button
    Friend WithEvents ChtExitCmd As System.Windows.Forms.Button
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents SetTrsIO2Opt As System.Windows.Forms.RadioButton
    Friend WithEvents SetTrsIO1Opt As System.Windows.Forms.RadioButton
    Friend WithEvents SetTrsIO0Opt As System.Windows.Forms.RadioButton
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents SetEdNoCmd As System.Windows.Forms.Button
    Friend WithEvents SetPsnHelpCmd As System.Windows.Forms.Button
End Class
