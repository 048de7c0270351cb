<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TrsCodeFrm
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
        Me.TrsBankPsnLbl = New System.Windows.Forms.Label
        Me.TrsBankNoLbl = New System.Windows.Forms.Label
        Me.TrsBankLbl = New System.Windows.Forms.Label
        Me.TrsDamLbl = New System.Windows.Forms.Label
        Me.TrsMbTelLbl = New System.Windows.Forms.Label
        Me.TrsTel2Lbl = New System.Windows.Forms.Label
        Me.TrsTel1Lbl = New System.Windows.Forms.Label
        Me.TrsAddrLbl = New System.Windows.Forms.Label
        Me.TrsEmailLbl = New System.Windows.Forms.Label
        Me.TrsUptaeLbl = New System.Windows.Forms.Label
        Me.TrsSaupNoLbl = New System.Windows.Forms.Label
        Me.TrsPsnLbl = New System.Windows.Forms.Label
        Me.TrsNameLbl = New System.Windows.Forms.Label
        Me.TrsNoLbl = New System.Windows.Forms.Label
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
        Me.Label15 = New System.Windows.Forms.Label
        Me.TrsJongmokLbl = New System.Windows.Forms.Label
        Me.TrsDamTeleLbl = New System.Windows.Forms.Label
        Me.TrsPsnNameLbl = New System.Windows.Forms.Label
        Me.TrsPsnNoLbl = New System.Windows.Forms.Label
        Me.TrsSeltLbl = New System.Windows.Forms.Label
        Me.TrsIoLbl = New System.Windows.Forms.Label
        Me.TrsPrisLbl = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.TrsIlboCmd = New System.Windows.Forms.Button
        Me.TrsWnjgCmd = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'TrsBankPsnLbl
        '
        Me.TrsBankPsnLbl.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TrsBankPsnLbl.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.TrsBankPsnLbl.Location = New System.Drawing.Point(67, 226)
        Me.TrsBankPsnLbl.Name = "TrsBankPsnLbl"
        Me.TrsBankPsnLbl.Size = New System.Drawing.Size(166, 15)
        '
        'TrsBankNoLbl
        '
        Me.TrsBankNoLbl.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TrsBankNoLbl.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.TrsBankNoLbl.Location = New System.Drawing.Point(67, 209)
        Me.TrsBankNoLbl.Name = "TrsBankNoLbl"
        Me.TrsBankNoLbl.Size = New System.Drawing.Size(166, 15)
        '
        'TrsBankLbl
        '
        Me.TrsBankLbl.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TrsBankLbl.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.TrsBankLbl.Location = New System.Drawing.Point(67, 192)
        Me.TrsBankLbl.Name = "TrsBankLbl"
        Me.TrsBankLbl.Size = New System.Drawing.Size(166, 15)
        '
        'TrsDamLbl
        '
        Me.TrsDamLbl.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TrsDamLbl.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.TrsDamLbl.Location = New System.Drawing.Point(67, 175)
        Me.TrsDamLbl.Name = "TrsDamLbl"
        Me.TrsDamLbl.Size = New System.Drawing.Size(54, 15)
        '
        'TrsMbTelLbl
        '
        Me.TrsMbTelLbl.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TrsMbTelLbl.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.TrsMbTelLbl.Location = New System.Drawing.Point(67, 158)
        Me.TrsMbTelLbl.Name = "TrsMbTelLbl"
        Me.TrsMbTelLbl.Size = New System.Drawing.Size(166, 15)
        '
        'TrsTel2Lbl
        '
        Me.TrsTel2Lbl.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TrsTel2Lbl.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.TrsTel2Lbl.Location = New System.Drawing.Point(67, 141)
        Me.TrsTel2Lbl.Name = "TrsTel2Lbl"
        Me.TrsTel2Lbl.Size = New System.Drawing.Size(166, 15)
        '
        'TrsTel1Lbl
        '
        Me.TrsTel1Lbl.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TrsTel1Lbl.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.TrsTel1Lbl.Location = New System.Drawing.Point(67, 124)
        Me.TrsTel1Lbl.Name = "TrsTel1Lbl"
        Me.TrsTel1Lbl.Size = New System.Drawing.Size(166, 15)
        '
        'TrsAddrLbl
        '
        Me.TrsAddrLbl.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TrsAddrLbl.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.TrsAddrLbl.Location = New System.Drawing.Point(67, 107)
        Me.TrsAddrLbl.Name = "TrsAddrLbl"
        Me.TrsAddrLbl.Size = New System.Drawing.Size(166, 15)
        '
        'TrsEmailLbl
        '
        Me.TrsEmailLbl.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TrsEmailLbl.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.TrsEmailLbl.Location = New System.Drawing.Point(67, 90)
        Me.TrsEmailLbl.Name = "TrsEmailLbl"
        Me.TrsEmailLbl.Size = New System.Drawing.Size(166, 15)
        '
        'TrsUptaeLbl
        '
        Me.TrsUptaeLbl.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TrsUptaeLbl.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.TrsUptaeLbl.Location = New System.Drawing.Point(67, 73)
        Me.TrsUptaeLbl.Name = "TrsUptaeLbl"
        Me.TrsUptaeLbl.Size = New System.Drawing.Size(60, 15)
        '
        'TrsSaupNoLbl
        '
        Me.TrsSaupNoLbl.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TrsSaupNoLbl.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.TrsSaupNoLbl.Location = New System.Drawing.Point(67, 56)
        Me.TrsSaupNoLbl.Name = "TrsSaupNoLbl"
        Me.TrsSaupNoLbl.Size = New System.Drawing.Size(166, 15)
        '
        'TrsPsnLbl
        '
        Me.TrsPsnLbl.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TrsPsnLbl.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.TrsPsnLbl.Location = New System.Drawing.Point(67, 39)
        Me.TrsPsnLbl.Name = "TrsPsnLbl"
        Me.TrsPsnLbl.Size = New System.Drawing.Size(79, 15)
        '
        'TrsNameLbl
        '
        Me.TrsNameLbl.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TrsNameLbl.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.TrsNameLbl.Location = New System.Drawing.Point(67, 22)
        Me.TrsNameLbl.Name = "TrsNameLbl"
        Me.TrsNameLbl.Size = New System.Drawing.Size(166, 15)
        '
        'TrsNoLbl
        '
        Me.TrsNoLbl.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TrsNoLbl.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.TrsNoLbl.Location = New System.Drawing.Point(67, 5)
        Me.TrsNoLbl.Name = "TrsNoLbl"
        Me.TrsNoLbl.Size = New System.Drawing.Size(96, 15)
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
        Me.Label14.Text = "담당자"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label6.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.Label6.Location = New System.Drawing.Point(5, 158)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(60, 15)
        Me.Label6.Text = "핸드폰"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label7.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.Label7.Location = New System.Drawing.Point(5, 141)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(60, 15)
        Me.Label7.Text = "전화2"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label8.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.Label8.Location = New System.Drawing.Point(5, 124)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(60, 15)
        Me.Label8.Text = "전화번호"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label9.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.Label9.Location = New System.Drawing.Point(5, 107)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(60, 15)
        Me.Label9.Text = "주소"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label10.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.Label10.Location = New System.Drawing.Point(5, 90)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(60, 15)
        Me.Label10.Text = "이메일"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label5.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.Label5.Location = New System.Drawing.Point(5, 73)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(60, 15)
        Me.Label5.Text = "업태"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.Label4.Location = New System.Drawing.Point(5, 56)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(60, 15)
        Me.Label4.Text = "사업번호"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.Label3.Location = New System.Drawing.Point(5, 39)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(60, 15)
        Me.Label3.Text = "성명"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.Label2.Location = New System.Drawing.Point(5, 22)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(60, 15)
        Me.Label2.Text = "거래처명"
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
        'Label15
        '
        Me.Label15.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label15.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.Label15.Location = New System.Drawing.Point(129, 73)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(33, 15)
        Me.Label15.Text = "종목"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'TrsJongmokLbl
        '
        Me.TrsJongmokLbl.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TrsJongmokLbl.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.TrsJongmokLbl.Location = New System.Drawing.Point(164, 73)
        Me.TrsJongmokLbl.Name = "TrsJongmokLbl"
        Me.TrsJongmokLbl.Size = New System.Drawing.Size(69, 15)
        '
        'TrsDamTeleLbl
        '
        Me.TrsDamTeleLbl.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TrsDamTeleLbl.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.TrsDamTeleLbl.Location = New System.Drawing.Point(123, 175)
        Me.TrsDamTeleLbl.Name = "TrsDamTeleLbl"
        Me.TrsDamTeleLbl.Size = New System.Drawing.Size(110, 15)
        '
        'TrsPsnNameLbl
        '
        Me.TrsPsnNameLbl.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TrsPsnNameLbl.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.TrsPsnNameLbl.Location = New System.Drawing.Point(67, 246)
        Me.TrsPsnNameLbl.Name = "TrsPsnNameLbl"
        Me.TrsPsnNameLbl.Size = New System.Drawing.Size(89, 15)
        '
        'TrsPsnNoLbl
        '
        Me.TrsPsnNoLbl.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TrsPsnNoLbl.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.TrsPsnNoLbl.Location = New System.Drawing.Point(5, 246)
        Me.TrsPsnNoLbl.Name = "TrsPsnNoLbl"
        Me.TrsPsnNoLbl.Size = New System.Drawing.Size(60, 15)
        Me.TrsPsnNoLbl.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'TrsSeltLbl
        '
        Me.TrsSeltLbl.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TrsSeltLbl.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.TrsSeltLbl.Location = New System.Drawing.Point(200, 5)
        Me.TrsSeltLbl.Name = "TrsSeltLbl"
        Me.TrsSeltLbl.Size = New System.Drawing.Size(33, 15)
        '
        'TrsIoLbl
        '
        Me.TrsIoLbl.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TrsIoLbl.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.TrsIoLbl.Location = New System.Drawing.Point(165, 5)
        Me.TrsIoLbl.Name = "TrsIoLbl"
        Me.TrsIoLbl.Size = New System.Drawing.Size(33, 15)
        '
        'TrsPrisLbl
        '
        Me.TrsPrisLbl.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TrsPrisLbl.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.TrsPrisLbl.Location = New System.Drawing.Point(183, 39)
        Me.TrsPrisLbl.Name = "TrsPrisLbl"
        Me.TrsPrisLbl.Size = New System.Drawing.Size(50, 15)
        '
        'Label16
        '
        Me.Label16.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label16.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.Label16.Location = New System.Drawing.Point(148, 39)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(33, 15)
        Me.Label16.Text = "가격"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'TrsIlboCmd
        '
        Me.TrsIlboCmd.BackColor = System.Drawing.Color.Silver
        Me.TrsIlboCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.TrsIlboCmd.Location = New System.Drawing.Point(162, 225)
        Me.TrsIlboCmd.Name = "TrsIlboCmd"
        Me.TrsIlboCmd.Size = New System.Drawing.Size(34, 17)
        Me.TrsIlboCmd.TabIndex = 60
        Me.TrsIlboCmd.Text = "일보"
        '
        'TrsWnjgCmd
        '
        Me.TrsWnjgCmd.BackColor = System.Drawing.Color.Silver
        Me.TrsWnjgCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.TrsWnjgCmd.Location = New System.Drawing.Point(197, 225)
        Me.TrsWnjgCmd.Name = "TrsWnjgCmd"
        Me.TrsWnjgCmd.Size = New System.Drawing.Size(34, 17)
        Me.TrsWnjgCmd.TabIndex = 59
        Me.TrsWnjgCmd.Text = "원장"
        '
        'TrsCodeFrm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(238, 295)
        Me.Controls.Add(Me.TrsIlboCmd)
        Me.Controls.Add(Me.TrsWnjgCmd)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.TrsPrisLbl)
        Me.Controls.Add(Me.TrsIoLbl)
        Me.Controls.Add(Me.TrsSeltLbl)
        Me.Controls.Add(Me.TrsPsnNameLbl)
        Me.Controls.Add(Me.TrsPsnNoLbl)
        Me.Controls.Add(Me.TrsDamTeleLbl)
        Me.Controls.Add(Me.TrsJongmokLbl)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.TrsBankPsnLbl)
        Me.Controls.Add(Me.TrsBankNoLbl)
        Me.Controls.Add(Me.TrsBankLbl)
        Me.Controls.Add(Me.TrsDamLbl)
        Me.Controls.Add(Me.TrsMbTelLbl)
        Me.Controls.Add(Me.TrsTel2Lbl)
        Me.Controls.Add(Me.TrsTel1Lbl)
        Me.Controls.Add(Me.TrsAddrLbl)
        Me.Controls.Add(Me.TrsEmailLbl)
        Me.Controls.Add(Me.TrsUptaeLbl)
        Me.Controls.Add(Me.TrsSaupNoLbl)
        Me.Controls.Add(Me.TrsPsnLbl)
        Me.Controls.Add(Me.TrsNameLbl)
        Me.Controls.Add(Me.TrsNoLbl)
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
        Me.Name = "TrsCodeFrm"
        Me.Text = "거래 코드 등록"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TrsBankPsnLbl As System.Windows.Forms.Label
    Friend WithEvents TrsBankNoLbl As System.Windows.Forms.Label
    Friend WithEvents TrsBankLbl As System.Windows.Forms.Label
    Friend WithEvents TrsDamLbl As System.Windows.Forms.Label
    Friend WithEvents TrsMbTelLbl As System.Windows.Forms.Label
    Friend WithEvents TrsTel2Lbl As System.Windows.Forms.Label
    Friend WithEvents TrsTel1Lbl As System.Windows.Forms.Label
    Friend WithEvents TrsAddrLbl As System.Windows.Forms.Label
    Friend WithEvents TrsEmailLbl As System.Windows.Forms.Label
    Friend WithEvents TrsUptaeLbl As System.Windows.Forms.Label
    Friend WithEvents TrsSaupNoLbl As System.Windows.Forms.Label
    Friend WithEvents TrsPsnLbl As System.Windows.Forms.Label
    Friend WithEvents TrsNameLbl As System.Windows.Forms.Label
    Friend WithEvents TrsNoLbl As System.Windows.Forms.Label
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
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents TrsJongmokLbl As System.Windows.Forms.Label
    Friend WithEvents TrsDamTeleLbl As System.Windows.Forms.Label
    Friend WithEvents TrsPsnNameLbl As System.Windows.Forms.Label
    Friend WithEvents TrsPsnNoLbl As System.Windows.Forms.Label
    Friend WithEvents TrsSeltLbl As System.Windows.Forms.Label
    Friend WithEvents TrsIoLbl As System.Windows.Forms.Label
    Friend WithEvents TrsPrisLbl As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents TrsIlboCmd As System.Windows.Forms.Button
    Friend WithEvents TrsWnjgCmd As System.Windows.Forms.Button
End Class
