<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LogOnFrm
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
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents LogIdTxt As System.Windows.Forms.TextBox
    Friend WithEvents LogPassTxt As System.Windows.Forms.TextBox
    Friend WithEvents LogEnterCmd As System.Windows.Forms.Button
    Friend WithEvents LogExitCmd As System.Windows.Forms.Button
    Friend WithEvents WelderixSetCmd As System.Windows.Forms.Button
    Friend WithEvents WelderixAdminCmd As System.Windows.Forms.Button
    Friend WithEvents LogIdCmd As System.Windows.Forms.Button
    Friend WithEvents LogPassCmd As System.Windows.Forms.Button
    Friend WithEvents LogDbSel0Opt As System.Windows.Forms.RadioButton
    Friend WithEvents LogDbSel1Opt As System.Windows.Forms.RadioButton
    Friend WithEvents LogDbSel2Opt As System.Windows.Forms.RadioButton
    Friend WithEvents LogDbSel3Opt As System.Windows.Forms.RadioButton
    Friend WithEvents LogDbSel4Opt As System.Windows.Forms.RadioButton
    Friend WithEvents LogDbSel5Opt As System.Windows.Forms.RadioButton

    'Windows Form 디자이너를 사용하여 수정하십시오.  
    '코드 편집기를 사용하여 수정하지 마십시오.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.LogIdTxt = New System.Windows.Forms.TextBox
        Me.LogPassTxt = New System.Windows.Forms.TextBox
        Me.LogEnterCmd = New System.Windows.Forms.Button
        Me.LogExitCmd = New System.Windows.Forms.Button
        Me.WelderixSetCmd = New System.Windows.Forms.Button
        Me.WelderixAdminCmd = New System.Windows.Forms.Button
        Me.LogIdCmd = New System.Windows.Forms.Button
        Me.LogPassCmd = New System.Windows.Forms.Button
        Me.LogDbSel0Opt = New System.Windows.Forms.RadioButton
        Me.LogDbSel1Opt = New System.Windows.Forms.RadioButton
        Me.LogDbSel2Opt = New System.Windows.Forms.RadioButton
        Me.LogDbSel3Opt = New System.Windows.Forms.RadioButton
        Me.LogDbSel4Opt = New System.Windows.Forms.RadioButton
        Me.LogDbSel5Opt = New System.Windows.Forms.RadioButton
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label1.Location = New System.Drawing.Point(8, 11)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(68, 22)
        Me.Label1.Text = "사용자ID"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label2.Location = New System.Drawing.Point(8, 38)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(68, 21)
        Me.Label2.Text = "비밀번호"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'LogIdTxt
        '
        Me.LogIdTxt.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.LogIdTxt.Location = New System.Drawing.Point(81, 11)
        Me.LogIdTxt.Name = "LogIdTxt"
        Me.LogIdTxt.Size = New System.Drawing.Size(132, 23)
        Me.LogIdTxt.TabIndex = 1
        '
        'LogPassTxt
        '
        Me.LogPassTxt.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.LogPassTxt.Location = New System.Drawing.Point(81, 37)
        Me.LogPassTxt.Name = "LogPassTxt"
        Me.LogPassTxt.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.LogPassTxt.Size = New System.Drawing.Size(132, 23)
        Me.LogPassTxt.TabIndex = 2
        '
        'LogEnterCmd
        '
        Me.LogEnterCmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LogEnterCmd.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.LogEnterCmd.Location = New System.Drawing.Point(55, 84)
        Me.LogEnterCmd.Name = "LogEnterCmd"
        Me.LogEnterCmd.Size = New System.Drawing.Size(55, 27)
        Me.LogEnterCmd.TabIndex = 3
        Me.LogEnterCmd.Text = "확인"
        '
        'LogExitCmd
        '
        Me.LogExitCmd.BackColor = System.Drawing.Color.Silver
        Me.LogExitCmd.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.LogExitCmd.Location = New System.Drawing.Point(114, 84)
        Me.LogExitCmd.Name = "LogExitCmd"
        Me.LogExitCmd.Size = New System.Drawing.Size(55, 27)
        Me.LogExitCmd.TabIndex = 4
        Me.LogExitCmd.Text = "취소"
        '
        'WelderixSetCmd
        '
        Me.WelderixSetCmd.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.WelderixSetCmd.Location = New System.Drawing.Point(180, 93)
        Me.WelderixSetCmd.Name = "WelderixSetCmd"
        Me.WelderixSetCmd.Size = New System.Drawing.Size(15, 14)
        Me.WelderixSetCmd.TabIndex = 7
        Me.WelderixSetCmd.Text = "S"
        '
        'WelderixAdminCmd
        '
        Me.WelderixAdminCmd.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.WelderixAdminCmd.Location = New System.Drawing.Point(197, 93)
        Me.WelderixAdminCmd.Name = "WelderixAdminCmd"
        Me.WelderixAdminCmd.Size = New System.Drawing.Size(15, 14)
        Me.WelderixAdminCmd.TabIndex = 8
        Me.WelderixAdminCmd.Text = "A"
        '
        'LogIdCmd
        '
        Me.LogIdCmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.LogIdCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.LogIdCmd.Location = New System.Drawing.Point(8, 11)
        Me.LogIdCmd.Name = "LogIdCmd"
        Me.LogIdCmd.Size = New System.Drawing.Size(71, 23)
        Me.LogIdCmd.TabIndex = 12
        Me.LogIdCmd.Text = "사용자ID"
        '
        'LogPassCmd
        '
        Me.LogPassCmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.LogPassCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.LogPassCmd.Location = New System.Drawing.Point(8, 37)
        Me.LogPassCmd.Name = "LogPassCmd"
        Me.LogPassCmd.Size = New System.Drawing.Size(71, 23)
        Me.LogPassCmd.TabIndex = 11
        Me.LogPassCmd.Text = "비밀번호"
        '
        'LogDbSel0Opt
        '
        Me.LogDbSel0Opt.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.LogDbSel0Opt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.LogDbSel0Opt.Location = New System.Drawing.Point(10, 63)
        Me.LogDbSel0Opt.Name = "LogDbSel0Opt"
        Me.LogDbSel0Opt.Size = New System.Drawing.Size(31, 16)
        Me.LogDbSel0Opt.TabIndex = 15
        Me.LogDbSel0Opt.Text = "0"
        '
        'LogDbSel1Opt
        '
        Me.LogDbSel1Opt.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.LogDbSel1Opt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.LogDbSel1Opt.Location = New System.Drawing.Point(44, 63)
        Me.LogDbSel1Opt.Name = "LogDbSel1Opt"
        Me.LogDbSel1Opt.Size = New System.Drawing.Size(31, 16)
        Me.LogDbSel1Opt.TabIndex = 16
        Me.LogDbSel1Opt.Text = "1"
        '
        'LogDbSel2Opt
        '
        Me.LogDbSel2Opt.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.LogDbSel2Opt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.LogDbSel2Opt.Location = New System.Drawing.Point(78, 63)
        Me.LogDbSel2Opt.Name = "LogDbSel2Opt"
        Me.LogDbSel2Opt.Size = New System.Drawing.Size(31, 16)
        Me.LogDbSel2Opt.TabIndex = 17
        Me.LogDbSel2Opt.Text = "2"
        '
        'LogDbSel3Opt
        '
        Me.LogDbSel3Opt.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.LogDbSel3Opt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.LogDbSel3Opt.Location = New System.Drawing.Point(112, 63)
        Me.LogDbSel3Opt.Name = "LogDbSel3Opt"
        Me.LogDbSel3Opt.Size = New System.Drawing.Size(31, 16)
        Me.LogDbSel3Opt.TabIndex = 18
        Me.LogDbSel3Opt.Text = "3"
        '
        'LogDbSel4Opt
        '
        Me.LogDbSel4Opt.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.LogDbSel4Opt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.LogDbSel4Opt.Location = New System.Drawing.Point(146, 63)
        Me.LogDbSel4Opt.Name = "LogDbSel4Opt"
        Me.LogDbSel4Opt.Size = New System.Drawing.Size(31, 16)
        Me.LogDbSel4Opt.TabIndex = 19
        Me.LogDbSel4Opt.Text = "4"
        '
        'LogDbSel5Opt
        '
        Me.LogDbSel5Opt.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.LogDbSel5Opt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.LogDbSel5Opt.Location = New System.Drawing.Point(180, 63)
        Me.LogDbSel5Opt.Name = "LogDbSel5Opt"
        Me.LogDbSel5Opt.Size = New System.Drawing.Size(31, 16)
        Me.LogDbSel5Opt.TabIndex = 20
        Me.LogDbSel5Opt.Text = "5"
        '
        'LogOnFrm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(222, 120)
        Me.Controls.Add(Me.LogDbSel5Opt)
        Me.Controls.Add(Me.LogDbSel4Opt)
        Me.Controls.Add(Me.LogDbSel3Opt)
        Me.Controls.Add(Me.LogDbSel2Opt)
        Me.Controls.Add(Me.LogDbSel1Opt)
        Me.Controls.Add(Me.LogDbSel0Opt)
        Me.Controls.Add(Me.LogIdCmd)
        Me.Controls.Add(Me.LogPassCmd)
        Me.Controls.Add(Me.WelderixAdminCmd)
        Me.Controls.Add(Me.WelderixSetCmd)
        Me.Controls.Add(Me.LogExitCmd)
        Me.Controls.Add(Me.LogEnterCmd)
        Me.Controls.Add(Me.LogPassTxt)
        Me.Controls.Add(Me.LogIdTxt)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "LogOnFrm"
        Me.Text = "로그온"
        Me.ResumeLayout(False)

    End Sub

End Class
