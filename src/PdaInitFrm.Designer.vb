<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PdaInitFrm
    Inherits System.Windows.Forms.Form

    'Form 은(는) Dispose를 재정의하여 구성 요소 목록을 정리합니다.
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
        Me.ChtMsg3Lbl = New System.Windows.Forms.Label
        Me.ChtMsg2Lbl = New System.Windows.Forms.Label
        Me.ChtMsg1Lbl = New System.Windows.Forms.Label
        Me.ChtExitCmd = New System.Windows.Forms.Button
        Me.ChtEnterCmd = New System.Windows.Forms.Button
        Me.ComNameLbl = New System.Windows.Forms.Label
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Panel1.Controls.Add(Me.ChtMsg3Lbl)
        Me.Panel1.Controls.Add(Me.ChtMsg2Lbl)
        Me.Panel1.Controls.Add(Me.ChtMsg1Lbl)
        Me.Panel1.Location = New System.Drawing.Point(6, 28)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(226, 57)
        '
        'ChtMsg3Lbl
        '
        Me.ChtMsg3Lbl.BackColor = System.Drawing.Color.Silver
        Me.ChtMsg3Lbl.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.ChtMsg3Lbl.Location = New System.Drawing.Point(6, 38)
        Me.ChtMsg3Lbl.Name = "ChtMsg3Lbl"
        Me.ChtMsg3Lbl.Size = New System.Drawing.Size(214, 14)
        Me.ChtMsg3Lbl.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ChtMsg2Lbl
        '
        Me.ChtMsg2Lbl.BackColor = System.Drawing.Color.Silver
        Me.ChtMsg2Lbl.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.ChtMsg2Lbl.Location = New System.Drawing.Point(6, 22)
        Me.ChtMsg2Lbl.Name = "ChtMsg2Lbl"
        Me.ChtMsg2Lbl.Size = New System.Drawing.Size(214, 14)
        Me.ChtMsg2Lbl.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ChtMsg1Lbl
        '
        Me.ChtMsg1Lbl.BackColor = System.Drawing.Color.Silver
        Me.ChtMsg1Lbl.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.ChtMsg1Lbl.Location = New System.Drawing.Point(6, 6)
        Me.ChtMsg1Lbl.Name = "ChtMsg1Lbl"
        Me.ChtMsg1Lbl.Size = New System.Drawing.Size(214, 14)
        Me.ChtMsg1Lbl.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ChtExitCmd
        '
        Me.ChtExitCmd.BackColor = System.Drawing.Color.Silver
        Me.ChtExitCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ChtExitCmd.Location = New System.Drawing.Point(160, 243)
        Me.ChtExitCmd.Name = "ChtExitCmd"
        Me.ChtExitCmd.Size = New System.Drawing.Size(72, 23)
        Me.ChtExitCmd.TabIndex = 0
        Me.ChtExitCmd.Text = "닫기"
        '
        'ChtEnterCmd
        '
        Me.ChtEnterCmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ChtEnterCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ChtEnterCmd.Location = New System.Drawing.Point(160, 206)
        Me.ChtEnterCmd.Name = "ChtEnterCmd"
        Me.ChtEnterCmd.Size = New System.Drawing.Size(72, 34)
        Me.ChtEnterCmd.TabIndex = 1
        Me.ChtEnterCmd.Text = "초기설정"
        '
        'ComNameLbl
        '
        Me.ComNameLbl.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ComNameLbl.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.ComNameLbl.Location = New System.Drawing.Point(6, 7)
        Me.ComNameLbl.Name = "ComNameLbl"
        Me.ComNameLbl.Size = New System.Drawing.Size(226, 16)
        Me.ComNameLbl.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'PdaInitFrm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(238, 295)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.ChtExitCmd)
        Me.Controls.Add(Me.ChtEnterCmd)
        Me.Controls.Add(Me.ComNameLbl)
        Me.Name = "PdaInitFrm"
        Me.Text = "초기 설정 작업"
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ChtMsg3Lbl As System.Windows.Forms.Label
    Friend WithEvents ChtMsg2Lbl As System.Windows.Forms.Label
    Friend WithEvents ChtMsg1Lbl As System.Windows.Forms.Label
    Friend WithEvents ChtExitCmd As System.Windows.Forms.Button
    Friend WithEvents ChtEnterCmd As System.Windows.Forms.Button
    Friend WithEvents ComNameLbl As System.Windows.Forms.Label
End Class
