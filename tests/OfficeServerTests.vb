Imports System.Data.SqlServerCe
Imports 유비무환forPDA

' The office SQL Server stand-in (stubs/OfficeServer), started on a free port with a new database
' file in a temp folder.
Public Class OfficeServerFixture
    Implements IDisposable

    ''' <summary>
    ''' The port number as text, read back from the server's first line of output. Exec builds its
    ''' connection string from it.
    ''' </summary>
    Public ReadOnly Port As String
    Private ReadOnly foServer As Process
    ''' <summary>
    ''' A new random folder under the temp path, so each fixture gets its own database file.
    ''' </summary>
    Private ReadOnly fsDir As String = IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName())

    ''' <summary>
    ''' Starts OfficeServer.exe under mono with a port argument of 0, the database path, the sa/pw
    ''' login and the office.sql script. The folder is created first because the database file goes
    ''' inside it.
    ''' </summary>
    Public Sub New()
        IO.Directory.CreateDirectory(fsDir)
        Dim sBin As String = AppDomain.CurrentDomain.BaseDirectory
        foServer = Process.Start(New ProcessStartInfo("mono", String.Format("""{0}"" 0 ""{1}"" sa pw ""{2}""",
            IO.Path.Combine(sBin, "OfficeServer.exe"), IO.Path.Combine(fsDir, "office.db"), IO.Path.Combine(sBin, "office.sql"))) With
            {.UseShellExecute = False, .RedirectStandardOutput = True})
        ' ReadLine blocks until the server prints its port, so the constructor returns only once
        ' the port is known.
        Port = foServer.StandardOutput.ReadLine()
    End Sub

    ' Runs SQL on the office; a query's rows come back as "a:b:c" joined by commas.
    Public Function Exec(ByVal sSql As String) As String
        ' Each call opens and closes its own connection, using the same sa/pw login the server was
        ' started with.
        Using oCon As New SqlClient.SqlConnection("Data Source=127.0.0.1," & Port & "; User ID=sa; Password=pw")
            oCon.Open()
            Dim t As New DataTable
            ' DataTable.Load reads whatever rows the statement returns. An INSERT or UPDATE gives
            ' no rows, so Exec returns an empty string.
            t.Load(New SqlClient.SqlCommand(sSql, oCon).ExecuteReader())
            ' String.Join turns a DBNull into an empty string, so a null column reads as nothing
            ' between colons: "303:9:" ends with an empty GmsMiSu2.
            Return String.Join(",", t.Rows.Cast(Of DataRow).Select(Function(r) String.Join(":", r.ItemArray)))
        End Using
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The server process is killed before its folder and database file are deleted.
        foServer.Kill()
        IO.Directory.Delete(fsDir, True)
    End Sub
End Class

' 자료 수신 (J43), 자료 전송 (J44) and 상품 수량 입력's 메인 전송 (J11) from the program's start, each
' test against an office stand-in of its own.
Public Class OfficeServerTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit builds a new instance of the test class for each test and disposes it afterwards, so
    ''' every test starts its own server and database.
    ''' </summary>
    Private ReadOnly foOffice As New OfficeServerFixture()

    Public Sub Dispose() Implements IDisposable.Dispose
        foOffice.Dispose()
    End Sub

    ' The seeded handheld with its settings pointing at the office (with the password given),
    ' restarted with kim so that the log-on screen reads them.
    Private Sub Connect(Optional ByVal sPass As String = "pw")
        SeededHandheld()
        ' The saved settings name the local address, the fixture's port, sa, and the given
        ' password; Connect("wrong") makes every later connection fail.
        SaveSettings(Pda.Dir, "127.0.0.1", foOffice.Port, "sa", sPass)
        Forms.LogOnFrm = Nothing
        Start("kim", "1234")
        ' Log-on leaves entries in Messages, so they are cleared to let each test assert only on
        ' its own.
        Messages.Clear()
    End Sub

    Private Sub Office(ByVal ParamArray asSql() As String)
        ' Statements run one by one, in the order given.
        For Each s As String In asSql
            foOffice.Exec(s)
        Next
    End Sub

    ' The handheld's rows of a query, one "a:b:c" per row, joined by commas.
    Private Function Local(ByVal sSql As String) As String
        Dim t As New DataTable
        ' Reads through the handheld's own connection, GAdoCon, and formats rows exactly as Exec
        ' does, so local and office results compare alike.
        Call New SqlCeDataAdapter(sSql, GAdoCon).Fill(t)
        Return String.Join(",", t.Rows.Cast(Of DataRow).Select(Function(r) String.Join(":", r.ItemArray)))
    End Function

    ' A menu's screen opened, 메인 연결 하기 pressed.
    Private Function Connected(Of T As Form)(ByVal oMenu As MenuItem, ByVal oScreen As Func(Of Form)) As T
        ' The screen is fetched through a delegate after the click: a GxFrm variable read before
        ' the menu runs would not yet hold the new screen.
        Run(Sub() oMenu.PerformClick())
        Dim f As Form = oScreen()
        ' The screen is activated before MainConnectCmd is clicked, so the click acts on the
        ' screen the menu just opened.
        Activate(f)
        CType(f.Controls.Find("MainConnectCmd", True)(0), Button).PerformClick()
        Return CType(f, T)
    End Function

    ' 자료수신 (answered Yes) of the months given, with or without 전체수신.
    Private Sub Recv(ByVal f As PdaRecvFrm, ByVal bAll As Boolean, Optional ByVal iMons As Integer = 1)
        f.ChkAllDown.Checked = bAll
        ' ChtMonTxt gives how many months, counting back to the work month, are received.
        f.ChtMonTxt.Text = CStr(iMons)
        ' The Yes answer is queued before the click, so the confirmation asked during 자료수신 is
        ' answered.
        Answers.Enqueue(DialogResult.Yes)
        Run(Sub() f.ChtEnterCmd.PerformClick())
    End Sub

    ' 코드 → 상품 수량 입력: 조회, 구분, 메인 전송 작업 (answered Yes); what the screen then says.
    Private Function CountSend() As String
        Run(Sub() Forms.mdiMain.MnuGdsAmnt.PerformClick())
        Dim f As GdsAmntFrm = CType(GxFrmGdsAmnt, GdsAmntFrm)
        Run(Sub() f.ChtEnterCmd.PerformClick())
        ' ChtEditCmd is clicked outside Run because it raises no dialog.
        f.ChtEditCmd.PerformClick()
        Answers.Enqueue(DialogResult.Yes)
        Run(Sub() f.ChtSendCmd.PerformClick())
        ' The label is read before Close, which ends the screen.
        CountSend = f.ChtSendMsgLbl.Text
        f.Close()
    End Function

    ' A screen's grid after 조회 from the date given to the work date.
    Private Function Shown(ByVal oMenu As MenuItem, ByVal oScreen As Func(Of Form), ByVal dSt As Date, Optional ByVal sOpt As String = Nothing) As DataView
        Run(Sub() oMenu.PerformClick())
        Dim f As Form = oScreen()
        CType(f.Controls.Find("DateTimePicker1", True)(0), DateTimePicker).Value = dSt
        If sOpt IsNot Nothing Then CType(f.Controls.Find(sOpt, True)(0), RadioButton).Checked = True
        Run(Sub() CType(f.Controls.Find("ChtEnterCmd", True)(0), Button).PerformClick())
        ' The DataView is taken before the screen closes, and callers index it as row, then
        ' column.
        Shown = Grid(f)
        f.Close()
    End Function

    ' J43 (issues 4, 6, 7, 12): with 전체수신 every group replaces the handheld's table by the office's;
    ' the received users log on with their rights, the special ID with every menu, and the new
    ' barcodes are looked up once mdiMain is active again.
    <Fact>
    Public Sub RecvFullFillsEveryTableForReceivedUsers()
        Connect()
        ' ym is a leading "year, month, " fragment for the Values lists; d is the first of the
        ' work month as a quoted 8-digit string.
        Dim ym As String = GiYear & ", " & GiMon & ", ", d As String = "'" & GsDate8(GiYear, GiMon, 1) & "'"
        Office("Insert into ComCode (ComNo, ComName) Values (1, '한빛상사')",
               "Insert into LogOn (LogID, LogPWD, LogPsnKey) Values ('lee', 'old', 102)",
               "Insert into LogOn (LogID, LogPWD, LogPsnKey) Values ('boss', 'boss', 0)",
               "Insert into LogOns (LgsPsnKey, LgsPWD) Values (102, '" & GsStringEncoding("5678") & "')",
               "Insert into Manage (MngPsnKey, MngMnuID, MngMnuAll, MngMnuView, MngKyolje, MngPrint) Values (102, 'pda01011', '1', '0', '0', '0')",
               "Insert into WelderixRegistry (RegKey, RegInt) Values ('MipBankSet', 1)",
               "Insert into WelderixRegistry (RegKey, RegChar) Values ('WelderixSpecialID', 'boss')",
               "Insert into WelderixEnvironment (EnvID, EnvKey, EnvInt) Values ('lee', 'GdsListOrder', 1)",
               "Insert into GdsCode (GcdKey, GcdNo, GcdName, GcdBarcode, GcdBoxBarcode) Values (311, 11, '감', '8809990000011', '8809990000028')",
               "Insert into GdsAbcd (GabKey, GabDegree) Values (311, 'A')",
               "Insert into PsnCode (PcdKey, PcdNo, PcdName) Values (102, 2, '이과장')",
               "Insert into TrsCode (TcdKey, TcdIO, TcdNo, TcdName) Values (211, 1, 11, '마바상회')",
               "Insert into ExtCode (EcdIO, EcdKey, EcdNo, EcdName) Values (107, 411, 1, '새창고')",
               "Insert into TrsPris (TpsTrsKey, TpsGdsKey, TpsMech1) Values (211, 311, 900)",
               "Insert into GdsLmip (LmiKey, LmiTrsKey, LmiDanga) Values (311, 211, 800)",
               "Insert into GdsLmch (LmcKey, LmcTrsKey, LmcDanga) Values (311, 211, 950)",
               "Insert into MipChit (MctYear, MctMon, MctIO, MctDay, MctDate, MctChtNo, MctSss1) Values (" & ym & "1, 1, " & d & ", 1, 1)",
               "Insert into MipChit (MctYear, MctMon, MctIO, MctDay, MctDate, MctChtNo) Values (" & ym & "2, 1, " & d & ", 1)",
               "Insert into MipGods (McgYear, McgMon, McgIO, McgDay, McgDate, McgChtNo, McgSeq, McgGdsKey) Values (" & ym & "1, 1, " & d & ", 1, 1, 311)",
               "Insert into MipGods (McgYear, McgMon, McgIO, McgDay, McgDate, McgChtNo, McgSeq, McgGdsKey) Values (" & ym & "2, 1, " & d & ", 1, 1, 311)",
               "Insert into ExtChit (EctYear, EctMon, EctIO, EctDay, EctDate, EctChtNo, EctSangHa) Values (" & ym & "1, 1, " & d & ", 1, 1)",
               "Insert into ExtChit (EctYear, EctMon, EctIO, EctDay, EctDate, EctChtNo) Values (" & ym & "2, 1, " & d & ", 1)",
               "Insert into ExtGods (EcgYear, EcgMon, EcgIO, EcgDay, EcgDate, EcgChtNo, EcgSeq, EcgGdsKey) Values (" & ym & "1, 1, " & d & ", 1, 1, 311)",
               "Insert into ExtGods (EcgYear, EcgMon, EcgIO, EcgDay, EcgDate, EcgChtNo, EcgSeq, EcgGdsKey) Values (" & ym & "2, 1, " & d & ", 1, 1, 311)",
               "Insert into GdsMast (GmsYear, GmsMon, GmsGdsKey, GmsDay, GmsMiSu) Values (" & ym & "311, 1, 5)",
               "Insert into PsnMast (PmsYear, PmsMon, PmsPsnKey, PmsDay, PmsMeip) Values (" & ym & "102, 1, 100)",
               "Insert into PtsList (PtlYear, PtlMon, PtlSel, PtlIO, PtlPtsKey, PtlDay, PtlMech) Values (" & ym & "1, 1, 102, 1, 100)",
               "Insert into TrsMast (TmsYear, TmsMon, TmsTrsKey, TmsDay, TmsMeip) Values (" & ym & "211, 1, 100)",
               "Insert into CarMast (CmsYear, CmsMon, CmsPsnKey, CmsGdsKey, CmsDay, CmsSaSu) Values (" & ym & "102, 311, 1, 3)",
               "Insert into BnkMast (BmsYear, BmsMon, BmsBankKey, BmsGdsKey, BmsDay, BmsMiSu) Values (" & ym & "411, 311, 1, 5)",
               "Insert into ExtMast (EmsYear, EmsMon, EmsIO, EmsTrsKey, EmsGdsKey, EmsDay, EmsBaSu) Values (" & ym & "1, 211, 311, 1, 4)")

        Dim f As PdaRecvFrm = Connected(Of PdaRecvFrm)(Forms.mdiMain.MnuPdaRecv, Function() GxFrmPdaRecv)
        Assert.Equal("한빛상사", f.ComNameLbl.Text)
        Recv(f, True)
        Assert.Equal("수신완료", f.ChtMsg1Lbl.Text)
        Assert.Equal("1:한빛상사", Local(" Select ComNo, ComName From ComCode "))
        ' After a full receive, the handheld's own log-on IDs are gone; only the two received from
        ' the office remain.
        Assert.Equal("boss:0,lee:102", Local(" Select LogID, LogPsnKey From LogOn Order By LogID "))
        Assert.Equal("102:pda01011:1", Local(" Select MngPsnKey, MngMnuID, MngMnuAll From Manage "))
        Assert.Equal("GdsListOrder:1", Local(" Select EnvKey, EnvInt From WelderixEnvironment "))
        ' Each goods code's GcdBarcode and GcdBoxBarcode become GdsBarcode rows, with GbrBox 0 for
        ' the unit barcode and 1 for the box barcode.
        Assert.Equal("311:감,8809990000011:0,8809990000028:1", Local(" Select GcdKey, GcdName From GdsCode ") & "," & Local(" Select GbrBarcode, GbrBox From GdsBarcode Order By GbrBarcode "))
        Assert.Equal("311:A,102:이과장,211:마바상회,411:새창고", Local(" Select GabKey, GabDegree From GdsAbcd ") & "," & Local(" Select PcdKey, PcdName From PsnCode ") & "," &
                     Local(" Select TcdKey, TcdName From TrsCode ") & "," & Local(" Select EcdKey, EcdName From ExtCode "))
        Assert.Equal("900,800,950", Local(" Select TpsMech1 From TrsPris ") & "," & Local(" Select LmiDanga From GdsLmip ") & "," & Local(" Select LmcDanga From GdsLmch "))
        ' Received purchase slips arrive with MctSss1 0 even where the office had 1. EctSangHa 1
        ' is kept, and an unset one arrives as 0.
        Assert.Equal("1:0,2:0,1:1,2:0", Local(" Select McgIO, MctSss1 From MipChit Inner Join MipGods On McgIO=MctIO Order By MctIO ") & "," &
                     Local(" Select EcgIO, EctSangHa From ExtChit Inner Join ExtGods On EcgIO=EctIO Order By EctIO "))
        ' One row per month table, each carrying the value inserted on the office.
        Assert.Equal("5,100,100,100,3,5,4", String.Join(",", Local(" Select GmsMiSu From GdsMast "), Local(" Select PmsMeip From PsnMast "), Local(" Select PtlMech From PtsList "),
                     Local(" Select TmsMeip From TrsMast "), Local(" Select CmsSaSu From CarMast "), Local(" Select BmsMiSu From BnkMast "), Local(" Select EmsBaSu From ExtMast ")))
        Assert.Equal(1, GiGetRegistry("MipBankSet", 0))
        f.Close()

        Activate(Forms.mdiMain)
        ' The box barcode resolves to goods number 11 (GcdNo), showing the new barcodes were
        ' picked up after mdiMain was active again.
        Assert.Equal(11D, GcGetGdsBarcodeSeek("8809990000028"))

        ' The received ID logs on with 5678, the password encoded into the office's LogOns row,
        ' not with LogOn's LogPWD.
        Start("lee", "5678")
        Assert.Equal("이과장", Forms.mdiMain.MainUserLbl.Text)
        Run(Sub() Forms.mdiMain.MnuGdsList.PerformClick())
        Assert.Equal(1, GiRunGdsList)
        Run(Sub() Forms.mdiMain.MnuPsnList.PerformClick())
        ' The ID's single Manage row grants one menu id; 사원등록현황 is refused with this message.
        Assert.Equal("실행권한없음(사원등록현황)!", Messages.Last())

        ' This ID is the one stored under WelderixSpecialID, and LogPsnKey is 0 for it; it runs
        ' 사원등록현황 although no Manage row names it.
        Start("boss", "boss")
        Run(Sub() Forms.mdiMain.MnuPsnList.PerformClick())
        Assert.Equal(1, GiRunPsnList)
    End Sub

    ' Issue 10: 상품재고, 사원미수, 차량전표 and 기타전표 alone, with 전체수신 over two months, replace
    ' exactly those months on the handheld; the stock, staff and slip screens then show them.
    <Fact>
    Public Sub RecvFullReplacesTheChosenMonthsOnly()
        Connect()
        Dim dEd As New Date(GiYear, GiMon, 1)
        ' dEd is the first of the work month, dSt one month earlier and dOld two months earlier.
        ' Receiving 2 months covers dSt and dEd only.
        Dim dSt As Date = dEd.AddMonths(-1), dOld As Date = dEd.AddMonths(-2)
        For Each dt As Date In {dSt, dEd}
            Dim ym As String = dt.Year & ", " & dt.Month & ", ", sDate As String = ", '" & dt.ToString("yyyyMMdd") & "'"
            ' GmsMiSu is set to the row's month number, so the stock screen's sum over two months
            ' is the sum of the two month numbers.
            Office("Insert into GdsMast (GmsYear, GmsMon, GmsGdsKey, GmsDay, GmsDate, GmsMiSu) Values (" & ym & "301, 1" & sDate & ", " & dt.Month & ")",
                   "Insert into PsnMast (PmsYear, PmsMon, PmsPsnKey, PmsDay, PmsDate, PmsMeip) Values (" & ym & "101, 1" & sDate & ", 1000)")
            For iIO As Integer = 1 To 2
                Office("Insert into ExtChit (EctYear, EctMon, EctIO, EctDay, EctDate, EctChtNo, EctPsnKey, EctBankKey) Values (" & ym & iIO & ", 1" & sDate & ", 1, 101, 401)",
                       "Insert into ExtGods (EcgYear, EcgMon, EcgIO, EcgDay, EcgDate, EcgChtNo, EcgSeq, EcgGdsKey, EcgSu) Values (" & ym & iIO & ", 1" & sDate & ", 1, 1, 301, 3)")
            Next
        Next
        ' The handheld's own rows lie in dOld, outside the received range, and in dEd, inside it.
        For Each dt As Date In {dOld, dEd}
            Dim sDate As String = dt.ToString("yyyyMM02")
            Row("GdsMast", "GmsYear", dt.Year, "GmsMon", dt.Month, "GmsGdsKey", 302, "GmsDay", 2, "GmsDate", sDate)
            Row("PsnMast", "PmsYear", dt.Year, "PmsMon", dt.Month, "PmsPsnKey", 102, "PmsDay", 2, "PmsDate", sDate)
            Row("ExtChit", "EctYear", dt.Year, "EctMon", dt.Month, "EctIO", 2, "EctDay", 2, "EctDate", sDate, "EctChtNo", 9)
            Row("ExtGods", "EcgYear", dt.Year, "EcgMon", dt.Month, "EcgIO", 1, "EcgDay", 2, "EcgDate", sDate, "EcgChtNo", 9, "EcgSeq", 1, "EcgGdsKey", 302)
        Next

        Dim f As PdaRecvFrm = Connected(Of PdaRecvFrm)(Forms.mdiMain.MnuPdaRecv, Function() GxFrmPdaRecv)
        For Each c As CheckBox In f.Controls.OfType(Of CheckBox)()
            ' Every checkbox on the screen is set, and only these four end up checked, so no other
            ' group is received.
            c.Checked = c Is f.ChkGdsMast OrElse c Is f.ChkPsnMast OrElse c Is f.ChkCarChit OrElse c Is f.ChkExtChit
        Next
        Recv(f, True, 2)
        f.Close()
        Dim sOld As String = dOld.ToString("yyyyMM02"), sSt As String = dSt.ToString("yyyyMM01"), sEd As String = dEd.ToString("yyyyMM01")
        ' dOld's local row 302 survives; dEd's local 302 is replaced by the office's 301.
        Assert.Equal(String.Format("{0}:302,{1}:301,{2}:301", sOld, sSt, sEd), Local(" Select GmsDate, GmsGdsKey From GdsMast Order By GmsDate "))
        Assert.Equal(String.Format("{0}:102,{1}:101,{2}:101", sOld, sSt, sEd), Local(" Select PmsDate, PmsPsnKey From PsnMast Order By PmsDate "))
        Assert.Equal(String.Format("{0}:2:9,{1}:1:1,{1}:2:1,{2}:1:1,{2}:2:1", sOld, sSt, sEd), Local(" Select EctDate, EctIO, EctChtNo From ExtChit Order By EctDate, EctIO "))
        Assert.Equal(String.Format("{0}:1:9,{1}:1:1,{1}:2:1,{2}:1:1,{2}:2:1", sOld, sSt, sEd), Local(" Select EcgDate, EcgIO, EcgChtNo From ExtGods Order By EcgDate, EcgIO "))

        Dim m As mdiMain = Forms.mdiMain
        ' Row 1, column 4 of the stock screen from dSt: for a work month of 3, that is 2 + 3 = 5.
        Assert.Equal(dSt.Month + dEd.Month, CInt(Shown(m.MnuGdsJego, Function() GxFrmGdsJego, dSt)(1)(4)))
        ' Staff 101 bought 1,000 in each received month: 1,000 + 1,000 = 2,000.
        Assert.Equal("2,000", Shown(m.MnuPsnMeip, Function() GxFrmPsnMeip, dSt, "ChtPtsSel1Opt")(1)(3))
        Assert.Equal(2, Shown(m.MnuCarClst, Function() GxFrmCarClst, dSt).Count)
        Assert.Equal(2, Shown(m.MnuExtClst, Function() GxFrmExtClst, dSt, "ChtSetIO2Opt").Count)
    End Sub

    ' The full-vs-merge branch: without 전체수신 the office rows are merged key by key, so a row the
    ' office holds unchanged keeps the handheld's own columns; with it the month is copied anew.
    <Theory, InlineData(False), InlineData(True)>
    Public Sub RecvMergesKeyByKeyWithoutFull(ByVal bAll As Boolean)
        Connect()
        ' Here d is unquoted, so the office inserts quote it and Row takes it as is.
        Dim ym As String = GiYear & ", " & GiMon & ", ", d As String = GsDate8(GiYear, GiMon, 1)
        Office("Insert into GdsMast (GmsYear, GmsMon, GmsGdsKey, GmsDay, GmsDate, GmsMiSu) Values (" & ym & "301, 1, '" & d & "', 5)",
               "Insert into GdsMast (GmsYear, GmsMon, GmsGdsKey, GmsDay, GmsDate, GmsMiSu) Values (" & ym & "303, 1, '" & d & "', 9)")
        Row("GdsMast", "GmsYear", GiYear, "GmsMon", GiMon, "GmsGdsKey", 301, "GmsDay", 1, "GmsDate", d, "GmsMiSu", 5, "GmsMiSu2", 3)
        Row("GdsMast", "GmsYear", GiYear, "GmsMon", GiMon, "GmsGdsKey", 302, "GmsDay", 1, "GmsDate", d, "GmsMiSu", 7)
        Dim f As PdaRecvFrm = Connected(Of PdaRecvFrm)(Forms.mdiMain.MnuPdaRecv, Function() GxFrmPdaRecv)
        For Each c As CheckBox In f.Controls.OfType(Of CheckBox)()
            c.Checked = c Is f.ChkGdsMast
        Next
        Recv(f, bAll)
        f.Close()
        ' The office has 301 (5) and 303 (9); the handheld has 301 (5, GmsMiSu2 3) and 302 (7).
        ' Both ways 302 is gone and 303 arrives. Only the merge keeps 301's GmsMiSu2 of 3; a full
        ' receive leaves it empty.
        Assert.Equal("301:5:" & If(bAll, "", "3") & ",303:9:", Local(" Select GmsGdsKey, GmsMiSu, GmsMiSu2 From GdsMast Order By GmsGdsKey "))
    End Sub

    ' Without 전체수신, 매입전표 and 차량전표 merge the month's IO 1 slips only: where the office runs out
    ' first, the handheld's IO 2 slips of the month and its slips of the next month stay.
    <Fact>
    Public Sub RecvMergeKeepsTheOtherKindAndOtherMonths()
        Connect()
        Dim dNx As Date = New Date(GiYear, GiMon, 1).AddMonths(1)
        ' Each array is year, month, IO, slip number: this month IO 1 no. 5, this month IO 2 no.
        ' 1, and next month IO 1 no. 1. The office holds none of these.
        For Each ai As Integer() In {New Integer() {GiYear, GiMon, 1, 5}, New Integer() {GiYear, GiMon, 2, 1}, New Integer() {dNx.Year, dNx.Month, 1, 1}}
            Dim d As String = GsDate8(ai(0), ai(1), 1)
            Row("MipChit", "MctYear", ai(0), "MctMon", ai(1), "MctIO", ai(2), "MctDay", 1, "MctDate", d, "MctChtNo", ai(3))
            Row("ExtChit", "EctYear", ai(0), "EctMon", ai(1), "EctIO", ai(2), "EctDay", 1, "EctDate", d, "EctChtNo", ai(3), "EctPsnKey", 101, "EctBankKey", 401)
            Row("ExtGods", "EcgYear", ai(0), "EcgMon", ai(1), "EcgIO", ai(2), "EcgDay", 1, "EcgDate", d, "EcgChtNo", ai(3), "EcgSeq", 1, "EcgGdsKey", 301, "EcgSu", 2)
        Next
        Dim f As PdaRecvFrm = Connected(Of PdaRecvFrm)(Forms.mdiMain.MnuPdaRecv, Function() GxFrmPdaRecv)
        For Each c As CheckBox In f.Controls.OfType(Of CheckBox)()
            c.Checked = c Is f.ChkMipChit OrElse c Is f.ChkCarChit
        Next
        Recv(f, False)
        f.Close()
        ' Expected to remain: this month's IO 2 slip no. 1 and next month's IO 1 slip no. 1. This
        ' month's IO 1 slip no. 5 is gone.
        Dim sLeft As String = String.Format("{0}:2:1,{1}:1:1", GiMon, dNx.Month)
        ' The same rows must remain in all three tables, so the slip lines in ExtGods go with
        ' their ExtChit headers.
        Assert.Equal(sLeft & "|" & sLeft & "|" & sLeft, Local(" Select MctMon, MctIO, MctChtNo From MipChit Order By MctYear, MctMon, MctIO ") & "|" &
                     Local(" Select EctMon, EctIO, EctChtNo From ExtChit Order By EctYear, EctMon, EctIO ") & "|" & Local(" Select EcgMon, EcgIO, EcgChtNo From ExtGods Order By EcgYear, EcgMon, EcgIO "))
    End Sub

    ' Without 전체수신 a 거래미수, 상품재고 and 은행재고 row the office changed only in its date gets the
    ' office's date.
    <Fact>
    Public Sub RecvMergeTakesTheOfficeDate()
        Connect()
        ' sOld is day 1 and sNew day 2 of the work month; the amounts match on both sides.
        Dim ym As String = GiYear & ", " & GiMon & ", ", sOld As String = GsDate8(GiYear, GiMon, 1), sNew As String = GsDate8(GiYear, GiMon, 2)
        Office("Insert into TrsMast (TmsYear, TmsMon, TmsTrsKey, TmsDay, TmsDate, TmsMeip) Values (" & ym & "201, 1, '" & sNew & "', 100)",
               "Insert into GdsMast (GmsYear, GmsMon, GmsGdsKey, GmsDay, GmsDate, GmsMiSu) Values (" & ym & "301, 1, '" & sNew & "', 5)",
               "Insert into BnkMast (BmsYear, BmsMon, BmsBankKey, BmsGdsKey, BmsDay, BmsDate, BmsMiSu) Values (" & ym & "401, 301, 1, '" & sNew & "', 5)")
        Row("TrsMast", "TmsYear", GiYear, "TmsMon", GiMon, "TmsTrsKey", 201, "TmsDay", 1, "TmsDate", sOld, "TmsMeip", 100)
        Row("GdsMast", "GmsYear", GiYear, "GmsMon", GiMon, "GmsGdsKey", 301, "GmsDay", 1, "GmsDate", sOld, "GmsMiSu", 5)
        Row("BnkMast", "BmsYear", GiYear, "BmsMon", GiMon, "BmsBankKey", 401, "BmsGdsKey", 301, "BmsDay", 1, "BmsDate", sOld, "BmsMiSu", 5)
        Dim f As PdaRecvFrm = Connected(Of PdaRecvFrm)(Forms.mdiMain.MnuPdaRecv, Function() GxFrmPdaRecv)
        For Each c As CheckBox In f.Controls.OfType(Of CheckBox)()
            c.Checked = c Is f.ChkTrsMast OrElse c Is f.ChkGdsMast OrElse c Is f.ChkBnkMast
        Next
        Recv(f, False)
        f.Close()
        ' All three tables now hold sNew, with the amounts unchanged.
        Assert.Equal(sNew & ":100|" & sNew & ":5|" & sNew & ":5", Local(" Select TmsDate, TmsMeip From TrsMast ") & "|" &
                     Local(" Select GmsDate, GmsMiSu From GdsMast ") & "|" & Local(" Select BmsDate, BmsMiSu From BnkMast "))
    End Sub

    ' Without 전체수신 a received 매입전표 the office changed only in its 이익율 (MctIrt1) gets the
    ' office's rate on the next 자료수신.
    <Fact>
    Public Sub RecvMergeTakesTheOfficeProfitRate()
        Connect()
        Office("Insert into MipChit (MctYear, MctMon, MctIO, MctDay, MctDate, MctChtNo, MctIrt1) Values (" & GiYear & ", " & GiMon & ", 1, 1, '" & GsDate8(GiYear, GiMon, 1) & "', 1, 10)")
        Dim f As PdaRecvFrm = Connected(Of PdaRecvFrm)(Forms.mdiMain.MnuPdaRecv, Function() GxFrmPdaRecv)
        For Each c As CheckBox In f.Controls.OfType(Of CheckBox)()
            c.Checked = c Is f.ChkMipChit
        Next
        ' The first receive brings the slip in with MctIrt1 10.
        Recv(f, False)
        Office("Update MipChit Set MctIrt1=25")
        ' The same screen is used again without reconnecting; the merge replaces 10 with 25.
        Recv(f, False)
        f.Close()
        Assert.Equal("1:25", Local(" Select MctChtNo, MctIrt1 From MipChit "))
    End Sub

    ' An office with WelderixMultiTable 1 keeps each month in its own table (GdsMast2612 ...): the
    ' receive reads that one.
    <Fact>
    Public Sub RecvReadsTheMonthTableOfAMultiTableOffice()
        Connect()
        ' The month table's name is GdsMast plus GsYyMm of the work month.
        Dim sTable As String = "GdsMast" & GsYyMm(GiYear, GiMon)
        ' Goods 301 is only in the month table and 302 only in plain GdsMast, so the result shows
        ' which table was read.
        Office("Insert into WelderixRegistry (RegKey, RegInt) Values ('WelderixMultiTable', 1)", "Create Table " & sTable & " As Select * From GdsMast",
               "Insert into " & sTable & " (GmsYear, GmsMon, GmsGdsKey, GmsDay, GmsMiSu) Values (" & GiYear & ", " & GiMon & ", 301, 1, 5)",
               "Insert into GdsMast (GmsYear, GmsMon, GmsGdsKey, GmsDay, GmsMiSu) Values (" & GiYear & ", " & GiMon & ", 302, 1, 7)")
        Dim f As PdaRecvFrm = Connected(Of PdaRecvFrm)(Forms.mdiMain.MnuPdaRecv, Function() GxFrmPdaRecv)
        ' The screen marks a multi-table office with "+".
        Assert.Equal("+", f.ComMultiLbl.Text)
        For Each c As CheckBox In f.Controls.OfType(Of CheckBox)()
            c.Checked = c Is f.ChkGdsMast
        Next
        Recv(f, True)
        f.Close()
        Assert.Equal("301:5", Local(" Select GmsGdsKey, GmsMiSu From GdsMast "))
    End Sub

    ' An office ID that differs from another only by a leading blank fails the handheld's key once
    ' trimmed: the handheld keeps its users, the screen can be used again, and once the office is
    ' corrected the next 자료수신 goes through.
    <Fact>
    Public Sub RecvFailingPartwayKeepsTheOldRowsAndCanBeRepeated()
        Connect()
        ' ' abc' and 'abc' are distinct on the office, but they collide once trimmed.
        Office("Insert into LogOn (LogID, LogPWD, LogPsnKey) Values (' abc', 'x', 102)",
               "Insert into LogOn (LogID, LogPWD, LogPsnKey) Values ('abc', 'y', 102)",
               "Insert into LogOn (LogID, LogPWD, LogPsnKey) Values ('kim', '1234', 101)")
        Dim f As PdaRecvFrm = Connected(Of PdaRecvFrm)(Forms.mdiMain.MnuPdaRecv, Function() GxFrmPdaRecv)
        For Each c As CheckBox In f.Controls.OfType(Of CheckBox)()
            c.Checked = c Is f.ChkIdPass
        Next
        ' The receive throws partway through.
        Assert.ThrowsAny(Of Exception)(Sub() Recv(f, True))
        ' The handheld's original IDs are still there, so the failed receive changed nothing.
        Assert.Equal("Admin,kim", Local(" Select LogID From LogOn Order By LogID "))
        ' The screen and its 조회 button are enabled again after the exception.
        Assert.True(f.Enabled AndAlso f.ChtEnterCmd.Enabled)

        Office("Delete From LogOn Where LogID=' abc'")
        Recv(f, True)
        Assert.Equal("수신완료", f.ChtMsg1Lbl.Text)
        f.Close()
        ' The full receive replaces the handheld's IDs, so the original Admin gives way to the
        ' received abc.
        Assert.Equal("abc,kim", Local(" Select LogID From LogOn Order By LogID "))
    End Sub

    ' J44: the slips entered on the handheld reach the office's Pda tables under a new PdaChtName
    ' batch; the handheld marks them sent, so 자료 전송 has nothing left to send.
    <Fact>
    Public Sub SendUploadsTheSlipsAsANewBatch()
        Connect()
        ' Batch 41 already exists on the office, so the send must open batch 42.
        Office("Insert into ComCode (ComNo, ComName) Values (1, '한빛상사')", "Insert into PdaChtName (ChtPdaNo, ChtSss1) Values (41, 1)")
        ' Slips as basChitWrite saves them: unsent (Sss1 1), a line each, a log row each; an order is
        ' IO 2 with MctSss10 1, its lines IO 3.
        Dim d As String = GsDate8(GiYear, GiMon, GiDay)
        ' Each array is chit IO, slip number, MctSss10, line IO. The third is an IO 2 slip with
        ' MctSss10 1, whose line is IO 3.
        For Each ai As Integer() In {New Integer() {1, 1, 0, 1}, New Integer() {2, 1, 0, 2}, New Integer() {2, 2, 1, 3}}
            Row("MipChit", "MctYear", GiYear, "MctMon", GiMon, "MctIO", ai(0), "MctDay", GiDay, "MctDate", d, "MctChtNo", ai(1), "MctTrsKey", 201, "MctHab", 1000, "MctSss1", 1, "MctSss10", ai(2))
            Row("MipGods", "McgYear", GiYear, "McgMon", GiMon, "McgIO", ai(3), "McgDay", GiDay, "McgDate", d, "McgChtNo", ai(1), "McgSeq", 1, "McgGdsKey", 301, "McgSu", 1, "McgHab", 1000)
            ' Log rows take ClgIO 10 + IO, giving 11 and 12.
            Row("ChtLogs", "ClgYear", GiYear, "ClgMon", GiMon, "ClgIO", 10 + ai(0), "ClgDay", GiDay, "ClgDate", d, "ClgChtNo", ai(1), "ClgSeq", 1, "ClgText1", "* 전표번호: " & ai(1), "ClgSss2", 1)
        Next
        For iIO As Integer = 1 To 2
            Row("ExtChit", "EctYear", GiYear, "EctMon", GiMon, "EctIO", iIO, "EctDay", GiDay, "EctDate", d, "EctChtNo", 1, "EctPsnKey", 101, "EctBankKey", 401, "EctSss1", 1)
            Row("ExtGods", "EcgYear", GiYear, "EcgMon", GiMon, "EcgIO", iIO, "EcgDay", GiDay, "EcgDate", d, "EcgChtNo", 1, "EcgSeq", 1, "EcgGdsKey", 301, "EcgSu", 2)
        Next

        ' 자료 수신 is refused while they are unsent.
        Dim r As PdaRecvFrm = Connected(Of PdaRecvFrm)(Forms.mdiMain.MnuPdaRecv, Function() GxFrmPdaRecv)
        ' While MctSss1 is 1 on any slip, the receive screen only shows this notice.
        Assert.Equal("* 수신불가 (입력전표있음) *", r.ComNameLbl.Text)
        r.Close()

        Dim f As PdaSendFrm = Connected(Of PdaSendFrm)(Forms.mdiMain.MnuPdaSend, Function() GxFrmPdaSend)
        Assert.Equal("한빛상사", f.ComNameLbl.Text)
        Answers.Enqueue(DialogResult.Yes)
        Run(Sub() f.ChtEnterCmd.PerformClick())
        Assert.Equal("전송완료", f.ChtMsg1Lbl.Text)
        f.Close()
        ' Batch 41 is untouched. The new 42 records ChtSss1 1 and the ID that logged on.
        Assert.Equal("41:1,42:1:kim", foOffice.Exec(" Select ChtPdaNo, ChtSss1 From PdaChtName Where ChtPdaNo=41 ") & "," & foOffice.Exec(" Select ChtPdaNo, ChtSss1, ChtPdaLogin From PdaChtName Where ChtPdaNo=42 "))
        ' The order slip, IO 2 with MctSss10 1 on the handheld, arrives as MctIO 3. All uploaded
        ' slips carry MctSss1 0.
        Assert.Equal("1:1:0,2:1:0,3:2:0", foOffice.Exec(" Select MctIO, MctChtNo, MctSss1 From PdaMipChit Where MctPdaNo=42 Order By MctIO "))
        Assert.Equal("1:301:1,2:301:1,3:301:1", foOffice.Exec(" Select McgIO, McgGdsKey, McgSu From PdaMipGods Where McgPdaNo=42 Order By McgIO "))
        Assert.Equal("1:101:0,2:101:0", foOffice.Exec(" Select EctIO, EctPsnKey, EctSss1 From PdaExtChit Where EctPdaNo=42 Order By EctIO "))
        Assert.Equal("1:2,2:2", foOffice.Exec(" Select EcgIO, EcgSu From PdaExtGods Where EcgPdaNo=42 Order By EcgIO "))
        ' The logs keep their IO and text and arrive with ClgSss2 0.
        Assert.Equal("11:* 전표번호: 1:0,12:* 전표번호: 1:0,12:* 전표번호: 2:0", foOffice.Exec(" Select ClgIO, ClgText1, ClgSss2 From PdaChtLogs Where ClgPdaNo=42 Order By ClgIO, ClgChtNo "))
        ' Sent slips are set to Sss1 2 on the handheld, and its ChtLogs rows are deleted.
        Assert.Equal("2,2,2|2,2|", Local(" Select MctSss1 From MipChit ") & "|" & Local(" Select EctSss1 From ExtChit ") & "|" & Local(" Select ClgSeq From ChtLogs "))

        f = Connected(Of PdaSendFrm)(Forms.mdiMain.MnuPdaSend, Function() GxFrmPdaSend)
        ' With nothing unsent left, the send screen refuses with this notice.
        Assert.Equal("* 전송불가 (입력전표없음) *", f.ComNameLbl.Text)
        f.Close()
    End Sub

    ' J11: 메인 전송 작업 on 상품 수량 입력 writes the counted lines into HanMeip under the first free
    ' batch number from 300, after a header line 0.
    <Fact>
    Public Sub CountSendWritesTheCountedLines()
        Connect()
        ' Batch 300 is taken on the office, so the counted lines go to 301.
        Office("Insert into HanMeip (HscNos, HscNo) Values (300, 0)")
        ' The counts are written straight into the handheld's GdsEditPda rows 1 and 2.
        Sql(" Update GdsEditPda Set GdsBarcode='8801234567893', GdsKey=301, GdsNo=1, GdsName='사과', GdsBoxSu=10, GdsBox=1, GdsEa=2, GdsSu=12 Where GdsSeq=1 ")
        Sql(" Update GdsEditPda Set GdsBarcode='8801234567909', GdsKey=302, GdsNo=2, GdsName='배', GdsBoxSu=5, GdsEa=3, GdsSu=3 Where GdsSeq=2 ")
        Assert.Equal("* 저장 완료 [301] *", CountSend())
        Assert.Equal("0:PDA:1,1:8801234567893:사과:12:1:2:10:301:1,2:8801234567909:배:3:0:3:5:302:2",
                     foOffice.Exec(" Select HscNo, HscGdsKyg, HscGdsBoxsu From HanMeip Where HscNos=301 And HscNo=0 ") & "," &
                     foOffice.Exec(" Select HscNo, HscBarcode, HscGdsName, HscSu, HscBox, HscEa, HscGdsBoxsu, HscGdsKey, HscGdsNo From HanMeip Where HscNos=301 And HscNo>0 Order By HscNo "))
    End Sub

    ' A wrong password: 메인 연결 하기 stays on offer and 자료수신 / 자료전송 do nothing, 메인 전송 says
    ' ~ 연결오류 ~; nothing changes on either side.
    <Fact>
    Public Sub WrongPasswordChangesNothing()
        Connect("wrong")
        Office("Insert into ComCode (ComNo, ComName) Values (1, '한빛상사')")
        Sql(" Update GdsEditPda Set GdsBarcode='8801234567893', GdsKey=301, GdsNo=1, GdsName='사과', GdsSu=1 Where GdsSeq=1 ")

        Dim r As PdaRecvFrm = Connected(Of PdaRecvFrm)(Forms.mdiMain.MnuPdaRecv, Function() GxFrmPdaRecv)
        Run(Sub() r.ChtEnterCmd.PerformClick())
        Assert.True(r.MainConnectCmd.Visible AndAlso r.MainConnectCmd.Enabled)
        ' The failed connection leaves the company name empty.
        Assert.Equal("", r.ComNameLbl.Text)
        r.Close()

        ' An unsent slip, so the send screen has something to send and its refusal comes from the
        ' connection.
        Row("MipChit", "MctYear", GiYear, "MctMon", GiMon, "MctIO", 1, "MctDay", GiDay, "MctChtNo", 1, "MctSss1", 1)
        Dim s As PdaSendFrm = Connected(Of PdaSendFrm)(Forms.mdiMain.MnuPdaSend, Function() GxFrmPdaSend)
        Run(Sub() s.ChtEnterCmd.PerformClick())
        Assert.True(s.MainConnectCmd.Visible AndAlso s.MainConnectCmd.Enabled)
        s.Close()

        Assert.Equal("~ 연결오류 ~", CountSend())

        ' The only message is CountSend's own question; neither 조회 added one.
        Assert.Equal({"메인 전송을 할까요 ?"}, Messages)
        ' The handheld keeps its own company row, and the slip stays unsent at MctSss1 1.
        Assert.Equal("1:예제상사,1", Local(" Select ComNo, ComName From ComCode ") & "," & Local(" Select MctSss1 From MipChit "))
        ' Both office tables are still empty.
        Assert.Equal("", foOffice.Exec(" Select * From PdaChtName ") & foOffice.Exec(" Select * From HanMeip "))
    End Sub

End Class
