Imports 유비무환forPDA

' J16-J25: the slip lists, the totals per product and the daily figures, from the menu, on slips
' seeded as basChitWrite leaves them (header, goods lines, and the month ledgers the daily screens read).
Public Class SlipListJobsTests
    ''' <summary>
    ''' Each test instance has its own printer file; Seed points FORPDA_PRINTER_FILE at it, and
    ''' Print deletes it before each print.
    ''' </summary>
    Private ReadOnly fPrn As String = IO.Path.Combine(IO.Path.GetTempPath(), "forpda-prn-" & Guid.NewGuid().ToString("N") & ".txt")

    ' A purchase slip on 3/5 (10 사과 at 700, 2,000 paid) and a sales slip on 3/6 (3 배 at 2,000, 4,000 paid),
    ' with their PsnMast, TrsMast and PtsList rows; car slips 상차 on 3/7 and 하차 on 3/9, a transfer (이관) on 3/8,
    ' a 파손 slip on 3/10.
    Private Sub Seed()
        SeededHandheld()
        Environment.SetEnvironmentVariable("FORPDA_PRINTER_FILE", fPrn)
        ' The purchase works out as 10 x 700 = 7,000, with MctGum = Round(7,000 / 1.1) = 6,364 and
        ' MctBuga = 636, MctMiji = 7,000 - 2,000 = 5,000 and MctIik = |10 x (1,000 - 700)| =
        ' 3,000.
        Chit(1, 5, 1, 101, 201, 301, 10, 700, 2000, 1000)
        ' The sale works out as 3 x 2,000 = 6,000, with 4,000 paid, which leaves 2,000, and MctIik
        ' = |3 x (1,400 - 2,000)| = 1,800.
        Chit(2, 6, 1, 101, 202, 302, 3, 2000, 4000, 1400)
        Ext(1, 7, 1, 0, 301, 5)
        Ext(1, 9, 2, 1, 301, 2)
        Ext(2, 8, 1, 0, 302, 2)
        Ext(8, 10, 1, 0, 302, 1)
        ' These month ledger rows carry the balances the daily screens show: 7,000 - 2,000 = 5,000
        ' for partner 201 and 6,000 - 4,000 = 2,000 for partner 202.
        Mast(1, 5, 201, 7000, 2000)
        Mast(2, 6, 202, 6000, 4000)
    End Sub

    Private Sub Chit(ByVal iIO As Integer, ByVal iDay As Integer, ByVal oNo As Long, ByVal cPsn As Decimal, ByVal cTrs As Decimal, ByVal cGds As Decimal,
                     ByVal cSu As Decimal, ByVal cDanga As Decimal, ByVal cJikup As Decimal, ByVal cPDanga As Decimal, Optional ByVal iOrder As Integer = 0, Optional ByVal iMon As Integer = 3)
        Dim sDate As String = GsDate8(2024, iMon, iDay)
        ' The absolute value keeps the profit positive whether cPDanga is above the slip price
        ' (the purchase) or below it (the sale).
        Dim cHab As Decimal = cSu * cDanga, cIik As Decimal = Math.Abs(cSu * (cPDanga - cDanga))
        Row("MipChit", "MctYear", 2024, "MctMon", iMon, "MctDay", iDay, "MctDate", sDate, "MctIO", iIO, "MctChtNo", oNo, "MctPsnKey", cPsn, "MctTrsKey", cTrs, "MctBankKey", 401,
            "MctHab", cHab, "MctGum", Math.Round(cHab / 1.1D), "MctBuga", cHab - Math.Round(cHab / 1.1D), "MctJikup", cJikup, "MctMiji", cHab - cJikup, "MctIik", cIik,
            "MctWrtDate", sDate, "MctWrtTime", "101500", "MctSss1", 1, "MctSss10", iOrder)
        ' An order (iOrder 1) keeps its header under iIO, but its goods line goes under IO 3.
        Row("MipGods", "McgYear", 2024, "McgMon", iMon, "McgDay", iDay, "McgDate", sDate, "McgIO", If(iOrder = 1, 3, iIO), "McgChtNo", oNo, "McgSeq", 1, "McgGdsKey", cGds,
            "McgSu", cSu, "McgDanga", cDanga, "McgHab", cHab, "McgGum", Math.Round(cHab / 1.1D), "McgBuga", cHab - Math.Round(cHab / 1.1D), "McgPDanga", cPDanga, "McgIik", cIik)
    End Sub

    Private Sub Ext(ByVal iIO As Integer, ByVal iDay As Integer, ByVal oNo As Long, ByVal iSangHa As Integer, ByVal cGds As Decimal, ByVal cSu As Decimal)
        Dim sDate As String = GsDate8(2024, 3, iDay)
        ' Only a transfer (IO 2) gets the second warehouse 402; every other kind stores 0.
        Row("ExtChit", "EctYear", 2024, "EctMon", 3, "EctDay", iDay, "EctDate", sDate, "EctIO", iIO, "EctChtNo", oNo, "EctSangHa", iSangHa, "EctPsnKey", 101, "EctBankKey", 401,
            "EctBank2Key", If(iIO = 2, 402, 0), "EctWrtDate", sDate, "EctWrtTime", "090000", "EctSss1", 1)
        Row("ExtGods", "EcgYear", 2024, "EcgMon", 3, "EcgDay", iDay, "EcgDate", sDate, "EcgIO", iIO, "EcgChtNo", oNo, "EcgSeq", 1, "EcgGdsKey", cGds, "EcgSu", cSu)
    End Sub

    ' What GiMipMastAdd posts for a slip: the day's PsnMast and TrsMast rows and a PtsList row for each.
    Private Sub Mast(ByVal iIO As Integer, ByVal iDay As Integer, ByVal cTrs As Decimal, ByVal cHab As Decimal, ByVal cPaid As Decimal)
        Dim sDate As String = GsDate8(2024, 3, iDay), s As String = If(iIO = 1, "Mi", "Mc")
        ' oAmt alternates column-name suffixes and values. For a purchase the names are Meip,
        ' MiGum, MiBuga, MiJikup and MiMiji, and for a sale Mech, McGum, McBuga, McSugum and
        ' McMisu.
        Dim oAmt() As Object = {If(iIO = 1, "Meip", "Mech"), cHab, s & "Gum", Math.Round(cHab / 1.1D), s & "Buga", cHab - Math.Round(cHab / 1.1D),
                                If(iIO = 1, "MiJikup", "McSugum"), cPaid, If(iIO = 1, "MiMiji", "McMisu"), cHab - cPaid}
        ' Even indexes hold the names and get the table prefix, so "Meip" becomes "PmsMeip", while
        ' odd indexes pass the values through unchanged.
        Row("PsnMast", {"PmsYear", 2024, "PmsMon", 3, "PmsDay", iDay, "PmsDate", sDate, "PmsPsnKey", 101}.Concat(oAmt.Select(Function(o, i) If(i Mod 2 = 0, "Pms" & o, o))).ToArray())
        Row("TrsMast", {"TmsYear", 2024, "TmsMon", 3, "TmsDay", iDay, "TmsDate", sDate, "TmsTrsKey", cTrs}.Concat(oAmt.Select(Function(o, i) If(i Mod 2 = 0, "Tms" & o, o))).ToArray())
        ' Two PtsList rows are written: PtlSel 1 keyed by person 101 and PtlSel 2 keyed by the
        ' partner cTrs, both with the unpaid rest cHab - cPaid.
        For iSel As Integer = 1 To 2
            Row("PtsList", "PtlYear", 2024, "PtlMon", 3, "PtlSel", iSel, "PtlIO", iIO, "PtlPtsKey", If(iSel = 1, 101, cTrs), "PtlDay", iDay, "PtlDate", sDate,
                "PtlMech", cHab, "PtlPanme", cHab, "PtlSugum", cPaid, "PtlMnyPan", cPaid, "PtlOisPan", cHab - cPaid)
        Next
    End Sub

    Private Function Ctl(Of T As Control)(ByVal f As Form, ByVal sName As String) As T
        ' Find searches nested controls as well, and indexing its result throws when no control
        ' has the name.
        Return CType(f.Controls.Find(sName, True)(0), T)
    End Function

    ' Opens a screen from the menu and queries March 2024; sOpt checks a radio or box of the 구분 panel first.
    Private Function Open(ByVal sMenu As String, Optional ByVal sOpt As String = "") As Form
        ' The menu item is read by name through reflection from a non-public instance property of
        ' mdiMain; a wrong name gives Nothing and the call fails.
        Run(Sub() CType(Forms.mdiMain.GetType().GetProperty(sMenu, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(Forms.mdiMain), MenuItem).PerformClick())
        ' The screen is taken to be the last form in Application.OpenForms.
        Dim f As Form = Application.OpenForms.Cast(Of Form).Last()
        Click(f, "ChtEditCmd")
        ' Late binding through Object lets sOpt name any control that has a Checked property,
        ' whether a radio button or a check box.
        If sOpt <> "" Then CType(f.Controls.Find(sOpt, True)(0), Object).Checked = True
        ' The period 3/1 to 3/31 keeps the seeded March slips and drops anything dated in April.
        Ctl(Of DateTimePicker)(f, "DateTimePicker1").Value = #3/1/2024#
        Ctl(Of DateTimePicker)(f, "DateTimePicker2").Value = #3/31/2024#
        Return f
    End Function

    Private Function Rows(ByVal f As Form) As String()
        ' Each grid row becomes its first 10 values joined by "|". Empty values give nothing
        ' between the bars, as in "||" in the expected rows.
        Return Grid(f).Cast(Of DataRowView).Select(Function(r) String.Join("|", r.Row.ItemArray.Take(10))).ToArray()
    End Function

    ' 출력 on row iRow: the print form iTitle in PrnConfigFrm (after 거래명세서 출력 옵션, answered by
    ' aChit, when given), 확인, Yes; gives what reached the printer.
    Private Function Print(ByVal f As Form, ByVal iTitle As Integer, Optional ByVal iRow As Integer = -1, Optional ByVal aChit As Action(Of Form) = Nothing) As String
        ' With iRow at -1 the grid's current row is left as it is.
        If iRow >= 0 Then Ctl(Of DataGrid)(f, "DataGrid1").CurrentCell = New DataGridCell(iRow, 0)
        ' The old file is deleted, so a print that never reaches the printer returns "".
        IO.File.Delete(fPrn)
        Messages.Clear()
        ' Answers are queued in the order the dialogs come up: first the print-form choice, then
        ' aChit's option form if there is one, then Yes to the print question.
        Answers.Enqueue(New Action(Of Form)(Sub(p)
                                                 If aChit IsNot Nothing Then Ctl(Of Button)(p, "ChtChitCmd").PerformClick()
                                                 Ctl(Of Button)(p, "ChtTitle" & iTitle & "Cmd").PerformClick()
                                                 Ctl(Of Button)(p, "ChtEnterCmd").PerformClick()
                                             End Sub))
        If aChit IsNot Nothing Then Answers.Enqueue(aChit)
        Answers.Enqueue(DialogResult.Yes)
        Click(f, "ChtPrintCmd")
        Return If(IO.File.Exists(fPrn), IO.File.ReadAllText(fPrn), "")
    End Function

    <Fact>
    Public Sub J16_PurchaseSlipsListOpenAndPrint()
        Seed()
        ' This April purchase (iMon 4) lies outside the period, so the totals row stays at the one
        ' March slip's 7,000 and 2,000.
        Chit(1, 1, 2, 101, 201, 301, 1, 700, 0, 1000, 0, 4)    ' April: outside the period
        Dim f As Form = Open("MnuMipClst")
        Click(f, "ChtEnterCmd")
        Assert.Equal({"0|0|0|合計|0|||7,000|0|2,000", "2024|3|5||1|김사원|가나상회|7,000|0|2,000"}, Rows(f))
        Ctl(Of DataGrid)(f, "DataGrid1").CurrentCell = New DataGridCell(1, 0)
        Click(f, "ChtView2Cmd")
        Assert.Equal("7,000", Ctl(Of TextBox)(GxFrmMipChit, "ChtHabTxt").Text)
        GxFrmMipChit.Close()
        Dim s As String = Print(f, 0)
        Assert.Contains("    매입전표조회" & vbCrLf & " " & vbCrLf & "[기  간] 2024.03.01 ~ 2024.03.31", s)
        Assert.Contains("20240305      1P 김사원   가나상회      " & vbCrLf & "          7,000          0         2,000" & vbCrLf & "-----", s)
        Assert.Equal({"* 인쇄를 할까요 ?", "* 출력완료 !"}, Messages)
        ' 거래명세 of the slip, one copy with the balances (PrnConfig2Frm): 3/1's 1,000 owed comes before it.
        Mast(1, 1, 201, 1000, 0)
        s = Print(f, 1, 1, Sub(p)
                               Ctl(Of RadioButton)(p, "PrtCnt0Opt").Checked = True
                               Ctl(Of RadioButton)(p, "PrtMisu0Opt").Checked = True
                               Ctl(Of Button)(p, "ChtEnterCmd").PerformClick()
                           End Sub)
        Assert.Contains("2024.03.05 000001P 매입자:김사원 B1", s)
        Assert.Contains("상    호: 가나상회", s)
        Assert.Contains("사과                                  10" & vbCrLf & "8801234567893                      1,000" & vbCrLf & "       10      700      7,000 (  1/    )", s)
        Assert.Contains("이전잔액:                          1,000" & vbCrLf & "매입금액:                          7,000" & vbCrLf &
                        "지급금액:                          2,000" & vbCrLf & "현재잔액:                          6,000", s)
        ' Splitting on the title and subtracting one counts its occurrences: exactly one
        ' statement.
        Assert.Equal(1, Split(s, "거래명세표").Length - 1)
        Assert.Equal({"* 인쇄를 할까요 ?", "* 출력완료 !"}, Messages)
    End Sub

    <Fact>
    Public Sub J17_SalesSlipsAndOrdersListOpenAndPrint()
        Seed()
        ' This order of 4 x 1,000 = 4,000, with nothing paid, is left out of the default list,
        ' whose totals stay at the 3/6 sale's 6,000.
        Chit(2, 9, 2, 102, 202, 301, 4, 1000, 0, 700, 1)       ' an order (MctSss10 1)
        Dim f As Form = Open("MnuMchClst")
        Click(f, "ChtEnterCmd")
        Assert.Equal({"0|0|0|合計|0|||6,000|0|4,000", "2024|3|6||1|？김사원|다라마트|6,000|0|4,000"}, Rows(f))
        Ctl(Of DataGrid)(f, "DataGrid1").CurrentCell = New DataGridCell(1, 0)
        Click(f, "ChtView2Cmd")
        Assert.Equal(1, GiRunMchChit)
        GxFrmMchChit.Close()
        Click(f, "ChtEditCmd")
        ' Choosing ChtJmn2Opt lists the orders, and row 1 is the 3/9 order of person 102.
        Ctl(Of RadioButton)(f, "ChtJmn2Opt").Checked = True
        Click(f, "ChtEnterCmd")
        Assert.Equal("2024|3|9||2|이대리|다라마트|4,000|0|0", Rows(f)(1))
        Dim s As String = Print(f, 0)
        Assert.Contains("    주문전표조회", s)
        Assert.Contains("20240309      2P 이대리   다라마트      " & vbCrLf & "          4,000          0             0", s)
        Assert.Contains("* 출력완료 !", Messages)
    End Sub

    <Fact>
    Public Sub J18_CarSlipsListOpenAndPrint()
        Seed()
        Dim f As Form = Open("MnuCarClst")
        Click(f, "ChtEnterCmd")
        ' Only the car slips are listed: 상차 on 3/7 and 하차 on 3/9. The transfer and the 파손 slip are
        ' absent.
        Assert.Equal({"2024|3|7|상차|1|김사원||본창고|？|1", "2024|3|9|하차|2|김사원||본창고|？|1"}, Rows(f))
        Click(f, "ChtViewCmd")
        Assert.Equal(1, GiRunCarChit)
        GxFrmCarChit.Close()
        Dim s As String = Print(f, 0)
        Assert.Contains("20240307      1P 김사원                 " & vbCrLf & "           상차  본창고", s)
        ' Form 1 prints the vehicle statement of grid row 0, the 3/7 상차 slip of 5 사과.
        s = Print(f, 1, 0)
        Assert.Contains("     차량명세표" & vbCrLf & " " & vbCrLf & "2024.03.07 000001P 담당자:김사원", s)
        Assert.Contains("구    분: 상차" & vbCrLf & "창    고: 본창고", s)
        Assert.Contains("사과                       8801234567893" & vbCrLf & "      5       0          0(   /   5)  10", s)
        Assert.Equal({"* 인쇄를 할까요 ?", "* 출력완료 !"}, Messages)
    End Sub

    <Fact>
    Public Sub J19_OtherSlipsListByKindOpenAndPrint()
        Seed()
        ' ChtSetIO2Opt restricts the list to transfers, which leaves only the 3/8 slip between
        ' warehouses 401 and 402.
        Dim f As Form = Open("MnuExtClst", "ChtSetIO2Opt")
        Click(f, "ChtEnterCmd")
        Assert.Equal({"2024|3|8|발생|1|김사원||본창고|제2창고|？"}, Rows(f))
        Click(f, "ChtViewCmd")
        Assert.Equal(1, GiRunExtChit)
        GxFrmExtChit.Close()
        Dim s As String = Print(f, 0)
        Assert.Contains("    이관전표조회", s)
        Assert.Contains("           발생  본창고   제2창고", s)
        s = Print(f, 1, 0)
        Assert.Contains("입고창고: 제2창고", s)
        Assert.Contains("* 출력완료 !", Messages)
    End Sub

    ' J20-J23: the goods of the period's slips of one kind, totalled per product, and the printed list.
    <Theory>
    <InlineData("MnuMipGlst", "", "1|사과||", "    매입상품집계", "     10     700      7,000(  1/    )  10")>
    <InlineData("MnuMchGlst", "", "2|배||", "    매출상품집계", "      3   2,000      6,000(   /   3)   5")>
    <InlineData("MnuCarGlst", "", "1|사과||", "    차량상품집계", "       5(   /   5)       2(   /   2)  10")>
    <InlineData("MnuExtGlst", "ChtSetIO2Opt", "2|배||", "    이관상품집계", "       2(   /   2)       0(   /    )   5")>
    Public Sub J20to23_GoodsTotalsAndPrint(ByVal sMenu As String, ByVal sOpt As String, ByVal sGoods As String, ByVal sTitle As String, ByVal sLine As String)
        Seed()
        Dim f As Form = Open(sMenu, sOpt)
        Click(f, "ChtEnterCmd")
        Dim sRows() As String = Rows(f)
        ' Each kind gives exactly a totals row and one product row.
        Assert.Equal(2, sRows.Length)
        Assert.StartsWith("0|*[합  계]*", sRows(0))
        Assert.StartsWith(sGoods, sRows(1))
        Dim s As String = Print(f, 0)
        Assert.Contains(sTitle, s)
        Assert.Contains(sLine, s)
        Assert.Contains("* 출력완료 !", Messages)
    End Sub

    ' 출력 of 매입상품집계 is logged on the work date.
    <Fact>
    Public Sub J20_PurchaseGoodsTotalsPrintIsLoggedOnTheWorkDate()
        Seed()
        Dim f As Form = Open("MnuMipGlst")
        Click(f, "ChtEnterCmd")
        Print(f, 0)
        ' GAdoCmd is shared, so parameters left by the screen's own commands are cleared before
        ' this plain query.
        GAdoCmd.Parameters.Clear()
        GAdoCmd.CommandText = " Select ClgYear, ClgMon, ClgDay From ChtLogs Where ClgIO=90 "
        Dim oRd As System.Data.SqlServerCe.SqlCeDataReader = GAdoCmd.ExecuteReader()
        Assert.True(oRd.Read())
        Dim s As String = oRd.GetValue(0).ToString() & "/" & oRd.GetValue(1).ToString() & "/" & oRd.GetValue(2).ToString()
        oRd.Close()
        ' The log row carries the work date GiYear/GiMon/GiDay, not a date from the March period
        ' that was queried.
        Assert.Equal(GiYear & "/" & GiMon & "/" & GiDay, s)
    End Sub

    <Fact>
    Public Sub J24_PurchaseDailyFiguresMonthlyAndPrint()
        Seed()
        Dim f As Form = Open("MnuMipIlbo")
        Key(f, "ChtTrsNoCmd", "1")
        Click(f, "ChtEnterCmd")
        ' Partner 1 shows 7,000 bought and 2,000 paid on Tuesday 3/5, which leaves a 5,000
        ' balance.
        Assert.Equal({"0|0|0|合計|7,000|0|2,000|5,000|0|0", "2024|3|5|화|7,000|0|2,000|5,000|5,000|0"}, Rows(f))
        Dim s As String = Print(f, 0)
        Assert.Contains("[매입처]      1:가나상회", s)
        Assert.Contains("20240305            7,000          5,000" & vbCrLf & "         0          2,000          5,000", s)
        Assert.Contains("현잔액         5,000", s)
        Assert.Contains("* 출력완료 !", Messages)
        Click(f, "ChtEditCmd")
        Ctl(Of CheckBox)(f, "SetMonViewChk").Checked = True
        Click(f, "ChtEnterCmd")
        ' With the month view on, the same figures come as one 月計 row with day 0.
        Assert.Equal("2024|3|0|月計|7,000|0|2,000|5,000|5,000|0", Rows(f)(1))
    End Sub

    <Fact>
    Public Sub J25_SalesDailyFiguresAndPrint()
        Seed()
        Dim f As Form = Open("MnuMchIlbo")
        Key(f, "ChtTrsNoCmd", "2")
        Click(f, "ChtEnterCmd")
        ' Partner 2 shows 6,000 sold and 4,000 received on Wednesday 3/6, which leaves 2,000.
        Assert.Equal({"0|0|0|合計|6,000|0|4,000|2,000|0|0", "2024|3|6|수|6,000|0|4,000|2,000|2,000|0"}, Rows(f))
        Dim s As String = Print(f, 0)
        Assert.Contains("[매출처]      2:다라마트", s)
        Assert.Contains("20240306            6,000          2,000" & vbCrLf & "         0          4,000          2,000", s)
        Assert.Contains("* 출력완료 !", Messages)
    End Sub

    ' Daily figures of every partner print only for a user whose Manage row carries 결재 (MngKyolje 1).
    <Fact>
    Public Sub DailyFiguresOfAllPartnersNeedKyolje()
        Seed()
        Dim f As Form = Open("MnuMchIlbo")
        Click(f, "ChtEnterCmd")
        ' Without 결재 no file is written, so Print returns "" and the only message is the refusal.
        Assert.Equal("", Print(f, 0))
        Assert.Equal({"결재권한없음(출력불가)!"}, Messages)
        ' Setting MngKyolje on the pda03002 row lets the same print go through.
        Sql("Update Manage Set MngKyolje='1' Where MngMnuID='pda03002'")
        Assert.Contains("    매출일별조회", Print(f, 0))
    End Sub
End Class
