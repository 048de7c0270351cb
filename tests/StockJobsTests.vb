Imports 유비무환forPDA

' 재고 (J33-J42), 자료 삭제 (J45), 재고 이월 / 이월 확인 (J56, J57): the ledgers are seeded as a saved slip
' leaves them (one row per key and day, GxxDate yyyymmdd) and as the carry leaves them (day 0, yyyymm00).
Public Class StockJobsTests
    ' kim logged on to a seeded handheld, no message yet.
    Private Sub Seeded()
        SeededHandheld()
        Messages.Clear()
    End Sub

    ' Opens a screen from its menu and returns it from its GxFrm global.
    Private Function Open(ByVal oMenu As MenuItem, ByVal fGet As Func(Of Form)) As Form
        Run(Sub() oMenu.PerformClick())
        Return fGet()
    End Function

    ' The 조회 range of a list screen, then 조회.
    Private Sub Query(ByVal f As Form, ByVal dSt As Date, ByVal dEd As Date)
        CType(f.Controls.Find("DateTimePicker1", True)(0), DateTimePicker).Value = dSt
        CType(f.Controls.Find("DateTimePicker2", True)(0), DateTimePicker).Value = dEd
        Run(Sub() CType(f.Controls.Find("ChtEnterCmd", True)(0), Button).PerformClick())
    End Sub

    ' Answers the next KeyBoardFrm with the text, as typed and 확인.
    Private Sub Key(ByVal s As String)
        Answers.Enqueue(New Action(Of Form)(Sub(f)
                                                 CType(f, KeyBoardFrm).KeyEditTxt.Text = s
                                                 CType(f, KeyBoardFrm).KeyRetCmd.PerformClick()
                                             End Sub))
    End Sub

    ' 일별 of the grid row whose first column holds s.
    Private Sub Daily(ByVal f As Form, ByVal s As String)
        Dim g As DataGrid = CType(f.Controls.Find("DataGrid1", True)(0), DataGrid)
        g.CurrentCell = New DataGridCell(Grid(f).Cast(Of DataRowView).ToList().IndexOf(Line(f, s)), 0)
        Run(Sub() CType(f.Controls.Find("ChtView2Cmd", True)(0), Button).PerformClick())
    End Sub

    ' The grid row whose first column holds s, as shown.
    Private Function Line(ByVal f As Form, ByVal s As String) As DataRowView
        Return Grid(f).Cast(Of DataRowView).First(Function(r) Trim(r(0).ToString) = s)
    End Function

    <Fact>
    Public Sub GdsJegoShowsOpeningInOutAndCurrentPerProduct()
        Seeded()
        Row("GdsMast", "GmsYear", 2024, "GmsMon", 3, "GmsDay", 0, "GmsDate", "20240300", "GmsGdsKey", 301, "GmsMiSu", 50)
        Row("GdsMast", "GmsYear", 2024, "GmsMon", 3, "GmsDay", 5, "GmsDate", "20240305", "GmsGdsKey", 301, "GmsMiSu", 10, "GmsMiHab", 7000)
        Row("GdsMast", "GmsYear", 2024, "GmsMon", 3, "GmsDay", 12, "GmsDate", "20240312", "GmsGdsKey", 301, "GmsMiSu", 20, "GmsMiHab", 14000, "GmsMcSu", 8, "GmsMcHab", 8000, "GmsMcIik", 2400)
        Row("GdsMast", "GmsYear", 2024, "GmsMon", 4, "GmsDay", 1, "GmsDate", "20240401", "GmsGdsKey", 301, "GmsMcSu", 99)
        Row("GdsMast", "GmsYear", 2024, "GmsMon", 3, "GmsDay", 20, "GmsDate", "20240320", "GmsGdsKey", 302, "GmsMcSu", 3, "GmsMcHab", 6000)
        Dim f As GdsJegoFrm = CType(Open(Forms.mdiMain.MnuGdsJego, Function() GxFrmGdsJego), GdsJegoFrm)
        Query(f, #3/10/2024#, #3/31/2024#)
        Assert.Empty(Messages)
        Dim r = Line(f, "1")
        Assert.Equal({"사과", "60", "20", "8", "72", "1,000", "60,000", "14,000", "8,000", "72,000"},
                     {r(1), r(3), r(4), r(5), r(6), r(10), r(11), r(12), r(13), r(14)})
        Assert.Equal("-3", Line(f, "2")(6))
        Assert.Equal({"*[합  계]*", "69", "66,000"}, {Grid(f)(0)(1), Grid(f)(0)(6), Grid(f)(0)(14)})
        ' 일별: the day-by-day screen of the chosen product and range.
        Daily(f, "1")
        Dim d As GdsDjgoFrm = CType(GxFrmGdsDjgo, GdsDjgoFrm)
        Assert.Equal("사과", d.ChtGdsNameTxt.Text)
        Assert.Equal(1, Grid(d).Count)
        Assert.Equal({"12", "20.00", "8.00", "72.00"}, {CStr(Grid(d)(0)(2)), Grid(d)(0)(4), Grid(d)(0)(5), Grid(d)(0)(6)})
        Assert.Equal("60.00", d.ChtTotGum1Lbl.Text)
    End Sub

    <Fact>
    Public Sub CarJegoOfOneStaffAndItsDailyLedger()
        Seeded()
        Row("CarMast", "CmsYear", 2024, "CmsMon", 3, "CmsDay", 0, "CmsDate", "20240300", "CmsPsnKey", 101, "CmsGdsKey", 301, "CmsMiSu", 30)
        Row("CarMast", "CmsYear", 2024, "CmsMon", 3, "CmsDay", 12, "CmsDate", "20240312", "CmsPsnKey", 101, "CmsGdsKey", 301, "CmsMiSu", 5, "CmsMcSu", 2)
        Row("CarMast", "CmsYear", 2024, "CmsMon", 3, "CmsDay", 12, "CmsDate", "20240312", "CmsPsnKey", 102, "CmsGdsKey", 301, "CmsMcSu", 7)
        Dim f As CarJegoFrm = CType(Open(Forms.mdiMain.MnuCarJego, Function() GxFrmCarJego), CarJegoFrm)
        f.ChtEditCmd.PerformClick()
        Key("1")
        Run(Sub() f.ChtPsnNoCmd.PerformClick())
        Assert.Equal("김사원", f.ChtPsnNameTxt.Text)
        Query(f, #3/1/2024#, #3/31/2024#)
        Dim r = Line(f, "1")
        Assert.Equal({"30", "5", "2", "33", "33,000"}, {r(3), r(4), r(5), r(8), r(14)})
        Daily(f, "1")
        Dim d As CarDjgoFrm = CType(GxFrmCarDjgo, CarDjgoFrm)
        Assert.Equal({"김사원", "사과"}, {d.ChtPsnNameTxt.Text, d.ChtGdsNameTxt.Text})
        Assert.Equal({"12", "5.00", "2.00", "33.00"}, {CStr(Grid(d)(0)(2)), Grid(d)(0)(4), Grid(d)(0)(5), Grid(d)(0)(8)})
    End Sub

    <Fact>
    Public Sub BnkJegoOfOneWarehouseAndItsDailyLedger()
        Seeded()
        Row("BnkMast", "BmsYear", 2024, "BmsMon", 3, "BmsDay", 0, "BmsDate", "20240300", "BmsBankKey", 401, "BmsGdsKey", 301, "BmsMiSu", 40)
        Row("BnkMast", "BmsYear", 2024, "BmsMon", 3, "BmsDay", 12, "BmsDate", "20240312", "BmsBankKey", 401, "BmsGdsKey", 301, "BmsMiSu", 6, "BmsMcSu", 3, "BmsBiSu", 2, "BmsBoSu", 1, "BmsSaSu", 4, "BmsHaSu", 2)
        Row("BnkMast", "BmsYear", 2024, "BmsMon", 3, "BmsDay", 12, "BmsDate", "20240312", "BmsBankKey", 402, "BmsGdsKey", 301, "BmsMiSu", 100)
        Dim f As BnkJegoFrm = CType(Open(Forms.mdiMain.MnuBnkJego, Function() GxFrmBnkJego), BnkJegoFrm)
        f.ChtEditCmd.PerformClick()
        Key("1")
        Run(Sub() f.ChtBnkNoCmd.PerformClick())
        Assert.Equal("본창고", f.ChtBnkNameTxt.Text)
        Query(f, #3/1/2024#, #3/31/2024#)
        Dim r = Line(f, "1")
        Assert.Equal({"40", "6", "3", "2", "1", "4", "2", "42", "42,000"}, {r(3), r(4), r(5), r(6), r(7), r(8), r(9), r(24), r(30)})
        Daily(f, "1")
        Dim d As BnkDjgoFrm = CType(GxFrmBnkDjgo, BnkDjgoFrm)
        Assert.Equal("본창고", d.ChtBnkNameTxt.Text)
        Assert.Equal("40.00", d.ChtTotGum1Lbl.Text)
        Assert.Equal("42.00", Grid(d)(0)(Grid(d).Table.Columns.IndexOf("현재수량")))
    End Sub

    <Fact>
    Public Sub ExtJegoOfOneKindCountsTheProductRowsOnly()
        Seeded()
        Row("ExtMast", "EmsYear", 2024, "EmsMon", 3, "EmsDay", 0, "EmsDate", "20240300", "EmsIO", 8, "EmsGdsKey", 301, "EmsBaSu", 9)
        Row("ExtMast", "EmsYear", 2024, "EmsMon", 3, "EmsDay", 12, "EmsDate", "20240312", "EmsIO", 8, "EmsGdsKey", 301, "EmsBaSu", 6, "EmsWaSu", 5)
        Row("ExtMast", "EmsYear", 2024, "EmsMon", 3, "EmsDay", 12, "EmsDate", "20240312", "EmsIO", 8, "EmsTrsKey", 201, "EmsGdsKey", 301, "EmsBaSu", 6, "EmsWaSu", 5)
        Row("ExtMast", "EmsYear", 2024, "EmsMon", 3, "EmsDay", 12, "EmsDate", "20240312", "EmsIO", 3, "EmsGdsKey", 301, "EmsBaSu", 70)
        Dim f As ExtJegoFrm = CType(Open(Forms.mdiMain.MnuExtJego, Function() GxFrmExtJego), ExtJegoFrm)
        f.ChtSetIO8Opt.Checked = True
        Query(f, #3/1/2024#, #3/31/2024#)
        Dim r = Line(f, "1")
        Assert.Equal({"9", "6", "5", "10", "10,000"}, {r(3), r(4), r(5), r(6), r(12)})
        Daily(f, "1")
        Dim d As ExtDjgoFrm = CType(GxFrmExtDjgo, ExtDjgoFrm)
        Assert.True(d.ChtSetIO8Opt.Checked)
        Assert.Equal("9.00", d.ChtTotGum1Lbl.Text)
        Assert.Equal(1, Grid(d).Count)
    End Sub
End Class
