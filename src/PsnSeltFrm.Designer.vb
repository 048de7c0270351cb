<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PsnSeltFrm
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
        Me.SetEdNoCmd = New System.Windows.Forms.Button
        Me.ChtEnterCmd = New System.Windows.Forms.Button
        Me.ChtExitCmd = New System.Windows.Forms.Button
        Me.SetSeekTxt = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.SetEdNoTxt = New System.Windows.Forms.TextBox
        Me.SetStNoTxt = New System.Windows.Forms.TextBox
        Me.SetPsnNameTxt = New System.Windows.Forms.TextBox
        Me.SetPsnNameCmd = New System.Windows.Forms.Button
        Me.SetSeekCmd = New System.Windows.Forms.Button
        Me.SetStNoCmd = New System.Windows.Forms.Button
        Me.ChtSetsFme.SuspendLayout()
        Me.SuspendLayout()
        '
        'ChtSetsFme
        '
        Me.ChtSetsFme.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ChtSetsFme.Controls.Add(Me.SetEdNoCmd)
        Me.ChtSetsFme.Controls.Add(Me.ChtEnterCmd)
        Me.ChtSetsFme.Controls.Add(Me.ChtExitCmd)
        Me.ChtSetsFme.Controls.Add(Me.SetSeekTxt)
        Me.ChtSetsFme.Controls.Add(Me.Label1)
        Me.ChtSetsFme.Controls.Add(Me.SetEdNoTxt)
        Me.ChtSetsFme.Controls.Add(Me.SetStNoTxt)
        Me.ChtSetsFme.Controls.Add(Me.SetPsnNameTxt)
        Me.ChtSetsFme.Controls.Add(Me.SetPsnNameCmd)
        Me.ChtSetsFme.Controls.Add(Me.SetSeekCmd)
        Me.ChtSetsFme.Controls.Add(Me.SetStNoCmd)
        Me.ChtSetsFme.Location = New System.Drawing.Point(5, 5)
        Me.ChtSetsFme.Name = "ChtSetsFme"
        Me.ChtSetsFme.Size = New System.Drawing.Size(229, 100)
        '
        'SetEdNoCmd
        '
        Me.SetEdNoCmd.BackColor = System.Drawing.Color.Silver
        Me.SetEdNoCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.SetEdNoCmd.Location = New System.Drawing.Point(121, 5)
        Me.SetEdNoCmd.Name = "SetEdNoCmd"
        Me.SetEdNoCmd.Size = New System.Drawing.Size(13, 21)
        Me.SetEdNoCmd.TabIndex = 60
        Me.SetEdNoCmd.Text = "k"
        '
        'ChtEnterCmd
        '
        Me.ChtEnterCmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ChtEnterCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtEnterCmd.Location = New System.Drawing.Point(76, 74)
        Me.ChtEnterCmd.Name = "ChtEnterCmd"
        Me.ChtEnterCmd.Size = New System.Drawing.Size(36, 20)
        Me.ChtEnterCmd.TabIndex = 58
        Me.ChtEnterCmd.Text = "확인"
        '
        'ChtExitCmd
        '
        Me.ChtExitCmd.BackColor = System.Drawing.Color.Silver
        Me.ChtExitCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtExitCmd.Location = New System.Drawing.Point(116, 74)
        Me.ChtExitCmd.Name = "ChtExitCmd"
        Me.ChtExitCmd.Size = New System.Drawing.Size(36, 20)
        Me.ChtExitCmd.TabIndex = 57
        Me.ChtExitCmd.Text = "취소"
        '
        'SetSeekTxt
        '
        Me.SetSeekTxt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.SetSeekTxt.Location = New System.Drawing.Point(55, 27)
        Me.SetSeekTxt.Name = "SetSeekTxt"
        Me.SetSeekTxt.Size = New System.Drawing.Size(169, 21)
        Me.SetSeekTxt.TabIndex = 0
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
        Me.SetEdNoTxt.TabIndex = 53
        '
        'SetStNoTxt
        '
        Me.SetStNoTxt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.SetStNoTxt.Location = New System.Drawing.Point(55, 5)
        Me.SetStNoTxt.Name = "SetStNoTxt"
        Me.SetStNoTxt.Size = New System.Drawing.Size(49, 21)
        Me.SetStNoTxt.TabIndex = 52
        '
        'SetPsnNameTxt
        '
        Me.SetPsnNameTxt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.SetPsnNameTxt.Location = New System.Drawing.Point(55, 49)
        Me.SetPsnNameTxt.Name = "SetPsnNameTxt"
        Me.SetPsnNameTxt.Size = New System.Drawing.Size(169, 21)
        Me.SetPsnNameTxt.TabIndex = 49
        '
        'SetPsnNameCmd
        '
        Me.SetPsnNameCmd.BackColor = System.Drawing.Color.Silver
        Me.SetPsnNameCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.SetPsnNameCmd.Location = New System.Drawing.Point(5, 49)
        Me.SetPsnNameCmd.Name = "SetPsnNameCmd"
        Me.SetPsnNameCmd.Size = New System.Drawing.Size(48, 21)
        Me.SetPsnNameCmd.TabIndex = 48
        Me.SetPsnNameCmd.Text = "사원명"
        '
        'SetSeekCmd
        '
        Me.SetSeekCmd.BackColor = System.Drawing.Color.Silver
        Me.SetSeekCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.SetSeekCmd.Location = New System.Drawing.Point(5, 27)
        Me.SetSeekCmd.Name = "SetSeekCmd"
        Me.SetSeekCmd.Size = New System.Drawing.Size(48, 21)
        Me.SetSeekCmd.TabIndex = 47
        Me.SetSeekCmd.Text = "검색"
        '
        'SetStNoCmd
        '
        Me.SetStNoCmd.BackColor = System.Drawing.Color.Silver
        Me.SetStNoCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.SetStNoCmd.Location = New System.Drawing.Point(5, 5)
        Me.SetStNoCmd.Name = "SetStNoCmd"
        Me.SetStNoCmd.Size = New System.Drawing.Size(48, 21)
        Me.SetStNoCmd.TabIndex = 45
        Me.SetStNoCmd.Text = "범위"
        '
        'PsnSeltFrm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(238, 109)
        Me.Controls.Add(Me.ChtSetsFme)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "PsnSeltFrm"
        Me.Text = "사원 조회 조건"
        Me.ChtSetsFme.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ChtSetsFme As System.Windows.Forms.Panel
    Friend WithEvents SetSeekTxt As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents SetEdNoTxt As System.Windows.Forms.TextBox
    Friend WithEvents SetStNoTxt As System.Windows.Forms.TextBox
    Friend WithEvents SetPsnNameTxt As System.Windows.Forms.TextBox
    Friend WithEvents SetPsnNameCmd As System.Windows.Forms.Button
    Friend WithEvents SetSeekCmd As System.Windows.Forms.Button
    Friend WithEvents SetStNoCmd As System.Windows.Forms.Button
    Friend WithEvents ChtEnterCmd As System.Windows.Forms.Button
    Friend WithEvents ChtExitCmd As System.Windows.Forms.Button
    Friend WithEvents SetEdNoCmd As System.Windows.Forms.Button
End Class
