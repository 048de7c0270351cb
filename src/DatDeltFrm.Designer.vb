<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DatDeltFrm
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
        Me.ChkMonDats = New System.Windows.Forms.CheckBox
        Me.ChkMchPris = New System.Windows.Forms.CheckBox
        Me.ChkMipPris = New System.Windows.Forms.CheckBox
        Me.ChkTrsPris = New System.Windows.Forms.CheckBox
        Me.StYearCmd = New System.Windows.Forms.Button
        Me.StMonTxt = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.StYearTxt = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.EdYearTxt = New System.Windows.Forms.TextBox
        Me.EdYearCmd = New System.Windows.Forms.Button
        Me.EdMonTxt = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.EdMonCmd = New System.Windows.Forms.Button
        Me.StMonCmd = New System.Windows.Forms.Button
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
        Me.ChtEnterCmd.Text = "자료삭제"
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
        'ChkMonDats
        '
        Me.ChkMonDats.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ChkMonDats.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChkMonDats.Location = New System.Drawing.Point(82, 250)
        Me.ChkMonDats.Name = "ChkMonDats"
        Me.ChkMonDats.Size = New System.Drawing.Size(75, 15)
        Me.ChkMonDats.TabIndex = 25
        Me.ChkMonDats.Text = "월별삭제"
        '
        'ChkMchPris
        '
        Me.ChkMchPris.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ChkMchPris.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChkMchPris.Location = New System.Drawing.Point(6, 250)
        Me.ChkMchPris.Name = "ChkMchPris"
        Me.ChkMchPris.Size = New System.Drawing.Size(75, 15)
        Me.ChkMchPris.TabIndex = 24
        Me.ChkMchPris.Text = "최종매출"
        '
        'ChkMipPris
        '
        Me.ChkMipPris.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ChkMipPris.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChkMipPris.Location = New System.Drawing.Point(6, 234)
        Me.ChkMipPris.Name = "ChkMipPris"
        Me.ChkMipPris.Size = New System.Drawing.Size(75, 15)
        Me.ChkMipPris.TabIndex = 23
        Me.ChkMipPris.Text = "최종매입"
        '
        'ChkTrsPris
        '
        Me.ChkTrsPris.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ChkTrsPris.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChkTrsPris.Location = New System.Drawing.Point(6, 218)
        Me.ChkTrsPris.Name = "ChkTrsPris"
        Me.ChkTrsPris.Size = New System.Drawing.Size(75, 15)
        Me.ChkTrsPris.TabIndex = 22
        Me.ChkTrsPris.Text = "지정가"
        '
        'StYearCmd
        '
        Me.StYearCmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.StYearCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.StYearCmd.Location = New System.Drawing.Point(7, 90)
        Me.StYearCmd.Name = "StYearCmd"
        Me.StYearCmd.Size = New System.Drawing.Size(68, 23)
        Me.StYearCmd.TabIndex = 39
        Me.StYearCmd.Text = "시작일자"
        '
        'StMonTxt
        '
        Me.StMonTxt.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.StMonTxt.Location = New System.Drawing.Point(157, 90)
        Me.StMonTxt.Name = "StMonTxt"
        Me.StMonTxt.Size = New System.Drawing.Size(25, 23)
        Me.StMonTxt.TabIndex = 38
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.Label2.Location = New System.Drawing.Point(184, 96)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(45, 15)
        Me.Label2.Text = "월 부터"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'StYearTxt
        '
        Me.StYearTxt.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.StYearTxt.Location = New System.Drawing.Point(77, 90)
        Me.StYearTxt.Name = "StYearTxt"
        Me.StYearTxt.Size = New System.Drawing.Size(41, 23)
        Me.StYearTxt.TabIndex = 41
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.Label1.Location = New System.Drawing.Point(120, 96)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(16, 15)
        Me.Label1.Text = "년"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.Label3.Location = New System.Drawing.Point(120, 120)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(16, 15)
        Me.Label3.Text = "년"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'EdYearTxt
        '
        Me.EdYearTxt.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.EdYearTxt.Location = New System.Drawing.Point(77, 114)
        Me.EdYearTxt.Name = "EdYearTxt"
        Me.EdYearTxt.Size = New System.Drawing.Size(41, 23)
        Me.EdYearTxt.TabIndex = 48
        '
        'EdYearCmd
        '
        Me.EdYearCmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.EdYearCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.EdYearCmd.Location = New System.Drawing.Point(7, 114)
        Me.EdYearCmd.Name = "EdYearCmd"
        Me.EdYearCmd.Size = New System.Drawing.Size(68, 23)
        Me.EdYearCmd.TabIndex = 47
        Me.EdYearCmd.Text = "종료일자"
        '
        'EdMonTxt
        '
        Me.EdMonTxt.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.EdMonTxt.Location = New System.Drawing.Point(157, 114)
        Me.EdMonTxt.Name = "EdMonTxt"
        Me.EdMonTxt.Size = New System.Drawing.Size(25, 23)
        Me.EdMonTxt.TabIndex = 46
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.Label4.Location = New System.Drawing.Point(184, 120)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(45, 15)
        Me.Label4.Text = "월 까지"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'EdMonCmd
        '
        Me.EdMonCmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.EdMonCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.EdMonCmd.Location = New System.Drawing.Point(138, 114)
        Me.EdMonCmd.Name = "EdMonCmd"
        Me.EdMonCmd.Size = New System.Drawing.Size(17, 23)
        Me.EdMonCmd.TabIndex = 52
        Me.EdMonCmd.Text = "k"
        '
        'StMonCmd
        '
        Me.StMonCmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.StMonCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.StMonCmd.Location = New System.Drawing.Point(138, 90)
        Me.StMonCmd.Name = "StMonCmd"
        Me.StMonCmd.Size = New System.Drawing.Size(17, 23)
        Me.StMonCmd.TabIndex = 51
        Me.StMonCmd.Text = "k"
        '
        'DatDeltFrm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(238, 295)
        Me.Controls.Add(Me.EdMonCmd)
        Me.Controls.Add(Me.StMonCmd)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.EdYearTxt)
        Me.Controls.Add(Me.EdYearCmd)
        Me.Controls.Add(Me.EdMonTxt)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.StYearTxt)
        Me.Controls.Add(Me.StYearCmd)
        Me.Controls.Add(Me.StMonTxt)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.ChkMonDats)
        Me.Controls.Add(Me.ChkMchPris)
        Me.Controls.Add(Me.ChkMipPris)
        Me.Controls.Add(Me.ChkTrsPris)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.ChtExitCmd)
        Me.Controls.Add(Me.ChtEnterCmd)
        Me.Controls.Add(Me.ComNameLbl)
        Me.Name = "DatDeltFrm"
        Me.Text = "자료 삭제 작업"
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
    Friend WithEvents ChkMonDats As System.Windows.Forms.CheckBox
    Friend WithEvents ChkMchPris As System.Windows.Forms.CheckBox
    Friend WithEvents ChkMipPris As System.Windows.Forms.CheckBox
    Friend WithEvents ChkTrsPris As System.Windows.Forms.CheckBox
    Friend WithEvents StYearCmd As System.Windows.Forms.Button
    Friend WithEvents StMonTxt As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents StYearTxt As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents EdYearTxt As System.Windows.Forms.TextBox
    Friend WithEvents EdYearCmd As System.Windows.Forms.Button
    Friend WithEvents EdMonTxt As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents EdMonCmd As System.Windows.Forms.Button
    Friend WithEvents StMonCmd As System.Windows.Forms.Button


End Class
