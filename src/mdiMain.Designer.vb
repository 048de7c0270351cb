<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class mdiMain
    Inherits System.Windows.Forms.Form

    'Form이 Dispose를 재정의하여 구성 요소 목록을 정리합니다.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows Form 디자이너에 필요합니다.
    Private components As System.ComponentModel.IContainer
    Private mainMenu As System.Windows.Forms.MainMenu

    '참고: 다음 프로시저는 Windows Form 디자이너에 필요합니다.
    '수정하려면 Windows Form 디자이너를 사용하십시오.  
    '코드 편집기를 사용하여 수정하지 마십시오.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.mainMenu = New System.Windows.Forms.MainMenu
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.MnuGdsList = New System.Windows.Forms.MenuItem
        Me.MnuPsnList = New System.Windows.Forms.MenuItem
        Me.MnuTrsList = New System.Windows.Forms.MenuItem
        Me.MnuExtList = New System.Windows.Forms.MenuItem
        Me.MenuItem11 = New System.Windows.Forms.MenuItem
        Me.MnuTrsPris = New System.Windows.Forms.MenuItem
        Me.MnuChtPris = New System.Windows.Forms.MenuItem
        Me.MenuItem14 = New System.Windows.Forms.MenuItem
        Me.MnuGdsAmnt = New System.Windows.Forms.MenuItem
        Me.MenuItem16 = New System.Windows.Forms.MenuItem
        Me.AppExitMnu = New System.Windows.Forms.MenuItem
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.MnuMipChit = New System.Windows.Forms.MenuItem
        Me.MnuMchChit = New System.Windows.Forms.MenuItem
        Me.MnuCarChit = New System.Windows.Forms.MenuItem
        Me.MnuExtChit = New System.Windows.Forms.MenuItem
        Me.MenuItem22 = New System.Windows.Forms.MenuItem
        Me.MnuMipClst = New System.Windows.Forms.MenuItem
        Me.MnuMchClst = New System.Windows.Forms.MenuItem
        Me.MnuCarClst = New System.Windows.Forms.MenuItem
        Me.MnuExtClst = New System.Windows.Forms.MenuItem
        Me.MenuItem27 = New System.Windows.Forms.MenuItem
        Me.MnuMipGlst = New System.Windows.Forms.MenuItem
        Me.MnuMchGlst = New System.Windows.Forms.MenuItem
        Me.MnuCarGlst = New System.Windows.Forms.MenuItem
        Me.MnuExtGlst = New System.Windows.Forms.MenuItem
        Me.MenuItem3 = New System.Windows.Forms.MenuItem
        Me.MnuMipIlbo = New System.Windows.Forms.MenuItem
        Me.MnuMchIlbo = New System.Windows.Forms.MenuItem
        Me.MenuItem34 = New System.Windows.Forms.MenuItem
        Me.MnuMipMiji = New System.Windows.Forms.MenuItem
        Me.MnuMchMisu = New System.Windows.Forms.MenuItem
        Me.MenuItem37 = New System.Windows.Forms.MenuItem
        Me.MnuMipWnjg = New System.Windows.Forms.MenuItem
        Me.MnuMchWnjg = New System.Windows.Forms.MenuItem
        Me.MenuItem40 = New System.Windows.Forms.MenuItem
        Me.MnuGdsSeek = New System.Windows.Forms.MenuItem
        Me.MenuItem42 = New System.Windows.Forms.MenuItem
        Me.MnuGdsIlbo = New System.Windows.Forms.MenuItem
        Me.MnuGdsMimc = New System.Windows.Forms.MenuItem
        Me.MenuItem4 = New System.Windows.Forms.MenuItem
        Me.MnuGdsJego = New System.Windows.Forms.MenuItem
        Me.MnuCarJego = New System.Windows.Forms.MenuItem
        Me.MnuBnkJego = New System.Windows.Forms.MenuItem
        Me.MnuExtJego = New System.Windows.Forms.MenuItem
        Me.MenuItem47 = New System.Windows.Forms.MenuItem
        Me.MnuGdsDjgo = New System.Windows.Forms.MenuItem
        Me.MnuCarDjgo = New System.Windows.Forms.MenuItem
        Me.MnuBnkDjgo = New System.Windows.Forms.MenuItem
        Me.MnuExtDjgo = New System.Windows.Forms.MenuItem
        Me.MenuItem52 = New System.Windows.Forms.MenuItem
        Me.MnuGdsTjgo = New System.Windows.Forms.MenuItem
        Me.MnuExtTjgo = New System.Windows.Forms.MenuItem
        Me.MenuItem5 = New System.Windows.Forms.MenuItem
        Me.MnuPdaRecv = New System.Windows.Forms.MenuItem
        Me.MnuPdaSend = New System.Windows.Forms.MenuItem
        Me.MenuItem7 = New System.Windows.Forms.MenuItem
        Me.MnuDatDelt = New System.Windows.Forms.MenuItem
        Me.MenuItem8 = New System.Windows.Forms.MenuItem
        Me.MnuPsnMeip = New System.Windows.Forms.MenuItem
        Me.MnuPsnMech = New System.Windows.Forms.MenuItem
        Me.MenuItem12 = New System.Windows.Forms.MenuItem
        Me.MnuMicIlbo = New System.Windows.Forms.MenuItem
        Me.MenuItem15 = New System.Windows.Forms.MenuItem
        Me.MnuMigList = New System.Windows.Forms.MenuItem
        Me.MnuMcgList = New System.Windows.Forms.MenuItem
        Me.MnuExgList = New System.Windows.Forms.MenuItem
        Me.MenuItem6 = New System.Windows.Forms.MenuItem
        Me.MnuComCode = New System.Windows.Forms.MenuItem
        Me.MenuItem58 = New System.Windows.Forms.MenuItem
        Me.MnuPdaInit = New System.Windows.Forms.MenuItem
        Me.MenuItem60 = New System.Windows.Forms.MenuItem
        Me.MnuChgPass = New System.Windows.Forms.MenuItem
        Me.MenuItem10 = New System.Windows.Forms.MenuItem
        Me.MnuCalculate = New System.Windows.Forms.MenuItem
        Me.MenuItem9 = New System.Windows.Forms.MenuItem
        Me.MnuMonCary = New System.Windows.Forms.MenuItem
        Me.MnuMastChk = New System.Windows.Forms.MenuItem
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker
        Me.Label2 = New System.Windows.Forms.Label
        Me.WelderixSystemLbl = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.MainPathLbl = New System.Windows.Forms.Label
        Me.MainUserLbl = New System.Windows.Forms.Label
        Me.MainIDLbl = New System.Windows.Forms.Label
        Me.MainPdaNoLbl = New System.Windows.Forms.Label
        Me.MainDBLbl = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.ComNameLbl = New System.Windows.Forms.Label
        Me.SerialPort1 = New System.IO.Ports.SerialPort(Me.components)
        Me.MainPdaBigoLbl = New System.Windows.Forms.Label
        Me.NowDateCmd = New System.Windows.Forms.Button
        Me.PrgInitFme = New System.Windows.Forms.Panel
        Me.Label1 = New System.Windows.Forms.Label
        Me.PrgInitFme.SuspendLayout()
        Me.SuspendLayout()
        '
        'mainMenu
        '
        Me.mainMenu.MenuItems.Add(Me.MenuItem1)
        Me.mainMenu.MenuItems.Add(Me.MenuItem2)
        Me.mainMenu.MenuItems.Add(Me.MenuItem3)
        Me.mainMenu.MenuItems.Add(Me.MenuItem4)
        Me.mainMenu.MenuItems.Add(Me.MenuItem5)
        Me.mainMenu.MenuItems.Add(Me.MenuItem6)
        '
        'MenuItem1
        '
        Me.MenuItem1.MenuItems.Add(Me.MnuGdsList)
        Me.MenuItem1.MenuItems.Add(Me.MnuPsnList)
        Me.MenuItem1.MenuItems.Add(Me.MnuTrsList)
        Me.MenuItem1.MenuItems.Add(Me.MnuExtList)
        Me.MenuItem1.MenuItems.Add(Me.MenuItem11)
        Me.MenuItem1.MenuItems.Add(Me.MnuTrsPris)
        Me.MenuItem1.MenuItems.Add(Me.MnuChtPris)
        Me.MenuItem1.MenuItems.Add(Me.MenuItem14)
        Me.MenuItem1.MenuItems.Add(Me.MnuGdsAmnt)
        Me.MenuItem1.MenuItems.Add(Me.MenuItem16)
        Me.MenuItem1.MenuItems.Add(Me.AppExitMnu)
        Me.MenuItem1.Text = "코드"
        '
        'MnuGdsList
        '
        Me.MnuGdsList.Text = "상품 등록 현황"
        '
        'MnuPsnList
        '
        Me.MnuPsnList.Text = "사원 등록 현황"
        '
        'MnuTrsList
        '
        Me.MnuTrsList.Text = "거래 등록 현황"
        '
        'MnuExtList
        '
        Me.MnuExtList.Text = "기타 등록 현황"
        '
        'MenuItem11
        '
        Me.MenuItem11.Text = "-"
        '
        'MnuTrsPris
        '
        Me.MnuTrsPris.Text = "거래 가격 조회"
        '
        'MnuChtPris
        '
        Me.MnuChtPris.Text = "최종 단가 조회"
        '
        'MenuItem14
        '
        Me.MenuItem14.Text = "-"
        '
        'MnuGdsAmnt
        '
        Me.MnuGdsAmnt.Text = "상품 수량 입력"
        '
        'MenuItem16
        '
        Me.MenuItem16.Text = "-"
        '
        'AppExitMnu
        '
        Me.AppExitMnu.Text = "작업 종료 하기"
        '
        'MenuItem2
        '
        Me.MenuItem2.MenuItems.Add(Me.MnuMipChit)
        Me.MenuItem2.MenuItems.Add(Me.MnuMchChit)
        Me.MenuItem2.MenuItems.Add(Me.MnuCarChit)
        Me.MenuItem2.MenuItems.Add(Me.MnuExtChit)
        Me.MenuItem2.MenuItems.Add(Me.MenuItem22)
        Me.MenuItem2.MenuItems.Add(Me.MnuMipClst)
        Me.MenuItem2.MenuItems.Add(Me.MnuMchClst)
        Me.MenuItem2.MenuItems.Add(Me.MnuCarClst)
        Me.MenuItem2.MenuItems.Add(Me.MnuExtClst)
        Me.MenuItem2.MenuItems.Add(Me.MenuItem27)
        Me.MenuItem2.MenuItems.Add(Me.MnuMipGlst)
        Me.MenuItem2.MenuItems.Add(Me.MnuMchGlst)
        Me.MenuItem2.MenuItems.Add(Me.MnuCarGlst)
        Me.MenuItem2.MenuItems.Add(Me.MnuExtGlst)
        Me.MenuItem2.Text = "전표"
        '
        'MnuMipChit
        '
        Me.MnuMipChit.Text = "매입 전표 등록"
        '
        'MnuMchChit
        '
        Me.MnuMchChit.Text = "매출 전표 등록"
        '
        'MnuCarChit
        '
        Me.MnuCarChit.Text = "차량 전표 등록"
        '
        'MnuExtChit
        '
        Me.MnuExtChit.Text = "기타 전표 등록"
        '
        'MenuItem22
        '
        Me.MenuItem22.Text = "-"
        '
        'MnuMipClst
        '
        Me.MnuMipClst.Text = "매입 전표 조회"
        '
        'MnuMchClst
        '
        Me.MnuMchClst.Text = "매출 전표 조회"
        '
        'MnuCarClst
        '
        Me.MnuCarClst.Text = "차량 전표 조회"
        '
        'MnuExtClst
        '
        Me.MnuExtClst.Text = "기타 전표 조회"
        '
        'MenuItem27
        '
        Me.MenuItem27.Text = "-"
        '
        'MnuMipGlst
        '
        Me.MnuMipGlst.Text = "매입 상품 집계"
        '
        'MnuMchGlst
        '
        Me.MnuMchGlst.Text = "매출 상품 집계"
        '
        'MnuCarGlst
        '
        Me.MnuCarGlst.Text = "차량 상품 집계"
        '
        'MnuExtGlst
        '
        Me.MnuExtGlst.Text = "기타 상품 집계"
        '
        'MenuItem3
        '
        Me.MenuItem3.MenuItems.Add(Me.MnuMipIlbo)
        Me.MenuItem3.MenuItems.Add(Me.MnuMchIlbo)
        Me.MenuItem3.MenuItems.Add(Me.MenuItem34)
        Me.MenuItem3.MenuItems.Add(Me.MnuMipMiji)
        Me.MenuItem3.MenuItems.Add(Me.MnuMchMisu)
        Me.MenuItem3.MenuItems.Add(Me.MenuItem37)
        Me.MenuItem3.MenuItems.Add(Me.MnuMipWnjg)
        Me.MenuItem3.MenuItems.Add(Me.MnuMchWnjg)
        Me.MenuItem3.MenuItems.Add(Me.MenuItem40)
        Me.MenuItem3.MenuItems.Add(Me.MnuGdsSeek)
        Me.MenuItem3.MenuItems.Add(Me.MenuItem42)
        Me.MenuItem3.MenuItems.Add(Me.MnuGdsIlbo)
        Me.MenuItem3.MenuItems.Add(Me.MnuGdsMimc)
        Me.MenuItem3.Text = "집계"
        '
        'MnuMipIlbo
        '
        Me.MnuMipIlbo.Text = "매입 일별 조회"
        '
        'MnuMchIlbo
        '
        Me.MnuMchIlbo.Text = "매출 일별 조회"
        '
        'MenuItem34
        '
        Me.MenuItem34.Text = "-"
        '
        'MnuMipMiji
        '
        Me.MnuMipMiji.Text = "매입처 미지급금"
        '
        'MnuMchMisu
        '
        Me.MnuMchMisu.Text = "매출처 미수금"
        '
        'MenuItem37
        '
        Me.MenuItem37.Text = "-"
        '
        'MnuMipWnjg
        '
        Me.MnuMipWnjg.Text = "매입처 원장"
        '
        'MnuMchWnjg
        '
        Me.MnuMchWnjg.Text = "매출처 원장"
        '
        'MenuItem40
        '
        Me.MenuItem40.Text = "-"
        '
        'MnuGdsSeek
        '
        Me.MnuGdsSeek.Text = "특정 상품 조회"
        '
        'MenuItem42
        '
        Me.MenuItem42.Text = "-"
        '
        'MnuGdsIlbo
        '
        Me.MnuGdsIlbo.Text = "특정 상품 일보 "
        '
        'MnuGdsMimc
        '
        Me.MnuGdsMimc.Text = "특정 상품 수불"
        '
        'MenuItem4
        '
        Me.MenuItem4.MenuItems.Add(Me.MnuGdsJego)
        Me.MenuItem4.MenuItems.Add(Me.MnuCarJego)
        Me.MenuItem4.MenuItems.Add(Me.MnuBnkJego)
        Me.MenuItem4.MenuItems.Add(Me.MnuExtJego)
        Me.MenuItem4.MenuItems.Add(Me.MenuItem47)
        Me.MenuItem4.MenuItems.Add(Me.MnuGdsDjgo)
        Me.MenuItem4.MenuItems.Add(Me.MnuCarDjgo)
        Me.MenuItem4.MenuItems.Add(Me.MnuBnkDjgo)
        Me.MenuItem4.MenuItems.Add(Me.MnuExtDjgo)
        Me.MenuItem4.MenuItems.Add(Me.MenuItem52)
        Me.MenuItem4.MenuItems.Add(Me.MnuGdsTjgo)
        Me.MenuItem4.MenuItems.Add(Me.MnuExtTjgo)
        Me.MenuItem4.Text = "재고"
        '
        'MnuGdsJego
        '
        Me.MnuGdsJego.Text = "상품 재고 현황"
        '
        'MnuCarJego
        '
        Me.MnuCarJego.Text = "차량 재고 현황"
        '
        'MnuBnkJego
        '
        Me.MnuBnkJego.Text = "창고 재고 현황"
        '
        'MnuExtJego
        '
        Me.MnuExtJego.Text = "기타 재고 현황"
        '
        'MenuItem47
        '
        Me.MenuItem47.Text = "-"
        '
        'MnuGdsDjgo
        '
        Me.MnuGdsDjgo.Text = "상품 일별 재고"
        '
        'MnuCarDjgo
        '
        Me.MnuCarDjgo.Text = "차량 일별 재고"
        '
        'MnuBnkDjgo
        '
        Me.MnuBnkDjgo.Text = "창고 일별 재고"
        '
        'MnuExtDjgo
        '
        Me.MnuExtDjgo.Text = "기타 일별 재고"
        '
        'MenuItem52
        '
        Me.MenuItem52.Text = "-"
        '
        'MnuGdsTjgo
        '
        Me.MnuGdsTjgo.Text = "상품 재고 상세"
        '
        'MnuExtTjgo
        '
        Me.MnuExtTjgo.Text = "기타 재고 상세"
        '
        'MenuItem5
        '
        Me.MenuItem5.MenuItems.Add(Me.MnuPdaRecv)
        Me.MenuItem5.MenuItems.Add(Me.MnuPdaSend)
        Me.MenuItem5.MenuItems.Add(Me.MenuItem7)
        Me.MenuItem5.MenuItems.Add(Me.MnuDatDelt)
        Me.MenuItem5.MenuItems.Add(Me.MenuItem8)
        Me.MenuItem5.MenuItems.Add(Me.MnuPsnMeip)
        Me.MenuItem5.MenuItems.Add(Me.MnuPsnMech)
        Me.MenuItem5.MenuItems.Add(Me.MenuItem12)
        Me.MenuItem5.MenuItems.Add(Me.MnuMicIlbo)
        Me.MenuItem5.MenuItems.Add(Me.MenuItem15)
        Me.MenuItem5.MenuItems.Add(Me.MnuMigList)
        Me.MenuItem5.MenuItems.Add(Me.MnuMcgList)
        Me.MenuItem5.MenuItems.Add(Me.MnuExgList)
        Me.MenuItem5.Text = "마감"
        '
        'MnuPdaRecv
        '
        Me.MnuPdaRecv.Text = "자료 수신 작업"
        '
        'MnuPdaSend
        '
        Me.MnuPdaSend.Text = "자료 전송 작업"
        '
        'MenuItem7
        '
        Me.MenuItem7.Text = "-"
        '
        'MnuDatDelt
        '
        Me.MnuDatDelt.Text = "자료 삭제 작업"
        '
        'MenuItem8
        '
        Me.MenuItem8.Text = "-"
        '
        'MnuPsnMeip
        '
        Me.MnuPsnMeip.Text = "사원 매입 현황"
        '
        'MnuPsnMech
        '
        Me.MnuPsnMech.Text = "사원 매출 현황"
        '
        'MenuItem12
        '
        Me.MenuItem12.Text = "-"
        '
        'MnuMicIlbo
        '
        Me.MnuMicIlbo.Text = "매입 매출 일보"
        '
        'MenuItem15
        '
        Me.MenuItem15.Text = "-"
        '
        'MnuMigList
        '
        Me.MnuMigList.Text = "매입 전표 상세"
        '
        'MnuMcgList
        '
        Me.MnuMcgList.Text = "매출 전표 상세"
        '
        'MnuExgList
        '
        Me.MnuExgList.Text = "기타 전표 상세"
        '
        'MenuItem6
        '
        Me.MenuItem6.MenuItems.Add(Me.MnuComCode)
        Me.MenuItem6.MenuItems.Add(Me.MenuItem58)
        Me.MenuItem6.MenuItems.Add(Me.MnuPdaInit)
        Me.MenuItem6.MenuItems.Add(Me.MenuItem60)
        Me.MenuItem6.MenuItems.Add(Me.MnuChgPass)
        Me.MenuItem6.MenuItems.Add(Me.MenuItem10)
        Me.MenuItem6.MenuItems.Add(Me.MnuCalculate)
        Me.MenuItem6.MenuItems.Add(Me.MenuItem9)
        Me.MenuItem6.MenuItems.Add(Me.MnuMonCary)
        Me.MenuItem6.MenuItems.Add(Me.MnuMastChk)
        Me.MenuItem6.Text = "Set"
        '
        'MnuComCode
        '
        Me.MnuComCode.Text = "상호 조회 작업"
        '
        'MenuItem58
        '
        Me.MenuItem58.Text = "-"
        '
        'MnuPdaInit
        '
        Me.MnuPdaInit.Text = "초기 설정 작업"
        '
        'MenuItem60
        '
        Me.MenuItem60.Text = "-"
        '
        'MnuChgPass
        '
        Me.MnuChgPass.Text = "비밀 번호 변경"
        '
        'MenuItem10
        '
        Me.MenuItem10.Text = "-"
        '
        'MnuCalculate
        '
        Me.MnuCalculate.Text = "계     산     기"
        '
        'MenuItem9
        '
        Me.MenuItem9.Text = "-"
        '
        'MnuMonCary
        '
        Me.MnuMonCary.Text = "재고 이월 작업"
        '
        'MnuMastChk
        '
        Me.MnuMastChk.Text = "이월 작업 확인"
        '
        'DateTimePicker1
        '
        Me.DateTimePicker1.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.DateTimePicker1.Location = New System.Drawing.Point(28, 239)
        Me.DateTimePicker1.Name = "DateTimePicker1"
        Me.DateTimePicker1.Size = New System.Drawing.Size(185, 22)
        Me.DateTimePicker1.TabIndex = 5
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 18.0!, System.Drawing.FontStyle.Bold)
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(5, 54)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(227, 31)
        Me.Label2.Text = "유비무환 for PDA"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'WelderixSystemLbl
        '
        Me.WelderixSystemLbl.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.WelderixSystemLbl.Location = New System.Drawing.Point(5, 269)
        Me.WelderixSystemLbl.Name = "WelderixSystemLbl"
        Me.WelderixSystemLbl.Size = New System.Drawing.Size(227, 17)
        Me.WelderixSystemLbl.Text = "ⓒ예제상사 02-123-4567~8 Ver. 2010.08.??"
        Me.WelderixSystemLbl.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label3.Location = New System.Drawing.Point(29, 126)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(49, 17)
        Me.Label3.Text = "PdaNo:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label4.Location = New System.Drawing.Point(29, 144)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(49, 17)
        Me.Label4.Text = "ID:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label5.Location = New System.Drawing.Point(29, 180)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(49, 17)
        Me.Label5.Text = "Path:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label6.Location = New System.Drawing.Point(29, 162)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(49, 17)
        Me.Label6.Text = "User:"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'MainPathLbl
        '
        Me.MainPathLbl.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.MainPathLbl.Location = New System.Drawing.Point(80, 180)
        Me.MainPathLbl.Name = "MainPathLbl"
        Me.MainPathLbl.Size = New System.Drawing.Size(131, 17)
        '
        'MainUserLbl
        '
        Me.MainUserLbl.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.MainUserLbl.Location = New System.Drawing.Point(80, 162)
        Me.MainUserLbl.Name = "MainUserLbl"
        Me.MainUserLbl.Size = New System.Drawing.Size(131, 17)
        '
        'MainIDLbl
        '
        Me.MainIDLbl.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.MainIDLbl.Location = New System.Drawing.Point(80, 144)
        Me.MainIDLbl.Name = "MainIDLbl"
        Me.MainIDLbl.Size = New System.Drawing.Size(131, 17)
        '
        'MainPdaNoLbl
        '
        Me.MainPdaNoLbl.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.MainPdaNoLbl.Location = New System.Drawing.Point(80, 126)
        Me.MainPdaNoLbl.Name = "MainPdaNoLbl"
        Me.MainPdaNoLbl.Size = New System.Drawing.Size(21, 17)
        Me.MainPdaNoLbl.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'MainDBLbl
        '
        Me.MainDBLbl.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.MainDBLbl.Location = New System.Drawing.Point(80, 198)
        Me.MainDBLbl.Name = "MainDBLbl"
        Me.MainDBLbl.Size = New System.Drawing.Size(131, 17)
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label8.Location = New System.Drawing.Point(29, 198)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(49, 17)
        Me.Label8.Text = "DB:"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ComNameLbl
        '
        Me.ComNameLbl.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ComNameLbl.Location = New System.Drawing.Point(29, 107)
        Me.ComNameLbl.Name = "ComNameLbl"
        Me.ComNameLbl.Size = New System.Drawing.Size(182, 16)
        Me.ComNameLbl.Text = "예제상사"
        Me.ComNameLbl.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'SerialPort1
        '
        '
        'MainPdaBigoLbl
        '
        Me.MainPdaBigoLbl.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.MainPdaBigoLbl.Location = New System.Drawing.Point(103, 126)
        Me.MainPdaBigoLbl.Name = "MainPdaBigoLbl"
        Me.MainPdaBigoLbl.Size = New System.Drawing.Size(108, 17)
        Me.MainPdaBigoLbl.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'NowDateCmd
        '
        Me.NowDateCmd.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.NowDateCmd.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular)
        Me.NowDateCmd.Location = New System.Drawing.Point(154, 220)
        Me.NowDateCmd.Name = "NowDateCmd"
        Me.NowDateCmd.Size = New System.Drawing.Size(57, 16)
        Me.NowDateCmd.TabIndex = 14
        Me.NowDateCmd.Text = "현재일자"
        '
        'PrgInitFme
        '
        Me.PrgInitFme.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.PrgInitFme.Controls.Add(Me.Label1)
        Me.PrgInitFme.Location = New System.Drawing.Point(5, 56)
        Me.PrgInitFme.Name = "PrgInitFme"
        Me.PrgInitFme.Size = New System.Drawing.Size(229, 27)
        Me.PrgInitFme.Visible = False
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Fuchsia
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(6, 5)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(217, 17)
        Me.Label1.Text = "* 프로그램 초기 작업중 *"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'mdiMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(238, 295)
        Me.Controls.Add(Me.PrgInitFme)
        Me.Controls.Add(Me.NowDateCmd)
        Me.Controls.Add(Me.MainPdaBigoLbl)
        Me.Controls.Add(Me.ComNameLbl)
        Me.Controls.Add(Me.MainDBLbl)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.MainPathLbl)
        Me.Controls.Add(Me.MainUserLbl)
        Me.Controls.Add(Me.MainIDLbl)
        Me.Controls.Add(Me.MainPdaNoLbl)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.DateTimePicker1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.WelderixSystemLbl)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Menu = Me.mainMenu
        Me.Name = "mdiMain"
        Me.Text = "유비무환 for PDA"
        Me.PrgInitFme.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem6 As System.Windows.Forms.MenuItem
    Friend WithEvents DateTimePicker1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents WelderixSystemLbl As System.Windows.Forms.Label
    Friend WithEvents MnuGdsList As System.Windows.Forms.MenuItem
    Friend WithEvents MnuPsnList As System.Windows.Forms.MenuItem
    Friend WithEvents MnuTrsList As System.Windows.Forms.MenuItem
    Friend WithEvents MnuExtList As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem11 As System.Windows.Forms.MenuItem
    Friend WithEvents MnuTrsPris As System.Windows.Forms.MenuItem
    Friend WithEvents MnuChtPris As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem14 As System.Windows.Forms.MenuItem
    Friend WithEvents MnuGdsAmnt As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem16 As System.Windows.Forms.MenuItem
    Friend WithEvents AppExitMnu As System.Windows.Forms.MenuItem
    Friend WithEvents MnuMipChit As System.Windows.Forms.MenuItem
    Friend WithEvents MnuMchChit As System.Windows.Forms.MenuItem
    Friend WithEvents MnuCarChit As System.Windows.Forms.MenuItem
    Friend WithEvents MnuExtChit As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem22 As System.Windows.Forms.MenuItem
    Friend WithEvents MnuMipClst As System.Windows.Forms.MenuItem
    Friend WithEvents MnuMchClst As System.Windows.Forms.MenuItem
    Friend WithEvents MnuCarClst As System.Windows.Forms.MenuItem
    Friend WithEvents MnuExtClst As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem27 As System.Windows.Forms.MenuItem
    Friend WithEvents MnuMipGlst As System.Windows.Forms.MenuItem
    Friend WithEvents MnuMchGlst As System.Windows.Forms.MenuItem
    Friend WithEvents MnuCarGlst As System.Windows.Forms.MenuItem
    Friend WithEvents MnuExtGlst As System.Windows.Forms.MenuItem
    Friend WithEvents MnuMipIlbo As System.Windows.Forms.MenuItem
    Friend WithEvents MnuMchIlbo As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem34 As System.Windows.Forms.MenuItem
    Friend WithEvents MnuMipMiji As System.Windows.Forms.MenuItem
    Friend WithEvents MnuMchMisu As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem37 As System.Windows.Forms.MenuItem
    Friend WithEvents MnuMipWnjg As System.Windows.Forms.MenuItem
    Friend WithEvents MnuMchWnjg As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem40 As System.Windows.Forms.MenuItem
    Friend WithEvents MnuGdsSeek As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem42 As System.Windows.Forms.MenuItem
    Friend WithEvents MnuGdsJego As System.Windows.Forms.MenuItem
    Friend WithEvents MnuCarJego As System.Windows.Forms.MenuItem
    Friend WithEvents MnuBnkJego As System.Windows.Forms.MenuItem
    Friend WithEvents MnuExtJego As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem47 As System.Windows.Forms.MenuItem
    Friend WithEvents MnuGdsDjgo As System.Windows.Forms.MenuItem
    Friend WithEvents MnuCarDjgo As System.Windows.Forms.MenuItem
    Friend WithEvents MnuBnkDjgo As System.Windows.Forms.MenuItem
    Friend WithEvents MnuExtDjgo As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem52 As System.Windows.Forms.MenuItem
    Friend WithEvents MnuGdsTjgo As System.Windows.Forms.MenuItem
    Friend WithEvents MnuPdaRecv As System.Windows.Forms.MenuItem
    Friend WithEvents MnuPdaSend As System.Windows.Forms.MenuItem
    Friend WithEvents MnuComCode As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem58 As System.Windows.Forms.MenuItem
    Friend WithEvents MnuPdaInit As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem60 As System.Windows.Forms.MenuItem
    Friend WithEvents MnuChgPass As System.Windows.Forms.MenuItem
    Friend WithEvents MnuGdsIlbo As System.Windows.Forms.MenuItem
    Friend WithEvents MnuGdsMimc As System.Windows.Forms.MenuItem
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents MainPathLbl As System.Windows.Forms.Label
    Friend WithEvents MainUserLbl As System.Windows.Forms.Label
    Friend WithEvents MainIDLbl As System.Windows.Forms.Label
    Friend WithEvents MainPdaNoLbl As System.Windows.Forms.Label
    Friend WithEvents MainDBLbl As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents MnuExtTjgo As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem7 As System.Windows.Forms.MenuItem
    Friend WithEvents MnuDatDelt As System.Windows.Forms.MenuItem
    Friend WithEvents ComNameLbl As System.Windows.Forms.Label
    Friend WithEvents MenuItem8 As System.Windows.Forms.MenuItem
    Friend WithEvents MnuPsnMeip As System.Windows.Forms.MenuItem
    Friend WithEvents MnuPsnMech As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem12 As System.Windows.Forms.MenuItem
    Friend WithEvents MnuMicIlbo As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem15 As System.Windows.Forms.MenuItem
    Friend WithEvents MnuMigList As System.Windows.Forms.MenuItem
    Friend WithEvents MnuMcgList As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem10 As System.Windows.Forms.MenuItem
    Friend WithEvents MnuCalculate As System.Windows.Forms.MenuItem
    Friend WithEvents SerialPort1 As System.IO.Ports.SerialPort
    Friend WithEvents MenuItem9 As System.Windows.Forms.MenuItem
    Friend WithEvents MnuMonCary As System.Windows.Forms.MenuItem
    Friend WithEvents MnuMastChk As System.Windows.Forms.MenuItem
    Friend WithEvents MainPdaBigoLbl As System.Windows.Forms.Label
    Friend WithEvents NowDateCmd As System.Windows.Forms.Button
    Friend WithEvents MnuExgList As System.Windows.Forms.MenuItem
    Friend WithEvents PrgInitFme As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label

End Class
