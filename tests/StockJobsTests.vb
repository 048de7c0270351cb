Imports 유비무환forPDA

' 재고 (J33-J42), 자료 삭제 (J45), 재고 이월 / 이월 확인 (J56, J57): the ledgers are seeded as a saved slip
' leaves them (one row per key and day, GxxDate yyyymmdd) and as the carry leaves them (day 0, yyyymm00).
Public Class StockJobsTests
    ' kim logged on to a seeded handheld, no message yet.
    Private Sub Seeded()
        SeededHandheld()
        ' Clearing here means a later Assert.Empty(Messages) sees only the messages raised by the
        ' test's own actions.
        Messages.Clear()
    End Sub

    ' Opens a screen from its menu and returns it from its GxFrm global.
    Private Function Open(ByVal oMenu As MenuItem, ByVal fGet As Func(Of Form)) As Form
        ' fGet is a lambda so that the global is read after the click has set it, not before.
        Run(Sub() oMenu.PerformClick())
        Return fGet()
    End Function

    ' The 조회 range of a list screen, then 조회.
    Private Sub Query(ByVal f As Form, ByVal dSt As Date, ByVal dEd As Date)
        CType(f.Controls.Find("DateTimePicker1", True)(0), DateTimePicker).Value = dSt
        CType(f.Controls.Find("DateTimePicker2", True)(0), DateTimePicker).Value = dEd
        Run(Sub() CType(f.Controls.Find("ChtEnterCmd", True)(0), Button).PerformClick())
    End Sub

    ' Presses a * button and types the text on the keyboard it opens, then 확인.
    Private Sub Type(ByVal s As String, ByVal b As Button)
        ' The answer has to be queued before the click, because the keyboard opens during the
        ' click and takes it from the queue.
        Answers.Enqueue(Typed(s))
        Run(Sub() b.PerformClick())
    End Sub

    ' 일별 of the grid row whose first column holds s.
    Private Sub Daily(ByVal f As Form, ByVal s As String)
        Dim g As DataGrid = CType(f.Controls.Find("DataGrid1", True)(0), DataGrid)
        ' The row index is the position of the matching row in the grid's list, and the column
        ' index is 0.
        g.CurrentCell = New DataGridCell(Grid(f).Cast(Of DataRowView).ToList().IndexOf(Line(f, s)), 0)
        Run(Sub() CType(f.Controls.Find("ChtView2Cmd", True)(0), Button).PerformClick())
    End Sub

    ' The rows of a query on the handheld database, each as its values joined by "|".
    Private Function Rows(ByVal sSql As String) As List(Of String)
        Dim l As New List(Of String)
        GAdoCmd.Parameters.Clear()
        GAdoCmd.CommandText = sSql
        Dim r As System.Data.SqlServerCe.SqlCeDataReader = GAdoCmd.ExecuteReader()
        While r.Read()
            ' Each value goes through ToString, Val and CStr, so 12.00 prints as 12, 20250100
            ' stays 20250100, and a null (empty text) prints as 0.
            l.Add(String.Join("|", Enumerable.Range(0, r.FieldCount).Select(Function(i) CStr(Val(r.GetValue(i).ToString)))))
        End While
        ' The reader is closed before returning so that the shared command can run the next
        ' statement.
        r.Close()
        Return l
    End Function

    ' The grid row whose first column holds s, as shown.
    Private Function Line(ByVal f As Form, ByVal s As String) As DataRowView
        ' Trim allows for padded text in the first column. First throws when no row matches, which
        ' fails the test.
        Return Grid(f).Cast(Of DataRowView).First(Function(r) Trim(r(0).ToString) = s)
    End Function

    <Fact>
    Public Sub GdsJegoShowsOpeningInOutAndCurrentPerProduct()
        Seeded()
        ' The day-0 row holds the month's opening of 50 for product 301.
        Row("GdsMast", "GmsYear", 2024, "GmsMon", 3, "GmsDay", 0, "GmsDate", "20240300", "GmsGdsKey", 301, "GmsMiSu", 50)
        Row("GdsMast", "GmsYear", 2024, "GmsMon", 3, "GmsDay", 5, "GmsDate", "20240305", "GmsGdsKey", 301, "GmsMiSu", 10, "GmsMiHab", 7000, "GmsMcSu", 2)
        Row("GdsMast", "GmsYear", 2024, "GmsMon", 3, "GmsDay", 12, "GmsDate", "20240312", "GmsGdsKey", 301, "GmsMiSu", 20, "GmsMiHab", 14000, "GmsMcSu", 8, "GmsMcHab", 8000, "GmsMcIik", 2400)
        ' This April row lies outside the queried range and must not be counted.
        Row("GdsMast", "GmsYear", 2024, "GmsMon", 4, "GmsDay", 1, "GmsDate", "20240401", "GmsGdsKey", 301, "GmsMcSu", 99)
        Row("GdsMast", "GmsYear", 2024, "GmsMon", 3, "GmsDay", 20, "GmsDate", "20240320", "GmsGdsKey", 302, "GmsMcSu", 3, "GmsMcHab", 6000)
        Dim f As GdsJegoFrm = CType(Open(Forms.mdiMain.MnuGdsJego, Function() GxFrmGdsJego), GdsJegoFrm)
        Query(f, #3/10/2024#, #3/31/2024#)
        Assert.Empty(Messages)
        Dim r = Line(f, "1")
        ' The opening at 3/10 is 50 + 10 − 2 = 58 from the rows before the range. Inside the
        ' range, 20 comes in and 8 goes out, giving 70. The amounts are those quantities times
        ' 1,000.
        Assert.Equal({"사과", "58", "20", "8", "70", "1,000", "58,000", "14,000", "8,000", "70,000"},
                     {r(1), r(3), r(4), r(5), r(6), r(10), r(11), r(12), r(13), r(14)})
        ' Product 302 has no opening, so 3 out leaves −3.
        Assert.Equal("-3", Line(f, "2")(6))
        ' Row 0 is the total row: 67 = 70 + (−3).
        Assert.Equal({"*[합  계]*", "67", "64,000"}, {Grid(f)(0)(1), Grid(f)(0)(6), Grid(f)(0)(14)})
        ' 일별: the day-by-day screen of the chosen product and range.
        Daily(f, "1")
        Dim d As GdsDjgoFrm = CType(GxFrmGdsDjgo, GdsDjgoFrm)
        Assert.Equal("사과", d.ChtGdsNameTxt.Text)
        Assert.Equal(1, Grid(d).Count)
        ' The range holds only the 12th: 20 in and 8 out, taking the opening of 58 to 70.
        Assert.Equal({"12", "20.00", "8.00", "70.00"}, {CStr(Grid(d)(0)(2)), Grid(d)(0)(4), Grid(d)(0)(5), Grid(d)(0)(6)})
        Assert.Equal("58.00", d.ChtTotGum1Lbl.Text)
    End Sub

    <Fact>
    Public Sub GdsJegoConditionAndDiscontinuedProducts()
        Seeded()
        ' Marks product 302, which the default condition then leaves out of the grid.
        Sql(" Update GdsCode Set GcdPsel1=1 Where GcdKey=302 ")
        Row("GdsMast", "GmsYear", 2024, "GmsMon", 3, "GmsDay", 5, "GmsDate", "20240305", "GmsGdsKey", 301, "GmsMiSu", 10)
        Row("GdsMast", "GmsYear", 2024, "GmsMon", 3, "GmsDay", 5, "GmsDate", "20240305", "GmsGdsKey", 302, "GmsMiSu", 4)
        Dim f As GdsJegoFrm = CType(Open(Forms.mdiMain.MnuGdsJego, Function() GxFrmGdsJego), GdsJegoFrm)
        Query(f, #3/1/2024#, #3/31/2024#)
        ' Row 0 is the total, and only product 1 is listed.
        Assert.Equal({"0", "1"}, Grid(f).Cast(Of DataRowView).Select(Function(r) CStr(r(0))))
        f.SetGdsNormChk.Checked = False
        ' The action runs on the selection screen when it opens, typing 배 and confirming it.
        Answers.Enqueue(New Action(Of Form)(Sub(s)
                                                 CType(s, GdsSeltFrm).SetGdsNameTxt.Text = "배"
                                                 CType(s, GdsSeltFrm).ChtEnterCmd.PerformClick()
                                             End Sub))
        Run(Sub() f.ChtSeltCmd.PerformClick())
        Query(f, #3/1/2024#, #3/31/2024#)
        ' With the check cleared and 배 chosen, only product 2 is listed, its name taking the 'X'
        ' mark.
        Assert.Equal({"0", "2"}, Grid(f).Cast(Of DataRowView).Select(Function(r) CStr(r(0))))
        Assert.Equal({"'X'배", "4"}, {Line(f, "2")(1), Line(f, "2")(6)})
    End Sub

    <Fact>
    Public Sub GdsDjgoFromTheMenuTakesTheProductTyped()
        Seeded()
        Row("GdsMast", "GmsYear", 2024, "GmsMon", 3, "GmsDay", 0, "GmsDate", "20240300", "GmsGdsKey", 302, "GmsMiSu", 7)
        Row("GdsMast", "GmsYear", 2024, "GmsMon", 3, "GmsDay", 20, "GmsDate", "20240320", "GmsGdsKey", 302, "GmsMcSu", 3)
        Dim f As GdsDjgoFrm = CType(Open(Forms.mdiMain.MnuGdsDjgo, Function() GxFrmGdsDjgo), GdsDjgoFrm)
        f.ChtEditCmd.PerformClick()
        ' Typing 2 on the keypad fills in the product name 배.
        Type("2", f.ChtGdsNo2Cmd)
        Assert.Equal("배", f.ChtGdsNameTxt.Text)
        Query(f, #3/1/2024#, #3/31/2024#)
        Assert.Equal("7.00", f.ChtTotGum1Lbl.Text)
        ' 7 − 3 = 4 on the 20th.
        Assert.Equal({"20", "3.00", "4.00"}, {CStr(Grid(f)(0)(2)), Grid(f)(0)(5), Grid(f)(0)(6)})
    End Sub

    <Fact>
    Public Sub GdsDjgoOfARangeWithoutMovementShowsItsOwnTotals()
        Seeded()
        Row("GdsMast", "GmsYear", 2024, "GmsMon", 3, "GmsDay", 0, "GmsDate", "20240300", "GmsGdsKey", 302, "GmsMiSu", 7)
        Row("GdsMast", "GmsYear", 2024, "GmsMon", 3, "GmsDay", 20, "GmsDate", "20240320", "GmsGdsKey", 302, "GmsMcSu", 3)
        Dim f As GdsDjgoFrm = CType(Open(Forms.mdiMain.MnuGdsDjgo, Function() GxFrmGdsDjgo), GdsDjgoFrm)
        f.ChtEditCmd.PerformClick()
        Type("2", f.ChtGdsNo2Cmd)
        Query(f, #3/1/2024#, #3/31/2024#)
        Assert.Equal({"7.00", "0.00 3.00"}, {f.ChtTotGum1Lbl.Text, f.ChtTotGum2Lbl.Text})
        ' 7 − 3 = 4.
        Query(f, #3/21/2024#, #3/31/2024#)        ' no movement after the 20th: the opening is the 20th's balance
        Assert.Equal(0, Grid(f).Count)
        Assert.Equal({"4.00", "", ""}, {f.ChtTotGum1Lbl.Text, f.ChtTotGum2Lbl.Text, f.ChtTotGum6Lbl.Text})
    End Sub

    <Fact>
    Public Sub CarDjgoOfARangeWithoutMovementShowsItsOwnTotals()
        Seeded()
        Row("CarMast", "CmsYear", 2024, "CmsMon", 3, "CmsDay", 0, "CmsDate", "20240300", "CmsPsnKey", 101, "CmsGdsKey", 301, "CmsMiSu", 30)
        ' The 12th's movements take the opening of 30 to 30 + 5 − 2 + 6 − 3 = 36.
        Row("CarMast", "CmsYear", 2024, "CmsMon", 3, "CmsDay", 12, "CmsDate", "20240312", "CmsPsnKey", 101, "CmsGdsKey", 301, "CmsMiSu", 5, "CmsMcSu", 2, "CmsSaSu", 6, "CmsHaSu", 3)
        Dim f As CarDjgoFrm = CType(Open(Forms.mdiMain.MnuCarDjgo, Function() GxFrmCarDjgo), CarDjgoFrm)
        f.ChtEditCmd.PerformClick()
        Type("1", f.ChtPsnNoCmd)
        Type("1", f.ChtGdsNo2Cmd)
        Query(f, #3/1/2024#, #3/31/2024#)
        ' The second label pairs MiSu with McSu, and the third pairs SaSu with HaSu.
        Assert.Equal({"30.00", "5.00 2.00", "6.00 3.00"}, {f.ChtTotGum1Lbl.Text, f.ChtTotGum2Lbl.Text, f.ChtTotGum3Lbl.Text})
        Query(f, #3/13/2024#, #3/31/2024#)        ' no movement after the 12th: the opening is the 12th's balance
        Assert.Equal(0, Grid(f).Count)
        Assert.Equal({"36.00", "", "", ""}, {f.ChtTotGum1Lbl.Text, f.ChtTotGum2Lbl.Text, f.ChtTotGum3Lbl.Text, f.ChtTotGum6Lbl.Text})
    End Sub

    <Fact>
    Public Sub CarJegoOfOneStaffAndItsDailyLedger()
        Seeded()
        Row("CarMast", "CmsYear", 2024, "CmsMon", 3, "CmsDay", 0, "CmsDate", "20240300", "CmsPsnKey", 101, "CmsGdsKey", 301, "CmsMiSu", 30)
        Row("CarMast", "CmsYear", 2024, "CmsMon", 3, "CmsDay", 5, "CmsDate", "20240305", "CmsPsnKey", 101, "CmsGdsKey", 301, "CmsSaSu", 4, "CmsHaSu", 1)
        Row("CarMast", "CmsYear", 2024, "CmsMon", 3, "CmsDay", 12, "CmsDate", "20240312", "CmsPsnKey", 101, "CmsGdsKey", 301, "CmsMiSu", 5, "CmsMcSu", 2, "CmsSaSu", 6, "CmsHaSu", 3)
        ' This row belongs to a different staff key and must not appear in the chosen staff's
        ' grid.
        Row("CarMast", "CmsYear", 2024, "CmsMon", 3, "CmsDay", 12, "CmsDate", "20240312", "CmsPsnKey", 102, "CmsGdsKey", 301, "CmsMcSu", 7)
        Dim f As CarJegoFrm = CType(Open(Forms.mdiMain.MnuCarJego, Function() GxFrmCarJego), CarJegoFrm)
        f.ChtEditCmd.PerformClick()
        Type("1", f.ChtPsnNoCmd)
        Assert.Equal("김사원", f.ChtPsnNameTxt.Text)
        Query(f, #3/10/2024#, #3/31/2024#)
        Dim r = Line(f, "1")      ' 상차 loads the vehicle, 하차 unloads it, as 재고 이월 carries them
        ' The opening at 3/10 is 30 + 4 − 1 = 33. The range adds 5 − 2 + 6 − 3, giving 39, and 39
        ' × 1,000 = 39,000.
        Assert.Equal({"33", "5", "2", "6", "3", "39", "39,000"}, {r(3), r(4), r(5), r(6), r(7), r(8), r(14)})
        Daily(f, "1")
        Dim d As CarDjgoFrm = CType(GxFrmCarDjgo, CarDjgoFrm)
        Assert.Equal({"김사원", "사과", "33.00"}, {d.ChtPsnNameTxt.Text, d.ChtGdsNameTxt.Text, d.ChtTotGum1Lbl.Text})
        Assert.Equal({"12", "5.00", "2.00", "39.00"}, {CStr(Grid(d)(0)(2)), Grid(d)(0)(4), Grid(d)(0)(5), Grid(d)(0)(8)})
    End Sub

    <Fact>
    Public Sub BnkJegoOfOneWarehouseAndItsDailyLedger()
        Seeded()
        Row("BnkMast", "BmsYear", 2024, "BmsMon", 3, "BmsDay", 0, "BmsDate", "20240300", "BmsBankKey", 401, "BmsGdsKey", 301, "BmsMiSu", 40)
        Row("BnkMast", "BmsYear", 2024, "BmsMon", 3, "BmsDay", 12, "BmsDate", "20240312", "BmsBankKey", 401, "BmsGdsKey", 301, "BmsMiSu", 6, "BmsMcSu", 3, "BmsBiSu", 2, "BmsBoSu", 1, "BmsSaSu", 4, "BmsHaSu", 2)
        ' This row is for the other warehouse and is left out once one warehouse is chosen.
        Row("BnkMast", "BmsYear", 2024, "BmsMon", 3, "BmsDay", 12, "BmsDate", "20240312", "BmsBankKey", 402, "BmsGdsKey", 301, "BmsMiSu", 100)
        Dim f As BnkJegoFrm = CType(Open(Forms.mdiMain.MnuBnkJego, Function() GxFrmBnkJego), BnkJegoFrm)
        f.ChtEditCmd.PerformClick()
        Type("1", f.ChtBnkNoCmd)
        Assert.Equal("본창고", f.ChtBnkNameTxt.Text)
        Query(f, #3/1/2024#, #3/31/2024#)
        Dim r = Line(f, "1")
        ' The opening is 40; the 12th's six movements bring the current quantity to 42, and 42 ×
        ' 1,000 = 42,000.
        Assert.Equal({"40", "6", "3", "2", "1", "4", "2", "42", "42,000"}, {r(3), r(4), r(5), r(6), r(7), r(8), r(9), r(24), r(30)})
        Daily(f, "1")
        Dim d As BnkDjgoFrm = CType(GxFrmBnkDjgo, BnkDjgoFrm)
        Assert.Equal("본창고", d.ChtBnkNameTxt.Text)
        Assert.Equal("40.00", d.ChtTotGum1Lbl.Text)
        ' The column is located by its header, 현재수량, rather than by its position.
        Assert.Equal("42.00", Grid(d)(0)(Grid(d).Table.Columns.IndexOf("현재수량")))
        Query(d, #4/1/2024#, #4/30/2024#)         ' no movement in April: March's totals are not kept
        ' No April rows exist, so the opening is 0.00, unlike the in-month case where a later
        ' range starts from the running balance.
        Assert.Equal({"0.00", "", ""}, {d.ChtTotGum1Lbl.Text, d.ChtTotGum2Lbl.Text, d.ChtTotGum6Lbl.Text})
    End Sub

    <Fact>
    Public Sub ExtJegoOfOneKindCountsTheProductRowsOnly()
        Seeded()
        Row("ExtMast", "EmsYear", 2024, "EmsMon", 3, "EmsDay", 0, "EmsDate", "20240300", "EmsIO", 8, "EmsGdsKey", 301, "EmsBaSu", 9)
        Row("ExtMast", "EmsYear", 2024, "EmsMon", 3, "EmsDay", 12, "EmsDate", "20240312", "EmsIO", 8, "EmsGdsKey", 301, "EmsBaSu", 6, "EmsWaSu", 5)
        ' Same product and day as the row above, but tied to a TrsKey; the expected totals count
        ' the product row alone.
        Row("ExtMast", "EmsYear", 2024, "EmsMon", 3, "EmsDay", 12, "EmsDate", "20240312", "EmsIO", 8, "EmsTrsKey", 201, "EmsGdsKey", 301, "EmsBaSu", 6, "EmsWaSu", 5)
        ' A row of a different kind (EmsIO 3) that must not be counted when kind 8 is chosen.
        Row("ExtMast", "EmsYear", 2024, "EmsMon", 3, "EmsDay", 12, "EmsDate", "20240312", "EmsIO", 3, "EmsGdsKey", 301, "EmsBaSu", 70)
        Dim f As ExtJegoFrm = CType(Open(Forms.mdiMain.MnuExtJego, Function() GxFrmExtJego), ExtJegoFrm)
        f.ChtSetIO8Opt.Checked = True
        Query(f, #3/1/2024#, #3/31/2024#)
        Dim r = Line(f, "1")
        ' 9 + 6 − 5 = 10, and 10 × 1,000 = 10,000.
        Assert.Equal({"9", "6", "5", "10", "10,000"}, {r(3), r(4), r(5), r(6), r(12)})
        Daily(f, "1")
        Dim d As ExtDjgoFrm = CType(GxFrmExtDjgo, ExtDjgoFrm)
        ' The daily screen opens with the same kind chosen as the list it came from.
        Assert.True(d.ChtSetIO8Opt.Checked)
        Assert.Equal("9.00", d.ChtTotGum1Lbl.Text)
        Assert.Equal(1, Grid(d).Count)
    End Sub

    <Fact>
    Public Sub TjgoScreensOpenAndKeepTheirConditions()
        Seeded()
        Dim g As GdsTjgoFrm = CType(Open(Forms.mdiMain.MnuGdsTjgo, Function() GxFrmGdsTjgo), GdsTjgoFrm)
        Run(Sub() g.ChtSeltCmd.PerformClick())
        g.SetGdsNormChk.Checked = False
        Query(g, #3/1/2024#, #3/31/2024#)
        ' After closing and reopening from the menu, the unchecked box and the chosen option are
        ' expected to persist.
        g.Close()
        g = CType(Open(Forms.mdiMain.MnuGdsTjgo, Function() GxFrmGdsTjgo), GdsTjgoFrm)
        Assert.False(g.SetGdsNormChk.Checked)
        Dim x As ExtTjgoFrm = CType(Open(Forms.mdiMain.MnuExtTjgo, Function() GxFrmExtTjgo), ExtTjgoFrm)
        ' Kind 8 is the option chosen when the screen is first opened.
        Assert.True(x.ChtSetIO8Opt.Checked)
        x.ChtSetIO5Opt.Checked = True
        Query(x, #3/1/2024#, #3/31/2024#)
        x.Close()
        x = CType(Open(Forms.mdiMain.MnuExtTjgo, Function() GxFrmExtTjgo), ExtTjgoFrm)
        Assert.True(x.ChtSetIO5Opt.Checked)
        Assert.Empty(Messages)
    End Sub

    ' 자료 삭제 of the range typed as in the screen (시작, 종료 년월), answered 예.
    Private Function DeleteData(ByVal sStYear As String, ByVal sStMon As String, ByVal sEdYear As String, ByVal sEdMon As String) As DatDeltFrm
        Dim f As DatDeltFrm = CType(Open(Forms.mdiMain.MnuDatDelt, Function() GxFrmDatDelt), DatDeltFrm)
        ' The screen is activated before the year and month buttons are typed into.
        Run(Sub() Activate(f))
        Type(sStYear, f.StYearCmd) : Type(sStMon, f.StMonCmd) : Type(sEdYear, f.EdYearCmd) : Type(sEdMon, f.EdMonCmd)
        ' Queued before the click so the confirmation shown during 확인 is answered 예.
        Answers.Enqueue(DialogResult.Yes)
        Run(Sub() f.ChtEnterCmd.PerformClick())
        Return f
    End Function

    <Fact>
    Public Sub DatDeltClearsPricesAndTheMonthsOfTheRangeAcrossTheYearEnd()
        Seeded()
        Row("TrsPris", "TpsTrsKey", 201, "TpsGdsKey", 301)
        Row("GdsLmip", "LmiKey", 301, "LmiTrsKey", 201)
        Row("GdsLmch", "LmcKey", 301, "LmcTrsKey", 202)
        ' Five months around a year end, each with one row in three ledgers.
        For Each m In {Tuple.Create(2023, 11), Tuple.Create(2023, 12), Tuple.Create(2024, 1), Tuple.Create(2024, 2), Tuple.Create(2024, 3)}
            Row("MipChit", "MctYear", m.Item1, "MctMon", m.Item2, "MctIO", 2, "MctDay", 5, "MctChtNo", 1)
            Row("GdsMast", "GmsYear", m.Item1, "GmsMon", m.Item2, "GmsDay", 5, "GmsGdsKey", 301)
            Row("ExtMast", "EmsYear", m.Item1, "EmsMon", m.Item2, "EmsDay", 0, "EmsIO", 8, "EmsGdsKey", 301)
        Next
        ' Deleting 2023/12 through 2024/2 has to cross into the next year.
        Dim f = DeleteData("2023", "12", "2024", "2")
        Assert.Equal("* 자료 삭제 작업 *", f.ComNameLbl.Text)
        Assert.Equal({"자료 삭제를 할까요 ?"}, Messages)
        Assert.Equal("삭제완료", f.ChtMsg1Lbl.Text)
        ' The price tables are emptied whatever the range.
        Assert.Empty(Rows(" Select TpsTrsKey From TrsPris Union All Select LmiKey From GdsLmip Union All Select LmcKey From GdsLmch "))
        For Each t In {"MipChit Mct", "GdsMast Gms", "ExtMast Ems"}
            ' Split with no separator breaks on the blank into the table name and its column
            ' prefix.
            Dim c As String = Split(t)(1)
            ' Only the months outside the range, 2023/11 and 2024/3, remain.
            Assert.Equal({"2023|11", "2024|3"}, Rows(" Select " & c & "Year, " & c & "Mon From " & Split(t)(0) & " Order By " & c & "Year, " & c & "Mon "))
        Next
    End Sub

    <Fact>
    Public Sub DatDeltRefusesWhileASlipIsUnsent()
        Seeded()
        Row("TrsPris", "TpsTrsKey", 201, "TpsGdsKey", 301)
        ' MctSss1 = 1 makes this slip count as one 매입전표 in the refusal message.
        Row("MipChit", "MctYear", 2024, "MctMon", 3, "MctIO", 1, "MctDay", 5, "MctChtNo", 1, "MctSss1", 1)
        Dim f As DatDeltFrm = CType(Open(Forms.mdiMain.MnuDatDelt, Function() GxFrmDatDelt), DatDeltFrm)
        Run(Sub() Activate(f))
        Assert.Equal({"* 삭제불가 (입력전표있음) *", "매입전표(1),전표로그(0)"}, {f.ComNameLbl.Text, f.ChtMsg2Lbl.Text})
        Assert.False(f.ChtEnterCmd.Enabled)
        ' Nothing is deleted, so the price row remains.
        Assert.Single(Rows(" Select TpsTrsKey From TrsPris "))
    End Sub

    ' December 2024 in every ledger: each key's day-0 opening and the month's movements.
    Private Sub SeedDecember()
        Row("GdsMast", "GmsYear", 2024, "GmsMon", 12, "GmsDay", 0, "GmsDate", "20241200", "GmsGdsKey", 301, "GmsMiSu", 10, "GmsMiSu2", 1)
        Row("GdsMast", "GmsYear", 2024, "GmsMon", 12, "GmsDay", 5, "GmsDate", "20241205", "GmsGdsKey", 301, "GmsMiSu", 5)
        Row("GdsMast", "GmsYear", 2024, "GmsMon", 12, "GmsDay", 20, "GmsDate", "20241220", "GmsGdsKey", 301, "GmsMcSu", 3)
        Row("GdsMast", "GmsYear", 2024, "GmsMon", 12, "GmsDay", 7, "GmsDate", "20241207", "GmsGdsKey", 302, "GmsMiSu", 4, "GmsMcSu", 4)
        Row("PsnMast", "PmsYear", 2024, "PmsMon", 12, "PmsDay", 0, "PmsDate", "20241200", "PmsPsnKey", 101, "PmsMiMiji", 1000, "PmsMcMisu", 200)
        Row("PsnMast", "PmsYear", 2024, "PmsMon", 12, "PmsDay", 5, "PmsDate", "20241205", "PmsPsnKey", 101, "PmsMeip", 500, "PmsMiDc", 50, "PmsMiJikup", 200, "PmsMech", 300, "PmsMcDc", 10, "PmsMcSugum", 90)
        Row("TrsMast", "TmsYear", 2024, "TmsMon", 12, "TmsDay", 5, "TmsDate", "20241205", "TmsTrsKey", 201, "TmsMeip", 150)
        Row("CarMast", "CmsYear", 2024, "CmsMon", 12, "CmsDay", 0, "CmsDate", "20241200", "CmsPsnKey", 101, "CmsGdsKey", 301, "CmsMiSu", 20)
        Row("CarMast", "CmsYear", 2024, "CmsMon", 12, "CmsDay", 5, "CmsDate", "20241205", "CmsPsnKey", 101, "CmsGdsKey", 301, "CmsMiSu", 3, "CmsMcSu", 1)
        Row("BnkMast", "BmsYear", 2024, "BmsMon", 12, "BmsDay", 0, "BmsDate", "20241200", "BmsBankKey", 401, "BmsGdsKey", 301, "BmsMiSu", 40)
        Row("BnkMast", "BmsYear", 2024, "BmsMon", 12, "BmsDay", 5, "BmsDate", "20241205", "BmsBankKey", 401, "BmsGdsKey", 301, "BmsMiSu", 6, "BmsMcSu", 3, "BmsBiSu", 2, "BmsBoSu", 1, "BmsSaSu", 4, "BmsHaSu", 2)
        Row("ExtMast", "EmsYear", 2024, "EmsMon", 12, "EmsDay", 0, "EmsDate", "20241200", "EmsIO", 8, "EmsGdsKey", 301, "EmsBaSu", 9)
        Row("ExtMast", "EmsYear", 2024, "EmsMon", 12, "EmsDay", 5, "EmsDate", "20241205", "EmsIO", 8, "EmsGdsKey", 301, "EmsBaSu", 6, "EmsWaSu", 5)
        Row("ExtMast", "EmsYear", 2024, "EmsMon", 12, "EmsDay", 5, "EmsDate", "20241205", "EmsIO", 8, "EmsTrsKey", 201, "EmsGdsKey", 301, "EmsBaSu", 6, "EmsWaSu", 5)
    End Sub

    ' 재고 이월 of every ledger from the month typed.
    Private Function Carry(ByVal sYear As String, ByVal sMon As String) As MonCaryFrm
        Dim f As MonCaryFrm = CType(Open(Forms.mdiMain.MnuMonCary, Function() GxFrmMonCary), MonCaryFrm)
        Type(sYear, f.FrYearCmd) : Type(sMon, f.FrMonCmd)
        ' All six ledgers are chosen before the job starts.
        For Each c In {f.GmsSelChk, f.PmsSelChk, f.TmsSelChk, f.CmsSelChk, f.BmsSelChk, f.EmsSelChk}
            c.Checked = True
        Next
        Run(Sub() f.GdsWorkCmd.PerformClick())
        Return f
    End Function

    <Fact>
    Public Sub MonCaryWritesTheClosingsAsNextYearsJanuaryOpenings()
        Seeded()
        SeedDecember()
        ' These January rows exist before the carry; the carry is expected to replace them.
        Row("GdsMast", "GmsYear", 2025, "GmsMon", 1, "GmsDay", 0, "GmsDate", "20250100", "GmsGdsKey", 301, "GmsMiSu", 100)
        Row("GdsMast", "GmsYear", 2025, "GmsMon", 1, "GmsDay", 0, "GmsDate", "20250100", "GmsGdsKey", 302, "GmsMiSu", 9)
        Row("GdsMast", "GmsYear", 2025, "GmsMon", 1, "GmsDay", 3, "GmsDate", "20250103", "GmsGdsKey", 301, "GmsMcSu", 2)
        Dim f = Carry("2024", "12")
        ' Running the carry a second time must give the same January as running it once.
        Carry("2024", "12")
        Assert.Equal({"2025", "1"}, {f.ToYearTxt.Text, f.ToMonTxt.Text})
        Assert.Equal("* 작업종료 !", f.EmsBigoLbl.Text)
        ' 301 carries 10 + 5 − 3 = 12 and keeps MiSu2 of 1. 302 nets 4 − 4 = 0 and its earlier 9
        ' leaves no row. The movement on January 3 is kept.
        Assert.Equal({"0|20250100|301|12|1", "3|20250103|301|0|0"}, Rows(" Select GmsDay, GmsDate, GmsGdsKey, GmsMiSu, GmsMiSu2 From GdsMast Where GmsYear=2025 And GmsMon=1 Order By GmsDay "))
        ' 1000 + 500 − 50 − 200 = 1250, and 200 + 300 − 10 − 90 = 400.
        Assert.Equal({"101|1250|400"}, Rows(" Select PmsPsnKey, PmsMiMiji, PmsMcMisu From PsnMast Where PmsYear=2025 And PmsMon=1 And PmsDay=0 "))
        Assert.Equal({"201|150|0"}, Rows(" Select TmsTrsKey, TmsMiMiji, TmsMcMisu From TrsMast Where TmsYear=2025 And TmsMon=1 And TmsDay=0 "))
        ' 20 + 3 − 1 = 22.
        Assert.Equal({"101|301|22"}, Rows(" Select CmsPsnKey, CmsGdsKey, CmsMiSu From CarMast Where CmsYear=2025 And CmsMon=1 And CmsDay=0 "))
        Assert.Equal({"401|301|42"}, Rows(" Select BmsBankKey, BmsGdsKey, BmsMiSu From BnkMast Where BmsYear=2025 And BmsMon=1 And BmsDay=0 "))
        ' The product row carries 9 + 6 − 5 = 10, and the row tied to TrsKey 201 carries 6 − 5 =
        ' 1; Rows prints the null TrsKey as 0.
        Assert.Equal({"8|0|301|10", "8|201|301|1"}, Rows(" Select EmsIO, EmsTrsKey, EmsGdsKey, EmsBaSu From ExtMast Where EmsYear=2025 And EmsMon=1 And EmsDay=0 Order By EmsTrsKey "))
        ' The January stock starts from the carried balance.
        Dim g As GdsJegoFrm = CType(Open(Forms.mdiMain.MnuGdsJego, Function() GxFrmGdsJego), GdsJegoFrm)
        Query(g, #1/1/2025#, #1/31/2025#)
        ' Opening 12, then 2 out on the 3rd, leaving 10.
        Assert.Equal({"12", "2", "10"}, {Line(g, "1")(3), Line(g, "1")(5), Line(g, "1")(6)})
        Assert.Empty(Messages)
    End Sub

    <Fact>
    Public Sub MastChkMarksEachLedgerPerMonth()
        Seeded()
        SeedDecember()
        Carry("2024", "12")
        ' Making the goods opening disagree with December's closing is expected to show X.
        Sql(" Update GdsMast Set GmsMiSu=11 Where GmsYear=2025 And GmsMon=1 And GmsDay=0 ")
        ' Removing the trade ledger's 2025 rows is expected to show ? for that ledger.
        Sql(" Delete From TrsMast Where TmsYear=2025 ")
        ' The main date decides the checked months: 2025/01 and the month before it, 2024/12.
        Forms.mdiMain.DateTimePicker1.Value = #1/15/2025#
        Dim f As MastChkFrm = CType(Open(Forms.mdiMain.MnuMastChk, Function() GxFrmMastChk), MastChkFrm)
        Assert.Equal({"2025", "01", "2024", "12"}, {f.ChtYear01Lbl.Text, f.ChtMon01Lbl.Text, f.ChtYear02Lbl.Text, f.ChtMon02Lbl.Text})
        For Each c In {f.GdsChk, f.PsnChk, f.TrsChk, f.CarChk, f.BnkChk, f.ExtChk}
            c.Checked = True
        Next
        Run(Sub() f.GdsWorkCmd.PerformClick())
        Assert.Equal({"X", "OK", "?", "OK", "OK", "OK"}, {f.ChtGds01Txt.Text, f.ChtPsn01Txt.Text, f.ChtTrs01Txt.Text, f.ChtCar01Txt.Text, f.ChtBnk01Txt.Text, f.ChtExt01Txt.Text})
        ' The second column shows - in both the goods and the ext rows.
        Assert.Equal({"-", "-"}, {f.ChtGds02Txt.Text, f.ChtExt12Txt.Text})
    End Sub
End Class
