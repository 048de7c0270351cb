''' <summary>
''' Drives the main menu form, sized 240 by 320. On its first activation it reads data with input
''' disabled and shows LogOnFrm modally. It then either fills its status labels from shared
''' G-prefixed variables or ends the application. Every other menu item goes through a GtRun
''' launcher. Most launchers first check a pda key with GiMenuAuthority, then open their form and
''' keep it in a matching GxFrm slot, using a GiRun flag to decide whether an open instance is
''' closed and replaced or shown again. State passes through shared variables, not fields: the login
''' pair, the working date in GiYear/GiMon/GiDay, the flags that ftRunFirstProgramLoad zeroes, and
''' the GAdoCmd/GAdoCon pair that ftRunProgramTerminate disposes. Load fires before the first
''' Activated, so everything the activation handler reads is reset first.
''' </summary>
Public Class mdiMain

    ''' <summary>
    ''' Sets the known starting values that mdiMain_Activated relies on: the login pair, the
    ''' first-run guard, the barcode flag, the working date and every open-form flag.
    ''' </summary>
    Private Sub mdiMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        '화면크기
        Me.Width = 240
        Me.Height = 320

        '현재일자
        ftRunNowDateRtn()

        ' LogOn 화면
        GsLogID = ""
        ' Both login values start empty, so the check after the login dialog fails unless LogOnFrm
        ' fills in both of them.
        GsLogPass = ""
        ' GiFirstRun at 0 lets the next activation run the one-time login block. GiFirstOpen,
        ' cleared just below, keeps ftRunProgramTerminate from touching GAdoCmd and GAdoCon until
        ' something sets it to 1.
        GiFirstRun = 0
        '최초오픈여부
        GiFirstOpen = 0
        'PDA로 자료입력시
        GiGdsBarSeekPdaRecv = 0

        ' 시스템
        WelderixSystemLbl.Text = "ⓒ예제상사 02-123-4567~8 Ver. 2013.01.01"

        '최초로드시 프로그램 구조체 초기화
        ftRunFirstProgramLoad()

    End Sub


    ''' <summary>
    ''' Fires on every activation, including each time a child form or dialog closes and focus
    ''' returns here. GiFirstRun is set to 1 before LogOnFrm opens, so the activation raised when
    ''' that dialog closes skips the login block instead of opening a second login. The barcode
    ''' block further down can still run on any activation.
    ''' </summary>
    Private Sub mdiMain_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated

        '로그인 vb.net로 화면 변환
        If GiFirstRun = 0 Then
            '로그인 변환
            GiFirstRun = 1

            '활성처리
            Me.Enabled = False

            'PDA UNICODE READ
            GtReadHangulData()

            ' Input is disabled only while GtReadHangulData runs, so a menu item cannot start
            ' another form during the read. The form is enabled again before the login dialog
            ' opens.
            Me.Enabled = True

            ' LogOnFrm 
            LogOnFrm.ShowDialog()

            '유무체크 후 다음처리
            If GsLogID <> "" And GsLogPass <> "" Then
                '화면 문구 처리
                MainPdaNoLbl.Text = GiDB_PdaNo
                ' The labels are filled only after LogOnFrm returns with both login values
                ' non-empty. The selection and remark are joined with a colon, so a selection of 1
                ' and a remark of A shows as 1:A.
                MainPdaBigoLbl.Text = GiDBA_Selt & ":" & GsDB_Bigo
                MainIDLbl.Text = GsUserID
                MainUserLbl.Text = GsUserName
                MainPathLbl.Text = GsDB_Dir
                MainDBLbl.Text = GsDB_Name

                '업체명 조회처리
                GtDisplayComName()

                '전산지정암호
                GsWelderixSpecialID = GsGetRegistry("WelderixSpecialID", 0)

                '매입전표입력 상세조회
                GiMipIikView = GiMenuAuthority("pda09001")
                ' Unlike the launchers, which ask GiMenuAuthority each time a menu item is picked,
                ' these two view values are read once here and then kept in their own variables
                ' for the rest of the session.
                GiMchIikView = GiMenuAuthority("pda09002")
                ' Each view value is normalized to one of three states: 1 and -1 are kept as they
                ' are, and anything else becomes 0. A result of 2, for example, is stored as 0.
                If GiMipIikView <> 1 And GiMipIikView <> -1 Then : GiMipIikView = 0 : End If
                If GiMchIikView <> 1 And GiMchIikView <> -1 Then : GiMchIikView = 0 : End If

                'mdiMain Menu 화살표 처리
                GtReadWelderixSettingFirst()

                'mdiMain Menu 화살표 처리
                GtReadWelderixSettingSecond()

            Else
                '로그인 정보가 없을 경우 종료시킴
                ftRunProgramTerminate()
                ' VB And evaluates both sides, and both values must be non-empty. If either is
                ' blank, ftRunProgramTerminate calls Application.Exit, and Exit Sub keeps the
                ' barcode block below from running in this same activation.
                Exit Sub
            End If
        End If

        ' Runs on any activation where the flag is 1, not only the first one. This class only ever
        ' sets the flag to 0, so a value of 1 here was set outside this form before focus came
        ' back.
        If GiGdsBarSeekPdaRecv = 1 Then
            '바코드 리드처리
            PrgInitFme.Visible = True

            '마우스 처리
            GtMouseWait(1)
            ' PrgInitFme is shown and GtMouseWait(1) is called before the sort. The panel is
            ' hidden and GtMouseWait(0) is called after it, so the two calls bracket the work.
            GtDoEvents()

            'PDA로 자료입력시(바코드로 처리시 정렬처리)
            GtReadGdsCodeBarcodeSort()

            '화면 처리
            PrgInitFme.Visible = False

            '마우스 처리
            GtMouseWait(0)

            ' Clearing the flag means later activations skip the sort until the flag is raised
            ' again. If the sort throws, this line and the hide above are not reached, and the
            ' panel stays visible.
            GiGdsBarSeekPdaRecv = 0

        End If

    End Sub

    ''' <summary>
    ''' Exit from the menu takes the same path as a login without credentials: the shared connection
    ''' is closed only if GiFirstOpen is 1, then Application.Exit runs.
    ''' </summary>
    Private Sub AppExitMnu_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles AppExitMnu.Click

        ftRunProgramTerminate()

    End Sub

    ''' <summary>
    ''' Resets the working date to today. Through ftRunNowDateRtn this changes both the picker and
    ''' the GiYear, GiMon and GiDay integers.
    ''' </summary>
    Private Sub NowDateCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NowDateCmd.Click

        ftRunNowDateRtn()

    End Sub

    ''' <summary>
    ''' Each change of the picker, whether made by the user or by ftRunNowDateRtn assigning Value,
    ''' copies the date into the shared GiYear, GiMon and GiDay integers.
    ''' </summary>
    Private Sub DateTimePicker1_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateTimePicker1.ValueChanged
        Dim sDate As String

        ' Fixed format with zero padding, independent of the device's regional short-date
        ' pattern, so the slices below always land on year, month and day.
        sDate = Format(DateTimePicker1.Value, "yyyy-MM-dd")

        ' Reads characters 1-4, 6-7 and 9-10, so "2013-01-05" gives GiYear 2013, GiMon 1, GiDay 5.
        GiYear = Val(GsMid(sDate, 1, 4))
        GiMon = Val(GsMid(sDate, 6, 2))
        GiDay = Val(GsMid(sDate, 9, 2))

    End Sub

    ''' <summary>
    ''' Sets the work date to today. Like the picker handler, it formats the date explicitly as
    ''' yyyy-MM-dd, so the slice positions always match.
    ''' </summary>
    Private Sub ftRunNowDateRtn()
        Dim sDate As String

        sDate = Format(DateTime.Now(), "yyyy-MM-dd")

        GiYear = Val(GsMid(sDate, 1, 4))
        GiMon = Val(GsMid(sDate, 6, 2))
        GiDay = Val(GsMid(sDate, 9, 2))

        ' The picker value is rebuilt from the three integers as #year/month/day#, so 5 January
        ' 2013 becomes #2013/1/5#. When this differs from the current value, ValueChanged runs and
        ' writes the same three numbers back.
        DateTimePicker1.Value = "#" & CStr(GiYear) & "/" & CStr(GiMon) & "/" & CStr(GiDay) & "#"

    End Sub

    ''' <summary>
    ''' Sets every open-form flag, lookup row count and name-search switch to 0 at load. With a
    ''' GiRun flag at 0, the first call of each launcher closes nothing and builds a new form
    ''' whatever iSel is.
    ''' </summary>
    Private Sub ftRunFirstProgramLoad()

        '자료코드현황조회
        GiRunGdsHelp = 0        ' 조회창 실행 상태 유무
        GiRunGdsHelpSel = 0        ' 조회창 실행 상태 유무 2
        GiRunPsnHelp = 0        ' 조회창 실행 상태 유무
        GiRunTrsHelp = 0        ' 조회창 실행 상태 유무
        GiRunExtHelp = 0        ' 조회창 실행 상태 유무

        GiRunGdsSelt = 0               ' 수량 조회조건 창
        GiRunPsnSelt = 0               ' 수량 조회조건 창
        GiRunTrsSelt = 0               ' 수량 조회조건 창

        '환경설정(중간결제)
        '환경설정(중간결제)
        '환경설정(중간결제2)
        GiRunPrnConfig = 0             ' 환경설정 창 실행 상태 유무
        GiRunPrnConfig2 = 0             ' 환경설정 창 실행 상태 유무2

        '키보드 처리
        GiRunKeyBoard = 0              ' 키보드 창 실행 상태 유무

        '계산기
        GiRunCalculate = 0             ' 계산기 창 실행 상태 유무

        '단가조회
        GiRunMchChitPrice = 0          ' 환경설정 창 실행 상태 유무

        '자료조회시 최대 Rows
        GoGdsHelpRows = 0
        ' The lookup row counts and the name-search switches below are zeroed together with the
        ' flags, so nothing carries over into the first lookup after login.
        GoGdsHelpSelRows = 0
        GoPsnHelpRows = 0
        GoTrsHelpRows = 0
        GoExtHelpRows = 0

        GiGdsHelpIsName = 0         ' 조회시 조건 이름 유무
        GiGdsHelpSelIsName = 0         ' 조회시 조건 이름 유무
        GiPsnHelpIsName = 0         ' 조회시 조건 이름 유무
        GiTrsHelpIsName = 0         ' 조회시 조건 이름 유무
        GiExtHelpIsName = 0         ' 조회시 조건 이름 유무

        ' These flags pair one-to-one with the launchers below: GiRunGdsCode with GtRunGdsCode,
        ' GiRunGdsList with GtRunGdsList, and so on. Each launcher reads its flag to choose
        ' between closing, reusing or creating the form held in its GxFrm slot.
        GiRunGdsCode = 0
        GiRunPsnCode = 0
        GiRunTrsCode = 0

        GiRunGdsList = 0
        GiRunPsnList = 0
        GiRunTrsList = 0
        GiRunExtList = 0

        GiRunTrsPris = 0
        GiRunChtPris = 0

        GiRunGdsAmnt = 0

        GiRunMipChit = 0
        GiRunMchChit = 0
        GiRunCarChit = 0
        GiRunExtChit = 0

        GiRunMipClst = 0
        GiRunMchClst = 0
        GiRunCarClst = 0
        GiRunExtClst = 0

        GiRunMipGlst = 0
        GiRunMchGlst = 0
        GiRunCarGlst = 0
        GiRunExtGlst = 0

        GiRunMipIlbo = 0
        GiRunMchIlbo = 0
        GiRunMipMiji = 0
        GiRunMchMisu = 0

        GiRunMipWnjg = 0
        GiRunMchWnjg = 0

        GiRunGdsSeek = 0
        GiRunGdsIlbo = 0
        GiRunGdsMimc = 0

        GiRunGdsJego = 0
        GiRunCarJego = 0
        GiRunBnkJego = 0
        GiRunExtJego = 0

        GiRunGdsDjgo = 0
        GiRunCarDjgo = 0
        GiRunBnkDjgo = 0
        GiRunExtDjgo = 0

        GiRunGdsTjgo = 0
        GiRunExtTjgo = 0

        ' The receive, send and delete flags are reset like the others, although their launchers
        ' open forms without a permission check.
        GiRunPdaRecv = 0
        GiRunPdaSend = 0
        GiRunDatDelt = 0

        GiRunPsnMeip = 0
        GiRunPsnMech = 0

        GiRunMicIlbo = 0

        GiRunMigList = 0
        GiRunMcgList = 0
        GiRunExgList = 0

        ' Of the flags reset here, GiRunCalculate is the only one this class also sets to 1, in
        ' GtRunCalcurate.
        GiRunComCode = 0
        GiRunPdaInit = 0
        GiRunChgPass = 0
        GiRunMonCary = 0
        GiRunMastChk = 0

    End Sub

    ''' <summary>
    ''' Shared exit path for the menu item and for a login without credentials. GAdoCmd and GAdoCon
    ''' are touched only when GiFirstOpen is 1, so leaving before that flag is set calls neither
    ''' Close nor Dispose.
    ''' </summary>
    Private Sub ftRunProgramTerminate()

        ' Table 연결 종료를 한개씩 차례로 Close 한다
        If GiFirstOpen = 1 Then
            '연결을 종료한 후 해야하는 일
            GAdoCmd.Connection = Nothing
            ' The command is detached from the connection first, then the connection is closed,
            ' then both are disposed, the command before the connection.
            GAdoCon.Close()
            GAdoCmd.Dispose()
            GAdoCon.Dispose()
        End If

        ' Application.Exit runs whether or not the connection block ran, and it ends the message
        ' loop for every open form, not just this one.
        Application.Exit()

    End Sub

    ''' <summary>
    ''' Menu handlers call their launcher with the default iSel of 0. Picking an item therefore
    ''' closes any instance of that form that the flag marks as open and always starts a fresh one.
    ''' </summary>
    Private Sub MnuGdsList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuGdsList.Click

        '상품 등록 현황
        GtRunGdsList()

    End Sub

    Private Sub MnuPsnList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuPsnList.Click

        '사원 등록 현황
        GtRunPsnList()

    End Sub

    Private Sub MnuTrsList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuTrsList.Click

        '거래 등록 현황
        GtRunTrsList()

    End Sub

    Private Sub MnuExtList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuExtList.Click

        '기타 등록 현황
        GtRunExtList()

    End Sub

    Private Sub MnuTrsPris_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuTrsPris.Click

        '거래 가격 조회
        GtRunTrsPris()

    End Sub

    Private Sub MnuChtPris_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuChtPris.Click

        '최종 단가 조회
        GtRunChtPris()

    End Sub

    Private Sub MnuGdsAmnt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuGdsAmnt.Click

        '상품 수량 입력
        GtRunGdsAmnt()

    End Sub

    ''' <summary>
    ''' The slip number is set to 0 and the date to empty before the launcher runs, so the new
    ''' MipChitFrm does not inherit a slip from an earlier use. This happens even when GtRunMipChit
    ''' then refuses the user.
    ''' </summary>
    Private Sub MnuMipChit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuMipChit.Click

        '매입 전표 등록
        GoMipChitChtNo = 0
        GsMipChitDate = ""

        GtRunMipChit()

    End Sub

    ''' <summary>
    ''' Same reset as the MipChit item: the number goes to 0 and the date to empty before
    ''' GtRunMchChit checks permission.
    ''' </summary>
    Private Sub MnuMchChit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuMchChit.Click

        '매출 전표 등록
        GoMchChitChtNo = 0
        GsMchChitDate = ""

        GtRunMchChit()

    End Sub

    ''' <summary>
    ''' The car slip number and date are cleared before launching, so a refused launch still leaves
    ''' them reset.
    ''' </summary>
    Private Sub MnuCarChit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuCarChit.Click

        '차량 전표 등록
        GoCarChitChtNo = 0
        GsCarChitDate = ""

        GtRunCarChit()

    End Sub


    Private Sub MnuExtChit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuExtChit.Click

        '기타 전표 등록
        GiExtChitIO = 0

        ' Besides the number and date, GiExtChitIO is also set to 0, so ExtChitFrm always starts
        ' from that value when opened from this menu.
        GoExtChitChtNo = 0
        GsExtChitDate = ""

        GtRunExtChit()

    End Sub

    Private Sub MnuMipClst_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuMipClst.Click

        '매입 전표 조회
        GtRunMipClst()

    End Sub

    Private Sub MnuMchClst_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuMchClst.Click

        '매출 전표 조회
        GtRunMchClst()

    End Sub

    Private Sub MnuCarClst_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuCarClst.Click

        '차량 전표 조회
        GtRunCarClst()

    End Sub

    Private Sub MnuExtClst_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuExtClst.Click

        '기타 전표 조회
        GtRunExtClst()

    End Sub

    Private Sub MnuMipGlst_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuMipGlst.Click

        '매입 상품 집계
        GtRunMipGlst()

    End Sub

    Private Sub MnuMchGlst_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuMchGlst.Click

        '매출 상품 집계
        GtRunMchGlst()

    End Sub

    Private Sub MnuCarGlst_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuCarGlst.Click

        '차량 상품 집계
        GtRunCarGlst()

    End Sub

    Private Sub MnuExtGlst_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuExtGlst.Click

        '기타 상품 집계
        GtRunExtGlst()

    End Sub

    ''' <summary>
    ''' The number and both range dates are emptied, so MipIlboFrm opens with no preset range. A
    ''' direct call to GtRunMipIlbo skips this reset.
    ''' </summary>
    Private Sub MnuMipIlbo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuMipIlbo.Click

        '매입 일별 조회
        GoMipIlboNos = 0
        GsMipIlboStDate = ""
        GsMipIlboEdDate = ""


        GtRunMipIlbo()

    End Sub

    ''' <summary>
    ''' Mirrors the MipIlbo item: the number goes to 0 and the start and end dates go to empty
    ''' before GtRunMchIlbo.
    ''' </summary>
    Private Sub MnuMchIlbo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuMchIlbo.Click

        '매출 일별 조회
        GoMchIlboNos = 0
        GsMchIlboStDate = ""
        GsMchIlboEdDate = ""

        GtRunMchIlbo()

    End Sub

    Private Sub MnuMipMiji_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuMipMiji.Click

        '매입처 미지급금
        GtRunMipMiji()

    End Sub

    Private Sub MnuMchMisu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuMchMisu.Click

        '매출처 미수금
        GtRunMchMisu()

    End Sub

    ''' <summary>
    ''' Clears the number and the date range before GtRunMipWnjg, so the opened form does not reuse
    ''' an earlier range.
    ''' </summary>
    Private Sub MnuMipWnjg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuMipWnjg.Click

        '매입처 원장
        GoMipWnjgNos = 0
        GsMipWnjgStDate = ""
        GsMipWnjgEdDate = ""

        GtRunMipWnjg()

    End Sub

    ''' <summary>
    ''' Same range reset as the MipWnjg item, applied to the Mch variables.
    ''' </summary>
    Private Sub MnuMchWnjg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuMchWnjg.Click

        '매출처 원장
        GoMchWnjgNos = 0
        GsMchWnjgStDate = ""
        GsMchWnjgEdDate = ""

        GtRunMchWnjg()

    End Sub

    Private Sub MnuGdsSeek_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuGdsSeek.Click

        '특정 상품 조회
        GtRunGdsSeek()

    End Sub

    Private Sub MnuGdsIlbo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuGdsIlbo.Click

        '특정 상품 일보 
        GtRunGdsIlbo()

    End Sub

    Private Sub MnuGdsMimc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuGdsMimc.Click

        '특정 상품 수불
        GtRunGdsMimc()

    End Sub

    Private Sub MnuGdsJego_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuGdsJego.Click

        '상품 재고 현황
        GtRunGdsJego()

    End Sub

    Private Sub MnuCarJego_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuCarJego.Click

        '차량 재고 현황
        GtRunCarJego()

    End Sub

    Private Sub MnuBnkJego_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuBnkJego.Click

        '창고 재고 현황
        GtRunBnkJego()

    End Sub

    Private Sub MnuExtJego_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuExtJego.Click

        '기타 재고 현황
        GtRunExtJego()

    End Sub

    ''' <summary>
    ''' Only the Gc counter and the two dates are reset here. The car and warehouse items reset both
    ''' a Gc and a Go counter, and the Ext item resets a Gi and a Gc counter.
    ''' </summary>
    Private Sub MnuGdsDjgo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuGdsDjgo.Click

        '상품 일별 재고
        GcGdsDjgoNos = 0
        GsGdsDjgoStDate = ""
        GsGdsDjgoEdDate = ""

        GtRunGdsDjgo()

    End Sub

    ''' <summary>
    ''' Both counters for this screen, GcCarDjgoNos and GoCarDjgoNos, go to 0 along with the two
    ''' dates.
    ''' </summary>
    Private Sub MnuCarDjgo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuCarDjgo.Click

        '차량 일별 재고
        GcCarDjgoNos = 0
        GoCarDjgoNos = 0
        GsCarDjgoStDate = ""
        GsCarDjgoEdDate = ""

        GtRunCarDjgo()

    End Sub

    ''' <summary>
    ''' Resets GcBnkDjgoNos, GoBnkDjgoNos and the date range before GtRunBnkDjgo.
    ''' </summary>
    Private Sub MnuBnkDjgo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuBnkDjgo.Click

        '창고 일별 재고
        GcBnkDjgoNos = 0
        GoBnkDjgoNos = 0
        GsBnkDjgoStDate = ""
        GsBnkDjgoEdDate = ""

        GtRunBnkDjgo()

    End Sub

    ''' <summary>
    ''' For this screen the counters are GiExtDjgoNos and GcExtDjgoNos, not a Go counter.
    ''' </summary>
    Private Sub MnuExtDjgo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuExtDjgo.Click

        '기타 일별 재고
        GiExtDjgoNos = 0
        GcExtDjgoNos = 0
        GsExtDjgoStDate = ""
        GsExtDjgoEdDate = ""

        GtRunExtDjgo()

    End Sub

    Private Sub MnuGdsTjgo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuGdsTjgo.Click

        '상품 재고 상세
        GtRunGdsTjgo()

    End Sub

    Private Sub MnuExtTjgo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuExtTjgo.Click

        '기타 재고 상세
        GtRunExtTjgo()

    End Sub

    ''' <summary>
    ''' Receive, send and delete reach launchers that open their form directly, without asking
    ''' GiMenuAuthority.
    ''' </summary>
    Private Sub MnuPdaRecv_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuPdaRecv.Click

        '자료 수신 작업
        GtRunPdaRecv()

    End Sub

    Private Sub MnuPdaSend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuPdaSend.Click

        '자료 전송 작업
        GtRunPdaSend()

    End Sub

    Private Sub MnuDatDelt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuDatDelt.Click

        '자료 삭제 작업
        GtRunDatDelt()

    End Sub

    Private Sub MnuPsnMeip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuPsnMeip.Click

        '사원 매입 현황
        GtRunPsnMeip()

    End Sub

    Private Sub MnuPsnMech_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuPsnMech.Click

        '사원 매출 현황
        GtRunPsnMech()

    End Sub

    Private Sub MnuMicIlbo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuMicIlbo.Click

        '매입 매출 일보
        GtRunMicIlbo()

    End Sub

    Private Sub MnuMigList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuMigList.Click

        '매입 전표 상세
        GtRunMigList()

    End Sub

    Private Sub MnuMcgList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuMcgList.Click

        '매출 전표 상세
        GtRunMcgList()

    End Sub

    Private Sub MnuExgList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuExgList.Click

        '기타 전표 상세
        GtRunExgList()

    End Sub

    ''' <summary>
    ''' GtRunComCode, like the receive and send launchers, has no permission check.
    ''' </summary>
    Private Sub MnuComCode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuComCode.Click

        '상호 조회 작업
        GtRunComCode()

    End Sub

    Private Sub MnuPdaInit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuPdaInit.Click

        '초기 설정 작업
        GtRunPdaInit()

    End Sub

    ''' <summary>
    ''' GtRunChgPass opens ChgPassFrm without a permission check.
    ''' </summary>
    Private Sub MnuChgPass_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuChgPass.Click

        '비밀번호 변경
        GtRunChgPass()

    End Sub

    ''' <summary>
    ''' This item goes through GtRunCalcurate, which opens a modal dialog instead of a stored
    ''' modeless form.
    ''' </summary>
    Private Sub MnuCalculate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuCalculate.Click

        '계산기
        GtRunCalcurate()

    End Sub

    Private Sub MnuMonCary_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuMonCary.Click

        '월 이월 작업
        GtRunMonCary()

    End Sub

    Private Sub MnuMastChk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuMastChk.Click

        '이월 작업 확인
        GtRunMastChk()

    End Sub

    ''' <summary>
    ''' Opens GdsCodeFrm under key pda01001. With iSel 0 the result is always a new instance, and
    ''' when GiRunGdsCode is 1 the one in GxFrmGdsCode is closed first. Any other iSel reuses: with
    ''' the flag at 1 the stored form is shown again, and with 0 a new one is made. No menu handler
    ''' in this class calls it.
    ''' </summary>
    Public Sub GtRunGdsCode(Optional ByVal iSel As Integer = 0)

        '상품코드등록
        GiPwrkAutority = GiMenuAuthority("pda01001")
        ' GiMenuAuthority must return exactly 1 or -1. Any other value, 0 or 2 for example, shows
        ' the message and returns before any form is closed or created. The result stays in the
        ' shared GiPwrkAutority, which each launcher overwrites.
        If GiPwrkAutority <> 1 And GiPwrkAutority <> -1 Then
            MsgBox("실행권한없음(상품코드등록)!")
            Exit Sub
        End If

        ' Worked cases: flag 1 with iSel 0 closes the old form and makes a new one; flag 1 with
        ' iSel 1 only calls Show on the stored form; flag 0 makes a new form whatever iSel is.
        If iSel = 0 Then
            '마우스 처리
            GtMouseWait(1)
            GtDoEvents()

            ' GdsCodeFrm 실행
            If GiRunGdsCode = 1 Then
                ' Close is called on the instance stored by the previous launch, so whenever the
                ' flag reads 1 the slot must still hold that form.
                GxFrmGdsCode.Close()
            End If

            ' The new instance goes into the slot before Show, so the slot already refers to it
            ' while the form's load code runs.
            Dim frm_GdsCodeFrm As New GdsCodeFrm
            '최초실행
            GxFrmGdsCode = frm_GdsCodeFrm
            frm_GdsCodeFrm.Show()
        Else
            ' The reuse path calls neither GtMouseWait nor Close. The stored instance is shown
            ' again as it is.
            If GiRunGdsCode = 0 Then
                '마우스 처리
                GtMouseWait(1)
                GtDoEvents()

                ' GdsCodeFrm 실행
                Dim frm_GdsCodeFrm As New GdsCodeFrm
                '최초실행
                GxFrmGdsCode = frm_GdsCodeFrm
                frm_GdsCodeFrm.Show()
            Else
                '이미 디스플레이중
                '다시 실행
                GxFrmGdsCode.Show()
            End If

        End If

    End Sub

    ''' <summary>
    ''' Same pattern as GtRunGdsCode for PsnCodeFrm, using key pda01002, flag GiRunPsnCode and slot
    ''' GxFrmPsnCode. No menu handler here calls it.
    ''' </summary>
    Public Sub GtRunPsnCode(Optional ByVal iSel As Integer = 0)

        '사원코드등록
        GiPwrkAutority = GiMenuAuthority("pda01002")
        ' A refused user sees the message and nothing else happens, so a PsnCodeFrm that is
        ' already open stays as it was.
        If GiPwrkAutority <> 1 And GiPwrkAutority <> -1 Then
            MsgBox("실행권한없음(사원코드등록)!")
            Exit Sub
        End If

        ' iSel 0 forces a fresh form. A nonzero iSel prefers the one already open when
        ' GiRunPsnCode is 1.
        If iSel = 0 Then
            '마우스 처리
            GtMouseWait(1)
            GtDoEvents()

            ' PsnCodeFrm 실행
            If GiRunPsnCode = 1 Then
                GxFrmPsnCode.Close()
            End If

            Dim frm_PsnCodeFrm As New PsnCodeFrm
            '최초실행
            GxFrmPsnCode = frm_PsnCodeFrm
            frm_PsnCodeFrm.Show()
        Else
            If GiRunPsnCode = 0 Then
                '마우스 처리
                GtMouseWait(1)
                GtDoEvents()

                ' PsnCodeFrm 실행
                Dim frm_PsnCodeFrm As New PsnCodeFrm
                '최초실행
                GxFrmPsnCode = frm_PsnCodeFrm
                frm_PsnCodeFrm.Show()
            Else
                '이미 디스플레이중
                '다시 실행
                GxFrmPsnCode.Show()
            End If

        End If

    End Sub
    ''' <summary>
    ''' Opens TrsCodeFrm under key pda01003, keeping the instance in GxFrmTrsCode and deciding by
    ''' GiRunTrsCode.
    ''' </summary>
    Public Sub GtRunTrsCode(Optional ByVal iSel As Integer = 0)

        '거래코드등록
        GiPwrkAutority = GiMenuAuthority("pda01003")
        ' Only 1 and -1 pass. A return of 0 stops here with the message.
        If GiPwrkAutority <> 1 And GiPwrkAutority <> -1 Then
            MsgBox("실행권한없음(거래코드등록)!")
            Exit Sub
        End If

        If iSel = 0 Then
            '마우스 처리
            GtMouseWait(1)
            GtDoEvents()

            ' TrsCodeFrm 실행
            If GiRunTrsCode = 1 Then
                ' Runs only when GiRunTrsCode is 1 and iSel is 0. The stored form is closed before
                ' its replacement is built.
                GxFrmTrsCode.Close()
            End If

            Dim frm_TrsCodeFrm As New TrsCodeFrm
            '최초실행
            GxFrmTrsCode = frm_TrsCodeFrm
            frm_TrsCodeFrm.Show()
        Else
            If GiRunTrsCode = 0 Then
                '마우스 처리
                GtMouseWait(1)
                GtDoEvents()

                ' TrsCodeFrm 실행
                Dim frm_TrsCodeFrm As New TrsCodeFrm
                '최초실행
                GxFrmTrsCode = frm_TrsCodeFrm
                frm_TrsCodeFrm.Show()
            Else
                '이미 디스플레이중
                '다시 실행
                GxFrmTrsCode.Show()
            End If

        End If

    End Sub

    ''' <summary>
    ''' Opens GdsListFrm under key pda01011. MnuGdsList_Click calls it with iSel 0, so the menu
    ''' always produces a fresh list form.
    ''' </summary>
    Public Sub GtRunGdsList(Optional ByVal iSel As Integer = 0)

        '상품등록현황
        GiPwrkAutority = GiMenuAuthority("pda01011")
        ' Checked before anything is closed: a refused menu pick leaves any open GdsListFrm
        ' untouched.
        If GiPwrkAutority <> 1 And GiPwrkAutority <> -1 Then
            MsgBox("실행권한없음(상품등록현황)!")
            Exit Sub
        End If

        If iSel = 0 Then
            '마우스 처리
            GtMouseWait(1)
            GtDoEvents()

            ' GdsListFrm 실행
            If GiRunGdsList = 1 Then
                ' With GiRunGdsList at 1, the instance in GxFrmGdsList is closed before the
                ' replacement is made, so one instance at most is tracked in the slot.
                GxFrmGdsList.Close()
            End If

            Dim frm_GdsListFrm As New GdsListFrm
            '최초실행
            GxFrmGdsList = frm_GdsListFrm
            frm_GdsListFrm.Show()
        Else
            If GiRunGdsList = 0 Then
                '마우스 처리
                GtMouseWait(1)
                GtDoEvents()

                ' GdsListFrm 실행
                Dim frm_GdsListFrm As New GdsListFrm
                '최초실행
                GxFrmGdsList = frm_GdsListFrm
                frm_GdsListFrm.Show()
            Else
                '이미 디스플레이중
                '다시 실행
                GxFrmGdsList.Show()
            End If

        End If

    End Sub

    ''' <summary>
    ''' Opens PsnListFrm under key pda01012. MnuPsnList_Click passes no iSel, so it always takes the
    ''' replace branch.
    ''' </summary>
    Public Sub GtRunPsnList(Optional ByVal iSel As Integer = 0)

        '사원등록현황
        GiPwrkAutority = GiMenuAuthority("pda01012")
        ' Same gate as the other launchers: any value except 1 and -1 ends the call after the
        ' message.
        If GiPwrkAutority <> 1 And GiPwrkAutority <> -1 Then
            MsgBox("실행권한없음(사원등록현황)!")
            Exit Sub
        End If

        If iSel = 0 Then
            '마우스 처리
            GtMouseWait(1)
            GtDoEvents()

            ' PsnListFrm 실행
            If GiRunPsnList = 1 Then
                GxFrmPsnList.Close()
            End If

            Dim frm_PsnListFrm As New PsnListFrm
            '최초실행
            GxFrmPsnList = frm_PsnListFrm
            frm_PsnListFrm.Show()
        Else
            ' Reached only with a nonzero iSel. A flag of 0 means no tracked instance exists, so a
            ' new one is built and stored.
            If GiRunPsnList = 0 Then
                '마우스 처리
                GtMouseWait(1)
                GtDoEvents()

                ' PsnListFrm 실행
                Dim frm_PsnListFrm As New PsnListFrm
                '최초실행
                GxFrmPsnList = frm_PsnListFrm
                frm_PsnListFrm.Show()
            Else
                '이미 디스플레이중
                '다시 실행
                GxFrmPsnList.Show()
            End If

        End If

    End Sub

    ''' <summary>
    ''' Opens TrsListFrm under key pda01013, using GiRunTrsList and GxFrmTrsList.
    ''' </summary>
    Public Sub GtRunTrsList(Optional ByVal iSel As Integer = 0)

        '거래등록현황
        GiPwrkAutority = GiMenuAuthority("pda01013")
        ' GiPwrkAutority keeps this result after the call, so it reflects the last screen checked
        ' rather than the current one.
        If GiPwrkAutority <> 1 And GiPwrkAutority <> -1 Then
            MsgBox("실행권한없음(거래등록현황)!")
            Exit Sub
        End If

        If iSel = 0 Then
            '마우스 처리
            GtMouseWait(1)
            GtDoEvents()

            ' TrsListFrm 실행
            If GiRunTrsList = 1 Then
                GxFrmTrsList.Close()
            End If

            Dim frm_TrsListFrm As New TrsListFrm
            '최초실행
            GxFrmTrsList = frm_TrsListFrm
            ' The slot was assigned just before, so GxFrmTrsList already holds this instance when
            ' Show runs.
            frm_TrsListFrm.Show()
        Else
            If GiRunTrsList = 0 Then
                '마우스 처리
                GtMouseWait(1)
                GtDoEvents()

                ' TrsListFrm 실행
                Dim frm_TrsListFrm As New TrsListFrm
                '최초실행
                GxFrmTrsList = frm_TrsListFrm
                frm_TrsListFrm.Show()
            Else
                '이미 디스플레이중
                '다시 실행
                GxFrmTrsList.Show()
            End If

        End If

    End Sub

    ''' <summary>
    ''' Opens ExtListFrm under key pda01014, with the usual replace-or-reuse choice driven by
    ''' GiRunExtList and iSel.
    ''' </summary>
    Public Sub GtRunExtList(Optional ByVal iSel As Integer = 0)

        '기타등록현황
        GiPwrkAutority = GiMenuAuthority("pda01014")
        ' A refused call returns before GtMouseWait, so the wait call is made only on the paths
        ' that go on to build a form.
        If GiPwrkAutority <> 1 And GiPwrkAutority <> -1 Then
            MsgBox("실행권한없음(기타등록현황)!")
            Exit Sub
        End If

        If iSel = 0 Then
            '마우스 처리
            GtMouseWait(1)
            GtDoEvents()

            ' ExtListFrm 실행
            If GiRunExtList = 1 Then
                GxFrmExtList.Close()
            End If

            Dim frm_ExtListFrm As New ExtListFrm
            '최초실행
            GxFrmExtList = frm_ExtListFrm
            frm_ExtListFrm.Show()
        Else
            ' Nonzero iSel: build only if no instance is flagged, otherwise show the stored
            ' ExtListFrm again.
            If GiRunExtList = 0 Then
                '마우스 처리
                GtMouseWait(1)
                GtDoEvents()

                ' ExtListFrm 실행
                Dim frm_ExtListFrm As New ExtListFrm
                '최초실행
                GxFrmExtList = frm_ExtListFrm
                frm_ExtListFrm.Show()
            Else
                '이미 디스플레이중
                '다시 실행
                GxFrmExtList.Show()
            End If

        End If

    End Sub

    ''' <summary>
    ''' Opens TrsPrisFrm under key pda01021. The menu handler passes iSel 0, so each pick replaces
    ''' any open instance.
    ''' </summary>
    Public Sub GtRunTrsPris(Optional ByVal iSel As Integer = 0)

        '거래가격조회
        GiPwrkAutority = GiMenuAuthority("pda01021")
        ' Values other than 1 and -1, including 0, stop the call with the message.
        If GiPwrkAutority <> 1 And GiPwrkAutority <> -1 Then
            MsgBox("실행권한없음(거래가격조회)!")
            Exit Sub
        End If

        If iSel = 0 Then
            '마우스 처리
            GtMouseWait(1)
            GtDoEvents()

            ' TrsPrisFrm 실행
            If GiRunTrsPris = 1 Then
                ' Closes the tracked TrsPrisFrm before its successor is created and stored in
                ' GxFrmTrsPris.
                GxFrmTrsPris.Close()
            End If

            Dim frm_TrsPrisFrm As New TrsPrisFrm
            '최초실행
            GxFrmTrsPris = frm_TrsPrisFrm
            frm_TrsPrisFrm.Show()
        Else
            If GiRunTrsPris = 0 Then
                '마우스 처리
                GtMouseWait(1)
                GtDoEvents()

                ' TrsPrisFrm 실행
                Dim frm_TrsPrisFrm As New TrsPrisFrm
                '최초실행
                GxFrmTrsPris = frm_TrsPrisFrm
                frm_TrsPrisFrm.Show()
            Else
                '이미 디스플레이중
                '다시 실행
                GxFrmTrsPris.Show()
            End If

        End If

    End Sub

    ''' <summary>
    ''' Opens ChtPrisFrm under key pda01022, tracked by GiRunChtPris and GxFrmChtPris.
    ''' </summary>
    Public Sub GtRunChtPris(Optional ByVal iSel As Integer = 0)

        '최종단가조회
        GiPwrkAutority = GiMenuAuthority("pda01022")
        ' The permission check comes first, so a denied user never reaches the Close of an open
        ' ChtPrisFrm.
        If GiPwrkAutority <> 1 And GiPwrkAutority <> -1 Then
            MsgBox("실행권한없음(최종단가조회)!")
            Exit Sub
        End If

        If iSel = 0 Then
            '마우스 처리
            GtMouseWait(1)
            GtDoEvents()

            ' ChtPrisFrm 실행
            If GiRunChtPris = 1 Then
                GxFrmChtPris.Close()
            End If

            Dim frm_ChtPrisFrm As New ChtPrisFrm
            '최초실행
            GxFrmChtPris = frm_ChtPrisFrm
            frm_ChtPrisFrm.Show()
        Else
            ' Worked case for the reuse path: iSel 1 with the flag at 1 calls Show on the stored
            ' ChtPrisFrm; no new instance is made.
            If GiRunChtPris = 0 Then
                '마우스 처리
                GtMouseWait(1)
                GtDoEvents()

                ' ChtPrisFrm 실행
                Dim frm_ChtPrisFrm As New ChtPrisFrm
                '최초실행
                GxFrmChtPris = frm_ChtPrisFrm
                frm_ChtPrisFrm.Show()
            Else
                '이미 디스플레이중
                '다시 실행
                GxFrmChtPris.Show()
            End If

        End If

    End Sub

    ''' <summary>
    ''' Opens GdsAmntFrm under key pda01031, following the same close-then-create or reuse logic
    ''' keyed on GiRunGdsAmnt.
    ''' </summary>
    Public Sub GtRunGdsAmnt(Optional ByVal iSel As Integer = 0)

        '상품수량입력
        GiPwrkAutority = GiMenuAuthority("pda01031")
        ' Any result besides 1 or -1 stops here.
        If GiPwrkAutority <> 1 And GiPwrkAutority <> -1 Then
            MsgBox("실행권한없음(상품수량입력)!")
            Exit Sub
        End If

        If iSel = 0 Then
            '마우스 처리
            GtMouseWait(1)
            GtDoEvents()

            ' GdsAmntFrm 실행
            If GiRunGdsAmnt = 1 Then
                GxFrmGdsAmnt.Close()
            End If

            ' A new instance is created on both the replace path and the first-time reuse path;
            ' only the assignment to GxFrmGdsAmnt makes it the tracked one.
            Dim frm_GdsAmntFrm As New GdsAmntFrm
            '최초실행
            GxFrmGdsAmnt = frm_GdsAmntFrm
            frm_GdsAmntFrm.Show()
        Else
            If GiRunGdsAmnt = 0 Then
                '마우스 처리
                GtMouseWait(1)
                GtDoEvents()

                ' GdsAmntFrm 실행
                Dim frm_GdsAmntFrm As New GdsAmntFrm
                '최초실행
                GxFrmGdsAmnt = frm_GdsAmntFrm
                frm_GdsAmntFrm.Show()
            Else
                '이미 디스플레이중
                '다시 실행
                GxFrmGdsAmnt.Show()
            End If

        End If

    End Sub

    ''' <summary>
    ''' Opens MipChitFrm under key pda02001. MnuMipChit_Click clears GoMipChitChtNo and
    ''' GsMipChitDate before calling, while a direct call leaves them as they are.
    ''' </summary>
    Public Sub GtRunMipChit(Optional ByVal iSel As Integer = 0)

        '매입전표등록
        GiPwrkAutority = GiMenuAuthority("pda02001")
        ' A refusal here comes after the menu handler has already cleared the slip number and
        ' date.
        If GiPwrkAutority <> 1 And GiPwrkAutority <> -1 Then
            MsgBox("실행권한없음(매입전표등록)!")
            Exit Sub
        End If

        If iSel = 0 Then
            '마우스 처리
            GtMouseWait(1)
            GtDoEvents()

            ' MipChitFrm 실행
            If GiRunMipChit = 1 Then
                ' The previous MipChitFrm is closed before the new one is made, so with iSel 0 the
                ' new form does not share its slot with the old one.
                GxFrmMipChit.Close()
            End If

            Dim frm_MipChitFrm As New MipChitFrm
            '최초실행
            GxFrmMipChit = frm_MipChitFrm
            frm_MipChitFrm.Show()
        Else
            If GiRunMipChit = 0 Then
                '마우스 처리
                GtMouseWait(1)
                GtDoEvents()

                ' MipChitFrm 실행
                Dim frm_MipChitFrm As New MipChitFrm
                '최초실행
                GxFrmMipChit = frm_MipChitFrm
                frm_MipChitFrm.Show()
            Else
                '이미 디스플레이중
                '다시 실행
                GxFrmMipChit.Show()
            End If

        End If

    End Sub

    ''' <summary>
    ''' Opens MchChitFrm under key pda02002. The menu handler resets GoMchChitChtNo and
    ''' GsMchChitDate first.
    ''' </summary>
    Public Sub GtRunMchChit(Optional ByVal iSel As Integer = 0)

        '매출전표등록
        GiPwrkAutority = GiMenuAuthority("pda02002")
        ' Only 1 and -1 pass the gate.
        If GiPwrkAutority <> 1 And GiPwrkAutority <> -1 Then
            MsgBox("실행권한없음(매출전표등록)!")
            Exit Sub
        End If

        If iSel = 0 Then
            '마우스 처리
            GtMouseWait(1)
            GtDoEvents()

            ' MchChitFrm 실행
            If GiRunMchChit = 1 Then
                GxFrmMchChit.Close()
            End If

            Dim frm_MchChitFrm As New MchChitFrm
            '최초실행
            GxFrmMchChit = frm_MchChitFrm
            frm_MchChitFrm.Show()
        Else
            ' With iSel nonzero and the flag at 0, a new MchChitFrm is created without closing
            ' anything.
            If GiRunMchChit = 0 Then
                '마우스 처리
                GtMouseWait(1)
                GtDoEvents()

                ' MchChitFrm 실행
                Dim frm_MchChitFrm As New MchChitFrm
                '최초실행
                GxFrmMchChit = frm_MchChitFrm
                frm_MchChitFrm.Show()
            Else
                '이미 디스플레이중
                '다시 실행
                GxFrmMchChit.Show()
            End If

        End If

    End Sub

    ''' <summary>
    ''' Opens CarChitFrm under key pda02003, after MnuCarChit_Click has cleared GoCarChitChtNo and
    ''' GsCarChitDate.
    ''' </summary>
    Public Sub GtRunCarChit(Optional ByVal iSel As Integer = 0)

        '차량전표등록
        GiPwrkAutority = GiMenuAuthority("pda02003")
        ' A denied user gets the message, and any open CarChitFrm stays on screen.
        If GiPwrkAutority <> 1 And GiPwrkAutority <> -1 Then
            MsgBox("실행권한없음(차량전표등록)!")
            Exit Sub
        End If

        If iSel = 0 Then
            '마우스 처리
            GtMouseWait(1)
            GtDoEvents()

            ' CarChitFrm 실행
            If GiRunCarChit = 1 Then
                ' Runs only on the iSel 0 path with GiRunCarChit at 1.
                GxFrmCarChit.Close()
            End If

            Dim frm_CarChitFrm As New CarChitFrm
            '최초실행
            GxFrmCarChit = frm_CarChitFrm
            frm_CarChitFrm.Show()
        Else
            If GiRunCarChit = 0 Then
                '마우스 처리
                GtMouseWait(1)
                GtDoEvents()

                ' CarChitFrm 실행
                Dim frm_CarChitFrm As New CarChitFrm
                '최초실행
                GxFrmCarChit = frm_CarChitFrm
                frm_CarChitFrm.Show()
            Else
                '이미 디스플레이중
                '다시 실행
                GxFrmCarChit.Show()
            End If

        End If

    End Sub

    ''' <summary>
    ''' Opens ExtChitFrm under key pda02004. From the menu, GiExtChitIO and the slip number are set
    ''' to 0 and the date emptied before this runs.
    ''' </summary>
    Public Sub GtRunExtChit(Optional ByVal iSel As Integer = 0)

        '기타전표등록
        GiPwrkAutority = GiMenuAuthority("pda02004")
        ' The gate tests for exactly 1 or -1, so a value such as 3 is refused.
        If GiPwrkAutority <> 1 And GiPwrkAutority <> -1 Then
            MsgBox("실행권한없음(기타전표등록)!")
            Exit Sub
        End If

        If iSel = 0 Then
            '마우스 처리
            GtMouseWait(1)
            GtDoEvents()

            ' ExtChitFrm 실행
            If GiRunExtChit = 1 Then
                GxFrmExtChit.Close()
            End If

            Dim frm_ExtChitFrm As New ExtChitFrm
            '최초실행
            GxFrmExtChit = frm_ExtChitFrm
            frm_ExtChitFrm.Show()
        Else
            ' The nonzero-iSel branch: create if GiRunExtChit is 0, otherwise show the stored form
            ' again.
            If GiRunExtChit = 0 Then
                '마우스 처리
                GtMouseWait(1)
                GtDoEvents()

                ' ExtChitFrm 실행
                Dim frm_ExtChitFrm As New ExtChitFrm
                '최초실행
                GxFrmExtChit = frm_ExtChitFrm
                frm_ExtChitFrm.Show()
            Else
                '이미 디스플레이중
                '다시 실행
                GxFrmExtChit.Show()
            End If

        End If

    End Sub

    ''' <summary>
    ''' Opens MipClstFrm under key pda02011, using the GiRunMipClst flag and the GxFrmMipClst slot.
    ''' </summary>
    Public Sub GtRunMipClst(Optional ByVal iSel As Integer = 0)

        '매입전표조회
        GiPwrkAutority = GiMenuAuthority("pda02011")
        ' Permission is re-read on every call, so a change in what GiMenuAuthority returns takes
        ' effect on the next menu pick.
        If GiPwrkAutority <> 1 And GiPwrkAutority <> -1 Then
            MsgBox("실행권한없음(매입전표조회)!")
            Exit Sub
        End If

        If iSel = 0 Then
            '마우스 처리
            GtMouseWait(1)
            GtDoEvents()

            ' MipClstFrm 실행
            If GiRunMipClst = 1 Then
                ' Replacing rather than reusing is the default, because the menu handler passes
                ' iSel 0.
                GxFrmMipClst.Close()
            End If

            Dim frm_MipClstFrm As New MipClstFrm
            '최초실행
            GxFrmMipClst = frm_MipClstFrm
            frm_MipClstFrm.Show()
        Else
            If GiRunMipClst = 0 Then
                '마우스 처리
                GtMouseWait(1)
                GtDoEvents()

                ' MipClstFrm 실행
                Dim frm_MipClstFrm As New MipClstFrm
                '최초실행
                GxFrmMipClst = frm_MipClstFrm
                frm_MipClstFrm.Show()
            Else
                '이미 디스플레이중
                '다시 실행
                GxFrmMipClst.Show()
            End If

        End If

    End Sub

    ''' <summary>
    ''' Opens MchClstFrm under key pda02012, with the same replace-or-reuse rule as the other
    ''' launchers.
    ''' </summary>
    Public Sub GtRunMchClst(Optional ByVal iSel As Integer = 0)

        '매출전표조회
        GiPwrkAutority = GiMenuAuthority("pda02012")
        ' Any return other than 1 or -1 shows the message and returns.
        If GiPwrkAutority <> 1 And GiPwrkAutority <> -1 Then
            MsgBox("실행권한없음(매출전표조회)!")
            Exit Sub
        End If

        If iSel = 0 Then
            '마우스 처리
            GtMouseWait(1)
            GtDoEvents()

            ' MchClstFrm 실행
            If GiRunMchClst = 1 Then
                GxFrmMchClst.Close()
            End If

            Dim frm_MchClstFrm As New MchClstFrm
            '최초실행
            GxFrmMchClst = frm_MchClstFrm
            frm_MchClstFrm.Show()
        Else
            ' Reuse path: builds MchClstFrm only when GiRunMchClst is 0.
            If GiRunMchClst = 0 Then
                '마우스 처리
                GtMouseWait(1)
                GtDoEvents()

                ' MchClstFrm 실행
                Dim frm_MchClstFrm As New MchClstFrm
                '최초실행
                GxFrmMchClst = frm_MchClstFrm
                frm_MchClstFrm.Show()
            Else
                '이미 디스플레이중
                '다시 실행
                GxFrmMchClst.Show()
            End If

        End If

    End Sub

    ''' <summary>
    ''' Opens CarClstFrm under key pda02013, tracked by GiRunCarClst and GxFrmCarClst.
    ''' </summary>
    Public Sub GtRunCarClst(Optional ByVal iSel As Integer = 0)

        '차량전표조회
        GiPwrkAutority = GiMenuAuthority("pda02013")
        ' Stops before the wait call and before any Close when the user is refused.
        If GiPwrkAutority <> 1 And GiPwrkAutority <> -1 Then
            MsgBox("실행권한없음(차량전표조회)!")
            Exit Sub
        End If

        If iSel = 0 Then
            '마우스 처리
            GtMouseWait(1)
            GtDoEvents()

            ' CarClstFrm 실행
            If GiRunCarClst = 1 Then
                GxFrmCarClst.Close()
            End If

            Dim frm_CarClstFrm As New CarClstFrm
            '최초실행
            GxFrmCarClst = frm_CarClstFrm
            ' The instance is stored in GxFrmCarClst before this Show.
            frm_CarClstFrm.Show()
        Else
            If GiRunCarClst = 0 Then
                '마우스 처리
                GtMouseWait(1)
                GtDoEvents()

                ' CarClstFrm 실행
                Dim frm_CarClstFrm As New CarClstFrm
                '최초실행
                GxFrmCarClst = frm_CarClstFrm
                frm_CarClstFrm.Show()
            Else
                '이미 디스플레이중
                '다시 실행
                GxFrmCarClst.Show()
            End If

        End If

    End Sub

    ''' <summary>
    ''' Opens ExtClstFrm under key pda02014.
    ''' </summary>
    Public Sub GtRunExtClst(Optional ByVal iSel As Integer = 0)

        '기타전표조회
        GiPwrkAutority = GiMenuAuthority("pda02014")
        ' Only 1 and -1 continue.
        If GiPwrkAutority <> 1 And GiPwrkAutority <> -1 Then
            MsgBox("실행권한없음(기타전표조회)!")
            Exit Sub
        End If

        If iSel = 0 Then
            '마우스 처리
            GtMouseWait(1)
            GtDoEvents()

            ' ExtClstFrm 실행
            If GiRunExtClst = 1 Then
                ' The flag at 1 means GxFrmExtClst holds the form to close. Closing first keeps
                ' two tracked ExtClstFrm instances from existing at once through this method.
                GxFrmExtClst.Close()
            End If

            Dim frm_ExtClstFrm As New ExtClstFrm
            '최초실행
            GxFrmExtClst = frm_ExtClstFrm
            frm_ExtClstFrm.Show()
        Else
            If GiRunExtClst = 0 Then
                '마우스 처리
                GtMouseWait(1)
                GtDoEvents()

                ' ExtClstFrm 실행
                Dim frm_ExtClstFrm As New ExtClstFrm
                '최초실행
                GxFrmExtClst = frm_ExtClstFrm
                frm_ExtClstFrm.Show()
            Else
                '이미 디스플레이중
                '다시 실행
                GxFrmExtClst.Show()
            End If

        End If

    End Sub

    ''' <summary>
    ''' Opens MipGlstFrm under key pda02021, choosing between a fresh and a reused instance through
    ''' iSel and GiRunMipGlst.
    ''' </summary>
    Public Sub GtRunMipGlst(Optional ByVal iSel As Integer = 0)

        '매입상품집계
        GiPwrkAutority = GiMenuAuthority("pda02021")
        ' The check runs before GtMouseWait, so a refusal makes no wait call.
        If GiPwrkAutority <> 1 And GiPwrkAutority <> -1 Then
            MsgBox("실행권한없음(매입상품집계)!")
            Exit Sub
        End If

        If iSel = 0 Then
            '마우스 처리
            GtMouseWait(1)
            GtDoEvents()

            ' MipGlstFrm 실행
            If GiRunMipGlst = 1 Then
                GxFrmMipGlst.Close()
            End If

            Dim frm_MipGlstFrm As New MipGlstFrm
            '최초실행
            GxFrmMipGlst = frm_MipGlstFrm
            frm_MipGlstFrm.Show()
        Else
            ' With a nonzero iSel and a tracked instance, only GxFrmMipGlst.Show runs.
            If GiRunMipGlst = 0 Then
                '마우스 처리
                GtMouseWait(1)
                GtDoEvents()

                ' MipGlstFrm 실행
                Dim frm_MipGlstFrm As New MipGlstFrm
                '최초실행
                GxFrmMipGlst = frm_MipGlstFrm
                frm_MipGlstFrm.Show()
            Else
                '이미 디스플레이중
                '다시 실행
                GxFrmMipGlst.Show()
            End If

        End If

    End Sub

    ''' <summary>
    ''' Opens MchGlstFrm under key pda02022. The menu item always passes iSel 0.
    ''' </summary>
    Public Sub GtRunMchGlst(Optional ByVal iSel As Integer = 0)

        '매출상품집계
        GiPwrkAutority = GiMenuAuthority("pda02022")
        ' Same gate: 1 or -1 continue, and everything else returns after the message.
        If GiPwrkAutority <> 1 And GiPwrkAutority <> -1 Then
            MsgBox("실행권한없음(매출상품집계)!")
            Exit Sub
        End If

        If iSel = 0 Then
            '마우스 처리
            GtMouseWait(1)
            GtDoEvents()

            ' MchGlstFrm 실행
            If GiRunMchGlst = 1 Then
                ' Closes the tracked MchGlstFrm before creating the next one.
                GxFrmMchGlst.Close()
            End If

            Dim frm_MchGlstFrm As New MchGlstFrm
            '최초실행
            GxFrmMchGlst = frm_MchGlstFrm
            frm_MchGlstFrm.Show()
        Else
            If GiRunMchGlst = 0 Then
                '마우스 처리
                GtMouseWait(1)
                GtDoEvents()

                ' MchGlstFrm 실행
                Dim frm_MchGlstFrm As New MchGlstFrm
                '최초실행
                GxFrmMchGlst = frm_MchGlstFrm
                frm_MchGlstFrm.Show()
            Else
                '이미 디스플레이중
                '다시 실행
                GxFrmMchGlst.Show()
            End If

        End If

    End Sub

    ''' <summary>
    ''' Opens CarGlstFrm under key pda02023, with GiRunCarGlst deciding whether GxFrmCarGlst is
    ''' closed or shown again.
    ''' </summary>
    Public Sub GtRunCarGlst(Optional ByVal iSel As Integer = 0)

        '차량상품집계
        GiPwrkAutority = GiMenuAuthority("pda02023")
        ' A denial leaves GiPwrkAutority holding the refused value.
        If GiPwrkAutority <> 1 And GiPwrkAutority <> -1 Then
            MsgBox("실행권한없음(차량상품집계)!")
            Exit Sub
        End If

        If iSel = 0 Then
            '마우스 처리
            GtMouseWait(1)
            GtDoEvents()

            ' CarGlstFrm 실행
            If GiRunCarGlst = 1 Then
                GxFrmCarGlst.Close()
            End If

            Dim frm_CarGlstFrm As New CarGlstFrm
            '최초실행
            GxFrmCarGlst = frm_CarGlstFrm
            frm_CarGlstFrm.Show()
        Else
            ' Creates a new CarGlstFrm only when no instance is flagged.
            If GiRunCarGlst = 0 Then
                '마우스 처리
                GtMouseWait(1)
                GtDoEvents()

                ' CarGlstFrm 실행
                Dim frm_CarGlstFrm As New CarGlstFrm
                '최초실행
                GxFrmCarGlst = frm_CarGlstFrm
                frm_CarGlstFrm.Show()
            Else
                '이미 디스플레이중
                '다시 실행
                GxFrmCarGlst.Show()
            End If

        End If

    End Sub

    ''' <summary>
    ''' Opens ExtGlstFrm under key pda02024.
    ''' </summary>
    Public Sub GtRunExtGlst(Optional ByVal iSel As Integer = 0)

        '기타상품집계
        GiPwrkAutority = GiMenuAuthority("pda02024")
        ' Values other than 1 and -1 refuse the call.
        If GiPwrkAutority <> 1 And GiPwrkAutority <> -1 Then
            MsgBox("실행권한없음(기타상품집계)!")
            Exit Sub
        End If

        If iSel = 0 Then
            '마우스 처리
            GtMouseWait(1)
            GtDoEvents()

            ' ExtGlstFrm 실행
            If GiRunExtGlst = 1 Then
                ' The replace branch: the old ExtGlstFrm is closed, then a new one is created and
                ' stored.
                GxFrmExtGlst.Close()
            End If

            Dim frm_ExtGlstFrm As New ExtGlstFrm
            '최초실행
            GxFrmExtGlst = frm_ExtGlstFrm
            frm_ExtGlstFrm.Show()
        Else
            If GiRunExtGlst = 0 Then
                '마우스 처리
                GtMouseWait(1)
                GtDoEvents()

                ' ExtGlstFrm 실행
                Dim frm_ExtGlstFrm As New ExtGlstFrm
                '최초실행
                GxFrmExtGlst = frm_ExtGlstFrm
                frm_ExtGlstFrm.Show()
            Else
                '이미 디스플레이중
                '다시 실행
                GxFrmExtGlst.Show()
            End If

        End If

    End Sub

    ''' <summary>
    ''' Opens MipIlboFrm under key pda03001. The menu handler clears GoMipIlboNos, GsMipIlboStDate
    ''' and GsMipIlboEdDate first, so a call from the menu carries no range.
    ''' </summary>
    Public Sub GtRunMipIlbo(Optional ByVal iSel As Integer = 0)

        '매입일별조회
        GiPwrkAutority = GiMenuAuthority("pda03001")
        ' A refusal keeps any open MipIlboFrm as it is, even though the menu handler has already
        ' cleared the range variables.
        If GiPwrkAutority <> 1 And GiPwrkAutority <> -1 Then
            MsgBox("실행권한없음(매입일별조회)!")
            Exit Sub
        End If

        If iSel = 0 Then
            '마우스 처리
            GtMouseWait(1)
            GtDoEvents()

            ' MipIlboFrm 실행
            If GiRunMipIlbo = 1 Then
                GxFrmMipIlbo.Close()
            End If

            Dim frm_MipIlboFrm As New MipIlboFrm
            '최초실행
            GxFrmMipIlbo = frm_MipIlboFrm
            frm_MipIlboFrm.Show()
        Else
            ' Reuse path: shows the stored MipIlboFrm when the flag is 1.
            If GiRunMipIlbo = 0 Then
                '마우스 처리
                GtMouseWait(1)
                GtDoEvents()

                ' MipIlboFrm 실행
                Dim frm_MipIlboFrm As New MipIlboFrm
                '최초실행
                GxFrmMipIlbo = frm_MipIlboFrm
                frm_MipIlboFrm.Show()
            Else
                '이미 디스플레이중
                '다시 실행
                GxFrmMipIlbo.Show()
            End If

        End If

    End Sub

    ''' <summary>
    ''' Opens MchIlboFrm under key pda03002, after the menu handler has reset its number and date
    ''' range.
    ''' </summary>
    Public Sub GtRunMchIlbo(Optional ByVal iSel As Integer = 0)

        '매출일별조회
        GiPwrkAutority = GiMenuAuthority("pda03002")
        ' Only 1 and -1 pass.
        If GiPwrkAutority <> 1 And GiPwrkAutority <> -1 Then
            MsgBox("실행권한없음(매출일별조회)!")
            Exit Sub
        End If

        If iSel = 0 Then
            '마우스 처리
            GtMouseWait(1)
            GtDoEvents()

            ' MchIlboFrm 실행
            If GiRunMchIlbo = 1 Then
                ' The old MchIlboFrm is closed only when iSel is 0 and GiRunMchIlbo is 1.
                GxFrmMchIlbo.Close()
            End If

            Dim frm_MchIlboFrm As New MchIlboFrm
            '최초실행
            GxFrmMchIlbo = frm_MchIlboFrm
            frm_MchIlboFrm.Show()
        Else
            If GiRunMchIlbo = 0 Then
                '마우스 처리
                GtMouseWait(1)
                GtDoEvents()

                ' MchIlboFrm 실행
                Dim frm_MchIlboFrm As New MchIlboFrm
                '최초실행
                GxFrmMchIlbo = frm_MchIlboFrm
                frm_MchIlboFrm.Show()
            Else
                '이미 디스플레이중
                '다시 실행
                GxFrmMchIlbo.Show()
            End If

        End If

    End Sub

    ''' <summary>
    ''' Opens MipMijiFrm under key pda03011, tracked by GiRunMipMiji.
    ''' </summary>
    Public Sub GtRunMipMiji(Optional ByVal iSel As Integer = 0)

        '매입처미지급금
        GiPwrkAutority = GiMenuAuthority("pda03011")
        ' Refused values end the call before any form work.
        If GiPwrkAutority <> 1 And GiPwrkAutority <> -1 Then
            MsgBox("실행권한없음(매입처미지급금)!")
            Exit Sub
        End If

        If iSel = 0 Then
            '마우스 처리
            GtMouseWait(1)
            GtDoEvents()

            ' MipMijiFrm 실행
            If GiRunMipMiji = 1 Then
                ' Closes the tracked MipMijiFrm so that GxFrmMipMiji can take the new instance.
                GxFrmMipMiji.Close()
            End If

            Dim frm_MipMijiFrm As New MipMijiFrm
            '최초실행
            GxFrmMipMiji = frm_MipMijiFrm
            frm_MipMijiFrm.Show()
        Else
            If GiRunMipMiji = 0 Then
                '마우스 처리
                GtMouseWait(1)
                GtDoEvents()

                ' MipMijiFrm 실행
                Dim frm_MipMijiFrm As New MipMijiFrm
                '최초실행
                GxFrmMipMiji = frm_MipMijiFrm
                frm_MipMijiFrm.Show()
            Else
                '이미 디스플레이중
                '다시 실행
                GxFrmMipMiji.Show()
            End If

        End If

    End Sub

    ''' <summary>
    ''' Opens MchMisuFrm under key pda03012, with the usual iSel rule.
    ''' </summary>
    Public Sub GtRunMchMisu(Optional ByVal iSel As Integer = 0)

        '매출처미수금
        GiPwrkAutority = GiMenuAuthority("pda03012")
        ' The gate accepts exactly 1 or -1.
        If GiPwrkAutority <> 1 And GiPwrkAutority <> -1 Then
            MsgBox("실행권한없음(매출처미수금)!")
            Exit Sub
        End If

        If iSel = 0 Then
            '마우스 처리
            GtMouseWait(1)
            GtDoEvents()

            ' MchMisuFrm 실행
            If GiRunMchMisu = 1 Then
                GxFrmMchMisu.Close()
            End If

            Dim frm_MchMisuFrm As New MchMisuFrm
            '최초실행
            GxFrmMchMisu = frm_MchMisuFrm
            frm_MchMisuFrm.Show()
        Else
            ' Creates a new MchMisuFrm only if GiRunMchMisu is 0; otherwise the stored one is
            ' shown again.
            If GiRunMchMisu = 0 Then
                '마우스 처리
                GtMouseWait(1)
                GtDoEvents()

                ' MchMisuFrm 실행
                Dim frm_MchMisuFrm As New MchMisuFrm
                '최초실행
                GxFrmMchMisu = frm_MchMisuFrm
                frm_MchMisuFrm.Show()
            Else
                '이미 디스플레이중
                '다시 실행
                GxFrmMchMisu.Show()
            End If

        End If

    End Sub

    ''' <summary>
    ''' Opens MipWnjgFrm under key pda03021. Its range variables are reset only by MnuMipWnjg_Click,
    ''' not here.
    ''' </summary>
    Public Sub GtRunMipWnjg(Optional ByVal iSel As Integer = 0)

        '매입처원장
        GiPwrkAutority = GiMenuAuthority("pda03021")
        ' Returns after the message for any value besides 1 or -1.
        If GiPwrkAutority <> 1 And GiPwrkAutority <> -1 Then
            MsgBox("실행권한없음(매입처원장)!")
            Exit Sub
        End If

        If iSel = 0 Then
            '마우스 처리
            GtMouseWait(1)
            GtDoEvents()

            ' MipWnjgFrm 실행
            If GiRunMipWnjg = 1 Then
                ' Replace branch for MipWnjgFrm: close the tracked instance, then build a new one.
                GxFrmMipWnjg.Close()
            End If

            Dim frm_MipWnjgFrm As New MipWnjgFrm
            '최초실행
            GxFrmMipWnjg = frm_MipWnjgFrm
            frm_MipWnjgFrm.Show()
        Else
            If GiRunMipWnjg = 0 Then
                '마우스 처리
                GtMouseWait(1)
                GtDoEvents()

                ' MipWnjgFrm 실행
                Dim frm_MipWnjgFrm As New MipWnjgFrm
                '최초실행
                GxFrmMipWnjg = frm_MipWnjgFrm
                frm_MipWnjgFrm.Show()
            Else
                '이미 디스플레이중
                '다시 실행
                GxFrmMipWnjg.Show()
            End If

        End If

    End Sub

    ''' <summary>
    ''' Opens MchWnjgFrm under key pda03022, after MnuMchWnjg_Click has cleared GoMchWnjgNos and
    ''' both dates.
    ''' </summary>
    Public Sub GtRunMchWnjg(Optional ByVal iSel As Integer = 0)

        '매출처원장
        GiPwrkAutority = GiMenuAuthority("pda03022")
        ' Only 1 and -1 continue.
        If GiPwrkAutority <> 1 And GiPwrkAutority <> -1 Then
            MsgBox("실행권한없음(매출처원장)!")
            Exit Sub
        End If

        If iSel = 0 Then
            '마우스 처리
            GtMouseWait(1)
            GtDoEvents()

            ' MchWnjgFrm 실행
            If GiRunMchWnjg = 1 Then
                GxFrmMchWnjg.Close()
            End If

            Dim frm_MchWnjgFrm As New MchWnjgFrm
            '최초실행
            GxFrmMchWnjg = frm_MchWnjgFrm
            frm_MchWnjgFrm.Show()
        Else
            ' With a nonzero iSel, a flagged MchWnjgFrm is shown again instead of being replaced.
            If GiRunMchWnjg = 0 Then
                '마우스 처리
                GtMouseWait(1)
                GtDoEvents()

                ' MchWnjgFrm 실행
                Dim frm_MchWnjgFrm As New MchWnjgFrm
                '최초실행
                GxFrmMchWnjg = frm_MchWnjgFrm
                frm_MchWnjgFrm.Show()
            Else
                '이미 디스플레이중
                '다시 실행
                GxFrmMchWnjg.Show()
            End If

        End If

    End Sub

    ''' <summary>
    ''' Opens GdsSeekFrm under key pda03031.
    ''' </summary>
    Public Sub GtRunGdsSeek(Optional ByVal iSel As Integer = 0)

        '특정상품조회
        GiPwrkAutority = GiMenuAuthority("pda03031")
        ' A refusal makes no wait call and closes nothing.
        If GiPwrkAutority <> 1 And GiPwrkAutority <> -1 Then
            MsgBox("실행권한없음(특정상품조회)!")
            Exit Sub
        End If

        If iSel = 0 Then
            '마우스 처리
            GtMouseWait(1)
            GtDoEvents()

            ' GdsSeekFrm 실행
            If GiRunGdsSeek = 1 Then
                ' Closes the GdsSeekFrm held in GxFrmGdsSeek before creating the next one.
                GxFrmGdsSeek.Close()
            End If

            Dim frm_GdsSeekFrm As New GdsSeekFrm
            '최초실행
            GxFrmGdsSeek = frm_GdsSeekFrm
            frm_GdsSeekFrm.Show()
        Else
            If GiRunGdsSeek = 0 Then
                '마우스 처리
                GtMouseWait(1)
                GtDoEvents()

                ' GdsSeekFrm 실행
                Dim frm_GdsSeekFrm As New GdsSeekFrm
                '최초실행
                GxFrmGdsSeek = frm_GdsSeekFrm
                frm_GdsSeekFrm.Show()
            Else
                '이미 디스플레이중
                '다시 실행
                GxFrmGdsSeek.Show()
            End If

        End If

    End Sub

    ''' <summary>
    ''' Opens GdsIlboFrm under key pda03041, tracked by GiRunGdsIlbo and GxFrmGdsIlbo.
    ''' </summary>
    Public Sub GtRunGdsIlbo(Optional ByVal iSel As Integer = 0)

        '특정상품일보
        GiPwrkAutority = GiMenuAuthority("pda03041")
        ' Any return other than 1 or -1 stops the call.
        If GiPwrkAutority <> 1 And GiPwrkAutority <> -1 Then
            MsgBox("실행권한없음(특정상품일보)!")
            Exit Sub
        End If

        If iSel = 0 Then
            '마우스 처리
            GtMouseWait(1)
            GtDoEvents()

            ' GdsIlboFrm 실행
            If GiRunGdsIlbo = 1 Then
                GxFrmGdsIlbo.Close()
            End If

            Dim frm_GdsIlboFrm As New GdsIlboFrm
            '최초실행
            GxFrmGdsIlbo = frm_GdsIlboFrm
            frm_GdsIlboFrm.Show()
        Else
            ' The reuse branch builds a form only when none is flagged as open.
            If GiRunGdsIlbo = 0 Then
                '마우스 처리
                GtMouseWait(1)
                GtDoEvents()

                ' GdsIlboFrm 실행
                Dim frm_GdsIlboFrm As New GdsIlboFrm
                '최초실행
                GxFrmGdsIlbo = frm_GdsIlboFrm
                frm_GdsIlboFrm.Show()
            Else
                '이미 디스플레이중
                '다시 실행
                GxFrmGdsIlbo.Show()
            End If

        End If

    End Sub

    ''' <summary>
    ''' Opens GdsMimcFrm under key pda03042.
    ''' </summary>
    Public Sub GtRunGdsMimc(Optional ByVal iSel As Integer = 0)

        '특정상품수불
        GiPwrkAutority = GiMenuAuthority("pda03042")
        ' Same two accepted values, 1 and -1.
        If GiPwrkAutority <> 1 And GiPwrkAutority <> -1 Then
            MsgBox("실행권한없음(특정상품수불)!")
            Exit Sub
        End If

        If iSel = 0 Then
            '마우스 처리
            GtMouseWait(1)
            GtDoEvents()

            ' GdsMimcFrm 실행
            If GiRunGdsMimc = 1 Then
                ' When the flag is 1 and iSel is 0, the previous GdsMimcFrm is closed first.
                GxFrmGdsMimc.Close()
            End If

            Dim frm_GdsMimcFrm As New GdsMimcFrm
            '최초실행
            GxFrmGdsMimc = frm_GdsMimcFrm
            frm_GdsMimcFrm.Show()
        Else
            If GiRunGdsMimc = 0 Then
                '마우스 처리
                GtMouseWait(1)
                GtDoEvents()

                ' GdsMimcFrm 실행
                Dim frm_GdsMimcFrm As New GdsMimcFrm
                '최초실행
                GxFrmGdsMimc = frm_GdsMimcFrm
                frm_GdsMimcFrm.Show()
            Else
                '이미 디스플레이중
                '다시 실행
                GxFrmGdsMimc.Show()
            End If

        End If

    End Sub

    ''' <summary>
    ''' Opens GdsJegoFrm under key pda04001, with the same replace-or-reuse logic.
    ''' </summary>
    Public Sub GtRunGdsJego(Optional ByVal iSel As Integer = 0)

        '상품재고현황
        GiPwrkAutority = GiMenuAuthority("pda04001")
        ' A refusal leaves GxFrmGdsJego and its form untouched.
        If GiPwrkAutority <> 1 And GiPwrkAutority <> -1 Then
            MsgBox("실행권한없음(상품재고현황)!")
            Exit Sub
        End If

        If iSel = 0 Then
            '마우스 처리
            GtMouseWait(1)
            GtDoEvents()

            ' GdsJegoFrm 실행
            If GiRunGdsJego = 1 Then
                GxFrmGdsJego.Close()
            End If

            Dim frm_GdsJegoFrm As New GdsJegoFrm
            '최초실행
            GxFrmGdsJego = frm_GdsJegoFrm
            frm_GdsJegoFrm.Show()
        Else
            ' Worked case: iSel 1 with GiRunGdsJego at 0 creates, stores and shows a new
            ' GdsJegoFrm.
            If GiRunGdsJego = 0 Then
                '마우스 처리
                GtMouseWait(1)
                GtDoEvents()

                ' GdsJegoFrm 실행
                Dim frm_GdsJegoFrm As New GdsJegoFrm
                '최초실행
                GxFrmGdsJego = frm_GdsJegoFrm
                frm_GdsJegoFrm.Show()
            Else
                '이미 디스플레이중
                '다시 실행
                GxFrmGdsJego.Show()
            End If

        End If

    End Sub

    ''' <summary>
    ''' Opens CarJegoFrm under key pda04002.
    ''' </summary>
    Public Sub GtRunCarJego(Optional ByVal iSel As Integer = 0)

        '차량재고현황
        GiPwrkAutority = GiMenuAuthority("pda04002")
        ' Values other than 1 and -1 end the call.
        If GiPwrkAutority <> 1 And GiPwrkAutority <> -1 Then
            MsgBox("실행권한없음(차량재고현황)!")
            Exit Sub
        End If

        If iSel = 0 Then
            '마우스 처리
            GtMouseWait(1)
            GtDoEvents()

            ' CarJegoFrm 실행
            If GiRunCarJego = 1 Then
                ' The stored instance is closed before replacement, keeping the slot and the flag
                ' about the same form.
                GxFrmCarJego.Close()
            End If

            Dim frm_CarJegoFrm As New CarJegoFrm
            '최초실행
            GxFrmCarJego = frm_CarJegoFrm
            frm_CarJegoFrm.Show()
        Else
            If GiRunCarJego = 0 Then
                '마우스 처리
                GtMouseWait(1)
                GtDoEvents()

                ' CarJegoFrm 실행
                Dim frm_CarJegoFrm As New CarJegoFrm
                '최초실행
                GxFrmCarJego = frm_CarJegoFrm
                frm_CarJegoFrm.Show()
            Else
                '이미 디스플레이중
                '다시 실행
                GxFrmCarJego.Show()
            End If

        End If

    End Sub

    ''' <summary>
    ''' Opens BnkJegoFrm under key pda04003, tracked by GiRunBnkJego.
    ''' </summary>
    Public Sub GtRunBnkJego(Optional ByVal iSel As Integer = 0)

        '창고재고현황
        GiPwrkAutority = GiMenuAuthority("pda04003")
        ' Only 1 and -1 pass.
        If GiPwrkAutority <> 1 And GiPwrkAutority <> -1 Then
            MsgBox("실행권한없음(창고재고현황)!")
            Exit Sub
        End If

        If iSel = 0 Then
            '마우스 처리
            GtMouseWait(1)
            GtDoEvents()

            ' BnkJegoFrm 실행
            If GiRunBnkJego = 1 Then
                GxFrmBnkJego.Close()
            End If

            Dim frm_BnkJegoFrm As New BnkJegoFrm
            '최초실행
            GxFrmBnkJego = frm_BnkJegoFrm
            frm_BnkJegoFrm.Show()
        Else
            ' Creates a new BnkJegoFrm only when none is flagged; otherwise GxFrmBnkJego.Show
            ' runs.
            If GiRunBnkJego = 0 Then
                '마우스 처리
                GtMouseWait(1)
                GtDoEvents()

                ' BnkJegoFrm 실행
                Dim frm_BnkJegoFrm As New BnkJegoFrm
                '최초실행
                GxFrmBnkJego = frm_BnkJegoFrm
                frm_BnkJegoFrm.Show()
            Else
                '이미 디스플레이중
                '다시 실행
                GxFrmBnkJego.Show()
            End If

        End If

    End Sub

    ''' <summary>
    ''' Opens ExtJegoFrm under key pda04004.
    ''' </summary>
    Public Sub GtRunExtJego(Optional ByVal iSel As Integer = 0)

        '기타재고현황
        GiPwrkAutority = GiMenuAuthority("pda04004")
        ' Refusal returns before the wait call.
        If GiPwrkAutority <> 1 And GiPwrkAutority <> -1 Then
            MsgBox("실행권한없음(기타재고현황)!")
            Exit Sub
        End If

        If iSel = 0 Then
            '마우스 처리
            GtMouseWait(1)
            GtDoEvents()

            ' ExtJegoFrm 실행
            If GiRunExtJego = 1 Then
                ' Replace branch: closes the ExtJegoFrm held in GxFrmExtJego.
                GxFrmExtJego.Close()
            End If

            Dim frm_ExtJegoFrm As New ExtJegoFrm
            '최초실행
            GxFrmExtJego = frm_ExtJegoFrm
            frm_ExtJegoFrm.Show()
        Else
            If GiRunExtJego = 0 Then
                '마우스 처리
                GtMouseWait(1)
                GtDoEvents()

                ' ExtJegoFrm 실행
                Dim frm_ExtJegoFrm As New ExtJegoFrm
                '최초실행
                GxFrmExtJego = frm_ExtJegoFrm
                frm_ExtJegoFrm.Show()
            Else
                '이미 디스플레이중
                '다시 실행
                GxFrmExtJego.Show()
            End If

        End If

    End Sub

    ''' <summary>
    ''' Opens GdsDjgoFrm under key pda04011. The menu handler resets GcGdsDjgoNos and the two dates
    ''' before calling.
    ''' </summary>
    Public Sub GtRunGdsDjgo(Optional ByVal iSel As Integer = 0)

        '상품일별재고
        GiPwrkAutority = GiMenuAuthority("pda04011")
        ' Only 1 and -1 continue.
        If GiPwrkAutority <> 1 And GiPwrkAutority <> -1 Then
            MsgBox("실행권한없음(상품일별재고)!")
            Exit Sub
        End If

        If iSel = 0 Then
            '마우스 처리
            GtMouseWait(1)
            GtDoEvents()

            ' GdsDjgoFrm 실행
            If GiRunGdsDjgo = 1 Then
                GxFrmGdsDjgo.Close()
            End If

            Dim frm_GdsDjgoFrm As New GdsDjgoFrm
            '최초실행
            GxFrmGdsDjgo = frm_GdsDjgoFrm
            frm_GdsDjgoFrm.Show()
        Else
            ' A nonzero iSel shows the existing GdsDjgoFrm if one is flagged.
            If GiRunGdsDjgo = 0 Then
                '마우스 처리
                GtMouseWait(1)
                GtDoEvents()

                ' GdsDjgoFrm 실행
                Dim frm_GdsDjgoFrm As New GdsDjgoFrm
                '최초실행
                GxFrmGdsDjgo = frm_GdsDjgoFrm
                frm_GdsDjgoFrm.Show()
            Else
                '이미 디스플레이중
                '다시 실행
                GxFrmGdsDjgo.Show()
            End If

        End If

    End Sub

    ''' <summary>
    ''' Opens CarDjgoFrm under key pda04012, after its menu handler has reset both the Gc and the Go
    ''' counter and the dates.
    ''' </summary>
    Public Sub GtRunCarDjgo(Optional ByVal iSel As Integer = 0)

        '차량일별재고
        GiPwrkAutority = GiMenuAuthority("pda04012")
        ' Any other value stops with the message.
        If GiPwrkAutority <> 1 And GiPwrkAutority <> -1 Then
            MsgBox("실행권한없음(차량일별재고)!")
            Exit Sub
        End If

        If iSel = 0 Then
            '마우스 처리
            GtMouseWait(1)
            GtDoEvents()

            ' CarDjgoFrm 실행
            If GiRunCarDjgo = 1 Then
                ' Closes the tracked CarDjgoFrm on the iSel 0 path.
                GxFrmCarDjgo.Close()
            End If

            Dim frm_CarDjgoFrm As New CarDjgoFrm
            '최초실행
            GxFrmCarDjgo = frm_CarDjgoFrm
            frm_CarDjgoFrm.Show()
        Else
            If GiRunCarDjgo = 0 Then
                '마우스 처리
                GtMouseWait(1)
                GtDoEvents()

                ' CarDjgoFrm 실행
                Dim frm_CarDjgoFrm As New CarDjgoFrm
                '최초실행
                GxFrmCarDjgo = frm_CarDjgoFrm
                frm_CarDjgoFrm.Show()
            Else
                '이미 디스플레이중
                '다시 실행
                GxFrmCarDjgo.Show()
            End If

        End If

    End Sub

    ''' <summary>
    ''' Opens BnkDjgoFrm under key pda04013, tracked by GiRunBnkDjgo and GxFrmBnkDjgo.
    ''' </summary>
    Public Sub GtRunBnkDjgo(Optional ByVal iSel As Integer = 0)

        '창고일별재고
        GiPwrkAutority = GiMenuAuthority("pda04013")
        ' The gate accepts exactly 1 or -1.
        If GiPwrkAutority <> 1 And GiPwrkAutority <> -1 Then
            MsgBox("실행권한없음(창고일별재고)!")
            Exit Sub
        End If

        If iSel = 0 Then
            '마우스 처리
            GtMouseWait(1)
            GtDoEvents()

            ' BnkDjgoFrm 실행
            If GiRunBnkDjgo = 1 Then
                GxFrmBnkDjgo.Close()
            End If

            Dim frm_BnkDjgoFrm As New BnkDjgoFrm
            '최초실행
            GxFrmBnkDjgo = frm_BnkDjgoFrm
            frm_BnkDjgoFrm.Show()
        Else
            ' Builds a BnkDjgoFrm only when the flag is 0.
            If GiRunBnkDjgo = 0 Then
                '마우스 처리
                GtMouseWait(1)
                GtDoEvents()

                ' BnkDjgoFrm 실행
                Dim frm_BnkDjgoFrm As New BnkDjgoFrm
                '최초실행
                GxFrmBnkDjgo = frm_BnkDjgoFrm
                frm_BnkDjgoFrm.Show()
            Else
                '이미 디스플레이중
                '다시 실행
                GxFrmBnkDjgo.Show()
            End If

        End If

    End Sub

    ''' <summary>
    ''' Opens ExtDjgoFrm under key pda04014. Its menu handler resets GiExtDjgoNos and GcExtDjgoNos
    ''' and empties the dates first.
    ''' </summary>
    Public Sub GtRunExtDjgo(Optional ByVal iSel As Integer = 0)

        '기타일별재고
        GiPwrkAutority = GiMenuAuthority("pda04014")
        ' A refusal still follows that reset, since the handler runs it before calling here.
        If GiPwrkAutority <> 1 And GiPwrkAutority <> -1 Then
            MsgBox("실행권한없음(기타일별재고)!")
            Exit Sub
        End If

        If iSel = 0 Then
            '마우스 처리
            GtMouseWait(1)
            GtDoEvents()

            ' ExtDjgoFrm 실행
            If GiRunExtDjgo = 1 Then
                ' The previous ExtDjgoFrm is closed before the new one is stored.
                GxFrmExtDjgo.Close()
            End If

            Dim frm_ExtDjgoFrm As New ExtDjgoFrm
            '최초실행
            GxFrmExtDjgo = frm_ExtDjgoFrm
            frm_ExtDjgoFrm.Show()
        Else
            If GiRunExtDjgo = 0 Then
                '마우스 처리
                GtMouseWait(1)
                GtDoEvents()

                ' ExtDjgoFrm 실행
                Dim frm_ExtDjgoFrm As New ExtDjgoFrm
                '최초실행
                GxFrmExtDjgo = frm_ExtDjgoFrm
                frm_ExtDjgoFrm.Show()
            Else
                '이미 디스플레이중
                '다시 실행
                GxFrmExtDjgo.Show()
            End If

        End If

    End Sub

    ''' <summary>
    ''' Opens GdsTjgoFrm under key pda04021.
    ''' </summary>
    Public Sub GtRunGdsTjgo(Optional ByVal iSel As Integer = 0)

        '상품재고상세
        GiPwrkAutority = GiMenuAuthority("pda04021")
        ' Values other than 1 and -1 are refused.
        If GiPwrkAutority <> 1 And GiPwrkAutority <> -1 Then
            MsgBox("실행권한없음(상품재고상세)!")
            Exit Sub
        End If

        If iSel = 0 Then
            '마우스 처리
            GtMouseWait(1)
            GtDoEvents()

            ' GdsTjgoFrm 실행
            If GiRunGdsTjgo = 1 Then
                ' Replace branch: the tracked GdsTjgoFrm is closed first.
                GxFrmGdsTjgo.Close()
            End If

            Dim frm_GdsTjgoFrm As New GdsTjgoFrm
            '최초실행
            GxFrmGdsTjgo = frm_GdsTjgoFrm
            frm_GdsTjgoFrm.Show()
        Else
            If GiRunGdsTjgo = 0 Then
                '마우스 처리
                GtMouseWait(1)
                GtDoEvents()

                ' GdsTjgoFrm 실행
                Dim frm_GdsTjgoFrm As New GdsTjgoFrm
                '최초실행
                GxFrmGdsTjgo = frm_GdsTjgoFrm
                frm_GdsTjgoFrm.Show()
            Else
                '이미 디스플레이중
                '다시 실행
                GxFrmGdsTjgo.Show()
            End If

        End If

    End Sub

    ''' <summary>
    ''' Opens ExtTjgoFrm under key pda04022, with the usual iSel rule.
    ''' </summary>
    Public Sub GtRunExtTjgo(Optional ByVal iSel As Integer = 0)

        '기타재고상세
        GiPwrkAutority = GiMenuAuthority("pda04022")
        ' Only 1 and -1 pass.
        If GiPwrkAutority <> 1 And GiPwrkAutority <> -1 Then
            MsgBox("실행권한없음(기타재고상세)!")
            Exit Sub
        End If


        ' iSel 0 replaces any flagged ExtTjgoFrm, and a nonzero iSel reuses it.
        If iSel = 0 Then
            '마우스 처리
            GtMouseWait(1)
            GtDoEvents()

            ' ExtTjgoFrm 실행
            If GiRunExtTjgo = 1 Then
                GxFrmExtTjgo.Close()
            End If

            Dim frm_ExtTjgoFrm As New ExtTjgoFrm
            '최초실행
            GxFrmExtTjgo = frm_ExtTjgoFrm
            frm_ExtTjgoFrm.Show()
        Else
            If GiRunExtTjgo = 0 Then
                '마우스 처리
                GtMouseWait(1)
                GtDoEvents()

                ' ExtTjgoFrm 실행
                Dim frm_ExtTjgoFrm As New ExtTjgoFrm
                '최초실행
                GxFrmExtTjgo = frm_ExtTjgoFrm
                frm_ExtTjgoFrm.Show()
            Else
                '이미 디스플레이중
                '다시 실행
                GxFrmExtTjgo.Show()
            End If

        End If

    End Sub

    ''' <summary>
    ''' Opens PdaRecvFrm with no call to GiMenuAuthority, so any logged-in user reaches it.
    ''' Otherwise it follows the same iSel rule, using GiRunPdaRecv and GxFrmPdaRecv.
    ''' </summary>
    Public Sub GtRunPdaRecv(Optional ByVal iSel As Integer = 0)

        '자료수신작업
        If iSel = 0 Then
            '마우스 처리
            GtMouseWait(1)
            GtDoEvents()

            ' PdaRecvFrm 실행
            If GiRunPdaRecv = 1 Then
                ' Closes the tracked PdaRecvFrm when the flag is 1 and iSel is 0.
                GxFrmPdaRecv.Close()
            End If

            Dim frm_PdaRecvFrm As New PdaRecvFrm
            '최초실행
            GxFrmPdaRecv = frm_PdaRecvFrm
            frm_PdaRecvFrm.Show()
        Else
            ' With a nonzero iSel, a flagged PdaRecvFrm is shown again.
            If GiRunPdaRecv = 0 Then
                '마우스 처리
                GtMouseWait(1)
                GtDoEvents()

                ' PdaRecvFrm 실행
                Dim frm_PdaRecvFrm As New PdaRecvFrm
                '최초실행
                GxFrmPdaRecv = frm_PdaRecvFrm
                frm_PdaRecvFrm.Show()
            Else
                '이미 디스플레이중
                '다시 실행
                GxFrmPdaRecv.Show()
            End If

        End If

    End Sub

    ''' <summary>
    ''' Opens PdaSendFrm without a permission check, tracked by GiRunPdaSend and GxFrmPdaSend.
    ''' </summary>
    Public Sub GtRunPdaSend(Optional ByVal iSel As Integer = 0)

        '자료전송작업
        If iSel = 0 Then
            '마우스 처리
            GtMouseWait(1)
            GtDoEvents()

            ' PdaSendFrm 실행
            If GiRunPdaSend = 1 Then
                ' Replace branch: the old PdaSendFrm is closed before a new one is made.
                GxFrmPdaSend.Close()
            End If

            Dim frm_PdaSendFrm As New PdaSendFrm
            '최초실행
            GxFrmPdaSend = frm_PdaSendFrm
            frm_PdaSendFrm.Show()
        Else
            ' Creates only if GiRunPdaSend is 0.
            If GiRunPdaSend = 0 Then
                '마우스 처리
                GtMouseWait(1)
                GtDoEvents()

                ' PdaSendFrm 실행
                Dim frm_PdaSendFrm As New PdaSendFrm
                '최초실행
                GxFrmPdaSend = frm_PdaSendFrm
                frm_PdaSendFrm.Show()
            Else
                '이미 디스플레이중
                '다시 실행
                GxFrmPdaSend.Show()
            End If

        End If

    End Sub

    ''' <summary>
    ''' Private, so within this class only MnuDatDelt_Click reaches it. It opens DatDeltFrm without
    ''' calling GiMenuAuthority.
    ''' </summary>
    Private Sub GtRunDatDelt(Optional ByVal iSel As Integer = 0)

        '자료삭제작업
        If iSel = 0 Then
            '마우스 처리
            GtMouseWait(1)
            GtDoEvents()

            ' DatDeltFrm 실행
            If GiRunDatDelt = 1 Then
                ' Closes the tracked DatDeltFrm before replacing it.
                GxFrmDatDelt.Close()
            End If

            Dim frm_DatDeltFrm As New DatDeltFrm
            '최초실행
            GxFrmDatDelt = frm_DatDeltFrm
            frm_DatDeltFrm.Show()
        Else
            ' Reuse branch: builds a DatDeltFrm only when none is flagged.
            If GiRunDatDelt = 0 Then
                '마우스 처리
                GtMouseWait(1)
                GtDoEvents()

                ' DatDeltFrm 실행
                Dim frm_DatDeltFrm As New DatDeltFrm
                '최초실행
                GxFrmDatDelt = frm_DatDeltFrm
                frm_DatDeltFrm.Show()
            Else
                '이미 디스플레이중
                '다시 실행
                GxFrmDatDelt.Show()
            End If

        End If

    End Sub

    ''' <summary>
    ''' Private launcher for PsnMeipFrm under key pda10021, reached from MnuPsnMeip_Click with iSel
    ''' 0.
    ''' </summary>
    Private Sub GtRunPsnMeip(Optional ByVal iSel As Integer = 0)

        '사원매입현황
        GiPwrkAutority = GiMenuAuthority("pda10021")
        ' The gate accepts exactly 1 or -1.
        If GiPwrkAutority <> 1 And GiPwrkAutority <> -1 Then
            MsgBox("실행권한없음(사원매입현황)!")
            Exit Sub
        End If

        If iSel = 0 Then
            '마우스 처리
            GtMouseWait(1)
            GtDoEvents()

            ' PsnMeipFrm 실행
            If GiRunPsnMeip = 1 Then
                ' Closes the PsnMeipFrm held in GxFrmPsnMeip before creating the next one.
                GxFrmPsnMeip.Close()
            End If

            Dim frm_PsnMeipFrm As New PsnMeipFrm
            '최초실행
            GxFrmPsnMeip = frm_PsnMeipFrm
            frm_PsnMeipFrm.Show()
        Else
            If GiRunPsnMeip = 0 Then
                '마우스 처리
                GtMouseWait(1)
                GtDoEvents()

                ' PsnMeipFrm 실행
                Dim frm_PsnMeipFrm As New PsnMeipFrm
                '최초실행
                GxFrmPsnMeip = frm_PsnMeipFrm
                frm_PsnMeipFrm.Show()
            Else
                '이미 디스플레이중
                '다시 실행
                GxFrmPsnMeip.Show()
            End If

        End If

    End Sub

    ''' <summary>
    ''' Private launcher for PsnMechFrm under key pda10022.
    ''' </summary>
    Private Sub GtRunPsnMech(Optional ByVal iSel As Integer = 0)

        '사원매출현황
        GiPwrkAutority = GiMenuAuthority("pda10022")
        ' Values other than 1 and -1 end the call.
        If GiPwrkAutority <> 1 And GiPwrkAutority <> -1 Then
            MsgBox("실행권한없음(사원매출현황)!")
            Exit Sub
        End If

        If iSel = 0 Then
            '마우스 처리
            GtMouseWait(1)
            GtDoEvents()

            ' PsnMechFrm 실행
            If GiRunPsnMech = 1 Then
                GxFrmPsnMech.Close()
            End If

            Dim frm_PsnMechFrm As New PsnMechFrm
            '최초실행
            GxFrmPsnMech = frm_PsnMechFrm
            frm_PsnMechFrm.Show()
        Else
            ' Builds a PsnMechFrm only if GiRunPsnMech is 0.
            If GiRunPsnMech = 0 Then
                '마우스 처리
                GtMouseWait(1)
                GtDoEvents()

                ' PsnMechFrm 실행
                Dim frm_PsnMechFrm As New PsnMechFrm
                '최초실행
                GxFrmPsnMech = frm_PsnMechFrm
                frm_PsnMechFrm.Show()
            Else
                '이미 디스플레이중
                '다시 실행
                GxFrmPsnMech.Show()
            End If

        End If

    End Sub

    ''' <summary>
    ''' Private launcher for MicIlboFrm under key pda10031, tracked by GiRunMicIlbo.
    ''' </summary>
    Private Sub GtRunMicIlbo(Optional ByVal iSel As Integer = 0)

        '매입매출일보
        GiPwrkAutority = GiMenuAuthority("pda10031")
        ' Refusal returns before any form work.
        If GiPwrkAutority <> 1 And GiPwrkAutority <> -1 Then
            MsgBox("실행권한없음(매입매출일보)!")
            Exit Sub
        End If

        If iSel = 0 Then
            '마우스 처리
            GtMouseWait(1)
            GtDoEvents()

            ' MicIlboFrm 실행
            If GiRunMicIlbo = 1 Then
                ' Closes the tracked MicIlboFrm on the iSel 0 path.
                GxFrmMicIlbo.Close()
            End If

            Dim frm_MicIlboFrm As New MicIlboFrm
            '최초실행
            GxFrmMicIlbo = frm_MicIlboFrm
            frm_MicIlboFrm.Show()
        Else
            If GiRunMicIlbo = 0 Then
                '마우스 처리
                GtMouseWait(1)
                GtDoEvents()

                ' MicIlboFrm 실행
                Dim frm_MicIlboFrm As New MicIlboFrm
                '최초실행
                GxFrmMicIlbo = frm_MicIlboFrm
                frm_MicIlboFrm.Show()
            Else
                '이미 디스플레이중
                '다시 실행
                GxFrmMicIlbo.Show()
            End If

        End If

    End Sub

    ''' <summary>
    ''' Private launcher for MigListFrm under key pda10041.
    ''' </summary>
    Private Sub GtRunMigList(Optional ByVal iSel As Integer = 0)

        '매입전표상세
        GiPwrkAutority = GiMenuAuthority("pda10041")
        ' Only 1 and -1 continue.
        If GiPwrkAutority <> 1 And GiPwrkAutority <> -1 Then
            MsgBox("실행권한없음(매입전표상세)!")
            Exit Sub
        End If

        If iSel = 0 Then
            '마우스 처리
            GtMouseWait(1)
            GtDoEvents()

            ' MigListFrm 실행
            If GiRunMigList = 1 Then
                ' The previous MigListFrm is closed before its replacement is stored.
                GxFrmMigList.Close()
            End If

            Dim frm_MigListFrm As New MigListFrm
            '최초실행
            GxFrmMigList = frm_MigListFrm
            frm_MigListFrm.Show()
        Else
            If GiRunMigList = 0 Then
                '마우스 처리
                GtMouseWait(1)
                GtDoEvents()

                ' MigListFrm 실행
                Dim frm_MigListFrm As New MigListFrm
                '최초실행
                GxFrmMigList = frm_MigListFrm
                frm_MigListFrm.Show()
            Else
                '이미 디스플레이중
                '다시 실행
                GxFrmMigList.Show()
            End If

        End If

    End Sub

    ''' <summary>
    ''' Private launcher for McgListFrm under key pda10042, with the same replace-or-reuse logic.
    ''' </summary>
    Private Sub GtRunMcgList(Optional ByVal iSel As Integer = 0)

        '매출전표상세
        GiPwrkAutority = GiMenuAuthority("pda10042")
        ' Any other value stops with the message.
        If GiPwrkAutority <> 1 And GiPwrkAutority <> -1 Then
            MsgBox("실행권한없음(매출전표상세)!")
            Exit Sub
        End If

        If iSel = 0 Then
            '마우스 처리
            GtMouseWait(1)
            GtDoEvents()

            ' McgListFrm 실행
            If GiRunMcgList = 1 Then
                GxFrmMcgList.Close()
            End If

            Dim frm_McgListFrm As New McgListFrm
            '최초실행
            GxFrmMcgList = frm_McgListFrm
            frm_McgListFrm.Show()
        Else
            ' Creates McgListFrm only when no instance is flagged.
            If GiRunMcgList = 0 Then
                '마우스 처리
                GtMouseWait(1)
                GtDoEvents()

                ' McgListFrm 실행
                Dim frm_McgListFrm As New McgListFrm
                '최초실행
                GxFrmMcgList = frm_McgListFrm
                frm_McgListFrm.Show()
            Else
                '이미 디스플레이중
                '다시 실행
                GxFrmMcgList.Show()
            End If

        End If

    End Sub

    ''' <summary>
    ''' Private launcher for ExgListFrm under key pda10043.
    ''' </summary>
    Private Sub GtRunExgList(Optional ByVal iSel As Integer = 0)

        '기타전표상세
        GiPwrkAutority = GiMenuAuthority("pda10043")
        ' Only 1 and -1 pass.
        If GiPwrkAutority <> 1 And GiPwrkAutority <> -1 Then
            MsgBox("실행권한없음(기타전표상세)!")
            Exit Sub
        End If


        If iSel = 0 Then
            '마우스 처리
            GtMouseWait(1)
            GtDoEvents()

            ' ExgListFrm 실행
            If GiRunExgList = 1 Then
                ' Closes the tracked ExgListFrm when GiRunExgList is 1 and iSel is 0.
                GxFrmExgList.Close()
            End If

            Dim frm_ExgListFrm As New ExgListFrm
            '최초실행
            GxFrmExgList = frm_ExgListFrm
            frm_ExgListFrm.Show()
        Else
            If GiRunExgList = 0 Then
                '마우스 처리
                GtMouseWait(1)
                GtDoEvents()

                ' ExgListFrm 실행
                Dim frm_ExgListFrm As New ExgListFrm
                '최초실행
                GxFrmExgList = frm_ExgListFrm
                frm_ExgListFrm.Show()
            Else
                '이미 디스플레이중
                '다시 실행
                GxFrmExgList.Show()
            End If

        End If

    End Sub

    ''' <summary>
    ''' Opens ComCodeFrm with no permission check, using GiRunComCode and GxFrmComCode.
    ''' </summary>
    Public Sub GtRunComCode(Optional ByVal iSel As Integer = 0)

        '상호조회
        If iSel = 0 Then
            '마우스 처리
            GtMouseWait(1)
            GtDoEvents()

            ' ComCodeFrm 실행
            If GiRunComCode = 1 Then
                ' Replace branch: the old ComCodeFrm is closed first.
                GxFrmComCode.Close()
            End If

            Dim frm_ComCodeFrm As New ComCodeFrm
            '최초실행
            GxFrmComCode = frm_ComCodeFrm
            frm_ComCodeFrm.Show()
        Else
            ' With a nonzero iSel, a flagged ComCodeFrm is shown again instead of being rebuilt.
            If GiRunComCode = 0 Then
                '마우스 처리
                GtMouseWait(1)
                GtDoEvents()

                ' ComCodeFrm 실행
                Dim frm_ComCodeFrm As New ComCodeFrm
                '최초실행
                GxFrmComCode = frm_ComCodeFrm
                frm_ComCodeFrm.Show()
            Else
                '이미 디스플레이중
                '다시 실행
                GxFrmComCode.Show()
            End If

        End If

    End Sub

    ''' <summary>
    ''' Opens PdaInitFrm under key pda11011, with the usual iSel rule.
    ''' </summary>
    Public Sub GtRunPdaInit(Optional ByVal iSel As Integer = 0)


        '초기설정작업
        GiPwrkAutority = GiMenuAuthority("pda11011")
        ' Values other than 1 and -1 stop the call.
        If GiPwrkAutority <> 1 And GiPwrkAutority <> -1 Then
            MsgBox("실행권한없음(초기설정작업)!")
            Exit Sub
        End If


        If iSel = 0 Then
            '마우스 처리
            GtMouseWait(1)
            GtDoEvents()

            ' PdaInitFrm 실행
            If GiRunPdaInit = 1 Then
                ' Closes the tracked PdaInitFrm before a new one is created.
                GxFrmPdaInit.Close()
            End If

            Dim frm_PdaInitFrm As New PdaInitFrm
            '최초실행
            GxFrmPdaInit = frm_PdaInitFrm
            frm_PdaInitFrm.Show()
        Else
            If GiRunPdaInit = 0 Then
                '마우스 처리
                GtMouseWait(1)
                GtDoEvents()

                ' PdaInitFrm 실행
                Dim frm_PdaInitFrm As New PdaInitFrm
                '최초실행
                GxFrmPdaInit = frm_PdaInitFrm
                frm_PdaInitFrm.Show()
            Else
                '이미 디스플레이중
                '다시 실행
                GxFrmPdaInit.Show()
            End If

        End If

    End Sub

    ''' <summary>
    ''' Opens ChgPassFrm without a permission check, tracked by GiRunChgPass.
    ''' </summary>
    Public Sub GtRunChgPass(Optional ByVal iSel As Integer = 0)

        '비밀번호 변경
        If iSel = 0 Then
            '마우스 처리
            GtMouseWait(1)
            GtDoEvents()

            ' ChgPassFrm 실행
            If GiRunChgPass = 1 Then
                ' Closes the ChgPassFrm in GxFrmChgPass when the flag is 1 and iSel is 0.
                GxFrmChgPass.Close()
            End If

            Dim frm_ChgPassFrm As New ChgPassFrm
            '최초실행
            GxFrmChgPass = frm_ChgPassFrm
            frm_ChgPassFrm.Show()
        Else
            ' Builds a ChgPassFrm only if none is flagged.
            If GiRunChgPass = 0 Then
                '마우스 처리
                GtMouseWait(1)
                GtDoEvents()

                ' ChgPassFrm 실행
                Dim frm_ChgPassFrm As New ChgPassFrm
                '최초실행
                GxFrmChgPass = frm_ChgPassFrm
                frm_ChgPassFrm.Show()
            Else
                '이미 디스플레이중
                '다시 실행
                GxFrmChgPass.Show()
            End If

        End If

    End Sub

    ''' <summary>
    ''' Takes no iSel and makes no permission check. It uses the default CalculateFrm instance
    ''' instead of creating one with New, unlike the other launchers.
    ''' </summary>
    Public Sub GtRunCalcurate()


        ' With GiRunCalculate at 1, the call returns without opening anything.
        If GiRunCalculate = 0 Then
            ' The flag is set before ShowDialog, so a second request that arrives while the dialog
            ' is open sees 1 and returns.
            GiRunCalculate = 1
            ' ShowDialog blocks here until the calculator closes.
            CalculateFrm.ShowDialog()
        End If

    End Sub


    ''' <summary>
    ''' Opens MonCaryFrm under key pda11081, tracked by GiRunMonCary and GxFrmMonCary.
    ''' </summary>
    Public Sub GtRunMonCary(Optional ByVal iSel As Integer = 0)

        '재고이월작업
        GiPwrkAutority = GiMenuAuthority("pda11081")
        ' Only 1 and -1 continue.
        If GiPwrkAutority <> 1 And GiPwrkAutority <> -1 Then
            MsgBox("실행권한없음(재고이월작업)!")
            Exit Sub
        End If

        If iSel = 0 Then
            '마우스 처리
            GtMouseWait(1)
            GtDoEvents()

            ' MonCaryFrm 실행
            If GiRunMonCary = 1 Then
                ' The previous MonCaryFrm is closed before its replacement is made.
                GxFrmMonCary.Close()
            End If

            Dim frm_MonCaryFrm As New MonCaryFrm
            '최초실행
            GxFrmMonCary = frm_MonCaryFrm
            frm_MonCaryFrm.Show()
        Else
            If GiRunMonCary = 0 Then
                '마우스 처리
                GtMouseWait(1)
                GtDoEvents()

                ' MonCaryFrm 실행
                Dim frm_MonCaryFrm As New MonCaryFrm
                '최초실행
                GxFrmMonCary = frm_MonCaryFrm
                frm_MonCaryFrm.Show()
            Else
                '이미 디스플레이중
                '다시 실행
                GxFrmMonCary.Show()
            End If

        End If

    End Sub

    ''' <summary>
    ''' Opens MastChkFrm under key pda11082, following the same replace-or-reuse logic as the other
    ''' launchers.
    ''' </summary>
    Public Sub GtRunMastChk(Optional ByVal iSel As Integer = 0)

        '이월작업확인
        GiPwrkAutority = GiMenuAuthority("pda11082")
        ' Any value besides 1 or -1 ends the call after the message.
        If GiPwrkAutority <> 1 And GiPwrkAutority <> -1 Then
            MsgBox("실행권한없음(이월작업확인)!")
            Exit Sub
        End If

        If iSel = 0 Then
            '마우스 처리
            GtMouseWait(1)
            GtDoEvents()

            ' MastChkFrm 실행
            If GiRunMastChk = 1 Then
                ' Replace branch: closes the tracked MastChkFrm.
                GxFrmMastChk.Close()
            End If

            Dim frm_MastChkFrm As New MastChkFrm
            '최초실행
            GxFrmMastChk = frm_MastChkFrm
            frm_MastChkFrm.Show()
        Else
            ' Reuse branch: with GiRunMastChk at 1, the stored MastChkFrm is shown again;
            ' otherwise a new one is built.
            If GiRunMastChk = 0 Then
                '마우스 처리
                GtMouseWait(1)
                GtDoEvents()

                ' MastChkFrm 실행
                Dim frm_MastChkFrm As New MastChkFrm
                '최초실행
                GxFrmMastChk = frm_MastChkFrm
                frm_MastChkFrm.Show()
            Else
                '이미 디스플레이중
                '다시 실행
                GxFrmMastChk.Show()
            End If

        End If

    End Sub

End Class
