' Builds a per-product stock and sales table for a chosen date range and shows it in a grid.
' Picker dates become yyyyMMdd strings, and a SQL Server Compact query sums movement figures for
' each product joined to its code record. A second pass then rewrites every row's cells with
' derived opening and current quantities and amounts, and puts the column totals into the first
' row. Form fields carry state between these steps: the date parts captured on Enter, the filter
' fragment from the selection dialog, and the row count that gates grid navigation. Sort order and
' the discontinued-item filter are read from per-user settings on load and saved on close.
Option Explicit On

Imports System.Data.SqlServerCe

Public Class GdsJegoFrm
    Inherits System.Windows.Forms.Form

    Private fiSw      As Integer
    Private fsCc      As String
    ''' <summary>
    ''' Extra Where fragment from the selection dialog, appended directly after the first condition
    ''' "GmsGdsKey&gt;0". A nonempty value therefore has to start with its own And/Or. An empty
    ''' string leaves the query unfiltered.
    ''' </summary>
    Private fsSeltSQL As String
    ''' <summary>
    ''' Row count of the last query result. Zero means no data or a failed query, and every
    ''' navigation handler and ftGridSeltTitle checks it before touching CurrentCell.
    ''' </summary>
    Private foMaxRow  As Long
    ''' <summary>
    ''' Column count used by ftInitColsRtn and ftDisplayNotDisp. It is set to 28, which matches both
    ''' the 28 aliases in the query and the 28 entries in the column layout string.
    ''' </summary>
    Private foMaxCol  As Long

    ''' <summary>
    ''' Date parts snapshotted by ChtEnterCmd_Click and read by ftDisplayGdsCode. ftChtEnterRtn
    ''' reads the pickers directly instead, so pickers changed after Enter affect only what it
    ''' passes on.
    ''' </summary>
    Dim fiStYear As Integer, fiStMon As Integer, fiStDay As Integer
    Dim fiEdYear As Integer, fiEdMon As Integer, fiEdDay As Integer


    ''' <summary>
    ''' The settings are read before the grid is filled, so the order options and filter checkbox
    ''' are set before the first query is built. The global flag set here is cleared in
    ''' GdsJegoFrm_Closed.
    ''' </summary>
    Private Sub GdsJegoFrm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call GtMouseWait(0)
        ChtTitleFme.Left = 0
        ChtTitleFme.Top = 2

        GiRunGdsJego = 1

        Call ftReadSettingRtn()

        fsSeltSQL = ""

        foMaxRow = 0
        foMaxCol = 0

        ' The start picker defaults to day 1 of the month held in GiYear/GiMon, and the end picker
        ' to GiDay of that month.
        DateTimePicker1.Value = "#" & GiYear & "/" & GiMon & "/" & 1 & "#"
        DateTimePicker2.Value = "#" & GiYear & "/" & GiMon & "/" & GiDay & "#"
    End Sub

    ''' <summary>
    ''' The current order option and filter checkbox are saved before the open flag is cleared, so
    ''' the next load restores them.
    ''' </summary>
    Private Sub GdsJegoFrm_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        Call ftWriteSettingRtn()
        GiRunGdsJego = 0
    End Sub

    Private Sub ChtEnterCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtEnterCmd.Click
        ' Year, month and day are taken from the picker values, so the system short-date layout
        ' does not affect them.
        fiStYear = DateTimePicker1.Value.Year
        fiStMon = DateTimePicker1.Value.Month
        fiStDay = DateTimePicker1.Value.Day
        fiEdYear = DateTimePicker2.Value.Year
        fiEdMon = DateTimePicker2.Value.Month
        fiEdDay = DateTimePicker2.Value.Day

        ' The settings frame is hidden so it does not cover the grid that is about to be refilled.
        ChtSetsFme.Visible = False

        ' The button stays disabled while the query and row pass run, so a second click cannot
        ' start another fill; it is re-enabled after the wait cursor is reset.
        ChtEnterCmd.Enabled = False

        Call GtMouseWait(1)
        Call GtDoEvents()
        Call ftDisplayGdsCode()
        Call GtMouseWait(0)

        ChtEnterCmd.Enabled = True
    End Sub

    Private Sub ChtEditCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtEditCmd.Click
        If ChtSetsFme.Visible = False Then
            ChtSetsFme.Visible = True
        Else
            ChtSetsFme.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' The dialog opens only when GiRunGdsSelt shows it is not already running. Otherwise
    ''' GiGdsSeltFlg is cleared, so the filter below is reset to empty.
    ''' </summary>
    Private Sub ChtSeltCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtSeltCmd.Click
        ChtSeltCmd.Enabled = False
        If GiRunGdsSelt = 0 Then
            GiRunGdsSelt = 1
            GdsSeltFrm.ShowDialog()
        Else
            GiGdsSeltFlg = 0
        End If
        If GiGdsSeltFlg = 1 Then
            ' The "A." prefixes are stripped because this form's query names its columns without a
            ' table alias.
            fsSeltSQL = Replace(GsGdsSeltString, "A.", "")
        Else
            fsSeltSQL = ""
        End If

        ChtSeltCmd.Enabled = True
    End Sub

    Private Sub ChtSetsCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtSetsCmd.Click
    End Sub

    Private Sub ChtPrintCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtPrintCmd.Click
    End Sub

    Private Sub ChtExitCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtExitCmd.Click
        Me.Close()
    End Sub

    Private Sub ChtCloseCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtCloseCmd.Click
        ChtSetsFme.Visible = False
    End Sub

    ''' <summary>
    ''' Both view buttons act on the number in column 0 of the current row; the argument picks which
    ''' form is opened.
    ''' </summary>
    Private Sub ChtViewCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtViewCmd.Click
        Call ftChtEnterRtn(0)
    End Sub

    Private Sub ChtView2Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtView2Cmd.Click
        Call ftChtEnterRtn(1)
    End Sub

    Private Sub ChtTotCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtTotCmd.Click
        If ChtTotFme.Visible = False Then
            ChtTotFme.Visible = True
        Else
            ChtTotFme.Visible = False
        End If
    End Sub

    Private Sub ChtTotCloseCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtTotCloseCmd.Click
        ChtTotFme.Visible = False
    End Sub

    ''' <summary>
    ''' When the grid is empty or the current row's column 0 reads as 0, nothing happens. The blank
    ''' row added by Union All and then overwritten with totals has 0 there, so it opens nothing.
    ''' </summary>
    Private Sub ftChtEnterRtn(ByVal iSel As Integer)
        Dim xRow As Decimal

        If Not DataGrid1.VisibleRowCount = 0 Then
            ' Val reads the leading number of the cell text, so a non-numeric cell gives 0 and is
            ' skipped below.
            xRow = Val(DataGrid1(DataGrid1.CurrentCell.RowNumber, 0).ToString)
            If Not xRow = 0 Then
                If iSel = 0 Then
                    GcGdsCodeNos = xRow
                    mdiMain.GtRunGdsCode(0)
                Else
                    GcGdsDjgoNos = xRow
                    ' Passes dates as yyyyMMdd, made from the picker values.
                    GsGdsDjgoStDate = GsDate8(DateTimePicker1.Value.Year, DateTimePicker1.Value.Month, DateTimePicker1.Value.Day)
                    GsGdsDjgoEdDate = GsDate8(DateTimePicker2.Value.Year, DateTimePicker2.Value.Month, DateTimePicker2.Value.Day)
                    mdiMain.GtRunGdsDjgo(0)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Home, PgUp, Up, Down, PgDn and End share one pattern. Unselect the current row, compute the
    ''' target, clamp it to 0..foMaxRow-1, move CurrentCell and select it, then refresh the title.
    ''' </summary>
    Private Sub GotoHomeCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoHomeCmd.Click
        If Not foMaxRow = 0 Then
            Dim iRow As Long
            iRow = Me.DataGrid1.CurrentCell.RowNumber
            Me.DataGrid1.UnSelect(iRow)
            iRow = 0
            Me.DataGrid1.CurrentCell = New DataGridCell(iRow, 0)
            Me.DataGrid1.Select(iRow)
            Call ftGridSeltTitle()
        End If
    End Sub

    Private Sub GotoPgUpCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoPgUpCmd.Click
        If Not foMaxRow = 0 Then
            Dim iRow As Long
            iRow = Me.DataGrid1.CurrentCell.RowNumber
            Me.DataGrid1.UnSelect(iRow)
            ' The page step is 10 rows. From row 4, PgUp gives -6, which is clamped to 0.
            iRow = iRow - 10
            If iRow < 0 Then iRow = 0
            Me.DataGrid1.CurrentCell = New DataGridCell(iRow, 0)
            Me.DataGrid1.Select(iRow)
            Call ftGridSeltTitle()
        End If
    End Sub

    Private Sub GotoUpCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoUpCmd.Click
        If Not foMaxRow = 0 Then
            Dim iRow As Long
            iRow = Me.DataGrid1.CurrentCell.RowNumber
            Me.DataGrid1.UnSelect(iRow)
            iRow = iRow - 1
            If iRow < 0 Then iRow = 0
            Me.DataGrid1.CurrentCell = New DataGridCell(iRow, 0)
            Me.DataGrid1.Select(iRow)
            Call ftGridSeltTitle()
        End If
    End Sub

    Private Sub GotoDownCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoDownCmd.Click
        If Not foMaxRow = 0 Then
            Dim iRow As Long
            iRow = Me.DataGrid1.CurrentCell.RowNumber
            Me.DataGrid1.UnSelect(iRow)
            iRow = iRow + 1
            ' The clamp keeps the cursor on the last row. With 100 rows, Down from row 99 stays at
            ' 99, and PgDn from row 95 gives 105, clamped to 99.
            If iRow > foMaxRow - 1 Then iRow = foMaxRow - 1
            Me.DataGrid1.CurrentCell = New DataGridCell(iRow, 0)
            Me.DataGrid1.Select(iRow)
            Call ftGridSeltTitle()
        End If
    End Sub

    Private Sub GotoPgDnCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoPgDnCmd.Click
        If Not foMaxRow = 0 Then
            Dim iRow As Long
            iRow = Me.DataGrid1.CurrentCell.RowNumber
            Me.DataGrid1.UnSelect(iRow)
            iRow = iRow + 10
            If iRow > foMaxRow - 1 Then iRow = foMaxRow - 1
            Me.DataGrid1.CurrentCell = New DataGridCell(iRow, 0)
            Me.DataGrid1.Select(iRow)
            Call ftGridSeltTitle()
        End If
    End Sub

    ''' <summary>
    ''' The End target is computed straight from foMaxRow, so it relies on foMaxRow matching the
    ''' bound row count.
    ''' </summary>
    Private Sub GotoEndCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoEndCmd.Click
        If Not foMaxRow = 0 Then
            Dim iRow As Long
            iRow = Me.DataGrid1.CurrentCell.RowNumber
            Me.DataGrid1.UnSelect(iRow)
            iRow = foMaxRow - 1
            Me.DataGrid1.CurrentCell = New DataGridCell(iRow, 0)
            Me.DataGrid1.Select(iRow)
            Call ftGridSeltTitle()
        End If
    End Sub

    Private Sub DataGrid1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGrid1.Click
        Call ftGridSeltTitle()
    End Sub

    Private Sub DataGrid1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGrid1.DoubleClick
        Call ftGridSeltTitle()
    End Sub

    Private Sub ChtTitleCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtTitleCmd.Click
        ChtTitleFme.Visible = False
        DataGrid1.Focus()
    End Sub

    ''' <summary>
    ''' Builds the caption from the current row's number, column 1 and column 2, with internal
    ''' spaces removed. The frame is shown even when there are no rows; the caption is then empty.
    ''' </summary>
    Private Sub ftGridSeltTitle()
        Dim sStr As String, x As String
        sStr = ""
        If foMaxRow > 0 Then
            ' The row number is formatted by GsNos10 and then cut at fixed positions below.
            x = GsNos10(CDec(Val(DataGrid1(Me.DataGrid1.CurrentCell.RowNumber, 0).ToString)), 0)
            ' Characters 1–3, 4–6 and 7–10 each pass through Val, so leading zeros drop. For
            ' example "012", "045" and "0007" become "12-45-7".
            sStr = sStr & CStr(Val(Mid(x, 1, 3))) & "-" & CStr(Val(Mid(x, 4, 3))) & "-" & CStr(Val(Mid(x, 7, 4)))
            sStr = sStr & " " & Replace(Trim(DataGrid1(Me.DataGrid1.CurrentCell.RowNumber, 1).ToString), " ", "")
            sStr = sStr & " " & Replace(Trim(DataGrid1(Me.DataGrid1.CurrentCell.RowNumber, 2).ToString), " ", "")
            sStr = sStr & " "
        End If
        ChtTitleFme.Visible = True
        ' The trimmed caption is limited by GsGetDbLeftHan with a width of 32 before it is shown.
        ChtTitleCmd.Text = GsGetDbLeftHan(Trim(sStr), 32)
    End Sub

    ''' <summary>
    ''' Runs the query, binds the result, and then post-processes the rows. Column aliases here must
    ''' match the MappingName values in ftInitColsRtn, and their positions must match the indices
    ''' used in ftDisplayNotDisp.
    ''' </summary>
    Private Sub ftDisplayGdsCode()
        Dim oMyBind    As BindingSource
        Dim oMyAdapter As SqlCeDataAdapter
        Dim oMyDs      As DataTable
        Dim strSQL     As String, StDate As String, EdDate As String

        ' GsDate8 gives yyyyMMdd, and later Mid calls rely on that layout: positions 1–4 year, 5–6
        ' month, 7–8 day.
        StDate = GsDate8(fiStYear, fiStMon, fiStDay)
        EdDate = GsDate8(fiEdYear, fiEdMon, fiEdDay)

        ' The Where clause admits rows from "yyyyMM00" of the start month up to EdDate. Inside
        ' that window, the CASE sums split rows into in-range rows (GmsDate>=StDate and GmsDay>0)
        ' and earlier rows (GmsDate<StDate), which end up in cMiSu/cMcSu. For a start day of 15,
        ' days 0–14 of that month feed the earlier sums. The GmsYear/GmsMon/GmsDay conditions
        ' apply the same bounds field by field.
        strSQL = " Select  GcdNo As 번호, " & _
                 "         GcdName As 상품명, " & _
                 "         GcdKyg As 규격, " & _
                 "         '' As 이전수량, " & _
                 "         Convert(nVarChar(16),Sum(Case When GmsDate>=" & StDate & " And GmsDay>0 Then GmsMiSu Else 0 End),0) As 매입수량, " & _
                 "         Convert(nVarChar(16),Sum(Case When GmsDate>=" & StDate & " And GmsDay>0 Then GmsMcSu Else 0 End),0) As 매출수량, " & _
                 "         '' As 현재수량, " & _
                 "         Convert(nVarChar(16),GcdBoxSu,0) As 박스수, " & _
                 "         '' As Box, " & _
                 "         '' As Ea, " & _
                 "         Convert(nVarChar(16),GcdDanga,0) As 상품단가, " & _
                 "         '' As 이전금액, " & _
                 "         Convert(nVarChar(16),Sum(Case When GmsDate>=" & StDate & " And GmsDay>0 Then GmsMiHab Else 0 End),0) As 매입금액, " & _
                 "         Convert(nVarChar(16),Sum(Case When GmsDate>=" & StDate & " And GmsDay>0 Then GmsMcHab Else 0 End),0) As 매출금액, " & _
                 "         '' As 현재금액, " & _
                 "         '' As 원가단가, " & _
                 "         '' As 매출원가, " & _
                 "         Convert(nVarChar(16),Sum(Case When GmsDate>=" & StDate & " And GmsDay>0 Then GmsMcIik Else 0 End),0) As 매출이익, " & _
                 "         '' As 매익율, " & _
                 "         '' As 이익율, " & _
                 "         Convert(nVarChar(16),Sum(Case When GmsDate>=" & StDate & " And GmsDay>0 Then GmsMiSuBapu Else 0 End),0) As 매입교환, " & _
                 "         Convert(nVarChar(16),Sum(Case When GmsDate>=" & StDate & " And GmsDay>0 Then GmsMiSuPaso Else 0 End),0) As 매입반품, " & _
                 "         Convert(nVarChar(16),Sum(Case When GmsDate>=" & StDate & " And GmsDay>0 Then GmsMcSuBapu Else 0 End),0) As 매출교환, " & _
                 "         Convert(nVarChar(16),Sum(Case When GmsDate>=" & StDate & " And GmsDay>0 Then GmsMcSuPaso Else 0 End),0) As 매출반품, " & _
                 "         Convert(nVarChar(16),Sum(Case When GmsDate<" & StDate & " Then GmsMiSu Else 0 End),0) As cMiSu, " & _
                 "         Convert(nVarChar(16),Sum(Case When GmsDate<" & StDate & " Then GmsMcSu Else 0 End),0) As cMcSu, " & _
                 "         Case When GcdPsel1=1 Then '단종' Else '' End As 상태, " & _
                 "         '' As 기타 " & _
                 " From    GdsMast Inner Join GdsCode On GmsGdsKey=GcdKey " & _
                 " Where   GmsGdsKey>0 " & _
                 fsSeltSQL & _
                 " " & _
                 IIf(SetGdsNormChk.Checked, " And ((GcdPsel1=0) Or (GcdPsel1 Is Null)) ", "") & " " & _
                 "   And   GmsDate BetWeen '" & GsLeft(StDate, 6) & "00" & "' And '" & EdDate & "' " & _
                 "   And   ( ( GmsYear>" & Val(Mid(StDate, 1, 4)) & _
                 " ) Or ( GmsYear=" & Val(Mid(StDate, 1, 4)) & " And GmsMon>" & Val(Mid(StDate, 5, 2)) & _
                 " ) Or ( GmsYear=" & Val(Mid(StDate, 1, 4)) & " And GmsMon=" & Val(Mid(StDate, 5, 2)) & " And GmsDay>=00 ) ) " & _
                 "   And   ( ( GmsYear<" & Val(Mid(EdDate, 1, 4)) & _
                 " ) Or ( GmsYear=" & Val(Mid(EdDate, 1, 4)) & " And GmsMon<" & Val(Mid(EdDate, 5, 2)) & _
                 " ) Or ( GmsYear=" & Val(Mid(EdDate, 1, 4)) & " And GmsMon=" & Val(Mid(EdDate, 5, 2)) & " And GmsDay<=" & Val(Mid(EdDate, 7, 2)) & " ) ) " & _
                 " Group By GcdNo, GcdName, GcdKyg, GcdBoxSu, GcdDanga, GcdPsel1 "
        ' Union All adds blank rows with number 0 and empty text fields. ftDisplayNotDisp later
        ' writes the totals into grid row 0, which these rows occupy when the chosen ordering
        ' sorts them first.
        strSQL = strSQL & " Union All " & _
                 " Select  0 As 번호, " & _
                 "         '' As 상품명, " & _
                 "         '' As 규격, " & _
                 "         '' As 이전수량, " & _
                 "         '' As 매입수량, " & _
                 "         '' As 매출수량, " & _
                 "         '' As 현재수량, " & _
                 "         '' As 박스수, " & _
                 "         '' As Box, " & _
                 "         '' As Ea, " & _
                 "         '' As 상품단가, " & _
                 "         '' As 이전금액, " & _
                 "         '' As 매입금액, " & _
                 "         '' As 매출금액, " & _
                 "         '' As 현재금액, " & _
                 "         '' As 원가단가, " & _
                 "         '' As 매출원가, " & _
                 "         '' As 매출이익, " & _
                 "         '' As 매익율, " & _
                 "         '' As 이익율, " & _
                 "         '' As 매입교환, " & _
                 "         '' As 매입반품, " & _
                 "         '' As 매출교환, " & _
                 "         '' As 매출반품, " & _
                 "         '' As cMiSu, " & _
                 "         '' As cMcSu, " & _
                 "         '' As 상태, " & _
                 "         '' As 기타  from    ComCode "

        ' At most one Order By is appended, because the two options are read as exclusive. If
        ' neither is checked, the rows come in the database's order.
        If ChtOdr1Opt.Checked Then
            strSQL = strSQL & " Order By 번호 "
        End If
        If ChtOdr2Opt.Checked Then
            strSQL = strSQL & " Order By 상품명, 규격, 번호 "
        End If

        ' The grid is hidden while the data source is swapped and the cells are rewritten, then
        ' shown again after the row pass.
        DataGrid1.Visible() = False

        oMyAdapter = New SqlCeDataAdapter(strSQL, GAdoCon)
        oMyDs = New DataTable("WelderixDataTable")
        oMyBind = New BindingSource
        Try
            oMyAdapter.Fill(oMyDs)
            oMyBind.DataSource = oMyDs
            DataGrid1.DataSource = oMyBind
            ' foMaxRow is taken from the binding, so it includes the Union All rows.
            foMaxRow = oMyBind.Count
        Catch ex As Exception
            ' On a query error the row count drops to 0. That skips the row pass and disables
            ' navigation until the next successful fill.
            foMaxRow = 0
            MsgBox("[" & GsCstr(Err.Number, 0) & "] " & Err.Description)
        Finally
            oMyAdapter.SelectCommand.Dispose()
            oMyAdapter.Dispose()
        End Try

        ' Column styles and the row pass run only when rows exist; with an empty result the
        ' previous table style stays in place.
        foMaxCol = 28
        If foMaxRow > 0 Then
            Call ftInitColsRtn(1)
            Call ftDisplayNotDisp()
        End If

        DataGrid1.Visible() = True
        Call ftGotoDataGrid(0)
    End Sub

    ''' <summary>
    ''' Walks every row in place. It reads each raw cell as text, converts it with Val, writes back
    ''' a formatted string, and accumulates running sums. Row 0 is then overwritten with those sums,
    ''' and the summary labels are set from them.
    ''' </summary>
    Private Sub ftDisplayNotDisp()
        Dim iRow As Long
        Dim xGcdNo As String, xGcdName As String, xGcdKyg As String
        Dim xGmsIjSu As String, xGmsMiSu As String, xGmsMcSu As String, xGcdSuCur As String
        Dim xGcdBoxSu As String, sBox As String, sEa As String
        Dim xGcdDanga As String, xGmsIjHab As String, xGmsMiHab As String
        Dim xGmsMcHab As String, xGcdHabCur As String
        Dim xGcdOrjaDanga As String, xGmsGongHab As String, xGcdPrftRate As String
        Dim xGcdPrftRate1 As String, xGcdPrftRate2 As String, xGmsGongHab1 As String
        Dim cMiSu As String, cMcSu As String
        Dim sMiSu As String
        Dim iMod As Decimal

        Dim mIjSuSum As Decimal = 0
        Dim mBoxSuSum As Decimal = 0
        Dim mEaSuSum As Decimal = 0
        Dim mIjHabSum As Decimal = 0
        Dim mMcHabSum2 As Decimal = 0
        Dim mMiHabSum As Decimal = 0
        Dim mMcHabSum As Decimal = 0
        Dim mCurHabSum As Decimal = 0
        Dim mPrftSum As Decimal = 0

        ChtTotTitle1Lbl.Text = "이전금액"
        ChtTotTitle2Lbl.Text = "매입금액"
        ChtTotTitle3Lbl.Text = "매출금액"
        ChtTotTitle4Lbl.Text = "현재금액"
        ChtTotTitle5Lbl.Text = ""
        ChtTotTitle6Lbl.Text = ""
        ChtTotTitle7Lbl.Text = ""

        ' Row indices run 0..foMaxRow-1, matching the count taken from the binding source.
        For iRow = 0 To foMaxRow - 1
            cMiSu = Trim(DataGrid1(iRow, 24).ToString) : cMcSu = Trim(DataGrid1(iRow, 25).ToString)
            ' The opening quantity is earlier purchases minus earlier sales from columns 24/25.
            ' For example, 120 - 45 gives 75, which goes into column 3.
            iMod = (Val(cMiSu) - Val(cMcSu))

            xGcdNo = Trim(DataGrid1(iRow, 0).ToString)
            xGcdName = Trim(DataGrid1(iRow, 1).ToString)
            xGcdKyg = Trim(DataGrid1(iRow, 2).ToString)
            xGmsIjSu = Trim(DataGrid1(iRow, 3).ToString)
            DataGrid1(iRow, 3) = GsCurToString122int(iMod, 1)
            xGmsMiSu = Trim(DataGrid1(iRow, 4).ToString)
            DataGrid1(iRow, 4) = GsCurToString122int(Val(xGmsMiSu), 1)
            xGmsMcSu = Trim(DataGrid1(iRow, 5).ToString)
            DataGrid1(iRow, 5) = GsCurToString122int(Val(xGmsMcSu), 1)
            ' Current quantity = opening + in-range purchases - in-range sales. With an opening of
            ' 75, 30 bought and 20 sold, this gives 85, which goes into column 6.
            Dim xGcdSuCur1 As Decimal = (CDec(iMod) + Val(xGmsMiSu) - Val(xGmsMcSu))
            xGcdSuCur = Trim(DataGrid1(iRow, 6).ToString)
            DataGrid1(iRow, 6) = GsCurToString122int(xGcdSuCur1, 1)
            xGcdBoxSu = Trim(DataGrid1(iRow, 7).ToString)
            DataGrid1(iRow, 7) = GsCurToString122int(Val(xGcdBoxSu), 1)
            ' GtSuBxConvertBoxEa fills the globals GcBox and GcEa, which are read just below for
            ' columns 8 and 9 and for the box/each sums. It must therefore run before those lines.
            Call GtSuBxConvertBoxEa(xGcdSuCur1, Val(xGcdBoxSu))
            sBox = Trim(DataGrid1(iRow, 8).ToString)
            DataGrid1(iRow, 8) = GsCurToString122int(GcBox, 1)
            sEa = Trim(DataGrid1(iRow, 9).ToString)
            DataGrid1(iRow, 9) = GsCurToString122int(GcEa, 1)
            xGcdDanga = Trim(DataGrid1(iRow, 10).ToString)
            DataGrid1(iRow, 10) = GsCurToString122int(Val(xGcdDanga), 1)
            xGmsIjHab = Trim(DataGrid1(iRow, 11).ToString)
            ' Column 11 is recomputed with GcMul from the opening quantity and the unit price in
            ' column 10, so the empty value from the query is replaced.
            xGmsIjHab = GcMul(iMod, Val(xGcdDanga), 0)
            DataGrid1(iRow, 11) = GsCurToString122int(Val(xGmsIjHab), 1)
            xGmsMiHab = Trim(DataGrid1(iRow, 12).ToString)
            DataGrid1(iRow, 12) = GsCurToString122int(Val(xGmsMiHab), 1)
            xGmsMcHab = Trim(DataGrid1(iRow, 13).ToString)
            DataGrid1(iRow, 13) = GsCurToString122int(Val(xGmsMcHab), 1)
            xGcdHabCur = Trim(DataGrid1(iRow, 14).ToString)
            ' Column 14 is GcMul of the current quantity and the unit price, so it moves whenever
            ' either input changes.
            xGcdHabCur = GcMul(xGcdSuCur1, Val(xGcdDanga), 0)
            DataGrid1(iRow, 14) = GsCurToString122int(Val(xGcdHabCur), 1)

            xGmsGongHab = Trim(DataGrid1(iRow, 20).ToString)
            DataGrid1(iRow, 20) = GsCurToString122int(Val(xGmsGongHab), 1)
            xGcdPrftRate = Trim(DataGrid1(iRow, 21).ToString)
            DataGrid1(iRow, 21) = GsCurToString122int(Val(xGcdPrftRate), 1)
            cMiSu = Trim(DataGrid1(iRow, 22).ToString)
            DataGrid1(iRow, 22) = GsCurToString122int(Val(cMiSu), 1)
            cMcSu = Trim(DataGrid1(iRow, 23).ToString)
            DataGrid1(iRow, 23) = GsCurToString122int(Val(cMcSu), 1)
            xGcdOrjaDanga = Trim(DataGrid1(iRow, 17).ToString)
            DataGrid1(iRow, 17) = GsCurToString122int(Val(xGcdOrjaDanga), 1)
            xGcdPrftRate1 = Trim(DataGrid1(iRow, 18).ToString)
            ' Columns 18 and 19 use GsCurToString122 rather than the int variant, and both are
            ' computed from column 17 and the column 13 sales amount.
            DataGrid1(iRow, 18) = GsCurToString122(GcPiik1(Val(xGcdOrjaDanga), Val(xGmsMcHab)), 1)
            xGcdPrftRate2 = Trim(DataGrid1(iRow, 19).ToString)
            DataGrid1(iRow, 19) = GsCurToString122(GcPiik2(Val(xGcdOrjaDanga), Val(xGmsMcHab)), 1)

            xGmsGongHab1 = Trim(DataGrid1(iRow, 16).ToString)
            ' Column 16 is GcSub of the column 13 sales amount and the column 17 value. Column 15
            ' then uses GcDiv to divide it by the in-range sales quantity.
            xGmsGongHab1 = GcSub(Val(xGmsMcHab), Val(xGcdOrjaDanga), 0)
            DataGrid1(iRow, 16) = GsCurToString122int(Val(xGmsGongHab1), 1)

            xGcdPrftRate = Trim(DataGrid1(iRow, 15).ToString)
            DataGrid1(iRow, 15) = GsCurToString122int(GcDiv(Val(xGmsGongHab1), Val(xGmsMcSu), 2), 1)

            cMiSu = Trim(DataGrid1(iRow, 26).ToString)
            cMcSu = Trim(DataGrid1(iRow, 27).ToString)

            ' Column foMaxCol-2 is the status column, filled by the query only when GcdPsel1=1.
            ' Such rows get the marker "'X'" prefixed to the text in column 1.
            sMiSu = Trim(DataGrid1(iRow, foMaxCol - 2).ToString)
            If Not sMiSu = "" Then
                sMiSu = Trim(DataGrid1(iRow, 1).ToString)
                DataGrid1(iRow, 1) = "'X'" & sMiSu
            End If

            mIjSuSum += Val(xGcdSuCur1)
            mBoxSuSum += GcBox
            mEaSuSum += GcEa
            mIjHabSum += Val(xGmsIjHab)
            mMcHabSum2 += Val(xGcdHabCur)
            mMiHabSum += Val(xGmsMiHab)
            mMcHabSum += Val(xGmsMcHab)
            ' The column 17 value is summed into mCurHabSum, which feeds the total row's column 17
            ' and the GcPiik1/GcPiik2 ratios.
            mCurHabSum += Val(xGcdOrjaDanga)
            mPrftSum += Val(xGmsGongHab1)

        Next

        ' Totals are written into whichever row sits at index 0, replacing its name and these
        ' columns. Other columns in that row keep the values set during the loop.
        iRow = 0
        DataGrid1(iRow, 1) = "*[합  계]*"
        DataGrid1(iRow, 6) = GsCurToString122int(mIjSuSum, 1)
        DataGrid1(iRow, 8) = GsCurToString122int(mBoxSuSum, 1)
        DataGrid1(iRow, 9) = GsCurToString122int(mEaSuSum, 1)
        DataGrid1(iRow, 11) = GsCurToString122int(mIjHabSum, 1)
        DataGrid1(iRow, 12) = GsCurToString122int(mMiHabSum, 1)
        DataGrid1(iRow, 13) = GsCurToString122int(mMcHabSum, 1)
        DataGrid1(iRow, 14) = GsCurToString122int(mMcHabSum2, 1)
        DataGrid1(iRow, 17) = GsCurToString122int(mCurHabSum, 1)
        DataGrid1(iRow, 18) = GsCurToString122(GcPiik1(mCurHabSum, mMcHabSum), 1)
        DataGrid1(iRow, 19) = GsCurToString122(GcPiik2(mCurHabSum, mMcHabSum), 1)
        DataGrid1(iRow, 16) = GsCurToString122int(mPrftSum, 1)

        ' The summary labels reuse the loop sums with format flag 0, while the grid uses flag 1.
        ' Labels 5–7 are cleared because only four totals are shown.
        ChtTotGum1Lbl.Text = GsCurToString122int(mIjHabSum, 0)
        ChtTotGum2Lbl.Text = GsCurToString122int(mMiHabSum, 0)
        ChtTotGum3Lbl.Text = GsCurToString122int(mMcHabSum, 0)
        ChtTotGum4Lbl.Text = GsCurToString122int(mMcHabSum2, 0)
        ChtTotGum5Lbl.Text = ""
        ChtTotGum6Lbl.Text = ""
        ChtTotGum7Lbl.Text = ""
    End Sub

    ''' <summary>
    ''' The requested row is clamped to the last row only. Callers here pass 0, which is selected
    ''' only when rows exist.
    ''' </summary>
    Private Sub ftGotoDataGrid(ByVal oRow As Long)
        If foMaxRow = 0 Then Exit Sub

        If oRow > foMaxRow - 1 Then oRow = foMaxRow - 1
        Me.DataGrid1.CurrentCell = New DataGridCell(oRow, 0)
        Me.DataGrid1.Select(oRow)
    End Sub

    ''' <summary>
    ''' Passing 0 makes every column 30 wide, compacting the layout, while ftDisplayGdsCode passes 1
    ''' to use the widths from the layout string.
    ''' </summary>
    Private Sub InitColsCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InitColsCmd.Click
        If foMaxCol > 0 Then
            Call ftInitColsRtn(0)
        End If
        Call ftGotoDataGrid(0)
    End Sub

    ''' <summary>
    ''' Rebuilds the single table style from a layout string of "Title[width]" entries. Its
    ''' MappingName must equal the DataTable name, and each title must equal a query alias, or the
    ''' column stays unstyled.
    ''' </summary>
    Private Sub ftInitColsRtn(ByVal iSel As Integer)
        Dim sColTitle As String, i As Integer
        Dim myGridStyles As New DataGridTableStyle()
        Dim myGridTextBoxColumn As DataGridTextBoxColumn
        ' Must match the DataTable name "WelderixDataTable" used in ftDisplayGdsCode, or the column
        ' styles are not applied.
        myGridStyles.MappingName = "WelderixDataTable"

        Dim sStr As String, iWit As Integer
        ' Twenty-eight entries, in the same order as the query columns. cMiSu and cMcSu get width
        ' 1, so those helper columns stay in the data but are barely visible.
        sStr = "번호[], 상품명[80], 규격[], 이전수량[], 매입수량[], 매출수량[], 현재수량[], 박스수[], Box[], " & _
               "Ea[], 상품단가[], 이전금액[], 매입금액[], 매출금액[], 현재금액[], 원가단가[], 매출원가[], 매출이익[], " & _
               "매익율[], 이익율[], 매입교환[], 매입반품[], 매출교환[], 매출반품[], cMiSu[1], cMcSu[1], " & _
               "상태[30], 기타[] "
        i = GiGetTxtData(sStr, ",")

        myGridStyles.GridColumnStyles.Clear()
        For i = 1 To foMaxCol
            myGridTextBoxColumn = New DataGridTextBoxColumn()
            ' The title is the text before "[" and the width is read from the text after it. For
            ' "상품명[80]" this gives the title 상품명 and a width of 80.
            sColTitle = GsLeft(GsString(i), InStr(GsString(i), "[") - 1)
            iWit = GiStrToInteger3(Mid(GsString(i), InStr(GsString(i), "[") + 1))
            ' An empty bracket such as "번호[]" yields 0 here and falls back to a width of 50.
            If iWit = 0 Then iWit = 50
            myGridTextBoxColumn.MappingName = sColTitle
            myGridTextBoxColumn.HeaderText = sColTitle
            myGridTextBoxColumn.Width = iWit
            myGridTextBoxColumn.NullText = ""
            If iSel = 0 Then
                myGridTextBoxColumn.Width = 30
            End If
            myGridStyles.GridColumnStyles.Add(myGridTextBoxColumn)
        Next

        DataGrid1.TableStyles.Clear()
        DataGrid1.TableStyles.Add(myGridStyles)

        DataGrid1.Focus()
    End Sub

    ''' <summary>
    ''' A stored order value of 1 selects ordering by name and specification; any other value
    ''' selects ordering by number. A stored filter value of 0 clears the checkbox and any other
    ''' value sets it.
    ''' </summary>
    Private Sub ftReadSettingRtn()
        Dim iChtOdr1 As Integer, iSetGdsNormChk As Integer

        iChtOdr1 = GiGetEnvironment(GsUserID, "GdsJegoOrder", 1)
        If iChtOdr1 = 1 Then
            ChtOdr2Opt.Checked = True
        Else
            ChtOdr1Opt.Checked = True
        End If

        iSetGdsNormChk = GiGetEnvironment(GsUserID, "GdsJegoDelt", 1)
        If iSetGdsNormChk = 0 Then
            SetGdsNormChk.Checked = False
        Else
            SetGdsNormChk.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Writes back the same keys with the same 0/1 meaning that ftReadSettingRtn reads, so the two
    ''' must change together.
    ''' </summary>
    Private Sub ftWriteSettingRtn()
        Dim iChtOdr1 As Integer, iSetGdsNormChk As Integer

        iChtOdr1 = 0
        If ChtOdr2Opt.Checked Then
            iChtOdr1 = 1
        End If
        Call GiUpdateEnvironment(GsUserID, "GdsJegoOrder", iChtOdr1, 1)

        If SetGdsNormChk.Checked = False Then
            iSetGdsNormChk = 0
        Else
            iSetGdsNormChk = 1
        End If
        Call GiUpdateEnvironment(GsUserID, "GdsJegoDelt", iSetGdsNormChk, 1)
    End Sub
End Class
