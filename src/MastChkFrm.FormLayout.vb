Imports System.Data.SqlServerCe
Partial Public Class MastChkFrm
    Inherits System.Windows.Forms.Form

#Region " Windows Form 디자이너에서 생성한 코드 "

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.ChtExt01Txt = New System.Windows.Forms.Label
        Me.ChtBnk01Txt = New System.Windows.Forms.Label
        Me.ChtCar01Txt = New System.Windows.Forms.Label
        Me.ChtTrs01Txt = New System.Windows.Forms.Label
        Me.ChtPsn01Txt = New System.Windows.Forms.Label
        Me.ChtGds01Txt = New System.Windows.Forms.Label
        Me.ChtMon01Lbl = New System.Windows.Forms.Label
        Me.ChtYear01Lbl = New System.Windows.Forms.Label
        Me.ChtYear02Lbl = New System.Windows.Forms.Label
        Me.ChtYear03Lbl = New System.Windows.Forms.Label
        Me.ChtYear06Lbl = New System.Windows.Forms.Label
        Me.ChtYear05Lbl = New System.Windows.Forms.Label
        Me.ChtYear04Lbl = New System.Windows.Forms.Label
        Me.ChtYear12Lbl = New System.Windows.Forms.Label
        Me.ChtYear11Lbl = New System.Windows.Forms.Label
        Me.ChtYear10Lbl = New System.Windows.Forms.Label
        Me.ChtYear09Lbl = New System.Windows.Forms.Label
        Me.ChtYear08Lbl = New System.Windows.Forms.Label
        Me.ChtYear07Lbl = New System.Windows.Forms.Label
        Me.GdsExitCmd = New System.Windows.Forms.Button
        Me.GdsWorkCmd = New System.Windows.Forms.Button
        Me.ChtMon12Lbl = New System.Windows.Forms.Label
        Me.ChtMon11Lbl = New System.Windows.Forms.Label
        Me.ChtMon10Lbl = New System.Windows.Forms.Label
        Me.ChtMon09Lbl = New System.Windows.Forms.Label
        Me.ChtMon08Lbl = New System.Windows.Forms.Label
        Me.ChtMon07Lbl = New System.Windows.Forms.Label
        Me.ChtMon06Lbl = New System.Windows.Forms.Label
        Me.ChtMon05Lbl = New System.Windows.Forms.Label
        Me.ChtMon04Lbl = New System.Windows.Forms.Label
        Me.ChtMon03Lbl = New System.Windows.Forms.Label
        Me.ChtMon02Lbl = New System.Windows.Forms.Label
        Me.ChtGds02Txt = New System.Windows.Forms.Label
        Me.ChtGds03Txt = New System.Windows.Forms.Label
        Me.ChtGds04Txt = New System.Windows.Forms.Label
        Me.ChtGds08Txt = New System.Windows.Forms.Label
        Me.ChtGds07Txt = New System.Windows.Forms.Label
        Me.ChtGds06Txt = New System.Windows.Forms.Label
        Me.ChtGds05Txt = New System.Windows.Forms.Label
        Me.ChtGds12Txt = New System.Windows.Forms.Label
        Me.ChtGds11Txt = New System.Windows.Forms.Label
        Me.ChtGds10Txt = New System.Windows.Forms.Label
        Me.ChtGds09Txt = New System.Windows.Forms.Label
        Me.ChtPsn12Txt = New System.Windows.Forms.Label
        Me.ChtPsn11Txt = New System.Windows.Forms.Label
        Me.ChtPsn10Txt = New System.Windows.Forms.Label
        Me.ChtPsn09Txt = New System.Windows.Forms.Label
        Me.ChtPsn08Txt = New System.Windows.Forms.Label
        Me.ChtPsn07Txt = New System.Windows.Forms.Label
        Me.ChtPsn06Txt = New System.Windows.Forms.Label
        Me.ChtPsn05Txt = New System.Windows.Forms.Label
        Me.ChtPsn04Txt = New System.Windows.Forms.Label
        Me.ChtPsn03Txt = New System.Windows.Forms.Label
        Me.ChtPsn02Txt = New System.Windows.Forms.Label
        Me.ChtTrs12Txt = New System.Windows.Forms.Label
        Me.ChtTrs11Txt = New System.Windows.Forms.Label
        Me.ChtTrs10Txt = New System.Windows.Forms.Label
        Me.ChtTrs09Txt = New System.Windows.Forms.Label
        Me.ChtTrs08Txt = New System.Windows.Forms.Label
        Me.ChtTrs07Txt = New System.Windows.Forms.Label
        Me.ChtTrs06Txt = New System.Windows.Forms.Label
        Me.ChtTrs05Txt = New System.Windows.Forms.Label
        Me.ChtTrs04Txt = New System.Windows.Forms.Label
        Me.ChtTrs03Txt = New System.Windows.Forms.Label
        Me.ChtTrs02Txt = New System.Windows.Forms.Label
        Me.ChtCar12Txt = New System.Windows.Forms.Label
        Me.ChtCar11Txt = New System.Windows.Forms.Label
        Me.ChtCar10Txt = New System.Windows.Forms.Label
        Me.ChtCar09Txt = New System.Windows.Forms.Label
        Me.ChtCar08Txt = New System.Windows.Forms.Label
        Me.ChtCar07Txt = New System.Windows.Forms.Label
        Me.ChtCar06Txt = New System.Windows.Forms.Label
        Me.ChtCar05Txt = New System.Windows.Forms.Label
        Me.ChtCar04Txt = New System.Windows.Forms.Label
        Me.ChtCar03Txt = New System.Windows.Forms.Label
        Me.ChtCar02Txt = New System.Windows.Forms.Label
        Me.ChtBnk12Txt = New System.Windows.Forms.Label
        Me.ChtBnk11Txt = New System.Windows.Forms.Label
        Me.ChtBnk10Txt = New System.Windows.Forms.Label
        Me.ChtBnk09Txt = New System.Windows.Forms.Label
        Me.ChtBnk08Txt = New System.Windows.Forms.Label
        Me.ChtBnk07Txt = New System.Windows.Forms.Label
        Me.ChtBnk06Txt = New System.Windows.Forms.Label
        Me.ChtBnk05Txt = New System.Windows.Forms.Label
        Me.ChtBnk04Txt = New System.Windows.Forms.Label
        Me.ChtBnk03Txt = New System.Windows.Forms.Label
        Me.ChtBnk02Txt = New System.Windows.Forms.Label
        Me.ChtExt12Txt = New System.Windows.Forms.Label
        Me.ChtExt11Txt = New System.Windows.Forms.Label
        Me.ChtExt10Txt = New System.Windows.Forms.Label
        Me.ChtExt09Txt = New System.Windows.Forms.Label
        Me.ChtExt08Txt = New System.Windows.Forms.Label
        Me.ChtExt07Txt = New System.Windows.Forms.Label
        Me.ChtExt06Txt = New System.Windows.Forms.Label
        Me.ChtExt05Txt = New System.Windows.Forms.Label
        Me.ChtExt04Txt = New System.Windows.Forms.Label
        Me.ChtExt03Txt = New System.Windows.Forms.Label
        Me.ChtExt02Txt = New System.Windows.Forms.Label
        Me.PsnChk = New System.Windows.Forms.CheckBox
        Me.TrsChk = New System.Windows.Forms.CheckBox
        Me.CarChk = New System.Windows.Forms.CheckBox
        Me.BnkChk = New System.Windows.Forms.CheckBox
        Me.ExtChk = New System.Windows.Forms.CheckBox
        Me.GdsChk = New System.Windows.Forms.CheckBox
        Me.Label105 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(5, 5)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(33, 15)
        Me.Label1.Text = " 년도"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(39, 5)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(20, 15)
        Me.Label2.Text = "월"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label3.Location = New System.Drawing.Point(60, 5)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(28, 15)
        Me.Label3.Text = "상품"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.Label4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label4.Location = New System.Drawing.Point(89, 5)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(28, 15)
        Me.Label4.Text = "사원"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label5.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.Label5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label5.Location = New System.Drawing.Point(118, 5)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(28, 15)
        Me.Label5.Text = "거래"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label6.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.Label6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label6.Location = New System.Drawing.Point(147, 5)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(28, 15)
        Me.Label6.Text = "차량"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label7.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.Label7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label7.Location = New System.Drawing.Point(176, 5)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(28, 15)
        Me.Label7.Text = "창고"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label8.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.Label8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label8.Location = New System.Drawing.Point(205, 5)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(28, 15)
        Me.Label8.Text = "기타"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ChtExt01Txt
        '
        Me.ChtExt01Txt.BackColor = System.Drawing.Color.White
        Me.ChtExt01Txt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ChtExt01Txt.ForeColor = System.Drawing.Color.Black
        Me.ChtExt01Txt.Location = New System.Drawing.Point(205, 22)
        Me.ChtExt01Txt.Name = "ChtExt01Txt"
        Me.ChtExt01Txt.Size = New System.Drawing.Size(28, 15)
        Me.ChtExt01Txt.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ChtBnk01Txt
        '
        Me.ChtBnk01Txt.BackColor = System.Drawing.Color.White
        Me.ChtBnk01Txt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ChtBnk01Txt.ForeColor = System.Drawing.Color.Black
        Me.ChtBnk01Txt.Location = New System.Drawing.Point(176, 22)
        Me.ChtBnk01Txt.Name = "ChtBnk01Txt"
        Me.ChtBnk01Txt.Size = New System.Drawing.Size(28, 15)
        Me.ChtBnk01Txt.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ChtCar01Txt
        '
        Me.ChtCar01Txt.BackColor = System.Drawing.Color.White
        Me.ChtCar01Txt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ChtCar01Txt.ForeColor = System.Drawing.Color.Black
        Me.ChtCar01Txt.Location = New System.Drawing.Point(147, 22)
        Me.ChtCar01Txt.Name = "ChtCar01Txt"
        Me.ChtCar01Txt.Size = New System.Drawing.Size(28, 15)
        Me.ChtCar01Txt.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ChtTrs01Txt
        '
        Me.ChtTrs01Txt.BackColor = System.Drawing.Color.White
        Me.ChtTrs01Txt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ChtTrs01Txt.ForeColor = System.Drawing.Color.Black
        Me.ChtTrs01Txt.Location = New System.Drawing.Point(118, 22)
        Me.ChtTrs01Txt.Name = "ChtTrs01Txt"
        Me.ChtTrs01Txt.Size = New System.Drawing.Size(28, 15)
        Me.ChtTrs01Txt.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ChtPsn01Txt
        '
        Me.ChtPsn01Txt.BackColor = System.Drawing.Color.White
        Me.ChtPsn01Txt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ChtPsn01Txt.ForeColor = System.Drawing.Color.Black
        Me.ChtPsn01Txt.Location = New System.Drawing.Point(89, 22)
        Me.ChtPsn01Txt.Name = "ChtPsn01Txt"
        Me.ChtPsn01Txt.Size = New System.Drawing.Size(28, 15)
        Me.ChtPsn01Txt.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ChtGds01Txt
        '
        Me.ChtGds01Txt.BackColor = System.Drawing.Color.White
        Me.ChtGds01Txt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ChtGds01Txt.ForeColor = System.Drawing.Color.Black
        Me.ChtGds01Txt.Location = New System.Drawing.Point(60, 22)
        Me.ChtGds01Txt.Name = "ChtGds01Txt"
        Me.ChtGds01Txt.Size = New System.Drawing.Size(28, 15)
        Me.ChtGds01Txt.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ChtMon01Lbl
        '
        Me.ChtMon01Lbl.BackColor = System.Drawing.Color.White
        Me.ChtMon01Lbl.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtMon01Lbl.ForeColor = System.Drawing.Color.Black
        Me.ChtMon01Lbl.Location = New System.Drawing.Point(39, 22)
        Me.ChtMon01Lbl.Name = "ChtMon01Lbl"
        Me.ChtMon01Lbl.Size = New System.Drawing.Size(20, 15)
        Me.ChtMon01Lbl.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ChtYear01Lbl
        '
        Me.ChtYear01Lbl.BackColor = System.Drawing.Color.White
        Me.ChtYear01Lbl.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtYear01Lbl.ForeColor = System.Drawing.Color.Black
        Me.ChtYear01Lbl.Location = New System.Drawing.Point(5, 22)
        Me.ChtYear01Lbl.Name = "ChtYear01Lbl"
        Me.ChtYear01Lbl.Size = New System.Drawing.Size(33, 15)
        Me.ChtYear01Lbl.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ChtYear02Lbl
        '
        Me.ChtYear02Lbl.BackColor = System.Drawing.Color.White
        Me.ChtYear02Lbl.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtYear02Lbl.ForeColor = System.Drawing.Color.Black
        Me.ChtYear02Lbl.Location = New System.Drawing.Point(5, 39)
        Me.ChtYear02Lbl.Name = "ChtYear02Lbl"
        Me.ChtYear02Lbl.Size = New System.Drawing.Size(33, 15)
        Me.ChtYear02Lbl.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ChtYear03Lbl
        '
        Me.ChtYear03Lbl.BackColor = System.Drawing.Color.White
        Me.ChtYear03Lbl.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtYear03Lbl.ForeColor = System.Drawing.Color.Black
        Me.ChtYear03Lbl.Location = New System.Drawing.Point(5, 56)
        Me.ChtYear03Lbl.Name = "ChtYear03Lbl"
        Me.ChtYear03Lbl.Size = New System.Drawing.Size(33, 15)
        Me.ChtYear03Lbl.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ChtYear06Lbl
        '
        Me.ChtYear06Lbl.BackColor = System.Drawing.Color.White
        Me.ChtYear06Lbl.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtYear06Lbl.ForeColor = System.Drawing.Color.Black
        Me.ChtYear06Lbl.Location = New System.Drawing.Point(5, 107)
        Me.ChtYear06Lbl.Name = "ChtYear06Lbl"
        Me.ChtYear06Lbl.Size = New System.Drawing.Size(33, 15)
        Me.ChtYear06Lbl.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ChtYear05Lbl
        '
        Me.ChtYear05Lbl.BackColor = System.Drawing.Color.White
        Me.ChtYear05Lbl.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtYear05Lbl.ForeColor = System.Drawing.Color.Black
        Me.ChtYear05Lbl.Location = New System.Drawing.Point(5, 90)
        Me.ChtYear05Lbl.Name = "ChtYear05Lbl"
        Me.ChtYear05Lbl.Size = New System.Drawing.Size(33, 15)
        Me.ChtYear05Lbl.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ChtYear04Lbl
        '
        Me.ChtYear04Lbl.BackColor = System.Drawing.Color.White
        Me.ChtYear04Lbl.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtYear04Lbl.ForeColor = System.Drawing.Color.Black
        Me.ChtYear04Lbl.Location = New System.Drawing.Point(5, 73)
        Me.ChtYear04Lbl.Name = "ChtYear04Lbl"
        Me.ChtYear04Lbl.Size = New System.Drawing.Size(33, 15)
        Me.ChtYear04Lbl.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ChtYear12Lbl
        '
        Me.ChtYear12Lbl.BackColor = System.Drawing.Color.White
        Me.ChtYear12Lbl.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtYear12Lbl.ForeColor = System.Drawing.Color.Black
        Me.ChtYear12Lbl.Location = New System.Drawing.Point(5, 209)
        Me.ChtYear12Lbl.Name = "ChtYear12Lbl"
        Me.ChtYear12Lbl.Size = New System.Drawing.Size(33, 15)
        Me.ChtYear12Lbl.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ChtYear11Lbl
        '
        Me.ChtYear11Lbl.BackColor = System.Drawing.Color.White
        Me.ChtYear11Lbl.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtYear11Lbl.ForeColor = System.Drawing.Color.Black
        Me.ChtYear11Lbl.Location = New System.Drawing.Point(5, 192)
        Me.ChtYear11Lbl.Name = "ChtYear11Lbl"
        Me.ChtYear11Lbl.Size = New System.Drawing.Size(33, 15)
        Me.ChtYear11Lbl.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ChtYear10Lbl
        '
        Me.ChtYear10Lbl.BackColor = System.Drawing.Color.White
        Me.ChtYear10Lbl.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtYear10Lbl.ForeColor = System.Drawing.Color.Black
        Me.ChtYear10Lbl.Location = New System.Drawing.Point(5, 175)
        Me.ChtYear10Lbl.Name = "ChtYear10Lbl"
        Me.ChtYear10Lbl.Size = New System.Drawing.Size(33, 15)
        Me.ChtYear10Lbl.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ChtYear09Lbl
        '
        Me.ChtYear09Lbl.BackColor = System.Drawing.Color.White
        Me.ChtYear09Lbl.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtYear09Lbl.ForeColor = System.Drawing.Color.Black
        Me.ChtYear09Lbl.Location = New System.Drawing.Point(5, 158)
        Me.ChtYear09Lbl.Name = "ChtYear09Lbl"
        Me.ChtYear09Lbl.Size = New System.Drawing.Size(33, 15)
        Me.ChtYear09Lbl.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ChtYear08Lbl
        '
        Me.ChtYear08Lbl.BackColor = System.Drawing.Color.White
        Me.ChtYear08Lbl.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtYear08Lbl.ForeColor = System.Drawing.Color.Black
        Me.ChtYear08Lbl.Location = New System.Drawing.Point(5, 141)
        Me.ChtYear08Lbl.Name = "ChtYear08Lbl"
        Me.ChtYear08Lbl.Size = New System.Drawing.Size(33, 15)
        Me.ChtYear08Lbl.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ChtYear07Lbl
        '
        Me.ChtYear07Lbl.BackColor = System.Drawing.Color.White
        Me.ChtYear07Lbl.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtYear07Lbl.ForeColor = System.Drawing.Color.Black
        Me.ChtYear07Lbl.Location = New System.Drawing.Point(5, 124)
        Me.ChtYear07Lbl.Name = "ChtYear07Lbl"
        Me.ChtYear07Lbl.Size = New System.Drawing.Size(33, 15)
        Me.ChtYear07Lbl.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'GdsExitCmd
        '
        Me.GdsExitCmd.BackColor = System.Drawing.Color.Silver
        Me.GdsExitCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.GdsExitCmd.Location = New System.Drawing.Point(160, 243)
        Me.GdsExitCmd.Name = "GdsExitCmd"
        Me.GdsExitCmd.Size = New System.Drawing.Size(72, 23)
        Me.GdsExitCmd.TabIndex = 0
        Me.GdsExitCmd.Text = "닫기"
        '
        'GdsWorkCmd
        '
        Me.GdsWorkCmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GdsWorkCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.GdsWorkCmd.Location = New System.Drawing.Point(5, 243)
        Me.GdsWorkCmd.Name = "GdsWorkCmd"
        Me.GdsWorkCmd.Size = New System.Drawing.Size(72, 23)
        Me.GdsWorkCmd.TabIndex = 60
        Me.GdsWorkCmd.Text = "확인"
        '
        'ChtMon12Lbl
        '
        Me.ChtMon12Lbl.BackColor = System.Drawing.Color.White
        Me.ChtMon12Lbl.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtMon12Lbl.ForeColor = System.Drawing.Color.Black
        Me.ChtMon12Lbl.Location = New System.Drawing.Point(39, 209)
        Me.ChtMon12Lbl.Name = "ChtMon12Lbl"
        Me.ChtMon12Lbl.Size = New System.Drawing.Size(20, 15)
        Me.ChtMon12Lbl.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ChtMon11Lbl
        '
        Me.ChtMon11Lbl.BackColor = System.Drawing.Color.White
        Me.ChtMon11Lbl.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtMon11Lbl.ForeColor = System.Drawing.Color.Black
        Me.ChtMon11Lbl.Location = New System.Drawing.Point(39, 192)
        Me.ChtMon11Lbl.Name = "ChtMon11Lbl"
        Me.ChtMon11Lbl.Size = New System.Drawing.Size(20, 15)
        Me.ChtMon11Lbl.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ChtMon10Lbl
        '
        Me.ChtMon10Lbl.BackColor = System.Drawing.Color.White
        Me.ChtMon10Lbl.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtMon10Lbl.ForeColor = System.Drawing.Color.Black
        Me.ChtMon10Lbl.Location = New System.Drawing.Point(39, 175)
        Me.ChtMon10Lbl.Name = "ChtMon10Lbl"
        Me.ChtMon10Lbl.Size = New System.Drawing.Size(20, 15)
        Me.ChtMon10Lbl.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ChtMon09Lbl
        '
        Me.ChtMon09Lbl.BackColor = System.Drawing.Color.White
        Me.ChtMon09Lbl.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtMon09Lbl.ForeColor = System.Drawing.Color.Black
        Me.ChtMon09Lbl.Location = New System.Drawing.Point(39, 158)
        Me.ChtMon09Lbl.Name = "ChtMon09Lbl"
        Me.ChtMon09Lbl.Size = New System.Drawing.Size(20, 15)
        Me.ChtMon09Lbl.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ChtMon08Lbl
        '
        Me.ChtMon08Lbl.BackColor = System.Drawing.Color.White
        Me.ChtMon08Lbl.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtMon08Lbl.ForeColor = System.Drawing.Color.Black
        Me.ChtMon08Lbl.Location = New System.Drawing.Point(39, 141)
        Me.ChtMon08Lbl.Name = "ChtMon08Lbl"
        Me.ChtMon08Lbl.Size = New System.Drawing.Size(20, 15)
        Me.ChtMon08Lbl.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ChtMon07Lbl
        '
        Me.ChtMon07Lbl.BackColor = System.Drawing.Color.White
        Me.ChtMon07Lbl.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtMon07Lbl.ForeColor = System.Drawing.Color.Black
        Me.ChtMon07Lbl.Location = New System.Drawing.Point(39, 124)
        Me.ChtMon07Lbl.Name = "ChtMon07Lbl"
        Me.ChtMon07Lbl.Size = New System.Drawing.Size(20, 15)
        Me.ChtMon07Lbl.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ChtMon06Lbl
        '
        Me.ChtMon06Lbl.BackColor = System.Drawing.Color.White
        Me.ChtMon06Lbl.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtMon06Lbl.ForeColor = System.Drawing.Color.Black
        Me.ChtMon06Lbl.Location = New System.Drawing.Point(39, 107)
        Me.ChtMon06Lbl.Name = "ChtMon06Lbl"
        Me.ChtMon06Lbl.Size = New System.Drawing.Size(20, 15)
        Me.ChtMon06Lbl.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ChtMon05Lbl
        '
        Me.ChtMon05Lbl.BackColor = System.Drawing.Color.White
        Me.ChtMon05Lbl.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtMon05Lbl.ForeColor = System.Drawing.Color.Black
        Me.ChtMon05Lbl.Location = New System.Drawing.Point(39, 90)
        Me.ChtMon05Lbl.Name = "ChtMon05Lbl"
        Me.ChtMon05Lbl.Size = New System.Drawing.Size(20, 15)
        Me.ChtMon05Lbl.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ChtMon04Lbl
        '
        Me.ChtMon04Lbl.BackColor = System.Drawing.Color.White
        Me.ChtMon04Lbl.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtMon04Lbl.ForeColor = System.Drawing.Color.Black
        Me.ChtMon04Lbl.Location = New System.Drawing.Point(39, 73)
        Me.ChtMon04Lbl.Name = "ChtMon04Lbl"
        Me.ChtMon04Lbl.Size = New System.Drawing.Size(20, 15)
        Me.ChtMon04Lbl.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ChtMon03Lbl
        '
        Me.ChtMon03Lbl.BackColor = System.Drawing.Color.White
        Me.ChtMon03Lbl.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtMon03Lbl.ForeColor = System.Drawing.Color.Black
        Me.ChtMon03Lbl.Location = New System.Drawing.Point(39, 56)
        Me.ChtMon03Lbl.Name = "ChtMon03Lbl"
        Me.ChtMon03Lbl.Size = New System.Drawing.Size(20, 15)
        Me.ChtMon03Lbl.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ChtMon02Lbl
        '
        Me.ChtMon02Lbl.BackColor = System.Drawing.Color.White
        Me.ChtMon02Lbl.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChtMon02Lbl.ForeColor = System.Drawing.Color.Black
        Me.ChtMon02Lbl.Location = New System.Drawing.Point(39, 39)
        Me.ChtMon02Lbl.Name = "ChtMon02Lbl"
        Me.ChtMon02Lbl.Size = New System.Drawing.Size(20, 15)
        Me.ChtMon02Lbl.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ChtGds02Txt
        '
        Me.ChtGds02Txt.BackColor = System.Drawing.Color.White
        Me.ChtGds02Txt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ChtGds02Txt.ForeColor = System.Drawing.Color.Black
        Me.ChtGds02Txt.Location = New System.Drawing.Point(60, 39)
        Me.ChtGds02Txt.Name = "ChtGds02Txt"
        Me.ChtGds02Txt.Size = New System.Drawing.Size(28, 15)
        Me.ChtGds02Txt.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ChtGds03Txt
        '
        Me.ChtGds03Txt.BackColor = System.Drawing.Color.White
        Me.ChtGds03Txt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ChtGds03Txt.ForeColor = System.Drawing.Color.Black
        Me.ChtGds03Txt.Location = New System.Drawing.Point(60, 56)
        Me.ChtGds03Txt.Name = "ChtGds03Txt"
        Me.ChtGds03Txt.Size = New System.Drawing.Size(28, 15)
        Me.ChtGds03Txt.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ChtGds04Txt
        '
        Me.ChtGds04Txt.BackColor = System.Drawing.Color.White
        Me.ChtGds04Txt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ChtGds04Txt.ForeColor = System.Drawing.Color.Black
        Me.ChtGds04Txt.Location = New System.Drawing.Point(60, 73)
        Me.ChtGds04Txt.Name = "ChtGds04Txt"
        Me.ChtGds04Txt.Size = New System.Drawing.Size(28, 15)
        Me.ChtGds04Txt.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ChtGds08Txt
        '
        Me.ChtGds08Txt.BackColor = System.Drawing.Color.White
        Me.ChtGds08Txt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ChtGds08Txt.ForeColor = System.Drawing.Color.Black
        Me.ChtGds08Txt.Location = New System.Drawing.Point(60, 141)
        Me.ChtGds08Txt.Name = "ChtGds08Txt"
        Me.ChtGds08Txt.Size = New System.Drawing.Size(28, 15)
        Me.ChtGds08Txt.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ChtGds07Txt
        '
        Me.ChtGds07Txt.BackColor = System.Drawing.Color.White
        Me.ChtGds07Txt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ChtGds07Txt.ForeColor = System.Drawing.Color.Black
        Me.ChtGds07Txt.Location = New System.Drawing.Point(60, 124)
        Me.ChtGds07Txt.Name = "ChtGds07Txt"
        Me.ChtGds07Txt.Size = New System.Drawing.Size(28, 15)
        Me.ChtGds07Txt.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ChtGds06Txt
        '
        Me.ChtGds06Txt.BackColor = System.Drawing.Color.White
        Me.ChtGds06Txt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ChtGds06Txt.ForeColor = System.Drawing.Color.Black
        Me.ChtGds06Txt.Location = New System.Drawing.Point(60, 107)
        Me.ChtGds06Txt.Name = "ChtGds06Txt"
        Me.ChtGds06Txt.Size = New System.Drawing.Size(28, 15)
        Me.ChtGds06Txt.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ChtGds05Txt
        '
        Me.ChtGds05Txt.BackColor = System.Drawing.Color.White
        Me.ChtGds05Txt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ChtGds05Txt.ForeColor = System.Drawing.Color.Black
        Me.ChtGds05Txt.Location = New System.Drawing.Point(60, 90)
        Me.ChtGds05Txt.Name = "ChtGds05Txt"
        Me.ChtGds05Txt.Size = New System.Drawing.Size(28, 15)
        Me.ChtGds05Txt.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ChtGds12Txt
        '
        Me.ChtGds12Txt.BackColor = System.Drawing.Color.White
        Me.ChtGds12Txt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ChtGds12Txt.ForeColor = System.Drawing.Color.Black
        Me.ChtGds12Txt.Location = New System.Drawing.Point(60, 209)
        Me.ChtGds12Txt.Name = "ChtGds12Txt"
        Me.ChtGds12Txt.Size = New System.Drawing.Size(28, 15)
        Me.ChtGds12Txt.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ChtGds11Txt
        '
        Me.ChtGds11Txt.BackColor = System.Drawing.Color.White
        Me.ChtGds11Txt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ChtGds11Txt.ForeColor = System.Drawing.Color.Black
        Me.ChtGds11Txt.Location = New System.Drawing.Point(60, 192)
        Me.ChtGds11Txt.Name = "ChtGds11Txt"
        Me.ChtGds11Txt.Size = New System.Drawing.Size(28, 15)
        Me.ChtGds11Txt.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ChtGds10Txt
        '
        Me.ChtGds10Txt.BackColor = System.Drawing.Color.White
        Me.ChtGds10Txt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ChtGds10Txt.ForeColor = System.Drawing.Color.Black
        Me.ChtGds10Txt.Location = New System.Drawing.Point(60, 175)
        Me.ChtGds10Txt.Name = "ChtGds10Txt"
        Me.ChtGds10Txt.Size = New System.Drawing.Size(28, 15)
        Me.ChtGds10Txt.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ChtGds09Txt
        '
        Me.ChtGds09Txt.BackColor = System.Drawing.Color.White
        Me.ChtGds09Txt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ChtGds09Txt.ForeColor = System.Drawing.Color.Black
        Me.ChtGds09Txt.Location = New System.Drawing.Point(60, 158)
        Me.ChtGds09Txt.Name = "ChtGds09Txt"
        Me.ChtGds09Txt.Size = New System.Drawing.Size(28, 15)
        Me.ChtGds09Txt.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ChtPsn12Txt
        '
        Me.ChtPsn12Txt.BackColor = System.Drawing.Color.White
        Me.ChtPsn12Txt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ChtPsn12Txt.ForeColor = System.Drawing.Color.Black
        Me.ChtPsn12Txt.Location = New System.Drawing.Point(89, 209)
        Me.ChtPsn12Txt.Name = "ChtPsn12Txt"
        Me.ChtPsn12Txt.Size = New System.Drawing.Size(28, 15)
        Me.ChtPsn12Txt.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ChtPsn11Txt
        '
        Me.ChtPsn11Txt.BackColor = System.Drawing.Color.White
        Me.ChtPsn11Txt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ChtPsn11Txt.ForeColor = System.Drawing.Color.Black
        Me.ChtPsn11Txt.Location = New System.Drawing.Point(89, 192)
        Me.ChtPsn11Txt.Name = "ChtPsn11Txt"
        Me.ChtPsn11Txt.Size = New System.Drawing.Size(28, 15)
        Me.ChtPsn11Txt.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ChtPsn10Txt
        '
        Me.ChtPsn10Txt.BackColor = System.Drawing.Color.White
        Me.ChtPsn10Txt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ChtPsn10Txt.ForeColor = System.Drawing.Color.Black
        Me.ChtPsn10Txt.Location = New System.Drawing.Point(89, 175)
        Me.ChtPsn10Txt.Name = "ChtPsn10Txt"
        Me.ChtPsn10Txt.Size = New System.Drawing.Size(28, 15)
        Me.ChtPsn10Txt.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ChtPsn09Txt
        '
        Me.ChtPsn09Txt.BackColor = System.Drawing.Color.White
        Me.ChtPsn09Txt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ChtPsn09Txt.ForeColor = System.Drawing.Color.Black
        Me.ChtPsn09Txt.Location = New System.Drawing.Point(89, 158)
        Me.ChtPsn09Txt.Name = "ChtPsn09Txt"
        Me.ChtPsn09Txt.Size = New System.Drawing.Size(28, 15)
        Me.ChtPsn09Txt.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ChtPsn08Txt
        '
        Me.ChtPsn08Txt.BackColor = System.Drawing.Color.White
        Me.ChtPsn08Txt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ChtPsn08Txt.ForeColor = System.Drawing.Color.Black
        Me.ChtPsn08Txt.Location = New System.Drawing.Point(89, 141)
        Me.ChtPsn08Txt.Name = "ChtPsn08Txt"
        Me.ChtPsn08Txt.Size = New System.Drawing.Size(28, 15)
        Me.ChtPsn08Txt.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ChtPsn07Txt
        '
        Me.ChtPsn07Txt.BackColor = System.Drawing.Color.White
        Me.ChtPsn07Txt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ChtPsn07Txt.ForeColor = System.Drawing.Color.Black
        Me.ChtPsn07Txt.Location = New System.Drawing.Point(89, 124)
        Me.ChtPsn07Txt.Name = "ChtPsn07Txt"
        Me.ChtPsn07Txt.Size = New System.Drawing.Size(28, 15)
        Me.ChtPsn07Txt.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ChtPsn06Txt
        '
        Me.ChtPsn06Txt.BackColor = System.Drawing.Color.White
        Me.ChtPsn06Txt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ChtPsn06Txt.ForeColor = System.Drawing.Color.Black
        Me.ChtPsn06Txt.Location = New System.Drawing.Point(89, 107)
        Me.ChtPsn06Txt.Name = "ChtPsn06Txt"
        Me.ChtPsn06Txt.Size = New System.Drawing.Size(28, 15)
        Me.ChtPsn06Txt.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ChtPsn05Txt
        '
        Me.ChtPsn05Txt.BackColor = System.Drawing.Color.White
        Me.ChtPsn05Txt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ChtPsn05Txt.ForeColor = System.Drawing.Color.Black
        Me.ChtPsn05Txt.Location = New System.Drawing.Point(89, 90)
        Me.ChtPsn05Txt.Name = "ChtPsn05Txt"
        Me.ChtPsn05Txt.Size = New System.Drawing.Size(28, 15)
        Me.ChtPsn05Txt.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ChtPsn04Txt
        '
        Me.ChtPsn04Txt.BackColor = System.Drawing.Color.White
        Me.ChtPsn04Txt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ChtPsn04Txt.ForeColor = System.Drawing.Color.Black
        Me.ChtPsn04Txt.Location = New System.Drawing.Point(89, 73)
        Me.ChtPsn04Txt.Name = "ChtPsn04Txt"
        Me.ChtPsn04Txt.Size = New System.Drawing.Size(28, 15)
        Me.ChtPsn04Txt.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ChtPsn03Txt
        '
        Me.ChtPsn03Txt.BackColor = System.Drawing.Color.White
        Me.ChtPsn03Txt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ChtPsn03Txt.ForeColor = System.Drawing.Color.Black
        Me.ChtPsn03Txt.Location = New System.Drawing.Point(89, 56)
        Me.ChtPsn03Txt.Name = "ChtPsn03Txt"
        Me.ChtPsn03Txt.Size = New System.Drawing.Size(28, 15)
        Me.ChtPsn03Txt.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ChtPsn02Txt
        '
        Me.ChtPsn02Txt.BackColor = System.Drawing.Color.White
        Me.ChtPsn02Txt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ChtPsn02Txt.ForeColor = System.Drawing.Color.Black
        Me.ChtPsn02Txt.Location = New System.Drawing.Point(89, 39)
        Me.ChtPsn02Txt.Name = "ChtPsn02Txt"
        Me.ChtPsn02Txt.Size = New System.Drawing.Size(28, 15)
        Me.ChtPsn02Txt.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ChtTrs12Txt
        '
        Me.ChtTrs12Txt.BackColor = System.Drawing.Color.White
        Me.ChtTrs12Txt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ChtTrs12Txt.ForeColor = System.Drawing.Color.Black
        Me.ChtTrs12Txt.Location = New System.Drawing.Point(118, 209)
        Me.ChtTrs12Txt.Name = "ChtTrs12Txt"
        Me.ChtTrs12Txt.Size = New System.Drawing.Size(28, 15)
        Me.ChtTrs12Txt.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ChtTrs11Txt
        '
        Me.ChtTrs11Txt.BackColor = System.Drawing.Color.White
        Me.ChtTrs11Txt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ChtTrs11Txt.ForeColor = System.Drawing.Color.Black
        Me.ChtTrs11Txt.Location = New System.Drawing.Point(118, 192)
        Me.ChtTrs11Txt.Name = "ChtTrs11Txt"
        Me.ChtTrs11Txt.Size = New System.Drawing.Size(28, 15)
        Me.ChtTrs11Txt.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ChtTrs10Txt
        '
        Me.ChtTrs10Txt.BackColor = System.Drawing.Color.White
        Me.ChtTrs10Txt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ChtTrs10Txt.ForeColor = System.Drawing.Color.Black
        Me.ChtTrs10Txt.Location = New System.Drawing.Point(118, 175)
        Me.ChtTrs10Txt.Name = "ChtTrs10Txt"
        Me.ChtTrs10Txt.Size = New System.Drawing.Size(28, 15)
        Me.ChtTrs10Txt.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ChtTrs09Txt
        '
        Me.ChtTrs09Txt.BackColor = System.Drawing.Color.White
        Me.ChtTrs09Txt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ChtTrs09Txt.ForeColor = System.Drawing.Color.Black
        Me.ChtTrs09Txt.Location = New System.Drawing.Point(118, 158)
        Me.ChtTrs09Txt.Name = "ChtTrs09Txt"
        Me.ChtTrs09Txt.Size = New System.Drawing.Size(28, 15)
        Me.ChtTrs09Txt.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ChtTrs08Txt
        '
        Me.ChtTrs08Txt.BackColor = System.Drawing.Color.White
        Me.ChtTrs08Txt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ChtTrs08Txt.ForeColor = System.Drawing.Color.Black
        Me.ChtTrs08Txt.Location = New System.Drawing.Point(118, 141)
        Me.ChtTrs08Txt.Name = "ChtTrs08Txt"
        Me.ChtTrs08Txt.Size = New System.Drawing.Size(28, 15)
        Me.ChtTrs08Txt.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ChtTrs07Txt
        '
        Me.ChtTrs07Txt.BackColor = System.Drawing.Color.White
        Me.ChtTrs07Txt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ChtTrs07Txt.ForeColor = System.Drawing.Color.Black
        Me.ChtTrs07Txt.Location = New System.Drawing.Point(118, 124)
        Me.ChtTrs07Txt.Name = "ChtTrs07Txt"
        Me.ChtTrs07Txt.Size = New System.Drawing.Size(28, 15)
        Me.ChtTrs07Txt.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ChtTrs06Txt
        '
        Me.ChtTrs06Txt.BackColor = System.Drawing.Color.White
        Me.ChtTrs06Txt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ChtTrs06Txt.ForeColor = System.Drawing.Color.Black
        Me.ChtTrs06Txt.Location = New System.Drawing.Point(118, 107)
        Me.ChtTrs06Txt.Name = "ChtTrs06Txt"
        Me.ChtTrs06Txt.Size = New System.Drawing.Size(28, 15)
        Me.ChtTrs06Txt.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ChtTrs05Txt
        '
        Me.ChtTrs05Txt.BackColor = System.Drawing.Color.White
        Me.ChtTrs05Txt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ChtTrs05Txt.ForeColor = System.Drawing.Color.Black
        Me.ChtTrs05Txt.Location = New System.Drawing.Point(118, 90)
        Me.ChtTrs05Txt.Name = "ChtTrs05Txt"
        Me.ChtTrs05Txt.Size = New System.Drawing.Size(28, 15)
        Me.ChtTrs05Txt.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ChtTrs04Txt
        '
        Me.ChtTrs04Txt.BackColor = System.Drawing.Color.White
        Me.ChtTrs04Txt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ChtTrs04Txt.ForeColor = System.Drawing.Color.Black
        Me.ChtTrs04Txt.Location = New System.Drawing.Point(118, 73)
        Me.ChtTrs04Txt.Name = "ChtTrs04Txt"
        Me.ChtTrs04Txt.Size = New System.Drawing.Size(28, 15)
        Me.ChtTrs04Txt.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ChtTrs03Txt
        '
        Me.ChtTrs03Txt.BackColor = System.Drawing.Color.White
        Me.ChtTrs03Txt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ChtTrs03Txt.ForeColor = System.Drawing.Color.Black
        Me.ChtTrs03Txt.Location = New System.Drawing.Point(118, 56)
        Me.ChtTrs03Txt.Name = "ChtTrs03Txt"
        Me.ChtTrs03Txt.Size = New System.Drawing.Size(28, 15)
        Me.ChtTrs03Txt.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ChtTrs02Txt
        '
        Me.ChtTrs02Txt.BackColor = System.Drawing.Color.White
        Me.ChtTrs02Txt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ChtTrs02Txt.ForeColor = System.Drawing.Color.Black
        Me.ChtTrs02Txt.Location = New System.Drawing.Point(118, 39)
        Me.ChtTrs02Txt.Name = "ChtTrs02Txt"
        Me.ChtTrs02Txt.Size = New System.Drawing.Size(28, 15)
        Me.ChtTrs02Txt.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ChtCar12Txt
        '
        Me.ChtCar12Txt.BackColor = System.Drawing.Color.White
        Me.ChtCar12Txt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ChtCar12Txt.ForeColor = System.Drawing.Color.Black
        Me.ChtCar12Txt.Location = New System.Drawing.Point(147, 209)
        Me.ChtCar12Txt.Name = "ChtCar12Txt"
        Me.ChtCar12Txt.Size = New System.Drawing.Size(28, 15)
        Me.ChtCar12Txt.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ChtCar11Txt
        '
        Me.ChtCar11Txt.BackColor = System.Drawing.Color.White
        Me.ChtCar11Txt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ChtCar11Txt.ForeColor = System.Drawing.Color.Black
        Me.ChtCar11Txt.Location = New System.Drawing.Point(147, 192)
        Me.ChtCar11Txt.Name = "ChtCar11Txt"
        Me.ChtCar11Txt.Size = New System.Drawing.Size(28, 15)
        Me.ChtCar11Txt.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ChtCar10Txt
        '
        Me.ChtCar10Txt.BackColor = System.Drawing.Color.White
        Me.ChtCar10Txt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ChtCar10Txt.ForeColor = System.Drawing.Color.Black
        Me.ChtCar10Txt.Location = New System.Drawing.Point(147, 175)
        Me.ChtCar10Txt.Name = "ChtCar10Txt"
        Me.ChtCar10Txt.Size = New System.Drawing.Size(28, 15)
        Me.ChtCar10Txt.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ChtCar09Txt
        '
        Me.ChtCar09Txt.BackColor = System.Drawing.Color.White
        Me.ChtCar09Txt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ChtCar09Txt.ForeColor = System.Drawing.Color.Black
        Me.ChtCar09Txt.Location = New System.Drawing.Point(147, 158)
        Me.ChtCar09Txt.Name = "ChtCar09Txt"
        Me.ChtCar09Txt.Size = New System.Drawing.Size(28, 15)
        Me.ChtCar09Txt.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ChtCar08Txt
        '
        Me.ChtCar08Txt.BackColor = System.Drawing.Color.White
        Me.ChtCar08Txt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ChtCar08Txt.ForeColor = System.Drawing.Color.Black
        Me.ChtCar08Txt.Location = New System.Drawing.Point(147, 141)
        Me.ChtCar08Txt.Name = "ChtCar08Txt"
        Me.ChtCar08Txt.Size = New System.Drawing.Size(28, 15)
        Me.ChtCar08Txt.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ChtCar07Txt
        '
        Me.ChtCar07Txt.BackColor = System.Drawing.Color.White
        Me.ChtCar07Txt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ChtCar07Txt.ForeColor = System.Drawing.Color.Black
        Me.ChtCar07Txt.Location = New System.Drawing.Point(147, 124)
        Me.ChtCar07Txt.Name = "ChtCar07Txt"
        Me.ChtCar07Txt.Size = New System.Drawing.Size(28, 15)
        Me.ChtCar07Txt.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ChtCar06Txt
        '
        Me.ChtCar06Txt.BackColor = System.Drawing.Color.White
        Me.ChtCar06Txt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ChtCar06Txt.ForeColor = System.Drawing.Color.Black
        Me.ChtCar06Txt.Location = New System.Drawing.Point(147, 107)
        Me.ChtCar06Txt.Name = "ChtCar06Txt"
        Me.ChtCar06Txt.Size = New System.Drawing.Size(28, 15)
        Me.ChtCar06Txt.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ChtCar05Txt
        '
        Me.ChtCar05Txt.BackColor = System.Drawing.Color.White
        Me.ChtCar05Txt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ChtCar05Txt.ForeColor = System.Drawing.Color.Black
        Me.ChtCar05Txt.Location = New System.Drawing.Point(147, 90)
        Me.ChtCar05Txt.Name = "ChtCar05Txt"
        Me.ChtCar05Txt.Size = New System.Drawing.Size(28, 15)
        Me.ChtCar05Txt.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ChtCar04Txt
        '
        Me.ChtCar04Txt.BackColor = System.Drawing.Color.White
        Me.ChtCar04Txt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ChtCar04Txt.ForeColor = System.Drawing.Color.Black
        Me.ChtCar04Txt.Location = New System.Drawing.Point(147, 73)
        Me.ChtCar04Txt.Name = "ChtCar04Txt"
        Me.ChtCar04Txt.Size = New System.Drawing.Size(28, 15)
        Me.ChtCar04Txt.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ChtCar03Txt
        '
        Me.ChtCar03Txt.BackColor = System.Drawing.Color.White
        Me.ChtCar03Txt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ChtCar03Txt.ForeColor = System.Drawing.Color.Black
        Me.ChtCar03Txt.Location = New System.Drawing.Point(147, 56)
        Me.ChtCar03Txt.Name = "ChtCar03Txt"
        Me.ChtCar03Txt.Size = New System.Drawing.Size(28, 15)
        Me.ChtCar03Txt.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ChtCar02Txt
        '
        Me.ChtCar02Txt.BackColor = System.Drawing.Color.White
        Me.ChtCar02Txt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ChtCar02Txt.ForeColor = System.Drawing.Color.Black
        Me.ChtCar02Txt.Location = New System.Drawing.Point(147, 39)
        Me.ChtCar02Txt.Name = "ChtCar02Txt"
        Me.ChtCar02Txt.Size = New System.Drawing.Size(28, 15)
        Me.ChtCar02Txt.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ChtBnk12Txt
        '
        Me.ChtBnk12Txt.BackColor = System.Drawing.Color.White
        Me.ChtBnk12Txt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ChtBnk12Txt.ForeColor = System.Drawing.Color.Black
        Me.ChtBnk12Txt.Location = New System.Drawing.Point(176, 209)
        Me.ChtBnk12Txt.Name = "ChtBnk12Txt"
        Me.ChtBnk12Txt.Size = New System.Drawing.Size(28, 15)
        Me.ChtBnk12Txt.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ChtBnk11Txt
        '
        Me.ChtBnk11Txt.BackColor = System.Drawing.Color.White
        Me.ChtBnk11Txt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ChtBnk11Txt.ForeColor = System.Drawing.Color.Black
        Me.ChtBnk11Txt.Location = New System.Drawing.Point(176, 192)
        Me.ChtBnk11Txt.Name = "ChtBnk11Txt"
        Me.ChtBnk11Txt.Size = New System.Drawing.Size(28, 15)
        Me.ChtBnk11Txt.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ChtBnk10Txt
        '
        Me.ChtBnk10Txt.BackColor = System.Drawing.Color.White
        Me.ChtBnk10Txt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ChtBnk10Txt.ForeColor = System.Drawing.Color.Black
        Me.ChtBnk10Txt.Location = New System.Drawing.Point(176, 175)
        Me.ChtBnk10Txt.Name = "ChtBnk10Txt"
        Me.ChtBnk10Txt.Size = New System.Drawing.Size(28, 15)
        Me.ChtBnk10Txt.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ChtBnk09Txt
        '
        Me.ChtBnk09Txt.BackColor = System.Drawing.Color.White
        Me.ChtBnk09Txt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ChtBnk09Txt.ForeColor = System.Drawing.Color.Black
        Me.ChtBnk09Txt.Location = New System.Drawing.Point(176, 158)
        Me.ChtBnk09Txt.Name = "ChtBnk09Txt"
        Me.ChtBnk09Txt.Size = New System.Drawing.Size(28, 15)
        Me.ChtBnk09Txt.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ChtBnk08Txt
        '
        Me.ChtBnk08Txt.BackColor = System.Drawing.Color.White
        Me.ChtBnk08Txt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ChtBnk08Txt.ForeColor = System.Drawing.Color.Black
        Me.ChtBnk08Txt.Location = New System.Drawing.Point(176, 141)
        Me.ChtBnk08Txt.Name = "ChtBnk08Txt"
        Me.ChtBnk08Txt.Size = New System.Drawing.Size(28, 15)
        Me.ChtBnk08Txt.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ChtBnk07Txt
        '
        Me.ChtBnk07Txt.BackColor = System.Drawing.Color.White
        Me.ChtBnk07Txt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ChtBnk07Txt.ForeColor = System.Drawing.Color.Black
        Me.ChtBnk07Txt.Location = New System.Drawing.Point(176, 124)
        Me.ChtBnk07Txt.Name = "ChtBnk07Txt"
        Me.ChtBnk07Txt.Size = New System.Drawing.Size(28, 15)
        Me.ChtBnk07Txt.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ChtBnk06Txt
        '
        Me.ChtBnk06Txt.BackColor = System.Drawing.Color.White
        Me.ChtBnk06Txt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ChtBnk06Txt.ForeColor = System.Drawing.Color.Black
        Me.ChtBnk06Txt.Location = New System.Drawing.Point(176, 107)
        Me.ChtBnk06Txt.Name = "ChtBnk06Txt"
        Me.ChtBnk06Txt.Size = New System.Drawing.Size(28, 15)
        Me.ChtBnk06Txt.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ChtBnk05Txt
        '
        Me.ChtBnk05Txt.BackColor = System.Drawing.Color.White
        Me.ChtBnk05Txt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ChtBnk05Txt.ForeColor = System.Drawing.Color.Black
        Me.ChtBnk05Txt.Location = New System.Drawing.Point(176, 90)
        Me.ChtBnk05Txt.Name = "ChtBnk05Txt"
        Me.ChtBnk05Txt.Size = New System.Drawing.Size(28, 15)
        Me.ChtBnk05Txt.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ChtBnk04Txt
        '
        Me.ChtBnk04Txt.BackColor = System.Drawing.Color.White
        Me.ChtBnk04Txt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ChtBnk04Txt.ForeColor = System.Drawing.Color.Black
        Me.ChtBnk04Txt.Location = New System.Drawing.Point(176, 73)
        Me.ChtBnk04Txt.Name = "ChtBnk04Txt"
        Me.ChtBnk04Txt.Size = New System.Drawing.Size(28, 15)
        Me.ChtBnk04Txt.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ChtBnk03Txt
        '
        Me.ChtBnk03Txt.BackColor = System.Drawing.Color.White
        Me.ChtBnk03Txt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ChtBnk03Txt.ForeColor = System.Drawing.Color.Black
        Me.ChtBnk03Txt.Location = New System.Drawing.Point(176, 56)
        Me.ChtBnk03Txt.Name = "ChtBnk03Txt"
        Me.ChtBnk03Txt.Size = New System.Drawing.Size(28, 15)
        Me.ChtBnk03Txt.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ChtBnk02Txt
        '
        Me.ChtBnk02Txt.BackColor = System.Drawing.Color.White
        Me.ChtBnk02Txt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ChtBnk02Txt.ForeColor = System.Drawing.Color.Black
        Me.ChtBnk02Txt.Location = New System.Drawing.Point(176, 39)
        Me.ChtBnk02Txt.Name = "ChtBnk02Txt"
        Me.ChtBnk02Txt.Size = New System.Drawing.Size(28, 15)
        Me.ChtBnk02Txt.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ChtExt12Txt
        '
        Me.ChtExt12Txt.BackColor = System.Drawing.Color.White
        Me.ChtExt12Txt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ChtExt12Txt.ForeColor = System.Drawing.Color.Black
        Me.ChtExt12Txt.Location = New System.Drawing.Point(205, 209)
        Me.ChtExt12Txt.Name = "ChtExt12Txt"
        Me.ChtExt12Txt.Size = New System.Drawing.Size(28, 15)
        Me.ChtExt12Txt.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ChtExt11Txt
        '
        Me.ChtExt11Txt.BackColor = System.Drawing.Color.White
        Me.ChtExt11Txt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ChtExt11Txt.ForeColor = System.Drawing.Color.Black
        Me.ChtExt11Txt.Location = New System.Drawing.Point(205, 192)
        Me.ChtExt11Txt.Name = "ChtExt11Txt"
        Me.ChtExt11Txt.Size = New System.Drawing.Size(28, 15)
        Me.ChtExt11Txt.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ChtExt10Txt
        '
        Me.ChtExt10Txt.BackColor = System.Drawing.Color.White
        Me.ChtExt10Txt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ChtExt10Txt.ForeColor = System.Drawing.Color.Black
        Me.ChtExt10Txt.Location = New System.Drawing.Point(205, 175)
        Me.ChtExt10Txt.Name = "ChtExt10Txt"
        Me.ChtExt10Txt.Size = New System.Drawing.Size(28, 15)
        Me.ChtExt10Txt.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ChtExt09Txt
        '
        Me.ChtExt09Txt.BackColor = System.Drawing.Color.White
        Me.ChtExt09Txt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ChtExt09Txt.ForeColor = System.Drawing.Color.Black
        Me.ChtExt09Txt.Location = New System.Drawing.Point(205, 158)
        Me.ChtExt09Txt.Name = "ChtExt09Txt"
        Me.ChtExt09Txt.Size = New System.Drawing.Size(28, 15)
        Me.ChtExt09Txt.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ChtExt08Txt
        '
        Me.ChtExt08Txt.BackColor = System.Drawing.Color.White
        Me.ChtExt08Txt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ChtExt08Txt.ForeColor = System.Drawing.Color.Black
        Me.ChtExt08Txt.Location = New System.Drawing.Point(205, 141)
        Me.ChtExt08Txt.Name = "ChtExt08Txt"
        Me.ChtExt08Txt.Size = New System.Drawing.Size(28, 15)
        Me.ChtExt08Txt.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ChtExt07Txt
        '
        Me.ChtExt07Txt.BackColor = System.Drawing.Color.White
        Me.ChtExt07Txt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ChtExt07Txt.ForeColor = System.Drawing.Color.Black
        Me.ChtExt07Txt.Location = New System.Drawing.Point(205, 124)
        Me.ChtExt07Txt.Name = "ChtExt07Txt"
        Me.ChtExt07Txt.Size = New System.Drawing.Size(28, 15)
        Me.ChtExt07Txt.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ChtExt06Txt
        '
        Me.ChtExt06Txt.BackColor = System.Drawing.Color.White
        Me.ChtExt06Txt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ChtExt06Txt.ForeColor = System.Drawing.Color.Black
        Me.ChtExt06Txt.Location = New System.Drawing.Point(205, 107)
        Me.ChtExt06Txt.Name = "ChtExt06Txt"
        Me.ChtExt06Txt.Size = New System.Drawing.Size(28, 15)
        Me.ChtExt06Txt.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ChtExt05Txt
        '
        Me.ChtExt05Txt.BackColor = System.Drawing.Color.White
        Me.ChtExt05Txt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ChtExt05Txt.ForeColor = System.Drawing.Color.Black
        Me.ChtExt05Txt.Location = New System.Drawing.Point(205, 90)
        Me.ChtExt05Txt.Name = "ChtExt05Txt"
        Me.ChtExt05Txt.Size = New System.Drawing.Size(28, 15)
        Me.ChtExt05Txt.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ChtExt04Txt
        '
        Me.ChtExt04Txt.BackColor = System.Drawing.Color.White
        Me.ChtExt04Txt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ChtExt04Txt.ForeColor = System.Drawing.Color.Black
        Me.ChtExt04Txt.Location = New System.Drawing.Point(205, 73)
        Me.ChtExt04Txt.Name = "ChtExt04Txt"
        Me.ChtExt04Txt.Size = New System.Drawing.Size(28, 15)
        Me.ChtExt04Txt.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ChtExt03Txt
        '
        Me.ChtExt03Txt.BackColor = System.Drawing.Color.White
        Me.ChtExt03Txt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ChtExt03Txt.ForeColor = System.Drawing.Color.Black
        Me.ChtExt03Txt.Location = New System.Drawing.Point(205, 56)
        Me.ChtExt03Txt.Name = "ChtExt03Txt"
        Me.ChtExt03Txt.Size = New System.Drawing.Size(28, 15)
        Me.ChtExt03Txt.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ChtExt02Txt
        '
        Me.ChtExt02Txt.BackColor = System.Drawing.Color.White
        Me.ChtExt02Txt.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ChtExt02Txt.ForeColor = System.Drawing.Color.Black
        Me.ChtExt02Txt.Location = New System.Drawing.Point(205, 39)
        Me.ChtExt02Txt.Name = "ChtExt02Txt"
        Me.ChtExt02Txt.Size = New System.Drawing.Size(28, 15)
        Me.ChtExt02Txt.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'PsnChk
        '
        Me.PsnChk.Location = New System.Drawing.Point(91, 226)
        Me.PsnChk.Name = "PsnChk"
        Me.PsnChk.Size = New System.Drawing.Size(20, 15)
        Me.PsnChk.TabIndex = 215
        '
        'TrsChk
        '
        Me.TrsChk.Location = New System.Drawing.Point(120, 226)
        Me.TrsChk.Name = "TrsChk"
        Me.TrsChk.Size = New System.Drawing.Size(20, 15)
        Me.TrsChk.TabIndex = 216
        '
        'CarChk
        '
        Me.CarChk.Location = New System.Drawing.Point(149, 226)
        Me.CarChk.Name = "CarChk"
        Me.CarChk.Size = New System.Drawing.Size(20, 15)
        Me.CarChk.TabIndex = 217
        '
        'BnkChk
        '
        Me.BnkChk.Location = New System.Drawing.Point(178, 226)
        Me.BnkChk.Name = "BnkChk"
        Me.BnkChk.Size = New System.Drawing.Size(20, 15)
        Me.BnkChk.TabIndex = 218
        '
        'ExtChk
        '
        Me.ExtChk.Location = New System.Drawing.Point(207, 226)
        Me.ExtChk.Name = "ExtChk"
        Me.ExtChk.Size = New System.Drawing.Size(20, 15)
        Me.ExtChk.TabIndex = 219
        '
        'GdsChk
        '
        Me.GdsChk.Location = New System.Drawing.Point(62, 226)
        Me.GdsChk.Name = "GdsChk"
        Me.GdsChk.Size = New System.Drawing.Size(20, 15)
        Me.GdsChk.TabIndex = 220
        '
        'Label105
        '
        Me.Label105.BackColor = System.Drawing.Color.Silver
        Me.Label105.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.Label105.ForeColor = System.Drawing.Color.Black
        Me.Label105.Location = New System.Drawing.Point(8, 226)
        Me.Label105.Name = "Label105"
        Me.Label105.Size = New System.Drawing.Size(50, 15)
        Me.Label105.Text = "선택 -->"
        Me.Label105.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'MastChkFrm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(238, 295)
        Me.Controls.Add(Me.Label105)
        Me.Controls.Add(Me.GdsChk)
        Me.Controls.Add(Me.ExtChk)
        Me.Controls.Add(Me.BnkChk)
        Me.Controls.Add(Me.CarChk)
        Me.Controls.Add(Me.TrsChk)
        Me.Controls.Add(Me.PsnChk)
        Me.Controls.Add(Me.ChtExt12Txt)
        Me.Controls.Add(Me.ChtExt11Txt)
        Me.Controls.Add(Me.ChtExt10Txt)
        Me.Controls.Add(Me.ChtExt09Txt)
        Me.Controls.Add(Me.ChtExt08Txt)
        Me.Controls.Add(Me.ChtExt07Txt)
        Me.Controls.Add(Me.ChtExt06Txt)
        Me.Controls.Add(Me.ChtExt05Txt)
        Me.Controls.Add(Me.ChtExt04Txt)
        Me.Controls.Add(Me.ChtExt03Txt)
        Me.Controls.Add(Me.ChtExt02Txt)
        Me.Controls.Add(Me.ChtBnk12Txt)
        Me.Controls.Add(Me.ChtBnk11Txt)
        Me.Controls.Add(Me.ChtBnk10Txt)
        Me.Controls.Add(Me.ChtBnk09Txt)
        Me.Controls.Add(Me.ChtBnk08Txt)
        Me.Controls.Add(Me.ChtBnk07Txt)
        Me.Controls.Add(Me.ChtBnk06Txt)
        Me.Controls.Add(Me.ChtBnk05Txt)
        Me.Controls.Add(Me.ChtBnk04Txt)
        Me.Controls.Add(Me.ChtBnk03Txt)
        Me.Controls.Add(Me.ChtBnk02Txt)
        Me.Controls.Add(Me.ChtCar12Txt)
        Me.Controls.Add(Me.ChtCar11Txt)
        Me.Controls.Add(Me.ChtCar10Txt)
        Me.Controls.Add(Me.ChtCar09Txt)
        Me.Controls.Add(Me.ChtCar08Txt)
        Me.Controls.Add(Me.ChtCar07Txt)
        Me.Controls.Add(Me.ChtCar06Txt)
        Me.Controls.Add(Me.ChtCar05Txt)
        Me.Controls.Add(Me.ChtCar04Txt)
        Me.Controls.Add(Me.ChtCar03Txt)
        Me.Controls.Add(Me.ChtCar02Txt)
        Me.Controls.Add(Me.ChtTrs12Txt)
        Me.Controls.Add(Me.ChtTrs11Txt)
        Me.Controls.Add(Me.ChtTrs10Txt)
        Me.Controls.Add(Me.ChtTrs09Txt)
        Me.Controls.Add(Me.ChtTrs08Txt)
        Me.Controls.Add(Me.ChtTrs07Txt)
        Me.Controls.Add(Me.ChtTrs06Txt)
        Me.Controls.Add(Me.ChtTrs05Txt)
        Me.Controls.Add(Me.ChtTrs04Txt)
        Me.Controls.Add(Me.ChtTrs03Txt)
        Me.Controls.Add(Me.ChtTrs02Txt)
        Me.Controls.Add(Me.ChtPsn12Txt)
        Me.Controls.Add(Me.ChtPsn11Txt)
        Me.Controls.Add(Me.ChtPsn10Txt)
        Me.Controls.Add(Me.ChtPsn09Txt)
        Me.Controls.Add(Me.ChtPsn08Txt)
        Me.Controls.Add(Me.ChtPsn07Txt)
        Me.Controls.Add(Me.ChtPsn06Txt)
        Me.Controls.Add(Me.ChtPsn05Txt)
        Me.Controls.Add(Me.ChtPsn04Txt)
        Me.Controls.Add(Me.ChtPsn03Txt)
        Me.Controls.Add(Me.ChtPsn02Txt)
        Me.Controls.Add(Me.ChtGds12Txt)
        Me.Controls.Add(Me.ChtGds11Txt)
        Me.Controls.Add(Me.ChtGds10Txt)
        Me.Controls.Add(Me.ChtGds09Txt)
        Me.Controls.Add(Me.ChtGds08Txt)
        Me.Controls.Add(Me.ChtGds07Txt)
        Me.Controls.Add(Me.ChtGds06Txt)
        Me.Controls.Add(Me.ChtGds05Txt)
        Me.Controls.Add(Me.ChtGds04Txt)
        Me.Controls.Add(Me.ChtGds03Txt)
        Me.Controls.Add(Me.ChtGds02Txt)
        Me.Controls.Add(Me.ChtMon12Lbl)
        Me.Controls.Add(Me.ChtMon11Lbl)
        Me.Controls.Add(Me.ChtMon10Lbl)
        Me.Controls.Add(Me.ChtMon09Lbl)
        Me.Controls.Add(Me.ChtMon08Lbl)
        Me.Controls.Add(Me.ChtMon07Lbl)
        Me.Controls.Add(Me.ChtMon06Lbl)
        Me.Controls.Add(Me.ChtMon05Lbl)
        Me.Controls.Add(Me.ChtMon04Lbl)
        Me.Controls.Add(Me.ChtMon03Lbl)
        Me.Controls.Add(Me.ChtMon02Lbl)
        Me.Controls.Add(Me.GdsExitCmd)
        Me.Controls.Add(Me.GdsWorkCmd)
        Me.Controls.Add(Me.ChtYear12Lbl)
        Me.Controls.Add(Me.ChtYear11Lbl)
        Me.Controls.Add(Me.ChtYear10Lbl)
        Me.Controls.Add(Me.ChtYear09Lbl)
        Me.Controls.Add(Me.ChtYear08Lbl)
        Me.Controls.Add(Me.ChtYear07Lbl)
        Me.Controls.Add(Me.ChtYear06Lbl)
        Me.Controls.Add(Me.ChtYear05Lbl)
        Me.Controls.Add(Me.ChtYear04Lbl)
        Me.Controls.Add(Me.ChtYear03Lbl)
        Me.Controls.Add(Me.ChtYear02Lbl)
        Me.Controls.Add(Me.ChtExt01Txt)
        Me.Controls.Add(Me.ChtBnk01Txt)
        Me.Controls.Add(Me.ChtCar01Txt)
        Me.Controls.Add(Me.ChtTrs01Txt)
        Me.Controls.Add(Me.ChtPsn01Txt)
        Me.Controls.Add(Me.ChtGds01Txt)
        Me.Controls.Add(Me.ChtMon01Lbl)
        Me.Controls.Add(Me.ChtYear01Lbl)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular)
        Me.Name = "MastChkFrm"
        Me.Text = "이월 작업 확인"
        Me.ResumeLayout(False)

    End Sub

#End Region


End Class
