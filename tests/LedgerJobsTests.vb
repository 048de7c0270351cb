Imports 유비무환forPDA

' 집계/원장 화면 (J26-J32, J46-J51): a purchase on 3/5 from 마바농산 (매입처, 담당 김사원) and a sale on 3/7
' to 다라마트 (담당 이대리), with the month ledgers a saved slip posts and the month's day-0 carry rows.
Public Class LedgerJobsTests
    ''' <summary>
    ''' Seed builds one purchase and one sale. The purchase is 10 x 1,100 = 11,000, less a 1,000
    ''' discount and 4,000 paid, leaving 6,000 owed. The sale is 3 x 2,000 = 6,000, less 1,000
    ''' collected, leaving 5,000 due. The carry rows give opening balances: 5,000 to the supplier,
    ''' 3,000 from the customer, 700 for staff 101 and 5 units of goods 301. Messages is cleared
    ''' last, so each test sees only its own messages.
    ''' </summary>
    Private Sub Seed()
        SeededHandheld()
        ' The work date is set mid-month, after both slip days, so a month-to-date query covers
        ' the purchase on day 5 and the sale on day 7.
        Forms.mdiMain.DateTimePicker1.Value = New Date(2026, 3, 15)
        ' Supplier key 203 has number 3, which Pick(…, "3") later types. Its TcdPsnKey 101 ties it
        ' to the staff member whose balances J46 checks.
        Row("TrsCode", "TcdKey", 203, "TcdIO", 0, "TcdNo", 3, "TcdName", "마바농산", "TcdPsnKey", 101)
        ' Day-0 rows (TmsDay 0) hold the month's carry. The screens show them as 이전잔액 and as the
        ' 合計 row's balance.
        Row("TrsMast", "TmsYear", 2026, "TmsMon", 3, "TmsTrsKey", 203, "TmsDay", 0, "TmsDate", "20260300", "TmsMiMiji", 5000)
        Row("TrsMast", "TmsYear", 2026, "TmsMon", 3, "TmsTrsKey", 202, "TmsDay", 0, "TmsDate", "20260300", "TmsMcMisu", 3000)
        Row("PsnMast", "PmsYear", 2026, "PmsMon", 3, "PmsPsnKey", 101, "PmsDay", 0, "PmsDate", "20260300", "PmsMiMiji", 700)
        Row("GdsMast", "GmsYear", 2026, "GmsMon", 3, "GmsDay", 0, "GmsDate", "20260300", "GmsGdsKey", 301, "GmsMiSu", 5, "GmsMiHab", 5500)
        ' 매입 3/5: 사과 10 x 1,100, 할인 1,000, 지급 4,000
        Row("MipChit", "MctYear", 2026, "MctMon", 3, "MctDay", 5, "MctDate", "20260305", "MctIO", 1, "MctChtNo", 1, "MctPsnKey", 101, "MctTrsKey", 203, "MctBankKey", 401,
            "MctHab", 11000, "MctGum", 10000, "MctBuga", 1000, "MctDc", 1000, "MctJikup", 4000, "MctMiji", 6000, "MctSss1", 1)
        ' The line's 10 x 1,100 gives McgHab 11,000, which splits into 10,000 McgGum and 1,000
        ' McgBuga, matching the slip header above.
        Row("MipGods", "McgYear", 2026, "McgMon", 3, "McgDay", 5, "McgDate", "20260305", "McgIO", 1, "McgChtNo", 1, "McgSeq", 1, "McgGdsKey", 301,
            "McgSu", 10, "McgDanga", 1100, "McgGDanga", 1000, "McgHab", 11000, "McgGum", 10000, "McgBuga", 1000)
        Row("TrsMast", "TmsYear", 2026, "TmsMon", 3, "TmsTrsKey", 203, "TmsDay", 5, "TmsDate", "20260305", "TmsMeip", 11000, "TmsMiGum", 10000, "TmsMiBuga", 1000, "TmsMiDc", 1000, "TmsMiJikup", 4000, "TmsMiMiji", 6000)
        Row("PsnMast", "PmsYear", 2026, "PmsMon", 3, "PmsPsnKey", 101, "PmsDay", 5, "PmsDate", "20260305", "PmsMeip", 11000, "PmsMiGum", 10000, "PmsMiBuga", 1000, "PmsMiDc", 1000, "PmsMiJikup", 4000, "PmsMiMiji", 6000)
        Row("PtsList", "PtlYear", 2026, "PtlMon", 3, "PtlSel", 1, "PtlIO", 1, "PtlPtsKey", 101, "PtlDay", 5, "PtlDate", "20260305", "PtlMech", 11000, "PtlDc", 1000, "PtlPanme", 10000, "PtlSugum", 4000, "PtlMnyPan", 4000, "PtlOisPan", 6000)
        Row("GdsMast", "GmsYear", 2026, "GmsMon", 3, "GmsDay", 5, "GmsDate", "20260305", "GmsGdsKey", 301, "GmsMiSu", 10, "GmsMiHab", 11000, "GmsMiGum", 10000, "GmsMiBuga", 1000)
        ' 매출 3/7: 사과 3 x 2,000, 수금 1,000, 이익 2,700
        Row("MipChit", "MctYear", 2026, "MctMon", 3, "MctDay", 7, "MctDate", "20260307", "MctIO", 2, "MctChtNo", 1, "MctPsnKey", 102, "MctTrsKey", 202, "MctBankKey", 401,
            "MctHab", 6000, "MctGum", 6000, "MctJikup", 1000, "MctMiji", 5000, "MctIik", 2700, "MctSss1", 1)
        ' McgIik 2,700 is the profit that J29 turns into the rates 45.00 and 81.81.
        Row("MipGods", "McgYear", 2026, "McgMon", 3, "McgDay", 7, "McgDate", "20260307", "McgIO", 2, "McgChtNo", 1, "McgSeq", 1, "McgGdsKey", 301,
            "McgSu", 3, "McgDanga", 2000, "McgGDanga", 2000, "McgHab", 6000, "McgGum", 6000, "McgIik", 2700)
        Row("TrsMast", "TmsYear", 2026, "TmsMon", 3, "TmsTrsKey", 202, "TmsDay", 7, "TmsDate", "20260307", "TmsMech", 6000, "TmsMcGum", 6000, "TmsMcSugum", 1000, "TmsMcMisu", 5000, "TmsMcIik", 2700)
        Row("PsnMast", "PmsYear", 2026, "PmsMon", 3, "PmsPsnKey", 102, "PmsDay", 7, "PmsDate", "20260307", "PmsMech", 6000, "PmsMcGum", 6000, "PmsMcSugum", 1000, "PmsMcMisu", 5000, "PmsMcIik", 2700)
        Row("PtsList", "PtlYear", 2026, "PtlMon", 3, "PtlSel", 1, "PtlIO", 2, "PtlPtsKey", 102, "PtlDay", 7, "PtlDate", "20260307", "PtlMech", 6000, "PtlPanme", 6000, "PtlSugum", 1000, "PtlMnyPan", 1000, "PtlOisPan", 5000)
        Row("GdsMast", "GmsYear", 2026, "GmsMon", 3, "GmsDay", 7, "GmsDate", "20260307", "GmsGdsKey", 301, "GmsMcSu", 3, "GmsMcHab", 6000, "GmsMcGum", 6000, "GmsMcIik", 2700)
        ' Cleared so that seeding leaves no entries in Messages for the tests' assertions to trip
        ' over.
        Messages.Clear()
    End Sub

    ' Opens the screen's condition panel and picks a number through the keyboard of the given button.
    ' The keyboard is one form shown again: the fixture's timer must tick once between two dialogs
    ' (it forgets a dialog only once it sees it closed), or the second one is never answered.
    Private Sub Pick(ByVal f As Form, ByVal sCmd As String, ByVal sNo As String)
        ' ChtEditCmd is clicked only while ChtSetsFme is hidden, so two Picks in a row reuse the
        ' open panel. Find(...)(0) throws if the form has no control of that name.
        If Not f.Controls.Find("ChtSetsFme", True)(0).Visible Then CType(f.Controls.Find("ChtEditCmd", True)(0), Button).PerformClick()
        ' The typed answer is queued before the click, so the keyboard dialog the button opens
        ' finds it waiting.
        Answers.Enqueue(Typed(sNo)) : Run(Sub() CType(f.Controls.Find(sCmd, True)(0), Button).PerformClick())
    End Sub

    Private Function Col(ByVal f As Form, ByVal sCol As String) As String()
        ' Values come back as the grid's formatted text (such as "5,000" or "45.00"), so
        ' assertions compare strings.
        Return Grid(f).Cast(Of DataRowView).Select(Function(r) r(sCol).ToString()).ToArray()
    End Function

    <Fact>
    Public Sub J26_SupplierBalancesKeepTheOptionAndOpenTheLedger()
        Seed()
        Run(Sub() Forms.mdiMain.MnuMipMiji.PerformClick())
        Dim f As MipMijiFrm = CType(GxFrmMipMiji, MipMijiFrm)
        f.ChtPtsSel1Opt.Checked = True
        Run(Sub() f.ChtEnterCmd.PerformClick())
        ' Row 0 is always the total row; the partner rows follow.
        Assert.Equal({"*[합  계]*", "마바농산"}, Col(f, "거래처명"))
        Assert.Equal({"5,000", "5,000"}, Col(f, "이전잔액"))
        ' 현재잔액 is the 5,000 carry plus the 6,000 still owed on the purchase.
        Assert.Equal({"11,000", "11,000"}, Col(f, "현재잔액"))
        ' 매입처만 is kept for the next time.
        Run(Sub() Forms.mdiMain.MnuMipMiji.PerformClick())
        f = CType(GxFrmMipMiji, MipMijiFrm)
        Assert.True(f.ChtPtsSel1Opt.Checked)
        Run(Sub() f.ChtEnterCmd.PerformClick())
        ' Row 1, column 0 selects the partner row rather than the total row, so ChtView2Cmd opens
        ' that partner's ledger.
        f.DataGrid1.CurrentCell = New DataGridCell(1, 0)
        Run(Sub() f.ChtView2Cmd.PerformClick())
        Dim w As MipWnjgFrm = CType(GxFrmMipWnjg, MipWnjgFrm)
        Assert.Equal("마바농산", w.ChtTrsNameTxt.Text)
        ' The ledger's total row carries 5,000, and the day-5 purchase row runs it up to 11,000.
        Assert.Equal({"5,000", "11,000"}, Col(w, "현재잔액"))
    End Sub

    <Fact>
    Public Sub J27_CustomerBalancesOpenTheLedger()
        Seed()
        Run(Sub() Forms.mdiMain.MnuMchMisu.PerformClick())
        Dim f As MchMisuFrm = CType(GxFrmMchMisu, MchMisuFrm)
        f.ChtPtsSel1Opt.Checked = True
        Run(Sub() f.ChtEnterCmd.PerformClick())
        Assert.Equal({"*[합  계]*", "다라마트"}, Col(f, "거래처명"))
        Assert.Equal({"3,000", "3,000"}, Col(f, "이전잔액"))
        ' 3,000 carried plus 5,000 not yet collected gives 8,000.
        Assert.Equal({"8,000", "8,000"}, Col(f, "현재잔액"))
        f.DataGrid1.CurrentCell = New DataGridCell(1, 0)
        Run(Sub() f.ChtView2Cmd.PerformClick())
        Dim w As MchWnjgFrm = CType(GxFrmMchWnjg, MchWnjgFrm)
        Assert.Equal("다라마트", w.ChtTrsNameTxt.Text)
        Assert.Equal({"3,000", "8,000"}, Col(w, "현재잔액"))
    End Sub

    <Fact>
    Public Sub J28_SupplierLedgerAsksForAPartnerThenRunsAndPrints()
        Seed()
        Run(Sub() Forms.mdiMain.MnuMipWnjg.PerformClick())
        Dim f As MipWnjgFrm = CType(GxFrmMipWnjg, MipWnjgFrm)
        Run(Sub() f.ChtEnterCmd.PerformClick())
        ' With no partner chosen, 조회 only reports the message, and the grid is not filled.
        Assert.Equal({"* [구분] 매입처를 선택하세요 !"}, Messages)
        Pick(f, "ChtTrsNoCmd", "3")
        Run(Sub() f.ChtEnterCmd.PerformClick())
        ' The total row comes first, then one row for the single purchase slip.
        Assert.Equal({"合計", "매입"}, Col(f, "구분"))
        Assert.Equal({"5,000", "11,000"}, Col(f, "현재잔액"))
        Dim sPrn As String = Printed(f)
        Assert.Contains("매입처원장", sPrn)
        ' The printed balance is right-aligned in a fixed width, so the number of blanks before
        ' 11,000 is part of the check.
        Assert.Contains("현잔액        11,000", sPrn)
        Assert.Equal("* 출력완료 !", Messages.Last())
    End Sub

    <Fact>
    Public Sub J29_CustomerLedgerRunsAndPrints()
        Seed()
        Run(Sub() Forms.mdiMain.MnuMchWnjg.PerformClick())
        Dim f As MchWnjgFrm = CType(GxFrmMchWnjg, MchWnjgFrm)
        Run(Sub() f.ChtEnterCmd.PerformClick())
        Assert.Equal({"* [구분] 매출처를 선택하세요 !"}, Messages)
        Pick(f, "ChtTrsNoCmd", "2")
        Run(Sub() f.ChtEnterCmd.PerformClick())
        Assert.Equal({"合計", "매출"}, Col(f, "구분"))
        Assert.Equal({"3,000", "8,000"}, Col(f, "현재잔액"))
        ' 매익율 is profit over sales: 2,700 / 6,000 = 0.45, shown as 45.00.
        Assert.Equal({"45.00", "45.00"}, Col(f, "매익율o"))
        ' 이익율 is profit over cost: 2,700 / (6,000 − 2,700) = 0.81818…, shown as 81.81, so the
        ' value is cut off, not rounded to 81.82.
        Assert.Equal({"81.81", "81.81"}, Col(f, "이익율o"))
        Dim sPrn As String = Printed(f)
        Assert.Contains("매출처원장", sPrn)
        Assert.Contains("현잔액         8,000", sPrn)
        Assert.Equal("* 출력완료 !", Messages.Last())
    End Sub

    ' The carry is everything before the start day: from the 6th the purchase of the 5th is in it.
    <Fact>
    Public Sub LedgerFromMidMonthCarriesTheEarlierDays()
        Seed()
        Run(Sub() Forms.mdiMain.MnuMipWnjg.PerformClick())
        Dim f As MipWnjgFrm = CType(GxFrmMipWnjg, MipWnjgFrm)
        Pick(f, "ChtTrsNoCmd", "3")
        ' Starting on day 6 folds the day-5 purchase into the carry: 5,000 + 6,000 = 11,000.
        f.DateTimePicker1.Value = New Date(2026, 3, 6)
        Run(Sub() f.ChtEnterCmd.PerformClick())
        ' One row is left, the carry itself, because the supplier has no slip from day 6 on.
        Assert.Equal({"11,000"}, Col(f, "현재잔액"))
    End Sub

    <Fact>
    Public Sub J30_GoodsSeekListsSlipLinesAndOpensTheSlip()
        Seed()
        Run(Sub() Forms.mdiMain.MnuGdsSeek.PerformClick())
        Dim f As GdsSeekFrm = CType(GxFrmGdsSeek, GdsSeekFrm)
        f.DateTimePicker1.Value = New Date(2026, 3, 1)
        f.ChtOdr1Opt.Checked = True
        Run(Sub() f.ChtEnterCmd.PerformClick())
        Assert.Equal({"매입", "매출"}, Col(f, "종류"))
        Assert.Equal({"마바농산", "다라마트"}, Col(f, "거래처명"))
        ' Quantities of both slip lines: 10 bought and 3 sold.
        Assert.Equal({"10.00", "3.00"}, Col(f, "수량"))
        f.DataGrid1.CurrentCell = New DataGridCell(1, 0)
        Run(Sub() f.ChtView2Cmd.PerformClick())
        ' Opening a sale line sets GiRunMchChit, so the sale slip screen is running.
        Assert.Equal(1, GiRunMchChit)
    End Sub

    <Fact>
    Public Sub GoodsSeekWithoutLinesDoesNotKeepTheLastTotals()
        Seed()
        Run(Sub() Forms.mdiMain.MnuGdsSeek.PerformClick())
        Dim f As GdsSeekFrm = CType(GxFrmGdsSeek, GdsSeekFrm)
        f.DateTimePicker1.Value = New Date(2026, 3, 1)
        Run(Sub() f.ChtEnterCmd.PerformClick())
        ' 13.00 is the 10 + 3 of both lines; 3.00 matches the sold line's 3.
        Assert.Equal({"13.00", "3.00"}, {f.ChtTotGum1Lbl.Text, f.ChtTotGum3Lbl.Text})
        f.DateTimePicker1.Value = New Date(2026, 3, 8)      ' no slip line after the 7th
        Run(Sub() f.ChtEnterCmd.PerformClick())
        Assert.Equal(0, Grid(f).Count)
        ' With no rows, the total labels are reset to 0.00 rather than left at 13.00 and 3.00.
        Assert.Equal({"0.00", "0.00"}, {f.ChtTotGum1Lbl.Text, f.ChtTotGum3Lbl.Text})
    End Sub

    <Fact>
    Public Sub J31_GoodsDailyRunsStockOnFromTheCarry()
        Seed()
        Run(Sub() Forms.mdiMain.MnuGdsIlbo.PerformClick())
        Dim f As GdsIlboFrm = CType(GxFrmGdsIlbo, GdsIlboFrm)
        f.DateTimePicker1.Value = New Date(2026, 3, 1)
        ' Typing goods number 1 fills the name, showing that goods 301 was found.
        Pick(f, "ChtGdsNo2Cmd", "1")
        Assert.Equal("사과", f.ChtGdsNameTxt.Text)
        Run(Sub() f.ChtEnterCmd.PerformClick())
        Assert.Equal({"合計", "목", "토"}, Col(f, "요일"))
        ' Stock runs from the carry: 5, then 5 + 10 = 15 after day 5, then 15 − 3 = 12 after day
        ' 7.
        Assert.Equal({"5.00", "15", "12"}, Col(f, "현재수량"))
        f.SetMonViewChk.Checked = True
        Run(Sub() f.ChtEnterCmd.PerformClick())
        ' SetMonViewChk folds the days into one 月計 row that holds the month's closing stock, 12.
        Assert.Equal({"合計", "月計"}, Col(f, "요일"))
        Assert.Equal({"5.00", "12"}, Col(f, "현재수량"))
    End Sub

    <Fact>
    Public Sub J32_GoodsInOutNeedsAProductThenRunsStockPerLine()
        Seed()
        Run(Sub() Forms.mdiMain.MnuGdsMimc.PerformClick())
        Dim f As GdsMimcFrm = CType(GxFrmGdsMimc, GdsMimcFrm)
        f.DateTimePicker1.Value = New Date(2026, 3, 1)
        Run(Sub() f.ChtEnterCmd.PerformClick())
        ' Without a product, 조회 leaves the grid unbound.
        Assert.Null(f.DataGrid1.DataSource)
        Pick(f, "ChtGdsNo2Cmd", "1")
        Run(Sub() f.ChtEnterCmd.PerformClick())
        Assert.Equal({"合計", "매입", "매출"}, Col(f, "구분"))
        Assert.Equal({"5.00", "15.00", "12.00"}, Col(f, "현재수량"))
        ' ChtTotGum7Lbl shows the closing stock, the same 12 as the last row.
        Assert.Equal("12.00", f.ChtTotGum7Lbl.Text)
    End Sub

    <Fact>
    Public Sub J46_StaffPurchasesPerStaff()
        Seed()
        Run(Sub() Forms.mdiMain.MnuPsnMeip.PerformClick())
        Dim f As PsnMeipFrm = CType(GxFrmPsnMeip, PsnMeipFrm)
        f.DateTimePicker1.Value = New Date(2026, 3, 1)
        f.ChtPtsSel1Opt.Checked = True
        Run(Sub() f.ChtEnterCmd.PerformClick())
        Assert.Equal({"*[합  계]*", "김사원", "이대리"}, Col(f, "사원명"))
        ' Staff 101's 700 carry plus the 6,000 owed on the purchase gives 6,700. Staff 102 has no
        ' purchase, so shows 0.
        Assert.Equal({"6,700", "6,700", "0"}, Col(f, "현재잔액"))
        Assert.Equal({"6,000", "6,000", "0"}, Col(f, "외상매입p"))
    End Sub

    <Fact>
    Public Sub J47_StaffSalesPerStaff()
        Seed()
        Run(Sub() Forms.mdiMain.MnuPsnMech.PerformClick())
        Dim f As PsnMechFrm = CType(GxFrmPsnMech, PsnMechFrm)
        f.DateTimePicker1.Value = New Date(2026, 3, 1)
        f.ChtPtsSel1Opt.Checked = True
        Run(Sub() f.ChtEnterCmd.PerformClick())
        Assert.Equal({"*[합  계]*", "김사원", "이대리"}, Col(f, "사원명"))
        ' Only staff 102's sale leaves a balance, the 5,000 not collected. Staff 101 shows 0.
        Assert.Equal({"5,000", "0", "5,000"}, Col(f, "현재잔액"))
        Assert.Equal({"5,000", "0", "5,000"}, Col(f, "외상매출p"))
    End Sub

    <Fact>
    Public Sub J48_DailyPurchasesAndSalesRollBothBalances()
        Seed()
        Run(Sub() Forms.mdiMain.MnuMicIlbo.PerformClick())
        Dim f As MicIlboFrm = CType(GxFrmMicIlbo, MicIlboFrm)
        f.DateTimePicker1.Value = New Date(2026, 3, 1)
        f.ChtPtsSel1Opt.Checked = True
        Run(Sub() f.ChtEnterCmd.PerformClick())
        Assert.Equal({"合計", "목", "토"}, Col(f, "요일"))
        ' Payables start at the 700 carry and rise by 6,000 on day 5. They stay at 6,700 on day 7,
        ' which has no purchase.
        Assert.Equal({"700", "6,700", "6,700"}, Col(f, "현재미지급"))
        ' Receivables stay at 0 until the day-7 sale leaves 5,000 due.
        Assert.Equal({"0", "0", "5,000"}, Col(f, "현재미수금"))
    End Sub

    ' J49-J51 전표 상세: the screens open and take a staff and a partner (their queries are empty).
    <Theory>
    <InlineData(0, "MigListFrm")>
    <InlineData(1, "McgListFrm")>
    <InlineData(2, "ExgListFrm")>
    Public Sub J49_J51_SlipDetailsTakeStaffAndPartner(ByVal iMenu As Integer, ByVal sForm As String)
        Seed()
        ' iMenu picks the menu item matching the form name in the same InlineData.
        Dim m As MenuItem = {Forms.mdiMain.MnuMigList, Forms.mdiMain.MnuMcgList, Forms.mdiMain.MnuExgList}(iMenu)
        Run(Sub() m.PerformClick())
        ' The form is found by its type name among the open forms; First throws if the menu did
        ' not open it.
        Dim f As Form = Application.OpenForms.Cast(Of Form).First(Function(o) o.GetType().Name = sForm)
        Pick(f, "ChtPsnNoCmd", "1")
        ' Two dialogs in a row, which works only because of the timer tick Pick's note describes.
        Pick(f, "ChtTrsNoCmd", "3")
        Run(Sub() CType(f.Controls.Find("ChtEnterCmd", True)(0), Button).PerformClick())
        Assert.Equal("김사원", f.Controls.Find("ChtPsnNameTxt", True)(0).Text)
        Assert.Equal("마바농산", f.Controls.Find("ChtTrsNameTxt", True)(0).Text)
        ' Taking both numbers and running 조회 shows no message at all.
        Assert.Empty(Messages)
    End Sub
End Class
