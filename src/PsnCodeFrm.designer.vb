<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PsnCodeFrm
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
        Me.PsnBankPsnLbl = New System.Windows.Forms.Label
        Me.PsnBankNoLbl = New System.Windows.Forms.Label
        Me.PsnBankLbl = New System.Windows.Forms.Label
        Me.PsnMbTelLbl = New System.Windows.Forms.Label
        Me.PsnTel2Lbl = New System.Windows.Forms.Label
        Me.PsnTel1Lbl = New System.Windows.Forms.Label
        Me.PsnAddrLbl = New System.Windows.Forms.Label
        Me.PsnJickLbl = New System.Windows.Forms.Label
        Me.PsnBuseoLbl = New System.Windows.Forms.Label
        Me.PsnBirthLbl = New System.Windows.Forms.Label
        Me.PsnEmailLbl = New System.Windows.Forms.Label
        Me.PsnJuminLbl = New System.Windows.Forms.Label
        Me.PsnNameLbl = New System.Windows.Forms.Label
        Me.PsnNoLbl = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.ChtExitCmd = New System.Windows.Forms.Button
        Me.PsnCarNoLbl = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.PsnSangHaLbl = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.PsnSeltLbl = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'PsnBankPsnLbl
        '
        Me.PsnBankPsnLbl.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.PsnBankPsnLbl.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.PsnBankPsnLbl.Location = New System.Drawing.Point(67, 226)
        Me.PsnBankPsnLbl.Name = "PsnBankPsnLbl"
        Me.PsnBankPsnLbl.Size = New System.Drawing.Size(166, 15)
        '
        'PsnBankNoLbl
        '
        Me.PsnBankNoLbl.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.PsnBankNoLbl.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.PsnBankNoLbl.Location = New System.Drawing.Point(67, 209)
        Me.PsnBankNoLbl.Name = "PsnBankNoLbl"
        Me.PsnBankNoLbl.Size = New System.Drawing.Size(166, 15)
        '
        'PsnBankLbl
        '
        Me.PsnBankLbl.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.PsnBankLbl.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.PsnBankLbl.Location = New System.Drawing.Point(67, 192)
        Me.PsnBankLbl.Name = "PsnBankLbl"
        Me.PsnBankLbl.Size = New System.Drawing.Size(166, 15)
        '
        'PsnMbTelLbl
        '
        Me.PsnMbTelLbl.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.PsnMbTelLbl.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.PsnMbTelLbl.Location = New System.Drawing.Point(67, 175)
        Me.PsnMbTelLbl.Name = "PsnMbTelLbl"
        Me.PsnMbTelLbl.Size = New System.Drawing.Size(166, 15)
        '
        'PsnTel2Lbl
        '
        Me.PsnTel2Lbl.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.PsnTel2Lbl.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.PsnTel2Lbl.Location = New System.Drawing.Point(67, 158)
        Me.PsnTel2Lbl.Name = "PsnTel2Lbl"
        Me.PsnTel2Lbl.Size = New System.Drawing.Size(166, 15)
        '
        'PsnTel1Lbl
        '
        Me.PsnTel1Lbl.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.PsnTel1Lbl.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.PsnTel1Lbl.Location = New System.Drawing.Point(67, 141)
        Me.PsnTel1Lbl.Name = "PsnTel1Lbl"
        Me.PsnTel1Lbl.Size = New System.Drawing.Size(166, 15)
        '
        'PsnAddrLbl
        '
        Me.PsnAddrLbl.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.PsnAddrLbl.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.PsnAddrLbl.Location = New System.Drawing.Point(67, 124)
        Me.PsnAddrLbl.Name = "PsnAddrLbl"
        Me.PsnAddrLbl.Size = New System.Drawing.Size(166, 15)
        '
        'PsnJickLbl
        '
        Me.PsnJickLbl.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.PsnJickLbl.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.PsnJickLbl.Location = New System.Drawing.Point(169, 90)
        Me.PsnJickLbl.Name = "PsnJickLbl"
        Me.PsnJickLbl.Size = New System.Drawing.Size(64, 15)
        '
        'PsnBuseoLbl
        '
        Me.PsnBuseoLbl.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.PsnBuseoLbl.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.PsnBuseoLbl.Location = New System.Drawing.Point(67, 90)
        Me.PsnBuseoLbl.Name = "PsnBuseoLbl"
        Me.PsnBuseoLbl.Size = New System.Drawing.Size(65, 15)
        '
        'PsnBirthLbl
        '
        Me.PsnBirthLbl.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.PsnBirthLbl.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.PsnBirthLbl.Location = New System.Drawing.Point(67, 73)
        Me.PsnBirthLbl.Name = "PsnBirthLbl"
        Me.PsnBirthLbl.Size = New System.Drawing.Size(166, 15)
        '
        'PsnEmailLbl
        '
        Me.PsnEmailLbl.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.PsnEmailLbl.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.PsnEmailLbl.Location = New System.Drawing.Point(67, 56)
        Me.PsnEmailLbl.Name = "PsnEmailLbl"
        Me.PsnEmailLbl.Size = New System.Drawing.Size(166, 15)
        '
        'PsnJuminLbl
        '
        Me.PsnJuminLbl.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.PsnJuminLbl.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.PsnJuminLbl.Location = New System.Drawing.Point(67, 39)
        Me.PsnJuminLbl.Name = "PsnJuminLbl"
        Me.PsnJuminLbl.Size = New System.Drawing.Size(166, 15)
        '
        'PsnNameLbl
        '
        Me.PsnNameLbl.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.PsnNameLbl.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.PsnNameLbl.Location = New System.Drawing.Point(67, 22)
        Me.PsnNameLbl.Name = "PsnNameLbl"
        Me.PsnNameLbl.Size = New System.Drawing.Size(166, 15)
        '
        'PsnNoLbl
        '
        Me.PsnNoLbl.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.PsnNoLbl.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.PsnNoLbl.Location = New System.Drawing.Point(67, 5)
        Me.PsnNoLbl.Name = "PsnNoLbl"
        Me.PsnNoLbl.Size = New System.Drawing.Size(131, 15)
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label11.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.Label11.Location = New System.Drawing.Point(5, 226)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(60, 15)
        Me.Label11.Text = "예금주"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label12.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.Label12.Location = New System.Drawing.Point(5, 209)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(60, 15)
        Me.Label12.Text = "계좌번호"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label13
        '
        Me.Label13.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label13.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.Label13.Location = New System.Drawing.Point(5, 192)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(60, 15)
        Me.Label13.Text = "은행명"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label14
        '
        Me.Label14.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label14.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.Label14.Location = New System.Drawing.Point(5, 175)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(60, 15)
        Me.Label14.Text = "핸드폰"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label6.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.Label6.Location = New System.Drawing.Point(5, 158)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(60, 15)
        Me.Label6.Text = "전화2"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label7.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.Label7.Location = New System.Drawing.Point(5, 141)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(60, 15)
        Me.Label7.Text = "전화번호"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label8.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.Label8.Location = New System.Drawing.Point(5, 124)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(60, 15)
        Me.Label8.Text = "주소"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label9.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.Label9.Location = New System.Drawing.Point(134, 90)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(33, 15)
        Me.Label9.Text = "직책"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label10.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.Label10.Location = New System.Drawing.Point(5, 90)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(60, 15)
        Me.Label10.Text = "부서"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label5.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.Label5.Location = New System.Drawing.Point(5, 73)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(60, 15)
        Me.Label5.Text = "생년월일"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.Label4.Location = New System.Drawing.Point(5, 56)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(60, 15)
        Me.Label4.Text = "이메일"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.Label3.Location = New System.Drawing.Point(5, 39)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(60, 15)
        Me.Label3.Text = "주민번호"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.Label2.Location = New System.Drawing.Point(5, 22)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(60, 15)
        Me.Label2.Text = "사원명"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.Label1.Location = New System.Drawing.Point(5, 5)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(60, 15)
        Me.Label1.Text = "번호"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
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
        'PsnCarNoLbl
        '
        Me.PsnCarNoLbl.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.PsnCarNoLbl.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.PsnCarNoLbl.Location = New System.Drawing.Point(67, 107)
        Me.PsnCarNoLbl.Name = "PsnCarNoLbl"
        Me.PsnCarNoLbl.Size = New System.Drawing.Size(96, 15)
        '
        'Label16
        '
        Me.Label16.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label16.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.Label16.Location = New System.Drawing.Point(5, 107)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(60, 15)
        Me.Label16.Text = "차량번호"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'PsnSangHaLbl
        '
        Me.PsnSangHaLbl.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.PsnSangHaLbl.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.PsnSangHaLbl.Location = New System.Drawing.Point(200, 107)
        Me.PsnSangHaLbl.Name = "PsnSangHaLbl"
        Me.PsnSangHaLbl.Size = New System.Drawing.Size(33, 15)
        '
        'Label18
        '
        Me.Label18.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label18.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.Label18.Location = New System.Drawing.Point(165, 107)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(33, 15)
        Me.Label18.Text = "상차"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'PsnSeltLbl
        '
        Me.PsnSeltLbl.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.PsnSeltLbl.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.PsnSeltLbl.Location = New System.Drawing.Point(200, 5)
        Me.PsnSeltLbl.Name = "PsnSeltLbl"
        Me.PsnSeltLbl.Size = New System.Drawing.Size(33, 15)
        '
        'PsnCodeFrm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(238, 295)
        Me.Controls.Add(Me.PsnSeltLbl)
        Me.Controls.Add(Me.PsnSangHaLbl)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.PsnCarNoLbl)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.PsnBankPsnLbl)
        Me.Controls.Add(Me.PsnBankNoLbl)
        Me.Controls.Add(Me.PsnBankLbl)
        Me.Controls.Add(Me.PsnMbTelLbl)
        Me.Controls.Add(Me.PsnTel2Lbl)
        Me.Controls.Add(Me.PsnTel1Lbl)
        Me.Controls.Add(Me.PsnAddrLbl)
        Me.Controls.Add(Me.PsnJickLbl)
        Me.Controls.Add(Me.PsnBuseoLbl)
        Me.Controls.Add(Me.PsnBirthLbl)
        Me.Controls.Add(Me.PsnEmailLbl)
        Me.Controls.Add(Me.PsnJuminLbl)
        Me.Controls.Add(Me.PsnNameLbl)
        Me.Controls.Add(Me.PsnNoLbl)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ChtExitCmd)
        Me.Name = "PsnCodeFrm"
        Me.Text = "사원 코드 등록"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PsnBankPsnLbl As System.Windows.Forms.Label
    Friend WithEvents PsnBankNoLbl As System.Windows.Forms.Label
    Friend WithEvents PsnBankLbl As System.Windows.Forms.Label
    Friend WithEvents PsnMbTelLbl As System.Windows.Forms.Label
    Friend WithEvents PsnTel2Lbl As System.Windows.Forms.Label
    Friend WithEvents PsnTel1Lbl As System.Windows.Forms.Label
    Friend WithEvents PsnAddrLbl As System.Windows.Forms.Label
    Friend WithEvents PsnJickLbl As System.Windows.Forms.Label
    Friend WithEvents PsnBuseoLbl As System.Windows.Forms.Label
    Friend WithEvents PsnBirthLbl As System.Windows.Forms.Label
    Friend WithEvents PsnEmailLbl As System.Windows.Forms.Label
    Friend WithEvents PsnJuminLbl As System.Windows.Forms.Label
    Friend WithEvents PsnNameLbl As System.Windows.Forms.Label
    Friend WithEvents PsnNoLbl As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ChtExitCmd As System.Windows.Forms.Button
    Friend WithEvents PsnCarNoLbl As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents PsnSangHaLbl As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents PsnSeltLbl As System.Windows.Forms.Label
End Class
