Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports System.Data.SqlServerCe


Partial Public Class PdaRecvFrm
    Inherits System.Windows.Forms.Form

#Region " Windows Form 디자이너에서 생성한 코드 "

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.ComNameLbl = New System.Windows.Forms.Label
        Me.ChkComCode = New System.Windows.Forms.CheckBox
        Me.ChkIdPass = New System.Windows.Forms.CheckBox
        Me.ChkManage = New System.Windows.Forms.CheckBox
        Me.ChkSetts = New System.Windows.Forms.CheckBox
        Me.ChkGdsCode = New System.Windows.Forms.CheckBox
        Me.ChkPsnCode = New System.Windows.Forms.CheckBox
        Me.ChkTrsCode = New System.Windows.Forms.CheckBox
        Me.ChkExtCode = New System.Windows.Forms.CheckBox
        Me.ChkTrsPris = New System.Windows.Forms.CheckBox
        Me.ChkMipPris = New System.Windows.Forms.CheckBox
        Me.ChkMchPris = New System.Windows.Forms.CheckBox
        Me.ChkCarChit = New System.Windows.Forms.CheckBox
        Me.ChkMipChit = New System.Windows.Forms.CheckBox
        Me.ChkMchChit = New System.Windows.Forms.CheckBox
        Me.ChkExtChit = New System.Windows.Forms.CheckBox
        Me.ChkExtMast = New System.Windows.Forms.CheckBox
        Me.ChkCarMast = New System.Windows.Forms.CheckBox
        Me.ChkTrsMast = New System.Windows.Forms.CheckBox
        Me.ChkBnkMast = New System.Windows.Forms.CheckBox
        Me.ChkPsnMast = New System.Windows.Forms.CheckBox
        Me.ChkGdsMast = New System.Windows.Forms.CheckBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.ChtMonTxt = New System.Windows.Forms.TextBox
        Me.ChtEnterCmd = New System.Windows.Forms.Button
        Me.ChtExitCmd = New System.Windows.Forms.Button
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.ChtMsg3Lbl = New System.Windows.Forms.Label
        Me.ChtMsg2Lbl = New System.Windows.Forms.Label
        Me.ChtMsg1Lbl = New System.Windows.Forms.Label
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.ChtEdMonTxt = New System.Windows.Forms.Label
        Me.ChtStMonTxt = New System.Windows.Forms.Label
        Me.ChtEdYearTxt = New System.Windows.Forms.Label
        Me.ChtStYearTxt = New System.Windows.Forms.Label
        Me.ComMultiLbl = New System.Windows.Forms.Label
        Me.MainConnectCmd = New System.Windows.Forms.Button
        Me.ChtMonCmd = New System.Windows.Forms.Button
        Me.ChkAllDown = New System.Windows.Forms.CheckBox
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'ComNameLbl
        '
        Me.ComNameLbl.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ComNameLbl.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.ComNameLbl.Location = New System.Drawing.Point(6, 7)
        Me.ComNameLbl.Name = "ComNameLbl"
        Me.ComNameLbl.Size = New System.Drawing.Size(226, 16)
        Me.ComNameLbl.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ChkComCode
        '
        Me.ChkComCode.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ChkComCode.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChkComCode.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ChkComCode.Location = New System.Drawing.Point(6, 90)
        Me.ChkComCode.Name = "ChkComCode"
        Me.ChkComCode.Size = New System.Drawing.Size(75, 15)
        Me.ChkComCode.TabIndex = 1
        Me.ChkComCode.Text = "상호명"
        '
        'ChkIdPass
        '
        Me.ChkIdPass.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ChkIdPass.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChkIdPass.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ChkIdPass.Location = New System.Drawing.Point(6, 106)
        Me.ChkIdPass.Name = "ChkIdPass"
        Me.ChkIdPass.Size = New System.Drawing.Size(75, 15)
        Me.ChkIdPass.TabIndex = 2
        Me.ChkIdPass.Text = "아이디"
        '
        'ChkManage
        '
        Me.ChkManage.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ChkManage.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChkManage.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ChkManage.Location = New System.Drawing.Point(6, 122)
        Me.ChkManage.Name = "ChkManage"
        Me.ChkManage.Size = New System.Drawing.Size(75, 15)
        Me.ChkManage.TabIndex = 3
        Me.ChkManage.Text = "메뉴권한"
        '
        'ChkSetts
        '
        Me.ChkSetts.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ChkSetts.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChkSetts.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ChkSetts.Location = New System.Drawing.Point(6, 138)
        Me.ChkSetts.Name = "ChkSetts"
        Me.ChkSetts.Size = New System.Drawing.Size(75, 15)
        Me.ChkSetts.TabIndex = 4
        Me.ChkSetts.Text = "설정값"
        '
        'ChkGdsCode
        '
        Me.ChkGdsCode.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ChkGdsCode.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChkGdsCode.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ChkGdsCode.Location = New System.Drawing.Point(6, 154)
        Me.ChkGdsCode.Name = "ChkGdsCode"
        Me.ChkGdsCode.Size = New System.Drawing.Size(75, 15)
        Me.ChkGdsCode.TabIndex = 5
        Me.ChkGdsCode.Text = "상품코드"
        '
        'ChkPsnCode
        '
        Me.ChkPsnCode.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ChkPsnCode.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChkPsnCode.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ChkPsnCode.Location = New System.Drawing.Point(6, 170)
        Me.ChkPsnCode.Name = "ChkPsnCode"
        Me.ChkPsnCode.Size = New System.Drawing.Size(75, 15)
        Me.ChkPsnCode.TabIndex = 6
        Me.ChkPsnCode.Text = "사원코드"
        '
        'ChkTrsCode
        '
        Me.ChkTrsCode.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ChkTrsCode.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChkTrsCode.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ChkTrsCode.Location = New System.Drawing.Point(6, 186)
        Me.ChkTrsCode.Name = "ChkTrsCode"
        Me.ChkTrsCode.Size = New System.Drawing.Size(75, 15)
        Me.ChkTrsCode.TabIndex = 7
        Me.ChkTrsCode.Text = "거래코드"
        '
        'ChkExtCode
        '
        Me.ChkExtCode.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ChkExtCode.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChkExtCode.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ChkExtCode.Location = New System.Drawing.Point(6, 202)
        Me.ChkExtCode.Name = "ChkExtCode"
        Me.ChkExtCode.Size = New System.Drawing.Size(75, 15)
        Me.ChkExtCode.TabIndex = 8
        Me.ChkExtCode.Text = "기타코드"
        '
        'ChkTrsPris
        '
        Me.ChkTrsPris.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ChkTrsPris.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChkTrsPris.Location = New System.Drawing.Point(6, 218)
        Me.ChkTrsPris.Name = "ChkTrsPris"
        Me.ChkTrsPris.Size = New System.Drawing.Size(75, 15)
        Me.ChkTrsPris.TabIndex = 9
        Me.ChkTrsPris.Text = "지정가"
        '
        'ChkMipPris
        '
        Me.ChkMipPris.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ChkMipPris.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChkMipPris.Location = New System.Drawing.Point(6, 234)
        Me.ChkMipPris.Name = "ChkMipPris"
        Me.ChkMipPris.Size = New System.Drawing.Size(75, 15)
        Me.ChkMipPris.TabIndex = 10
        Me.ChkMipPris.Text = "최종매입"
        '
        'ChkMchPris
        '
        Me.ChkMchPris.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ChkMchPris.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChkMchPris.Location = New System.Drawing.Point(6, 250)
        Me.ChkMchPris.Name = "ChkMchPris"
        Me.ChkMchPris.Size = New System.Drawing.Size(75, 15)
        Me.ChkMchPris.TabIndex = 11
        Me.ChkMchPris.Text = "최종매출"
        '
        'ChkCarChit
        '
        Me.ChkCarChit.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ChkCarChit.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChkCarChit.Location = New System.Drawing.Point(82, 138)
        Me.ChkCarChit.Name = "ChkCarChit"
        Me.ChkCarChit.Size = New System.Drawing.Size(75, 15)
        Me.ChkCarChit.TabIndex = 12
        Me.ChkCarChit.Text = "차량전표"
        '
        'ChkMipChit
        '
        Me.ChkMipChit.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ChkMipChit.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChkMipChit.Location = New System.Drawing.Point(82, 106)
        Me.ChkMipChit.Name = "ChkMipChit"
        Me.ChkMipChit.Size = New System.Drawing.Size(75, 15)
        Me.ChkMipChit.TabIndex = 13
        Me.ChkMipChit.Text = "매입전표"
        '
        'ChkMchChit
        '
        Me.ChkMchChit.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ChkMchChit.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChkMchChit.Location = New System.Drawing.Point(82, 122)
        Me.ChkMchChit.Name = "ChkMchChit"
        Me.ChkMchChit.Size = New System.Drawing.Size(75, 15)
        Me.ChkMchChit.TabIndex = 14
        Me.ChkMchChit.Text = "매출전표"
        '
        'ChkExtChit
        '
        Me.ChkExtChit.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ChkExtChit.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChkExtChit.Location = New System.Drawing.Point(82, 154)
        Me.ChkExtChit.Name = "ChkExtChit"
        Me.ChkExtChit.Size = New System.Drawing.Size(75, 15)
        Me.ChkExtChit.TabIndex = 15
        Me.ChkExtChit.Text = "기타전표"
        '
        'ChkExtMast
        '
        Me.ChkExtMast.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ChkExtMast.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChkExtMast.Location = New System.Drawing.Point(82, 250)
        Me.ChkExtMast.Name = "ChkExtMast"
        Me.ChkExtMast.Size = New System.Drawing.Size(75, 15)
        Me.ChkExtMast.TabIndex = 21
        Me.ChkExtMast.Text = "기타재고"
        '
        'ChkCarMast
        '
        Me.ChkCarMast.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ChkCarMast.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChkCarMast.Location = New System.Drawing.Point(82, 218)
        Me.ChkCarMast.Name = "ChkCarMast"
        Me.ChkCarMast.Size = New System.Drawing.Size(75, 15)
        Me.ChkCarMast.TabIndex = 20
        Me.ChkCarMast.Text = "차량재고"
        '
        'ChkTrsMast
        '
        Me.ChkTrsMast.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ChkTrsMast.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChkTrsMast.Location = New System.Drawing.Point(82, 202)
        Me.ChkTrsMast.Name = "ChkTrsMast"
        Me.ChkTrsMast.Size = New System.Drawing.Size(75, 15)
        Me.ChkTrsMast.TabIndex = 19
        Me.ChkTrsMast.Text = "거래미수"
        '
        'ChkBnkMast
        '
        Me.ChkBnkMast.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ChkBnkMast.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChkBnkMast.Location = New System.Drawing.Point(82, 234)
        Me.ChkBnkMast.Name = "ChkBnkMast"
        Me.ChkBnkMast.Size = New System.Drawing.Size(75, 15)
        Me.ChkBnkMast.TabIndex = 18
        Me.ChkBnkMast.Text = "창고재고"
        '
        'ChkPsnMast
        '
        Me.ChkPsnMast.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ChkPsnMast.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChkPsnMast.Location = New System.Drawing.Point(82, 186)
        Me.ChkPsnMast.Name = "ChkPsnMast"
        Me.ChkPsnMast.Size = New System.Drawing.Size(75, 15)
        Me.ChkPsnMast.TabIndex = 17
        Me.ChkPsnMast.Text = "사원미수"
        '
        'ChkGdsMast
        '
        Me.ChkGdsMast.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ChkGdsMast.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.ChkGdsMast.Location = New System.Drawing.Point(82, 170)
        Me.ChkGdsMast.Name = "ChkGdsMast"
        Me.ChkGdsMast.Size = New System.Drawing.Size(75, 15)
        Me.ChkGdsMast.TabIndex = 16
        Me.ChkGdsMast.Text = "상품재고"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.Label1.Location = New System.Drawing.Point(82, 90)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(30, 15)
        Me.Label1.Text = "기간"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.Label2.Location = New System.Drawing.Point(141, 90)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(16, 15)
        Me.Label2.Text = "월"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ChtMonTxt
        '
        Me.ChtMonTxt.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.ChtMonTxt.Location = New System.Drawing.Point(114, 87)
        Me.ChtMonTxt.Name = "ChtMonTxt"
        Me.ChtMonTxt.Size = New System.Drawing.Size(25, 19)
        Me.ChtMonTxt.TabIndex = 25
        '
        'ChtEnterCmd
        '
        Me.ChtEnterCmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ChtEnterCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ChtEnterCmd.Location = New System.Drawing.Point(160, 206)
        Me.ChtEnterCmd.Name = "ChtEnterCmd"
        Me.ChtEnterCmd.Size = New System.Drawing.Size(72, 34)
        Me.ChtEnterCmd.TabIndex = 1
        Me.ChtEnterCmd.Text = "자료수신"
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
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Panel2.Controls.Add(Me.Label8)
        Me.Panel2.Controls.Add(Me.Label7)
        Me.Panel2.Controls.Add(Me.ChtEdMonTxt)
        Me.Panel2.Controls.Add(Me.ChtStMonTxt)
        Me.Panel2.Controls.Add(Me.ChtEdYearTxt)
        Me.Panel2.Controls.Add(Me.ChtStYearTxt)
        Me.Panel2.Location = New System.Drawing.Point(161, 106)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(71, 80)
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label8.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.Label8.Location = New System.Drawing.Point(4, 41)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(63, 15)
        Me.Label8.Text = "종료년월"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label7.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.Label7.Location = New System.Drawing.Point(4, 4)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(63, 15)
        Me.Label7.Text = "시작년월"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ChtEdMonTxt
        '
        Me.ChtEdMonTxt.BackColor = System.Drawing.Color.Silver
        Me.ChtEdMonTxt.Location = New System.Drawing.Point(44, 58)
        Me.ChtEdMonTxt.Name = "ChtEdMonTxt"
        Me.ChtEdMonTxt.Size = New System.Drawing.Size(21, 17)
        Me.ChtEdMonTxt.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ChtStMonTxt
        '
        Me.ChtStMonTxt.BackColor = System.Drawing.Color.Silver
        Me.ChtStMonTxt.Location = New System.Drawing.Point(44, 21)
        Me.ChtStMonTxt.Name = "ChtStMonTxt"
        Me.ChtStMonTxt.Size = New System.Drawing.Size(21, 17)
        Me.ChtStMonTxt.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ChtEdYearTxt
        '
        Me.ChtEdYearTxt.BackColor = System.Drawing.Color.Silver
        Me.ChtEdYearTxt.Location = New System.Drawing.Point(5, 58)
        Me.ChtEdYearTxt.Name = "ChtEdYearTxt"
        Me.ChtEdYearTxt.Size = New System.Drawing.Size(36, 17)
        Me.ChtEdYearTxt.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ChtStYearTxt
        '
        Me.ChtStYearTxt.BackColor = System.Drawing.Color.Silver
        Me.ChtStYearTxt.Location = New System.Drawing.Point(5, 21)
        Me.ChtStYearTxt.Name = "ChtStYearTxt"
        Me.ChtStYearTxt.Size = New System.Drawing.Size(36, 17)
        Me.ChtStYearTxt.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ComMultiLbl
        '
        Me.ComMultiLbl.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ComMultiLbl.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.ComMultiLbl.Location = New System.Drawing.Point(214, 7)
        Me.ComMultiLbl.Name = "ComMultiLbl"
        Me.ComMultiLbl.Size = New System.Drawing.Size(14, 16)
        Me.ComMultiLbl.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'MainConnectCmd
        '
        Me.MainConnectCmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.MainConnectCmd.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.MainConnectCmd.Location = New System.Drawing.Point(45, 45)
        Me.MainConnectCmd.Name = "MainConnectCmd"
        Me.MainConnectCmd.Size = New System.Drawing.Size(150, 23)
        Me.MainConnectCmd.TabIndex = 29
        Me.MainConnectCmd.Text = "메인 연결 하기"
        '
        'ChtMonCmd
        '
        Me.ChtMonCmd.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.ChtMonCmd.Location = New System.Drawing.Point(82, 87)
        Me.ChtMonCmd.Name = "ChtMonCmd"
        Me.ChtMonCmd.Size = New System.Drawing.Size(30, 18)
        Me.ChtMonCmd.TabIndex = 36
        Me.ChtMonCmd.Text = "기간"
        '
        'ChkAllDown
        '
        Me.ChkAllDown.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ChkAllDown.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.ChkAllDown.Location = New System.Drawing.Point(161, 89)
        Me.ChkAllDown.Name = "ChkAllDown"
        Me.ChkAllDown.Size = New System.Drawing.Size(68, 14)
        Me.ChkAllDown.TabIndex = 43
        Me.ChkAllDown.Text = "전체수신"
        '
        'PdaRecvFrm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(238, 295)
        Me.Controls.Add(Me.ChkAllDown)
        Me.Controls.Add(Me.ChtMonCmd)
        Me.Controls.Add(Me.MainConnectCmd)
        Me.Controls.Add(Me.ComMultiLbl)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.ChtExitCmd)
        Me.Controls.Add(Me.ChtEnterCmd)
        Me.Controls.Add(Me.ChtMonTxt)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ChkExtMast)
        Me.Controls.Add(Me.ChkCarMast)
        Me.Controls.Add(Me.ChkTrsMast)
        Me.Controls.Add(Me.ChkBnkMast)
        Me.Controls.Add(Me.ChkPsnMast)
        Me.Controls.Add(Me.ChkGdsMast)
        Me.Controls.Add(Me.ChkExtChit)
        Me.Controls.Add(Me.ChkMchChit)
        Me.Controls.Add(Me.ChkMipChit)
        Me.Controls.Add(Me.ChkCarChit)
        Me.Controls.Add(Me.ChkMchPris)
        Me.Controls.Add(Me.ChkMipPris)
        Me.Controls.Add(Me.ChkTrsPris)
        Me.Controls.Add(Me.ChkExtCode)
        Me.Controls.Add(Me.ChkTrsCode)
        Me.Controls.Add(Me.ChkPsnCode)
        Me.Controls.Add(Me.ChkGdsCode)
        Me.Controls.Add(Me.ChkSetts)
        Me.Controls.Add(Me.ChkManage)
        Me.Controls.Add(Me.ChkIdPass)
        Me.Controls.Add(Me.ChkComCode)
        Me.Controls.Add(Me.ComNameLbl)
        Me.Name = "PdaRecvFrm"
        Me.Text = "자료 수신 작업"
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
