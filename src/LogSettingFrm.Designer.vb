<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LogSettingFrm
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
        Me.LogExitCmd = New System.Windows.Forms.Button
        Me.LogEnterCmd = New System.Windows.Forms.Button
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.PdaNoCmd = New System.Windows.Forms.Button
        Me.LogDirCmd = New System.Windows.Forms.Button
        Me.LogPassCmd = New System.Windows.Forms.Button
        Me.LogDbCmd = New System.Windows.Forms.Button
        Me.Label7 = New System.Windows.Forms.Label
        Me.DbCreateCmd = New System.Windows.Forms.Button
        Me.PdaNoTxt = New System.Windows.Forms.TextBox
        Me.LogDirTxt = New System.Windows.Forms.TextBox
        Me.LogDbTxt = New System.Windows.Forms.TextBox
        Me.LogPassTxt = New System.Windows.Forms.TextBox
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.PcPortCmd = New System.Windows.Forms.Button
        Me.PcPassCmd = New System.Windows.Forms.Button
        Me.PcIDCmd = New System.Windows.Forms.Button
        Me.PcDbCmd = New System.Windows.Forms.Button
        Me.PcServerCmd = New System.Windows.Forms.Button
        Me.Label9 = New System.Windows.Forms.Label
        Me.PcPortTxt = New System.Windows.Forms.TextBox
        Me.PcDbTxt = New System.Windows.Forms.TextBox
        Me.PcServerTxt = New System.Windows.Forms.TextBox
        Me.PcPassTxt = New System.Windows.Forms.TextBox
        Me.PcIDTxt = New System.Windows.Forms.TextBox
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.LogBigoCmd = New System.Windows.Forms.Button
        Me.LogBigoTxt = New System.Windows.Forms.TextBox
        Me.PdaDbNoTxt = New System.Windows.Forms.TextBox
        Me.PdaDbNoCmd = New System.Windows.Forms.Button
        Me.LogInitCmd = New System.Windows.Forms.Button
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'LogExitCmd
        '
        Me.LogExitCmd.BackColor = System.Drawing.Color.Silver
        Me.LogExitCmd.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.LogExitCmd.Location = New System.Drawing.Point(161, 228)
        Me.LogExitCmd.Name = "LogExitCmd"
        Me.LogExitCmd.Size = New System.Drawing.Size(55, 23)
        Me.LogExitCmd.TabIndex = 12
        Me.LogExitCmd.Text = "닫기"
        '
        'LogEnterCmd
        '
        Me.LogEnterCmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LogEnterCmd.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.LogEnterCmd.Location = New System.Drawing.Point(6, 228)
        Me.LogEnterCmd.Name = "LogEnterCmd"
        Me.LogEnterCmd.Size = New System.Drawing.Size(55, 23)
        Me.LogEnterCmd.TabIndex = 11
        Me.LogEnterCmd.Text = "저장"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Panel1.Controls.Add(Me.PdaNoCmd)
        Me.Panel1.Controls.Add(Me.LogDirCmd)
        Me.Panel1.Controls.Add(Me.LogPassCmd)
        Me.Panel1.Controls.Add(Me.LogDbCmd)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Controls.Add(Me.DbCreateCmd)
        Me.Panel1.Controls.Add(Me.PdaNoTxt)
        Me.Panel1.Controls.Add(Me.LogDirTxt)
        Me.Panel1.Controls.Add(Me.LogDbTxt)
        Me.Panel1.Controls.Add(Me.LogPassTxt)
        Me.Panel1.Location = New System.Drawing.Point(3, 111)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(216, 86)
        '
        'PdaNoCmd
        '
        Me.PdaNoCmd.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.PdaNoCmd.Location = New System.Drawing.Point(3, 63)
        Me.PdaNoCmd.Name = "PdaNoCmd"
        Me.PdaNoCmd.Size = New System.Drawing.Size(60, 18)
        Me.PdaNoCmd.TabIndex = 43
        Me.PdaNoCmd.Text = "PdaNo"
        '
        'LogDirCmd
        '
        Me.LogDirCmd.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.LogDirCmd.Location = New System.Drawing.Point(3, 43)
        Me.LogDirCmd.Name = "LogDirCmd"
        Me.LogDirCmd.Size = New System.Drawing.Size(60, 18)
        Me.LogDirCmd.TabIndex = 42
        Me.LogDirCmd.Text = "경    로"
        '
        'LogPassCmd
        '
        Me.LogPassCmd.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.LogPassCmd.Location = New System.Drawing.Point(3, 23)
        Me.LogPassCmd.Name = "LogPassCmd"
        Me.LogPassCmd.Size = New System.Drawing.Size(60, 18)
        Me.LogPassCmd.TabIndex = 41
        Me.LogPassCmd.Text = "비밀번호"
        '
        'LogDbCmd
        '
        Me.LogDbCmd.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.LogDbCmd.Location = New System.Drawing.Point(3, 3)
        Me.LogDbCmd.Name = "LogDbCmd"
        Me.LogDbCmd.Size = New System.Drawing.Size(60, 18)
        Me.LogDbCmd.TabIndex = 40
        Me.LogDbCmd.Text = "D B 명"
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label7.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.Label7.Location = New System.Drawing.Point(182, 25)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(28, 15)
        Me.Label7.Text = "PDA"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'DbCreateCmd
        '
        Me.DbCreateCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.DbCreateCmd.ForeColor = System.Drawing.Color.Black
        Me.DbCreateCmd.Location = New System.Drawing.Point(153, 63)
        Me.DbCreateCmd.Name = "DbCreateCmd"
        Me.DbCreateCmd.Size = New System.Drawing.Size(60, 20)
        Me.DbCreateCmd.TabIndex = 24
        Me.DbCreateCmd.Text = "DB생성"
        '
        'PdaNoTxt
        '
        Me.PdaNoTxt.BackColor = System.Drawing.Color.White
        Me.PdaNoTxt.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.PdaNoTxt.ForeColor = System.Drawing.Color.Black
        Me.PdaNoTxt.Location = New System.Drawing.Point(65, 63)
        Me.PdaNoTxt.MaxLength = 2
        Me.PdaNoTxt.Name = "PdaNoTxt"
        Me.PdaNoTxt.Size = New System.Drawing.Size(24, 19)
        Me.PdaNoTxt.TabIndex = 23
        '
        'LogDirTxt
        '
        Me.LogDirTxt.BackColor = System.Drawing.Color.White
        Me.LogDirTxt.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.LogDirTxt.ForeColor = System.Drawing.Color.Black
        Me.LogDirTxt.Location = New System.Drawing.Point(65, 43)
        Me.LogDirTxt.Name = "LogDirTxt"
        Me.LogDirTxt.Size = New System.Drawing.Size(148, 19)
        Me.LogDirTxt.TabIndex = 15
        '
        'LogDbTxt
        '
        Me.LogDbTxt.BackColor = System.Drawing.Color.White
        Me.LogDbTxt.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.LogDbTxt.ForeColor = System.Drawing.Color.Black
        Me.LogDbTxt.Location = New System.Drawing.Point(65, 3)
        Me.LogDbTxt.Name = "LogDbTxt"
        Me.LogDbTxt.Size = New System.Drawing.Size(148, 19)
        Me.LogDbTxt.TabIndex = 12
        '
        'LogPassTxt
        '
        Me.LogPassTxt.BackColor = System.Drawing.Color.White
        Me.LogPassTxt.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.LogPassTxt.ForeColor = System.Drawing.Color.Black
        Me.LogPassTxt.Location = New System.Drawing.Point(65, 23)
        Me.LogPassTxt.Name = "LogPassTxt"
        Me.LogPassTxt.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.LogPassTxt.Size = New System.Drawing.Size(148, 19)
        Me.LogPassTxt.TabIndex = 14
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Panel2.Controls.Add(Me.PcPortCmd)
        Me.Panel2.Controls.Add(Me.PcPassCmd)
        Me.Panel2.Controls.Add(Me.PcIDCmd)
        Me.Panel2.Controls.Add(Me.PcDbCmd)
        Me.Panel2.Controls.Add(Me.PcServerCmd)
        Me.Panel2.Controls.Add(Me.Label9)
        Me.Panel2.Controls.Add(Me.PcPortTxt)
        Me.Panel2.Controls.Add(Me.PcDbTxt)
        Me.Panel2.Controls.Add(Me.PcServerTxt)
        Me.Panel2.Controls.Add(Me.PcPassTxt)
        Me.Panel2.Controls.Add(Me.PcIDTxt)
        Me.Panel2.Location = New System.Drawing.Point(3, 3)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(216, 106)
        '
        'PcPortCmd
        '
        Me.PcPortCmd.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.PcPortCmd.Location = New System.Drawing.Point(3, 83)
        Me.PcPortCmd.Name = "PcPortCmd"
        Me.PcPortCmd.Size = New System.Drawing.Size(60, 18)
        Me.PcPortCmd.TabIndex = 24
        Me.PcPortCmd.Text = "포    트"
        '
        'PcPassCmd
        '
        Me.PcPassCmd.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.PcPassCmd.Location = New System.Drawing.Point(3, 63)
        Me.PcPassCmd.Name = "PcPassCmd"
        Me.PcPassCmd.Size = New System.Drawing.Size(60, 18)
        Me.PcPassCmd.TabIndex = 23
        Me.PcPassCmd.Text = "비밀번호"
        '
        'PcIDCmd
        '
        Me.PcIDCmd.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.PcIDCmd.Location = New System.Drawing.Point(3, 43)
        Me.PcIDCmd.Name = "PcIDCmd"
        Me.PcIDCmd.Size = New System.Drawing.Size(60, 18)
        Me.PcIDCmd.TabIndex = 22
        Me.PcIDCmd.Text = "아 이 디"
        '
        'PcDbCmd
        '
        Me.PcDbCmd.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.PcDbCmd.Location = New System.Drawing.Point(3, 23)
        Me.PcDbCmd.Name = "PcDbCmd"
        Me.PcDbCmd.Size = New System.Drawing.Size(60, 18)
        Me.PcDbCmd.TabIndex = 21
        Me.PcDbCmd.Text = "D B 명"
        '
        'PcServerCmd
        '
        Me.PcServerCmd.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.PcServerCmd.Location = New System.Drawing.Point(3, 3)
        Me.PcServerCmd.Name = "PcServerCmd"
        Me.PcServerCmd.Size = New System.Drawing.Size(60, 18)
        Me.PcServerCmd.TabIndex = 20
        Me.PcServerCmd.Text = "서버명"
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label9.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.Label9.Location = New System.Drawing.Point(190, 65)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(20, 15)
        Me.Label9.Text = "PC"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'PcPortTxt
        '
        Me.PcPortTxt.BackColor = System.Drawing.Color.White
        Me.PcPortTxt.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.PcPortTxt.ForeColor = System.Drawing.Color.Black
        Me.PcPortTxt.Location = New System.Drawing.Point(65, 83)
        Me.PcPortTxt.Name = "PcPortTxt"
        Me.PcPortTxt.Size = New System.Drawing.Size(148, 19)
        Me.PcPortTxt.TabIndex = 15
        '
        'PcDbTxt
        '
        Me.PcDbTxt.BackColor = System.Drawing.Color.White
        Me.PcDbTxt.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.PcDbTxt.ForeColor = System.Drawing.Color.Black
        Me.PcDbTxt.Location = New System.Drawing.Point(65, 23)
        Me.PcDbTxt.Name = "PcDbTxt"
        Me.PcDbTxt.Size = New System.Drawing.Size(148, 19)
        Me.PcDbTxt.TabIndex = 12
        '
        'PcServerTxt
        '
        Me.PcServerTxt.BackColor = System.Drawing.Color.White
        Me.PcServerTxt.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.PcServerTxt.ForeColor = System.Drawing.Color.Black
        Me.PcServerTxt.Location = New System.Drawing.Point(65, 3)
        Me.PcServerTxt.Name = "PcServerTxt"
        Me.PcServerTxt.Size = New System.Drawing.Size(148, 19)
        Me.PcServerTxt.TabIndex = 11
        '
        'PcPassTxt
        '
        Me.PcPassTxt.BackColor = System.Drawing.Color.White
        Me.PcPassTxt.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.PcPassTxt.ForeColor = System.Drawing.Color.Black
        Me.PcPassTxt.Location = New System.Drawing.Point(65, 63)
        Me.PcPassTxt.Name = "PcPassTxt"
        Me.PcPassTxt.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.PcPassTxt.Size = New System.Drawing.Size(148, 19)
        Me.PcPassTxt.TabIndex = 14
        '
        'PcIDTxt
        '
        Me.PcIDTxt.BackColor = System.Drawing.Color.White
        Me.PcIDTxt.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.PcIDTxt.ForeColor = System.Drawing.Color.Black
        Me.PcIDTxt.Location = New System.Drawing.Point(65, 43)
        Me.PcIDTxt.Name = "PcIDTxt"
        Me.PcIDTxt.Size = New System.Drawing.Size(148, 19)
        Me.PcIDTxt.TabIndex = 13
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.LogBigoCmd)
        Me.Panel3.Controls.Add(Me.LogBigoTxt)
        Me.Panel3.Controls.Add(Me.PdaDbNoTxt)
        Me.Panel3.Controls.Add(Me.PdaDbNoCmd)
        Me.Panel3.Location = New System.Drawing.Point(3, 199)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(216, 25)
        '
        'LogBigoCmd
        '
        Me.LogBigoCmd.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.LogBigoCmd.Location = New System.Drawing.Point(91, 3)
        Me.LogBigoCmd.Name = "LogBigoCmd"
        Me.LogBigoCmd.Size = New System.Drawing.Size(32, 18)
        Me.LogBigoCmd.TabIndex = 49
        Me.LogBigoCmd.Text = "비고"
        '
        'LogBigoTxt
        '
        Me.LogBigoTxt.BackColor = System.Drawing.Color.White
        Me.LogBigoTxt.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.LogBigoTxt.ForeColor = System.Drawing.Color.Black
        Me.LogBigoTxt.Location = New System.Drawing.Point(125, 3)
        Me.LogBigoTxt.MaxLength = 2
        Me.LogBigoTxt.Name = "LogBigoTxt"
        Me.LogBigoTxt.Size = New System.Drawing.Size(88, 19)
        Me.LogBigoTxt.TabIndex = 48
        '
        'PdaDbNoTxt
        '
        Me.PdaDbNoTxt.BackColor = System.Drawing.Color.White
        Me.PdaDbNoTxt.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.PdaDbNoTxt.ForeColor = System.Drawing.Color.Black
        Me.PdaDbNoTxt.Location = New System.Drawing.Point(65, 3)
        Me.PdaDbNoTxt.MaxLength = 2
        Me.PdaDbNoTxt.Name = "PdaDbNoTxt"
        Me.PdaDbNoTxt.Size = New System.Drawing.Size(24, 19)
        Me.PdaDbNoTxt.TabIndex = 47
        '
        'PdaDbNoCmd
        '
        Me.PdaDbNoCmd.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.PdaDbNoCmd.Location = New System.Drawing.Point(3, 3)
        Me.PdaDbNoCmd.Name = "PdaDbNoCmd"
        Me.PdaDbNoCmd.Size = New System.Drawing.Size(60, 18)
        Me.PdaDbNoCmd.TabIndex = 46
        Me.PdaDbNoCmd.Text = "연  결"
        '
        'LogInitCmd
        '
        Me.LogInitCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.LogInitCmd.Location = New System.Drawing.Point(69, 230)
        Me.LogInitCmd.Name = "LogInitCmd"
        Me.LogInitCmd.Size = New System.Drawing.Size(17, 18)
        Me.LogInitCmd.TabIndex = 47
        Me.LogInitCmd.Text = "I"
        '
        'LogSettingFrm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(222, 256)
        Me.Controls.Add(Me.LogInitCmd)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.LogExitCmd)
        Me.Controls.Add(Me.LogEnterCmd)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "LogSettingFrm"
        Me.Text = "DB설정"
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents LogExitCmd As System.Windows.Forms.Button
    Friend WithEvents LogEnterCmd As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents LogDirTxt As System.Windows.Forms.TextBox
    Friend WithEvents LogDbTxt As System.Windows.Forms.TextBox
    Friend WithEvents LogPassTxt As System.Windows.Forms.TextBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents PcPortTxt As System.Windows.Forms.TextBox
    Friend WithEvents PcDbTxt As System.Windows.Forms.TextBox
    Friend WithEvents PcServerTxt As System.Windows.Forms.TextBox
    Friend WithEvents PcPassTxt As System.Windows.Forms.TextBox
    Friend WithEvents PcIDTxt As System.Windows.Forms.TextBox
    Friend WithEvents DbCreateCmd As System.Windows.Forms.Button
    Friend WithEvents PdaNoTxt As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents PdaNoCmd As System.Windows.Forms.Button
    Friend WithEvents LogDirCmd As System.Windows.Forms.Button
    Friend WithEvents LogPassCmd As System.Windows.Forms.Button
    Friend WithEvents LogDbCmd As System.Windows.Forms.Button
    Friend WithEvents PcPortCmd As System.Windows.Forms.Button
    Friend WithEvents PcPassCmd As System.Windows.Forms.Button
    Friend WithEvents PcIDCmd As System.Windows.Forms.Button
    Friend WithEvents PcDbCmd As System.Windows.Forms.Button
    Friend WithEvents PcServerCmd As System.Windows.Forms.Button
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents PdaDbNoCmd As System.Windows.Forms.Button
    Friend WithEvents LogBigoTxt As System.Windows.Forms.TextBox
    Friend WithEvents PdaDbNoTxt As System.Windows.Forms.TextBox
    Friend WithEvents LogBigoCmd As System.Windows.Forms.Button
    Friend WithEvents LogInitCmd As System.Windows.Forms.Button
End Class
