<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ChgPassFrm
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
    '수정하려면 Windows Form 디자이너를 사용합니다.  
    '코드 편집기를 사용하여 수정하지 마십시오.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ChtIdCmd = New System.Windows.Forms.Button
        Me.ChtNameCmd = New System.Windows.Forms.Button
        Me.ChtExitCmd = New System.Windows.Forms.Button
        Me.ChtEnterCmd = New System.Windows.Forms.Button
        Me.ChtNameTxt = New System.Windows.Forms.TextBox
        Me.ChtIdTxt = New System.Windows.Forms.TextBox
        Me.ChtPassCmd = New System.Windows.Forms.Button
        Me.ChtNewPassCmd = New System.Windows.Forms.Button
        Me.ChtNewPassTxt = New System.Windows.Forms.TextBox
        Me.ChtPassTxt = New System.Windows.Forms.TextBox
        Me.SuspendLayout()
        '
        'ChtIdCmd
        '
        Me.ChtIdCmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ChtIdCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ChtIdCmd.Location = New System.Drawing.Point(5, 70)
        Me.ChtIdCmd.Name = "ChtIdCmd"
        Me.ChtIdCmd.Size = New System.Drawing.Size(79, 23)
        Me.ChtIdCmd.TabIndex = 18
        Me.ChtIdCmd.Text = "사용자ID"
        '
        'ChtNameCmd
        '
        Me.ChtNameCmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ChtNameCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ChtNameCmd.Location = New System.Drawing.Point(5, 94)
        Me.ChtNameCmd.Name = "ChtNameCmd"
        Me.ChtNameCmd.Size = New System.Drawing.Size(79, 23)
        Me.ChtNameCmd.TabIndex = 17
        Me.ChtNameCmd.Text = "사용자명"
        '
        'ChtExitCmd
        '
        Me.ChtExitCmd.BackColor = System.Drawing.Color.Silver
        Me.ChtExitCmd.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.ChtExitCmd.Location = New System.Drawing.Point(123, 171)
        Me.ChtExitCmd.Name = "ChtExitCmd"
        Me.ChtExitCmd.Size = New System.Drawing.Size(55, 27)
        Me.ChtExitCmd.TabIndex = 16
        Me.ChtExitCmd.Text = "취소"
        '
        'ChtEnterCmd
        '
        Me.ChtEnterCmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ChtEnterCmd.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.ChtEnterCmd.Location = New System.Drawing.Point(64, 171)
        Me.ChtEnterCmd.Name = "ChtEnterCmd"
        Me.ChtEnterCmd.Size = New System.Drawing.Size(55, 27)
        Me.ChtEnterCmd.TabIndex = 15
        Me.ChtEnterCmd.Text = "확인"
        '
        'ChtNameTxt
        '
        Me.ChtNameTxt.Enabled = False
        Me.ChtNameTxt.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.ChtNameTxt.Location = New System.Drawing.Point(86, 94)
        Me.ChtNameTxt.Name = "ChtNameTxt"
        Me.ChtNameTxt.Size = New System.Drawing.Size(147, 23)
        Me.ChtNameTxt.TabIndex = 14
        '
        'ChtIdTxt
        '
        Me.ChtIdTxt.Enabled = False
        Me.ChtIdTxt.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.ChtIdTxt.Location = New System.Drawing.Point(86, 70)
        Me.ChtIdTxt.Name = "ChtIdTxt"
        Me.ChtIdTxt.Size = New System.Drawing.Size(147, 23)
        Me.ChtIdTxt.TabIndex = 13
        '
        'ChtPassCmd
        '
        Me.ChtPassCmd.BackColor = System.Drawing.Color.Silver
        Me.ChtPassCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ChtPassCmd.Location = New System.Drawing.Point(5, 118)
        Me.ChtPassCmd.Name = "ChtPassCmd"
        Me.ChtPassCmd.Size = New System.Drawing.Size(79, 23)
        Me.ChtPassCmd.TabIndex = 22
        Me.ChtPassCmd.Text = "비밀번호"
        '
        'ChtNewPassCmd
        '
        Me.ChtNewPassCmd.BackColor = System.Drawing.Color.Silver
        Me.ChtNewPassCmd.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.ChtNewPassCmd.Location = New System.Drawing.Point(5, 142)
        Me.ChtNewPassCmd.Name = "ChtNewPassCmd"
        Me.ChtNewPassCmd.Size = New System.Drawing.Size(79, 23)
        Me.ChtNewPassCmd.TabIndex = 21
        Me.ChtNewPassCmd.Text = "변경비밀번호"
        '
        'ChtNewPassTxt
        '
        Me.ChtNewPassTxt.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.ChtNewPassTxt.Location = New System.Drawing.Point(86, 142)
        Me.ChtNewPassTxt.Name = "ChtNewPassTxt"
        Me.ChtNewPassTxt.Size = New System.Drawing.Size(147, 23)
        Me.ChtNewPassTxt.TabIndex = 20
        '
        'ChtPassTxt
        '
        Me.ChtPassTxt.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.ChtPassTxt.Location = New System.Drawing.Point(86, 118)
        Me.ChtPassTxt.Name = "ChtPassTxt"
        Me.ChtPassTxt.Size = New System.Drawing.Size(147, 23)
        Me.ChtPassTxt.TabIndex = 19
        '
        'ChgPassFrm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(238, 295)
        Me.Controls.Add(Me.ChtPassCmd)
        Me.Controls.Add(Me.ChtNewPassCmd)
        Me.Controls.Add(Me.ChtNewPassTxt)
        Me.Controls.Add(Me.ChtPassTxt)
        Me.Controls.Add(Me.ChtIdCmd)
        Me.Controls.Add(Me.ChtNameCmd)
        Me.Controls.Add(Me.ChtExitCmd)
        Me.Controls.Add(Me.ChtEnterCmd)
        Me.Controls.Add(Me.ChtNameTxt)
        Me.Controls.Add(Me.ChtIdTxt)
        Me.Name = "ChgPassFrm"
        Me.Text = "비밀 번호 변경"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ChtIdCmd As System.Windows.Forms.Button
    Friend WithEvents ChtNameCmd As System.Windows.Forms.Button
    Friend WithEvents ChtExitCmd As System.Windows.Forms.Button
    Friend WithEvents ChtEnterCmd As System.Windows.Forms.Button
    Friend WithEvents ChtNameTxt As System.Windows.Forms.TextBox
    Friend WithEvents ChtIdTxt As System.Windows.Forms.TextBox
    Friend WithEvents ChtPassCmd As System.Windows.Forms.Button
    Friend WithEvents ChtNewPassCmd As System.Windows.Forms.Button
    Friend WithEvents ChtNewPassTxt As System.Windows.Forms.TextBox
    Friend WithEvents ChtPassTxt As System.Windows.Forms.TextBox

End Class
