Imports System.Data
Imports System.Data.SqlServerCe
Imports System.Data.SqlClient
Imports System.ComponentModel

''' <summary>
''' Builds a per-employee sales and receivables summary for a chosen date range and shows it in
''' DataGrid1, with a totals panel beside it. ChtEnterCmd stores the picker dates in the fi fields
''' and calls ftDisplayPsnCode. That method runs one of two SQL Server Compact queries: employee
''' daily records, or customer records grouped by assigned employee. It fills a DataTable and then
''' runs ftInitColsRtn to style columns, ftDisplayNotDisp to format cells, derive columns and write
''' totals, and ftGotoDataGrid to place the cursor. foMaxRow, taken from the bound row count, is the
''' shared state that every navigation button and the title bar check first. Sort order, mode and
''' the active-only filter are read from per-user settings on load and written back on close.
''' </summary>
Public Class PsnMechFrm
    Private fiSw As Integer
    Private fsCc As String
    ''' <summary>
    ''' Extra Where conditions from the selection dialog, appended to both report queries. Empty
    ''' means no filter; it is set by ChtSeltCmd and cleared on load.
    ''' </summary>
    Private fsSeltSQL As String
    ''' <summary>
    ''' Number of rows bound by the last query. It is 0 before any run and after a failed one, and
    ''' it guards navigation, the title and formatting.
    ''' </summary>
    Private foMaxRow As Long
    ''' <summary>
    ''' Column count used by ftInitColsRtn. It stays 0 until the first query, which keeps
    ''' InitColsCmd from building styles before then.
    ''' </summary>
    Private foMaxCol As Long
    ''' <summary>
    ''' Start date parts taken from DateTimePicker1 at each ChtEnterCmd click and turned into tDate1
    ''' by ftDisplayPsnCode.
    ''' </summary>
    Private fiStYear As Integer
    Private fiStMon As Integer
    Private fiStDay As Integer
    ''' <summary>
    ''' End date parts from DateTimePicker2, turned into tDate2 the same way.
    ''' </summary>
    Private fiEdYear As Integer
    Private fiEdMon As Integer
    Private fiEdDay As Integer

    ''' <summary>
    ''' Runs once per opening. It restores the saved options, clears the filter and counters, and
    ''' sets both pickers; the grid stays empty until ChtEnterCmd runs.
    ''' </summary>
    Private Sub PsnMechFrm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        GtMouseWait(0)
        ChtTitleFme.Left = 0
        ChtTitleFme.Top = 2
        ' Global run flag, set while this form is open and reset to 0 in Closed.
        GiRunPsnMech = 1

        ' The options are restored before anything else, so the first query uses the saved
        ' choices.
        Call ftReadSettingRtn()
        ' The selection filter is not saved, so each opening starts unfiltered.
        Me.fsSeltSQL = ""
        foMaxRow = 0
        foMaxCol = 0
        ' Both pickers open on the day built from GiYear, GiMon and GiDay, so the first range
        ' covers that single day.
        DateTimePicker1.Value = CDate("#" & GiYear & "/" & GiMon & "/" & GiDay & "#")
        DateTimePicker2.Value = CDate("#" & GiYear & "/" & GiMon & "/" & GiDay & "#")
    End Sub

    ''' <summary>
    ''' Saves the option states before clearing the global run flag.
    ''' </summary>
    Private Sub PsnMechFrm_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        Call ftWriteSettingRtn()
        GiRunPsnMech = 0
    End Sub

    Private Sub ChtEnterCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtEnterCmd.Click
        Dim tt As String

        ' The date parts are cut by fixed position from the yyyy-MM-dd text, e.g. "2024-03-05"
        ' gives 2024, 3, 5.
        tt = Format(DateTimePicker1.Value, "yyyy-MM-dd")
        fiStYear = CInt(Val(GsMid(tt, 1, 4)))
        fiStMon = CInt(Val(GsMid(tt, 6, 2)))
        fiStDay = CInt(Val(GsMid(tt, 9, 2)))

        ' If the end is before the start, the Between ranges match no records and only the blank
        ' number-0 rows come back, which still receive a zero total.
        tt = Format(DateTimePicker2.Value, "yyyy-MM-dd")
        fiEdYear = CInt(Val(GsMid(tt, 1, 4)))
        fiEdMon = CInt(Val(GsMid(tt, 6, 2)))
        fiEdDay = CInt(Val(GsMid(tt, 9, 2)))

        ChtSetsFme.Visible = False

        ' The button stays disabled until ftDisplayPsnCode returns, and GtMouseWait is set to 1
        ' for the run and back to 0 after it.
        ChtEnterCmd.Enabled = False
        GtMouseWait(1)
        GtDoEvents()
        ' Loads, formats and totals the grid for the range just stored in the fi fields.
        Call ftDisplayPsnCode()
        GtMouseWait(0)
        ChtEnterCmd.Enabled = True
    End Sub

    Private Sub ChtEditCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtEditCmd.Click
        ' Toggles the settings panel; ChtEnterCmd and ChtCloseCmd only hide it.
        If ChtSetsFme.Visible = False Then ChtSetsFme.Visible = True Else ChtSetsFme.Visible = False
    End Sub

    Private Sub ChtSeltCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtSeltCmd.Click
        ' The button is disabled while the dialog is open and enabled again after fsSeltSQL is
        ' updated.
        ChtSeltCmd.Enabled = False
        ' The dialog opens only when GiRunPsnSelt is 0. Otherwise GiPsnSeltFlg is forced to 0,
        ' which clears the filter below.
        If GiRunPsnSelt = 0 Then GiRunPsnSelt = 1 : PsnSeltFrm.ShowDialog() Else GiPsnSeltFlg = 0
        ' A flag of 1 after the dialog applies the filter, and any other value clears it. The grid
        ' is not reloaded here, so the change takes effect at the next ChtEnterCmd run.
        If GiPsnSeltFlg = 1 Then
            ' The report queries use unaliased column names, so the "A." prefixes are stripped.
            ' The text is appended straight after "Where PcdKey>0", so it has to begin with its
            ' own " And".
            fsSeltSQL = Replace(GsPsnSeltString, "A.", "")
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
        ' Closing raises Closed, which saves the options.
        Me.Close()
    End Sub

    Private Sub ChtCloseCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtCloseCmd.Click
        ChtSetsFme.Visible = False
    End Sub

    Private Sub ChtViewCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtViewCmd.Click
        ' Opens the employee on the current grid row through ftChtEnterRtn.
        Call ftChtEnterRtn()
    End Sub

    Private Sub ChtView2Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtView2Cmd.Click

    End Sub

    Private Sub ChtTotCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtTotCmd.Click
        ' Toggles the totals panel that ftDisplayNotDisp fills.
        If ChtTotFme.Visible = False Then ChtTotFme.Visible = True Else ChtTotFme.Visible = False
    End Sub

    Private Sub ChtTotCloseCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtTotCloseCmd.Click
        ChtTotFme.Visible = False
    End Sub

    ''' <summary>
    ''' Passes the current row's employee number to the main window. The number goes into the global
    ''' GcPsnCodeNos first, and only then is mdiMain.GtRunPsnCode(0) called.
    ''' </summary>
    Private Sub ftChtEnterRtn()
        Dim xPsnCode As Decimal

        ' With no visible rows there is no current row to read.
        If DataGrid1.VisibleRowCount = 0 Then
            Exit Sub
        End If
        ' Rows whose number reads as 0 (the total row) are not opened.
        xPsnCode = CDec(Val(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 0).ToString))
        If xPsnCode = 0 Then Exit Sub
        ' The 999999 row is skipped only when its name is the exact marker text of the
        ' unassigned-customers block. An employee numbered 999999 with any other name still opens.
        If xPsnCode = 999999 And Trim(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 1).ToString) = "*담당없음*" Then Exit Sub

        GcPsnCodeNos = xPsnCode
        mdiMain.GtRunPsnCode(0)
    End Sub

    ''' <summary>
    ''' Every Goto button takes the same steps. It does nothing when no rows are loaded, keeps the
    ''' current column, unselects the old row, moves, selects the new row and refreshes the title.
    ''' Home always goes to row 0.
    ''' </summary>
    Private Sub GotoHomeCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoHomeCmd.Click
        Dim tRow, tCol As Long

        If foMaxRow = 0 Then
            Exit Sub
        End If
        ' The column is kept so that the cursor moves straight up or down.
        tRow = DataGrid1.CurrentCell.RowNumber
        tCol = DataGrid1.CurrentCell.ColumnNumber
        ' DataGrid.Select adds to the highlight, so the old row is unselected first; otherwise it
        ' would stay marked.
        DataGrid1.UnSelect(CInt(tRow))
        tRow = 0
        DataGrid1.CurrentCell = New DataGridCell(CInt(tRow), CInt(tCol))
        DataGrid1.Select(CInt(tRow))
        ' The title bar follows the newly selected row.
        Call ftGridSeltTitle()
    End Sub

    ''' <summary>
    ''' From row 7, 7 - 10 = -3 is clamped to 0; from row 25 the cursor lands on 15.
    ''' </summary>
    Private Sub GotoPgUpCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoPgUpCmd.Click
        Dim tRow, tCol As Long

        If foMaxRow = 0 Then
            Exit Sub
        End If
        tRow = DataGrid1.CurrentCell.RowNumber
        tCol = DataGrid1.CurrentCell.ColumnNumber
        DataGrid1.UnSelect(CInt(tRow))
        ' A page is 10 rows, clamped at the first row.
        tRow = tRow - 10
        If tRow < 0 Then
            tRow = 0
        End If
        DataGrid1.CurrentCell = New DataGridCell(CInt(tRow), CInt(tCol))
        DataGrid1.Select(CInt(tRow))
        Call ftGridSeltTitle()
    End Sub

    ''' <summary>
    ''' Moves one row up; on row 0 it stays on row 0.
    ''' </summary>
    Private Sub GotoUpCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoUpCmd.Click
        Dim tRow, tCol As Long

        If foMaxRow = 0 Then
            Exit Sub
        End If
        tRow = DataGrid1.CurrentCell.RowNumber
        tCol = DataGrid1.CurrentCell.ColumnNumber
        DataGrid1.UnSelect(CInt(tRow))
        tRow = tRow - 1
        If tRow < 0 Then
            tRow = 0
        End If
        DataGrid1.CurrentCell = New DataGridCell(CInt(tRow), CInt(tCol))
        DataGrid1.Select(CInt(tRow))
        Call ftGridSeltTitle()
    End Sub

    ''' <summary>
    ''' Moves one row down. With 12 rows loaded (rows 0 to 11), a press on row 11 keeps row 11.
    ''' </summary>
    Private Sub GotoDownCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoDownCmd.Click
        Dim tRow, tCol As Long

        If foMaxRow = 0 Then
            Exit Sub
        End If
        tRow = DataGrid1.CurrentCell.RowNumber
        tCol = DataGrid1.CurrentCell.ColumnNumber
        DataGrid1.UnSelect(CInt(tRow))
        tRow = tRow + 1
        If tRow > foMaxRow - 1 Then
            tRow = foMaxRow - 1
        End If
        DataGrid1.CurrentCell = New DataGridCell(CInt(tRow), CInt(tCol))
        DataGrid1.Select(CInt(tRow))
        Call ftGridSeltTitle()
    End Sub

    ''' <summary>
    ''' With 25 rows, from row 20 the target 30 is clamped to row 24.
    ''' </summary>
    Private Sub GotoPgDnCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoPgDnCmd.Click
        Dim tRow, tCol As Long

        If foMaxRow = 0 Then
            Exit Sub
        End If
        tRow = DataGrid1.CurrentCell.RowNumber
        tCol = DataGrid1.CurrentCell.ColumnNumber
        DataGrid1.UnSelect(CInt(tRow))
        ' A page is 10 rows, clamped at the last row, foMaxRow - 1.
        tRow = tRow + 10
        If tRow > foMaxRow - 1 Then
            tRow = foMaxRow - 1
        End If
        DataGrid1.CurrentCell = New DataGridCell(CInt(tRow), CInt(tCol))
        DataGrid1.Select(CInt(tRow))
        Call ftGridSeltTitle()
    End Sub

    ''' <summary>
    ''' Jumps straight to the last bound row.
    ''' </summary>
    Private Sub GotoEndCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoEndCmd.Click
        Dim tRow, tCol As Long

        If foMaxRow = 0 Then
            Exit Sub
        End If
        tRow = DataGrid1.CurrentCell.RowNumber
        tCol = DataGrid1.CurrentCell.ColumnNumber
        DataGrid1.UnSelect(CInt(tRow))
        tRow = foMaxRow - 1
        DataGrid1.CurrentCell = New DataGridCell(CInt(tRow), CInt(tCol))
        DataGrid1.Select(CInt(tRow))
        Call ftGridSeltTitle()
    End Sub

    ''' <summary>
    ''' A click only refreshes the title; opening an employee goes through ChtViewCmd.
    ''' </summary>
    Private Sub DataGrid1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGrid1.Click
        Call ftGridSeltTitle()
    End Sub

    Private Sub DataGrid1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGrid1.DoubleClick
        Call ftGridSeltTitle()
    End Sub

    Private Sub ChtTitleCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtTitleCmd.Click
        ' Hiding the title bar hands focus back to the grid, so keyboard movement continues there.
        ChtTitleFme.Visible = False : DataGrid1.Focus()
    End Sub

    ''' <summary>
    ''' Shows the number, name and 매출금액 of the current row in the title button. When no rows are
    ''' loaded the text is empty, but the bar is still shown.
    ''' </summary>
    Private Sub ftGridSeltTitle()
        Dim xTitle As String = ""

        If foMaxRow > 0 Then
            ' Column 3 already holds formatted text at this point, so it is converted back before
            ' being reformatted for the title.
            xTitle = xTitle & Val(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 0).ToString)
            xTitle = xTitle & " "
            ' Spaces inside the name are removed. For the total row the title becomes "0 *[합계]* "
            ' followed by the formatted sum.
            xTitle = xTitle & Replace(Trim(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 1).ToString), " ", "")
            xTitle = xTitle & " "
            xTitle = xTitle & GsCurToString140(GcStrToCurrency(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 3).ToString), 0)
            xTitle = xTitle & " "
        End If
        ' The joined text is trimmed and then passed to GsGetDbLeftHan with a limit of 32.
        ChtTitleFme.Visible = True : ChtTitleCmd.Text = GsGetDbLeftHan(Trim(xTitle), 32 * 1)
    End Sub

    ''' <summary>
    ''' Builds the report query for the chosen mode, fills a DataTable bound to DataGrid1, and runs
    ''' styling, formatting and totals only when rows came back. Each amount is converted to
    ''' nvarchar in SQL, so every grid cell holds text, and ftDisplayNotDisp writes formatted text
    ''' back into those same cells.
    ''' </summary>
    Private Sub ftDisplayPsnCode()
        Dim fOrds As BindingSource
        Dim fOcmd As SqlCeDataAdapter
        Dim fODs As DataTable
        Dim tSQL As String
        Dim tDate1, tDate2 As String

        ' GsDate8 builds tDate1 and tDate2 from the stored parts. tDate1 splits 이전잔액 from the
        ' period columns, and its first six characters plus "00" form the lower Between bound.
        tDate1 = GsDate8(Me.fiStYear, Me.fiStMon, Me.fiStDay, 0, 0)
        tDate2 = GsDate8(Me.fiEdYear, Me.fiEdMon, Me.fiEdDay, 0, 0)
        tSQL = ""
        ' The checked mode option picks the query; when ChtPtsSel1Opt is not checked, the customer
        ' query runs.
        If ChtPtsSel1Opt.Checked = True Then
            ' Employee-sales mode reads PsnMast per day. Rows before tDate1 feed only 이전잔액. Rows
            ' from tDate1 on with PmsDay > 0 feed the period columns. Example for a start of
            ' 20240315: rows 20240300 to 20240314 go to 이전잔액 only, and nothing before the start
            ' month is read. 현재잔액 = 이전잔액 + 매출 - 할인 - 수금, e.g. 200000 + 100000 - 5000 - 60000 =
            ' 235000. The p columns come from the left-joined PtsList row for the same employee
            ' and day, and are null where none matches. Each matching PtsList row repeats the
            ' PsnMast row in the sums, so the Pms totals hold only with at most one match per
            ' employee and day. The slicing of tDate1 and tDate2 here and below expects yyyymmdd.
            ' The year/month/day predicates repeat the range on the separate columns, and their
            ' lower bound admits day 0 of the start month.
            tSQL = _
                  " Select  PcdNo As 번호, " & _
                  "         PcdName As 사원명, " & _
                  "         Convert(nVarChar(16),Sum(Case When PmsDate<" & tDate1 & " Then PmsMcMisu Else 0 End),0) As 이전잔액, " & _
                  "         Convert(nVarChar(16),Sum(Case When PmsDate>=" & tDate1 & " And PmsDay>0 Then PmsMech Else 0 End),0) As 매출금액, " & _
                  "         Convert(nVarChar(16),Sum(Case When PmsDate>=" & tDate1 & " And PmsDay>0 Then PmsMcDc Else 0 End),0) As 할인, " & _
                  "         Convert(nVarChar(16),Sum(Case When PmsDate>=" & tDate1 & " And PmsDay>0 Then PmsMcSugum Else 0 End),0) As 수금금액, " & _
                  "         '' As 외상매출, " & _
                  "         Convert(nVarChar(16),Sum((Case When PmsDate<" & tDate1 & " Then PmsMcMisu Else 0 End)+(Case When PmsDate>=" & tDate1 & " And PmsDay>0 Then PmsMech-PmsMcDc-PmsMcSugum Else 0 End)),0) As 현재잔액, " & _
                  "         Convert(nVarChar(16),Sum(Case When PmsDate>=" & tDate1 & " And PmsDay>0 Then PmsMcBanpum Else 0 End),0) As 교환, " & _
                  "         Convert(nVarChar(16),Sum(Case When PmsDate>=" & tDate1 & " And PmsDay>0 Then PmsMcPason Else 0 End),0) As 반품, " & _
                  "         '' As 매출원가, " & _
                  "         Convert(nVarChar(16),Sum(Case When PmsDate>=" & tDate1 & " And PmsDay>0 Then PmsMcIik Else 0 End),0) As 매출이익, " & _
                  "         '' As 매익율, " & _
                  "         '' As 이익율, " & _
                  "         '' As 과세매출, " & _
                  "         Convert(nVarChar(16),Sum(Case When PmsDate>=" & tDate1 & " And PmsDay>0 Then PmsMcGum Else 0 End),0) As 공급가, " & _
                  "         Convert(nVarChar(16),Sum(Case When PmsDate>=" & tDate1 & " And PmsDay>0 Then PmsMcBuga Else 0 End),0) As 세액, " & _
                  "         Convert(nVarChar(16),Sum(Case When PmsDate>=" & tDate1 & " And PmsDay>0 Then PmsMcNtx Else 0 End),0) As 면세매출, " & _
                  "         Convert(nVarChar(16),Sum(Case When PmsDate>=" & tDate1 & " And PmsDay>0 Then PmsMcZtax Else 0 End),0) As 영세매출, " & _
                  "         Convert(nVarChar(16),Sum(Case When PmsDate>=" & tDate1 & " And PmsDay>0 Then PtlMech Else 0 End),0) As 매출금액p, " & _
                  "         Convert(nVarChar(16),Sum(Case When PmsDate>=" & tDate1 & " And PmsDay>0 Then PtlDc Else 0 End),0) As 할인p, " & _
                  "         Convert(nVarChar(16),Sum(Case When PmsDate>=" & tDate1 & " And PmsDay>0 Then PtlPanme Else 0 End),0) As 실매출액p, " & _
                  "         Convert(nVarChar(16),Sum(Case When PmsDate>=" & tDate1 & " And PmsDay>0 Then PtlSugum Else 0 End),0) As 수금금액p, " & _
                  "         Convert(nVarChar(16),Sum(Case When PmsDate>=" & tDate1 & " And PmsDay>0 Then PtlMnyPan Else 0 End),0) As 현금매출p, " & _
                  "         Convert(nVarChar(16),Sum(Case When PmsDate>=" & tDate1 & " And PmsDay>0 Then PtlOisPan Else 0 End),0) As 외상매출p, " & _
                  "         Convert(nVarChar(16),Sum(Case When PmsDate>=" & tDate1 & " And PmsDay>0 Then PtlOiWhesu Else 0 End),0) As 외매회수p, " & _
                  "         Case When PcdSss4=1 Then '퇴사' Else '' End As 상태, " & _
                  "         '' As 기타 " & _
                  " from    (PsnCode Inner Join PsnMast On PcdKey=PmsPsnKey) " & _
                  "         Left Outer Join PtsList " & _
                  "    On  (PtlIO=2 And PtlSel=1 " & _
                  "    And  PmsYear=PtlYear And PmsMon=PtlMon And PmsDay=PtlDay And PmsPsnKey=PtlPtsKey " & _
                  "        ) " & _
                  " Where   PcdKey>0 " & Me.fsSeltSQL & " " & _
                  IIf(SetPsnNormChk.Checked = True, " And ((PcdSss4=0) Or (PcdSss4 Is Null)) ", "") & " " & _
                  "   And   PmsDate BetWeen '" & GsLeft(tDate1, 6) & "00" & "' And '" & tDate2 & "' " & _
                  "   And   ( (PmsYear>" & Val(Mid(tDate1, 1, 4)) & ") Or (PmsYear=" & Val(Mid(tDate1, 1, 4)) & " And PmsMon>" & Val(Mid(tDate1, 5, 2)) & ") Or (PmsYear=" & Val(Mid(tDate1, 1, 4)) & " And PmsMon=" & Val(Mid(tDate1, 5, 2)) & " And PmsDay>=0) ) " & _
                  "   And   ( (PmsYear<" & Val(Mid(tDate2, 1, 4)) & ") Or (PmsYear=" & Val(Mid(tDate2, 1, 4)) & " And PmsMon<" & Val(Mid(tDate2, 5, 2)) & ") Or (PmsYear=" & Val(Mid(tDate2, 1, 4)) & " And PmsMon=" & Val(Mid(tDate2, 5, 2)) & " And PmsDay<=" & Val(Mid(tDate2, 7, 2)) & ") ) " & _
                  " Group by PcdNo, PcdName, PcdSss4 "
        Else
            ' Customer mode sums TrsMast for customers (TcdIO = 1) grouped by their assigned
            ' employee. Each amount is the sales side minus the purchase side, e.g. 매출금액 = TmsMech
            ' - TmsMeip = 120000 - 20000 = 100000. The p columns are left empty in this mode.
            ' Customers with no matching employee drop out of this join, and the next block
            ' collects them.
            tSQL = _
                  " Select  PcdNo As 번호, " & _
                  "         PcdName As 사원명, " & _
                  "         Convert(nVarChar(16),Sum(Case When TmsDate<" & tDate1 & " Then TmsMcMisu-TmsMiMiji Else 0 End),0) As 이전잔액, " & _
                  "         Convert(nVarChar(16),Sum(Case When TmsDate>=" & tDate1 & " And TmsDay>0 Then TmsMech-TmsMeip Else 0 End),0) As 매출금액, " & _
                  "         Convert(nVarChar(16),Sum(Case When TmsDate>=" & tDate1 & " And TmsDay>0 Then TmsMcDc-TmsMiDc Else 0 End),0) As 할인, " & _
                  "         Convert(nVarChar(16),Sum(Case When TmsDate>=" & tDate1 & " And TmsDay>0 Then TmsMcSugum-TmsMiJikup Else 0 End),0) As 수금금액, " & _
                  "         '' As 외상매출, " & _
                  "         Convert(nVarChar(16),Sum((Case When TmsDate<" & tDate1 & " Then TmsMcMisu-TmsMiMiji Else 0 End)+(Case When TmsDate>=" & tDate1 & " And TmsDay>0 Then (TmsMech-TmsMcDc-TmsMcSugum)-(TmsMeip-TmsMiDc-TmsMiJikup) Else 0 End)),0) As 현재잔액, " & _
                  "         Convert(nVarChar(16),Sum(Case When TmsDate>=" & tDate1 & " And TmsDay>0 Then TmsMcBanpum-TmsMiBanpum Else 0 End),0) As 교환, " & _
                  "         Convert(nVarChar(16),Sum(Case When TmsDate>=" & tDate1 & " And TmsDay>0 Then TmsMcPason-TmsMiPason Else 0 End),0) As 반품, " & _
                  "         '' As 매출원가, " & _
                  "         Convert(nVarChar(16),Sum(Case When TmsDate>=" & tDate1 & " And TmsDay>0 Then TmsMcIik-TmsMiIik Else 0 End),0) As 매출이익, " & _
                  "         '' As 매익율, " & _
                  "         '' As 이익율, " & _
                  "         '' As 과세매출, " & _
                  "         Convert(nVarChar(16),Sum(Case When TmsDate>=" & tDate1 & " And TmsDay>0 Then TmsMcGum-TmsMiGum Else 0 End),0) As 공급가, " & _
                  "         Convert(nVarChar(16),Sum(Case When TmsDate>=" & tDate1 & " And TmsDay>0 Then TmsMcBuga-TmsMiBuga Else 0 End),0) As 세액, " & _
                  "         Convert(nVarChar(16),Sum(Case When TmsDate>=" & tDate1 & " And TmsDay>0 Then TmsMcNtx-TmsMiNtx Else 0 End),0) As 면세매출, " & _
                  "         Convert(nVarChar(16),Sum(Case When TmsDate>=" & tDate1 & " And TmsDay>0 Then TmsMcZtax-TmsMiZtax Else 0 End),0) As 영세매출, " & _
                  "         '' As 매출금액p, " & _
                  "         '' As 할인p, " & _
                  "         '' As 실매출액p, " & _
                  "         '' As 수금금액p, " & _
                  "         '' As 현금매출p, " & _
                  "         '' As 외상매출p, " & _
                  "         '' As 외매회수p, " & _
                  "         Case When PcdSss4=1 Then '퇴사' Else '' End As 상태, " & _
                  "         '' As 기타 " & _
                  " from    (TrsCode Inner Join TrsMast On TcdKey=TmsTrsKey) " & _
                  "         Inner Join PsnCode On TcdPsnKey=PcdKey " & _
                  " Where   PcdKey>0 And TcdIO=1 " & Me.fsSeltSQL & " " & _
                  IIf(SetPsnNormChk.Checked = True, " And ((PcdSss4=0) Or (PcdSss4 Is Null)) ", "") & " " & _
                  "   And   TmsDate BetWeen '" & GsLeft(tDate1, 6) & "00" & "' And '" & tDate2 & "' " & _
                  "   And   ( (TmsYear>" & Val(Mid(tDate1, 1, 4)) & ") Or (TmsYear=" & Val(Mid(tDate1, 1, 4)) & " And TmsMon>" & Val(Mid(tDate1, 5, 2)) & ") Or (TmsYear=" & Val(Mid(tDate1, 1, 4)) & " And TmsMon=" & Val(Mid(tDate1, 5, 2)) & " And TmsDay>=0) ) " & _
                  "   And   ( (TmsYear<" & Val(Mid(tDate2, 1, 4)) & ") Or (TmsYear=" & Val(Mid(tDate2, 1, 4)) & " And TmsMon<" & Val(Mid(tDate2, 5, 2)) & ") Or (TmsYear=" & Val(Mid(tDate2, 1, 4)) & " And TmsMon=" & Val(Mid(tDate2, 5, 2)) & " And TmsDay<=" & Val(Mid(tDate2, 7, 2)) & ") ) " & _
                  " Group by PcdNo, PcdName, PcdSss4 "
            ' Customers with TcdPsnKey = 0 are gathered under number 999999, so they sort last by
            ' number. The employee filter and the active-only check are not applied to them. With
            ' no Group By this block always returns exactly one row. When no customer is
            ' unassigned its amounts are null and are read as 0 later.
            tSQL = tSQL & " Union All " & _
                  " Select  999999 As 번호, " & _
                  "         '*담당없음*' As 사원명, " & _
                  "         Convert(nVarChar(16),Sum(Case When TmsDate<" & tDate1 & " Then TmsMcMisu-TmsMiMiji Else 0 End),0) As 이전잔액, " & _
                  "         Convert(nVarChar(16),Sum(Case When TmsDate>=" & tDate1 & " And TmsDay>0 Then TmsMech-TmsMeip Else 0 End),0) As 매출금액, " & _
                  "         Convert(nVarChar(16),Sum(Case When TmsDate>=" & tDate1 & " And TmsDay>0 Then TmsMcDc-TmsMiDc Else 0 End),0) As 할인, " & _
                  "         Convert(nVarChar(16),Sum(Case When TmsDate>=" & tDate1 & " And TmsDay>0 Then TmsMcSugum-TmsMiJikup Else 0 End),0) As 수금금액, " & _
                  "         '' As 외상매출, " & _
                  "         Convert(nVarChar(16),Sum((Case When TmsDate<" & tDate1 & " Then TmsMcMisu-TmsMiMiji Else 0 End)+(Case When TmsDate>=" & tDate1 & " And TmsDay>0 Then (TmsMech-TmsMcDc-TmsMcSugum)-(TmsMeip-TmsMiDc-TmsMiJikup) Else 0 End)),0) As 현재잔액, " & _
                  "         Convert(nVarChar(16),Sum(Case When TmsDate>=" & tDate1 & " And TmsDay>0 Then TmsMcBanpum-TmsMiBanpum Else 0 End),0) As 교환, " & _
                  "         Convert(nVarChar(16),Sum(Case When TmsDate>=" & tDate1 & " And TmsDay>0 Then TmsMcPason-TmsMiPason Else 0 End),0) As 반품, " & _
                  "         '' As 매출원가, " & _
                  "         Convert(nVarChar(16),Sum(Case When TmsDate>=" & tDate1 & " And TmsDay>0 Then TmsMcIik-TmsMiIik Else 0 End),0) As 매출이익, " & _
                  "         '' As 매익율, " & _
                  "         '' As 이익율, " & _
                  "         '' As 과세매출, " & _
                  "         Convert(nVarChar(16),Sum(Case When TmsDate>=" & tDate1 & " And TmsDay>0 Then TmsMcGum-TmsMiGum Else 0 End),0) As 공급가, " & _
                  "         Convert(nVarChar(16),Sum(Case When TmsDate>=" & tDate1 & " And TmsDay>0 Then TmsMcBuga-TmsMiBuga Else 0 End),0) As 세액, " & _
                  "         Convert(nVarChar(16),Sum(Case When TmsDate>=" & tDate1 & " And TmsDay>0 Then TmsMcNtx-TmsMiNtx Else 0 End),0) As 면세매출, " & _
                  "         Convert(nVarChar(16),Sum(Case When TmsDate>=" & tDate1 & " And TmsDay>0 Then TmsMcZtax-TmsMiZtax Else 0 End),0) As 영세매출, " & _
                  "         '' As 매출금액p, " & _
                  "         '' As 할인p, " & _
                  "         '' As 실매출액p, " & _
                  "         '' As 수금금액p, " & _
                  "         '' As 현금매출p, " & _
                  "         '' As 외상매출p, " & _
                  "         '' As 외매회수p, " & _
                  "         '' As 상태, " & _
                  "         '' As 기타 " & _
                  " from    TrsMast Inner Join TrsCode On (TmsTrsKey=TcdKey And TcdPsnKey=0) " & _
                  " Where   TcdKey>0 And TcdIO=1 " & _
                  "   And   TmsDate BetWeen '" & GsLeft(tDate1, 6) & "00" & "' And '" & tDate2 & "' " & _
                  "   And   ( (TmsYear>" & Val(Mid(tDate1, 1, 4)) & ") Or (TmsYear=" & Val(Mid(tDate1, 1, 4)) & " And TmsMon>" & Val(Mid(tDate1, 5, 2)) & ") Or (TmsYear=" & Val(Mid(tDate1, 1, 4)) & " And TmsMon=" & Val(Mid(tDate1, 5, 2)) & " And TmsDay>=0) ) " & _
                  "   And   ( (TmsYear<" & Val(Mid(tDate2, 1, 4)) & ") Or (TmsYear=" & Val(Mid(tDate2, 1, 4)) & " And TmsMon<" & Val(Mid(tDate2, 5, 2)) & ") Or (TmsYear=" & Val(Mid(tDate2, 1, 4)) & " And TmsMon=" & Val(Mid(tDate2, 5, 2)) & " And TmsDay<=" & Val(Mid(tDate2, 7, 2)) & ") ) "
        End If

        ' This yields one blank row with number 0 for each ComCode row, and the last of them
        ' becomes the total row. It sorts ahead of positive numbers, and its empty name sorts
        ' ahead of other names. All union branches must keep these 28 columns in this order,
        ' because later code addresses them by position and by name.
        tSQL = tSQL & " Union All " & _
              " Select  0 As 번호, " & _
              "         '' As 사원명, " & _
              "         '' As 이전잔액, " & _
              "         '' As 매출금액, " & _
              "         '' As 할인, " & _
              "         '' As 수금금액, " & _
              "         '' As 외상매출, " & _
              "         '' As 현재잔액, " & _
              "         '' As 교환, " & _
              "         '' As 반품, " & _
              "         '' As 매출원가, " & _
              "         '' As 매출이익, " & _
              "         '' As 매익율, " & _
              "         '' As 이익율, " & _
              "         '' As 과세매출, " & _
              "         '' As 공급가, " & _
              "         '' As 세액, " & _
              "         '' As 면세매출, " & _
              "         '' As 영세매출, " & _
              "         '' As 매출금액p, " & _
              "         '' As 할인p, " & _
              "         '' As 실매출액p, " & _
              "         '' As 수금금액p, " & _
              "         '' As 현금매출p, " & _
              "         '' As 외상매출p, " & _
              "         '' As 외매회수p, " & _
              "         '' As 상태, " & _
              "         '' As 기타 " & _
              " from    ComCode "
        ' If neither order option is checked, no Order By is added and the row order is left to
        ' the database.
        If ChtOdr1Opt.Checked = True Then
            tSQL = tSQL & " Order By 번호 "
        End If
        ' Name order sorts on the 사원명 text, so the 999999 row is placed by its marker text.
        If ChtOdr2Opt.Checked = True Then
            tSQL = tSQL & " Order By 사원명 "
        End If

        ' The grid stays hidden while its source, style and cell text change, and it is shown
        ' again only after formatting ends.
        DataGrid1.Visible = False
        ' The adapter runs on the shared GAdoCon connection.
        fOcmd = New SqlCeDataAdapter(tSQL, GAdoCon)
        fODs = New DataTable("WelderixDataTable")
        fOrds = New BindingSource()
        Try
            ' If Fill throws, the lines after it are skipped and the grid keeps whatever source it
            ' had before.
            fOcmd.Fill(fODs)
            fOrds.DataSource = fODs
            DataGrid1.DataSource = fOrds
            ' foMaxRow counts the total row and the 999999 row, so navigation can land on both.
            foMaxRow = fOrds.Count
        Catch ex As Exception
            ' With foMaxRow at 0, formatting is skipped and every navigation button does nothing.
            foMaxRow = 0
            ' The message shows the error number and description of the failure.
            MsgBox("[" & GsCstr(Err.Number, 0) & "] " & Err.Description)
        Finally
            ' Disposal sits in Finally, so it runs whether Fill succeeded or failed.
            fOcmd.SelectCommand.Dispose()
            fOcmd.Dispose()
        End Try

        ' This must equal the number of SELECT columns and of entries in the column list in
        ' ftInitColsRtn.
        foMaxCol = 28
        ' The blank rows from ComCode count toward foMaxRow too, so formatting runs whenever the
        ' query returned any of them.
        If foMaxRow > 0 Then
            ' The argument 1 keeps the widths given in the column list.
            Call ftInitColsRtn(1)
            Call ftDisplayNotDisp()
        End If
        DataGrid1.Visible = True
        ' Puts the cursor on row 0, column 0; this does nothing when foMaxRow is 0.
        Call ftGotoDataGrid(0)
    End Sub

    ''' <summary>
    ''' Makes one pass over every grid row. It reads each cell's raw text, writes the formatted
    ''' amount back, fills the derived columns and adds each amount column into a running sum. The
    ''' sums then go into the last number-0 row, now labelled as the total, and the first six go
    ''' into the totals panel. It relies on the 28-column order of the query.
    ''' </summary>
    Private Sub ftDisplayNotDisp()
        Dim fsPcd As String
        Dim fsNo As String
        Dim fsNam As String
        Dim fsMiq As String
        Dim fsMty As String
        Dim fsMec As String
        Dim fsMdc As String
        Dim fsMsg As String
        Dim fsMim As String
        Dim fsMjt As String
        Dim fsMiq2 As String
        Dim fsMty2 As String
        Dim fsMec2 As String
        Dim fsMdc2 As String
        Dim fsMsg2 As String
        Dim fsMim2 As String
        Dim fsMjt2 As String
        Dim fsPcd90 As String
        Dim fsNo90 As String
        Dim fsNam90 As String
        Dim fsMiq90 As String
        Dim fsMty90 As String
        Dim fsMec90 As String
        Dim fsMdc90 As String
        Dim fsMsg90 As String
        Dim fsMim90 As String
        Dim fsMjt90 As String
        Dim fsMca2 As String
        Dim fiRow90 As Long
        Dim iRow As Long
        Dim Mq0 As Decimal
        Dim Mq1 As Decimal
        Dim Mq2 As Decimal
        Dim Ty0 As Decimal
        Dim Ty1 As Decimal
        Dim Ty2 As Decimal
        Dim Ec0 As Decimal
        Dim Ec1 As Decimal
        Dim Ec2 As Decimal
        Dim Dc0 As Decimal
        Dim Dc1 As Decimal
        Dim Im0 As Decimal
        Dim Im1 As Decimal
        Dim Im2 As Decimal
        Dim Bp0 As Decimal
        Dim Ps0 As Decimal
        Dim Mq3 As Decimal
        Dim Mq4 As Decimal
        Dim Ty3 As Decimal
        Dim Ty4 As Decimal
        Dim Ec3 As Decimal
        Dim Ec4 As Decimal

        Mq0 = 0 : Mq1 = 0 : Mq2 = 0
        Ty0 = 0 : Ty1 = 0 : Ty2 = 0
        Ec0 = 0 : Ec1 = 0 : Ec2 = 0
        Dc0 = 0 : Dc1 = 0
        Im0 = 0 : Im1 = 0 : Im2 = 0
        Bp0 = 0
        Ps0 = 0
        Mq3 = 0 : Mq4 = 0
        Ty3 = 0 : Ty4 = 0
        Ec3 = 0 : Ec4 = 0
        ' The panel titles are set on every run; the seventh title and value stay blank.
        Me.ChtTotTitle1Lbl.Text = "이전잔액"
        Me.ChtTotTitle2Lbl.Text = "매출금액"
        Me.ChtTotTitle3Lbl.Text = "할인"
        Me.ChtTotTitle4Lbl.Text = "수금금액"
        Me.ChtTotTitle5Lbl.Text = "외상매출"
        Me.ChtTotTitle6Lbl.Text = "현재잔액"
        Me.ChtTotTitle7Lbl.Text = ""
        ' The panel values are cleared before the pass and filled only after it.
        Me.ChtTotGum1Lbl.Text = ""
        Me.ChtTotGum2Lbl.Text = ""
        Me.ChtTotGum3Lbl.Text = ""
        Me.ChtTotGum4Lbl.Text = ""
        Me.ChtTotGum5Lbl.Text = ""
        Me.ChtTotGum6Lbl.Text = ""
        Me.ChtTotGum7Lbl.Text = ""

        ' This stays 0 unless a number-0 row is found in the pass.
        fiRow90 = 0
        ' Rows 0 to foMaxRow - 1 cover every bound row, including the 999999 row and each blank
        ' row.
        For iRow = 0 To foMaxRow - 1
            ' Each cell is read as raw text before it is overwritten with its formatted form, and
            ' the derived columns below use only those raw strings. Columns 6, 10, 12, 13 and 14
            ' arrive empty from the query and are filled here.
            fsNo = Trim(Me.DataGrid1.Item(CInt(iRow), 0).ToString)
            ' Whichever row with number 0 comes last takes the totals. If none is found, row 0 is
            ' used.
            If Val(fsNo) = 0 Then fiRow90 = iRow
            fsNam = Trim(Me.DataGrid1.Item(CInt(iRow), 1).ToString)
            ' Each line of this kind keeps the raw sum in a local and then replaces the cell with
            ' its GsCurToString140 form. Val of an empty cell gives 0.
            fsPcd = Trim(Me.DataGrid1.Item(CInt(iRow), 2).ToString) : Me.DataGrid1.Item(CInt(iRow), 2) = GsCurToString140(CDec(Val(Me.DataGrid1.Item(CInt(iRow), 2).ToString)), 0)
            fsMiq = Trim(Me.DataGrid1.Item(CInt(iRow), 3).ToString) : Me.DataGrid1.Item(CInt(iRow), 3) = GsCurToString140(CDec(Val(Me.DataGrid1.Item(CInt(iRow), 3).ToString)), 0)
            fsMty = Trim(Me.DataGrid1.Item(CInt(iRow), 4).ToString) : Me.DataGrid1.Item(CInt(iRow), 4) = GsCurToString140(CDec(Val(Me.DataGrid1.Item(CInt(iRow), 4).ToString)), 0)
            fsMec = Trim(Me.DataGrid1.Item(CInt(iRow), 5).ToString) : Me.DataGrid1.Item(CInt(iRow), 5) = GsCurToString140(CDec(Val(Me.DataGrid1.Item(CInt(iRow), 5).ToString)), 0)
            ' Column 6 is only read here, because 외상매출 is written into it after the row's reads.
            fsMdc = Trim(Me.DataGrid1.Item(CInt(iRow), 6).ToString)
            fsMsg = Trim(Me.DataGrid1.Item(CInt(iRow), 7).ToString) : Me.DataGrid1.Item(CInt(iRow), 7) = GsCurToString140(CDec(Val(Me.DataGrid1.Item(CInt(iRow), 7).ToString)), 0)
            fsMim = Trim(Me.DataGrid1.Item(CInt(iRow), 8).ToString) : Me.DataGrid1.Item(CInt(iRow), 8) = GsCurToString140(CDec(Val(Me.DataGrid1.Item(CInt(iRow), 8).ToString)), 0)
            fsMjt = Trim(Me.DataGrid1.Item(CInt(iRow), 9).ToString) : Me.DataGrid1.Item(CInt(iRow), 9) = GsCurToString140(CDec(Val(Me.DataGrid1.Item(CInt(iRow), 9).ToString)), 0)
            ' Column 10 is read but not formatted, since 매출원가 is written into it below.
            fsPcd90 = Trim(Me.DataGrid1.Item(CInt(iRow), 10).ToString)
            ' The raw 매출이익 is kept in fsMiq2 for both ratio columns and for 매출원가.
            fsMiq2 = Trim(Me.DataGrid1.Item(CInt(iRow), 11).ToString) : Me.DataGrid1.Item(CInt(iRow), 11) = GsCurToString140(CDec(Val(Me.DataGrid1.Item(CInt(iRow), 11).ToString)), 0)
            ' 매익율 and 이익율 are passed profit (column 11) first and sales (column 3) second, both
            ' raw values of this row.
            fsMdc2 = Trim(Me.DataGrid1.Item(CInt(iRow), 12).ToString) : Me.DataGrid1.Item(CInt(iRow), 12) = GsCurToString122(GcPiik1(CDec(Val(fsMiq2)), CDec(Val(fsMiq))), 0)
            fsNo90 = Trim(Me.DataGrid1.Item(CInt(iRow), 13).ToString) : Me.DataGrid1.Item(CInt(iRow), 13) = GsCurToString122(GcPiik2(CDec(Val(fsMiq2)), CDec(Val(fsMiq))), 0)
            ' Column 14 is left for 과세매출, which is written below.
            fsMty2 = Trim(Me.DataGrid1.Item(CInt(iRow), 14).ToString)
            ' The raw 공급가 and 세액 are kept in fsMec2 and fsMiq90 to build 과세매출.
            fsMec2 = Trim(Me.DataGrid1.Item(CInt(iRow), 15).ToString) : Me.DataGrid1.Item(CInt(iRow), 15) = GsCurToString140(CDec(Val(Me.DataGrid1.Item(CInt(iRow), 15).ToString)), 0)
            fsMiq90 = Trim(Me.DataGrid1.Item(CInt(iRow), 16).ToString) : Me.DataGrid1.Item(CInt(iRow), 16) = GsCurToString140(CDec(Val(Me.DataGrid1.Item(CInt(iRow), 16).ToString)), 0)
            fsMsg2 = Trim(Me.DataGrid1.Item(CInt(iRow), 17).ToString) : Me.DataGrid1.Item(CInt(iRow), 17) = GsCurToString140(CDec(Val(Me.DataGrid1.Item(CInt(iRow), 17).ToString)), 0)
            fsMim2 = Trim(Me.DataGrid1.Item(CInt(iRow), 18).ToString) : Me.DataGrid1.Item(CInt(iRow), 18) = GsCurToString140(CDec(Val(Me.DataGrid1.Item(CInt(iRow), 18).ToString)), 0)
            fsMjt2 = Trim(Me.DataGrid1.Item(CInt(iRow), 19).ToString) : Me.DataGrid1.Item(CInt(iRow), 19) = GsCurToString140(CDec(Val(Me.DataGrid1.Item(CInt(iRow), 19).ToString)), 0)
            fsMty90 = Trim(Me.DataGrid1.Item(CInt(iRow), 20).ToString) : Me.DataGrid1.Item(CInt(iRow), 20) = GsCurToString140(CDec(Val(Me.DataGrid1.Item(CInt(iRow), 20).ToString)), 0)
            fsMec90 = Trim(Me.DataGrid1.Item(CInt(iRow), 21).ToString) : Me.DataGrid1.Item(CInt(iRow), 21) = GsCurToString140(CDec(Val(Me.DataGrid1.Item(CInt(iRow), 21).ToString)), 0)
            fsMdc90 = Trim(Me.DataGrid1.Item(CInt(iRow), 22).ToString) : Me.DataGrid1.Item(CInt(iRow), 22) = GsCurToString140(CDec(Val(Me.DataGrid1.Item(CInt(iRow), 22).ToString)), 0)
            fsMsg90 = Trim(Me.DataGrid1.Item(CInt(iRow), 23).ToString) : Me.DataGrid1.Item(CInt(iRow), 23) = GsCurToString140(CDec(Val(Me.DataGrid1.Item(CInt(iRow), 23).ToString)), 0)
            fsMim90 = Trim(Me.DataGrid1.Item(CInt(iRow), 24).ToString) : Me.DataGrid1.Item(CInt(iRow), 24) = GsCurToString140(CDec(Val(Me.DataGrid1.Item(CInt(iRow), 24).ToString)), 0)
            fsMjt90 = Trim(Me.DataGrid1.Item(CInt(iRow), 25).ToString) : Me.DataGrid1.Item(CInt(iRow), 25) = GsCurToString140(CDec(Val(Me.DataGrid1.Item(CInt(iRow), 25).ToString)), 0)
            ' The raw 상태 text decides the retired-name prefix below; column 27 is read the same
            ' way.
            fsMca2 = Trim(Me.DataGrid1.Item(CInt(iRow), 26).ToString)
            fsNam90 = Trim(Me.DataGrid1.Item(CInt(iRow), 27).ToString)

            ' 외상매출 = 매출금액 - 할인 - 수금금액, e.g. 100000 - 5000 - 60000 = 35000.
            Me.DataGrid1.Item(CInt(iRow), 6) = GsCurToString140(CDec(Val(fsMiq) - Val(fsMty) - Val(fsMec)), 0)
            ' 매출원가 = 매출금액 - 매출이익, e.g. 100000 - 30000 = 70000.
            Me.DataGrid1.Item(CInt(iRow), 10) = GsCurToString140(CDec(Val(fsMiq) - Val(fsMiq2)), 0)
            ' 과세매출 = 공급가 + 세액, e.g. 50000 + 5000 = 55000.
            Me.DataGrid1.Item(CInt(iRow), 14) = GsCurToString140(CDec(Val(fsMec2) + Val(fsMiq90)), 0)
            ' Only a 퇴사 status fills column 26, so only those names get the 'X' prefix.
            If fsMca2 <> "" Then Me.DataGrid1.Item(CInt(iRow), 1) = "'X'" & Trim(Me.DataGrid1.Item(CInt(iRow), 1).ToString)

            ' The sums read back the already formatted cells, so GcStrToCurrency has to undo
            ' GsCurToString140. The blank total row adds 0, since Val("") is 0.
            Mq0 = Mq0 + GcStrToCurrency(Trim(DataGrid1.Item(CInt(iRow), 2).ToString))
            ' Mq1 sums 매출금액 (column 3) and later serves as the sales figure for the total ratios.
            Mq1 = Mq1 + GcStrToCurrency(Trim(DataGrid1.Item(CInt(iRow), 3).ToString))
            Mq2 = Mq2 + GcStrToCurrency(Trim(DataGrid1.Item(CInt(iRow), 4).ToString))
            Ty0 = Ty0 + GcStrToCurrency(Trim(DataGrid1.Item(CInt(iRow), 5).ToString))
            Ty1 = Ty1 + GcStrToCurrency(Trim(DataGrid1.Item(CInt(iRow), 6).ToString))
            Ty2 = Ty2 + GcStrToCurrency(Trim(DataGrid1.Item(CInt(iRow), 7).ToString))
            Ec0 = Ec0 + GcStrToCurrency(Trim(DataGrid1.Item(CInt(iRow), 8).ToString))
            Ec1 = Ec1 + GcStrToCurrency(Trim(DataGrid1.Item(CInt(iRow), 9).ToString))
            Ec2 = Ec2 + GcStrToCurrency(Trim(DataGrid1.Item(CInt(iRow), 10).ToString))
            ' Dc0 sums 매출이익 (column 11). Columns 12 and 13 are left out of the sums, and columns
            ' 26 and 27 hold no amounts.
            Dc0 = Dc0 + GcStrToCurrency(Trim(DataGrid1.Item(CInt(iRow), 11).ToString))
            ' Dc1 takes column 14, the derived 과세매출, so its total equals the sum of the values
            ' shown in that column.
            Dc1 = Dc1 + GcStrToCurrency(Trim(DataGrid1.Item(CInt(iRow), 14).ToString))
            Im0 = Im0 + GcStrToCurrency(Trim(DataGrid1.Item(CInt(iRow), 15).ToString))
            Im1 = Im1 + GcStrToCurrency(Trim(DataGrid1.Item(CInt(iRow), 16).ToString))
            Im2 = Im2 + GcStrToCurrency(Trim(DataGrid1.Item(CInt(iRow), 17).ToString))
            Bp0 = Bp0 + GcStrToCurrency(Trim(DataGrid1.Item(CInt(iRow), 18).ToString))
            Ps0 = Ps0 + GcStrToCurrency(Trim(DataGrid1.Item(CInt(iRow), 19).ToString))
            Mq3 = Mq3 + GcStrToCurrency(Trim(DataGrid1.Item(CInt(iRow), 20).ToString))
            Mq4 = Mq4 + GcStrToCurrency(Trim(DataGrid1.Item(CInt(iRow), 21).ToString))
            Ty3 = Ty3 + GcStrToCurrency(Trim(DataGrid1.Item(CInt(iRow), 22).ToString))
            Ty4 = Ty4 + GcStrToCurrency(Trim(DataGrid1.Item(CInt(iRow), 23).ToString))
            Ec3 = Ec3 + GcStrToCurrency(Trim(DataGrid1.Item(CInt(iRow), 24).ToString))
            Ec4 = Ec4 + GcStrToCurrency(Trim(DataGrid1.Item(CInt(iRow), 25).ToString))

        Next iRow

        ' If no number-0 row was found, fiRow90 is still 0 and row 0's own cells are overwritten
        ' by the totals.
        iRow = fiRow90
        ' ftGridSeltTitle shows this marker name for the row, and ftChtEnterRtn already skips the
        ' row because its number is 0.
        Me.DataGrid1.Item(CInt(iRow), 1) = "*[합  계]*"
        ' Each sum goes back into the column it was read from, e.g. Mq0 into column 2 and Ec2 into
        ' column 10.
        Me.DataGrid1.Item(CInt(iRow), 2) = GsCurToString140(Mq0, 0)
        Me.DataGrid1.Item(CInt(iRow), 3) = GsCurToString140(Mq1, 0)
        Me.DataGrid1.Item(CInt(iRow), 4) = GsCurToString140(Mq2, 0)
        Me.DataGrid1.Item(CInt(iRow), 5) = GsCurToString140(Ty0, 0)
        Me.DataGrid1.Item(CInt(iRow), 6) = GsCurToString140(Ty1, 0)
        Me.DataGrid1.Item(CInt(iRow), 7) = GsCurToString140(Ty2, 0)
        Me.DataGrid1.Item(CInt(iRow), 8) = GsCurToString140(Ec0, 0)
        Me.DataGrid1.Item(CInt(iRow), 9) = GsCurToString140(Ec1, 0)
        Me.DataGrid1.Item(CInt(iRow), 10) = GsCurToString140(Ec2, 0)
        Me.DataGrid1.Item(CInt(iRow), 11) = GsCurToString140(Dc0, 0)
        Me.DataGrid1.Item(CInt(iRow), 14) = GsCurToString140(Dc1, 0)
        Me.DataGrid1.Item(CInt(iRow), 15) = GsCurToString140(Im0, 0)
        Me.DataGrid1.Item(CInt(iRow), 16) = GsCurToString140(Im1, 0)
        Me.DataGrid1.Item(CInt(iRow), 17) = GsCurToString140(Im2, 0)
        Me.DataGrid1.Item(CInt(iRow), 18) = GsCurToString140(Bp0, 0)
        Me.DataGrid1.Item(CInt(iRow), 19) = GsCurToString140(Ps0, 0)
        Me.DataGrid1.Item(CInt(iRow), 20) = GsCurToString140(Mq3, 0)
        Me.DataGrid1.Item(CInt(iRow), 21) = GsCurToString140(Mq4, 0)
        Me.DataGrid1.Item(CInt(iRow), 22) = GsCurToString140(Ty3, 0)
        Me.DataGrid1.Item(CInt(iRow), 23) = GsCurToString140(Ty4, 0)
        Me.DataGrid1.Item(CInt(iRow), 24) = GsCurToString140(Ec3, 0)
        Me.DataGrid1.Item(CInt(iRow), 25) = GsCurToString140(Ec4, 0)
        ' The ratios are recomputed from the summed profit and sales instead of being summed,
        ' since a sum of per-row ratios would mean nothing.
        Me.DataGrid1.Item(CInt(iRow), 12) = GsCurToString122(GcPiik1(Dc0, Mq1), 0)
        Me.DataGrid1.Item(CInt(iRow), 13) = GsCurToString122(GcPiik2(Dc0, Mq1), 0)

        ' Panel values follow the titles set above: 이전잔액, 매출금액, 할인, 수금금액, 외상매출 and 현재잔액 are grid
        ' columns 2 to 7 in turn.
        Me.ChtTotGum1Lbl.Text = GsCurToString140(Mq0, 0)
        Me.ChtTotGum2Lbl.Text = GsCurToString140(Mq1, 0)
        Me.ChtTotGum3Lbl.Text = GsCurToString140(Mq2, 0)
        Me.ChtTotGum4Lbl.Text = GsCurToString140(Ty0, 0)
        Me.ChtTotGum5Lbl.Text = GsCurToString140(Ty1, 0)
        Me.ChtTotGum6Lbl.Text = GsCurToString140(Ty2, 0)
    End Sub

    ''' <summary>
    ''' Places the current cell at column 0 of oRow and selects that row; callers in this form pass
    ''' 0. It returns at once when no rows are loaded.
    ''' </summary>
    Private Sub ftGotoDataGrid(ByVal oRow As Long)
        If foMaxRow = 0 Then Exit Sub
        ' A target row past the end is pulled back to the last row.
        If oRow > foMaxRow - 1 Then oRow = foMaxRow - 1
        DataGrid1.CurrentCell = New DataGridCell(CInt(oRow), 0)
        DataGrid1.Select(CInt(oRow))
    End Sub

    Private Sub InitColsCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InitColsCmd.Click
        ' foMaxCol is 0 until the first run, so before then the button only calls ftGotoDataGrid,
        ' which also returns early while foMaxRow is 0.
        If foMaxCol > 0 Then Call ftInitColsRtn(0)
        Call ftGotoDataGrid(0)
    End Sub

    ''' <summary>
    ''' Builds a new DataGridTableStyle with one text column for each entry in the list and replaces
    ''' any style the grid had. iSel 1 keeps the listed widths, and 0 narrows every column.
    ''' </summary>
    Private Sub ftInitColsRtn(ByVal iSel As Integer)
        Dim MyGrid As DataGridTableStyle
        Dim MyCol As DataGridTextBoxColumn
        Dim fsText As String
        Dim fiLen As Integer
        Dim iCls As Integer

        MyGrid = New DataGridTableStyle()
        ' This must match the DataTable name given to fODs, or the grid ignores the style.
        MyGrid.MappingName = "WelderixDataTable"
        ' Each entry is Name[width], and the name serves as both MappingName and header. A width
        ' that parses to 0, as in 사원명[], becomes 50.
        fsText = "번호[40], 사원명[], 이전잔액[70], 매출금액[70], 할인[], 수금금액[70], 외상매출[70], 현재잔액[70], 교환[70], 반품[70], 매출원가[70], 매출이익[70], 매익율[], 이익율[], 과세매출[70], 공급가[70], 세액[70], 면세매출[70], 영세매출[70], 매출금액p[70], 할인p[], 실매출액p[70], 수금금액p[70], 현금매출p[70], 외상매출p[70], 외매회수p[70], 상태[30], 기타[] "
        ' GiGetTxtData is given the list and the comma separator, and the loop then reads the
        ' entries from GsString(1) onward.
        iCls = GiGetTxtData(fsText, ",")

        MyGrid.GridColumnStyles.Clear()
        ' foMaxCol sets how many entries are read, so the list must hold at least that many.
        For iCls = 1 To CInt(foMaxCol)
            MyCol = New DataGridTextBoxColumn
            ' For 번호[40], "[" is the third character, so the name is the first two characters and
            ' the width text passed on is "40]".
            fsText = GsLeft(GsString(iCls), InStr(GsString(iCls), "[") - 1)
            fiLen = GiStrToInteger3(Mid(GsString(iCls), InStr(GsString(iCls), "[") + 1))
            If fiLen = 0 Then fiLen = 50

            ' The name must match the query's column alias, because the style binds each column by
            ' name.
            MyCol.MappingName = fsText
            MyCol.HeaderText = fsText
            MyCol.Width = fiLen
            ' Null cells show as empty instead of the grid's default null text.
            MyCol.NullText = ""
            ' InitColsCmd passes 0, which shrinks every column to 30 pixels so more of them fit on
            ' screen.
            If iSel = 0 Then MyCol.Width = 30
            MyGrid.GridColumnStyles.Add(MyCol)
        Next iCls

        ' Clearing first leaves only this style for the table, so repeated runs and the
        ' InitColsCmd reset do not pile up styles.
        DataGrid1.TableStyles.Clear()
        DataGrid1.TableStyles.Add(MyGrid)
        DataGrid1.Focus()
    End Sub

    ''' <summary>
    ''' Restores three per-user options under GsUserID: sort order, the active-only filter and the
    ''' report mode. Load calls it before any query.
    ''' </summary>
    Private Sub ftReadSettingRtn()
        Dim fiPOdr As Integer
        Dim fiDelt As Integer
        Dim fiPtsSel As Integer

        ' A stored 1 selects name order, and any other value selects number order.
        fiPOdr = CInt(GiGetEnvironment(GsUserID, "PsnMechOrder", 1))
        If fiPOdr = 1 Then
            ChtOdr2Opt.Checked = True
        Else
            ChtOdr1Opt.Checked = True
        End If

        ' A stored 0 turns the active-only filter off and any other value turns it on. When on,
        ' both queries add the PcdSss4 = 0 or null condition.
        fiDelt = CInt(GiGetEnvironment(GsUserID, "PsnMechDelt", 1))
        If fiDelt = 0 Then
            SetPsnNormChk.Checked = False
        Else
            SetPsnNormChk.Checked = True
        End If

        fiPtsSel = CInt(GiGetEnvironment(GsUserID, "PsnMechPts", 1))
        ' Out-of-range values fall back to employee-sales mode.
        If fiPtsSel < 0 Or fiPtsSel > 1 Then fiPtsSel = 0
        If fiPtsSel = 0 Then
            ChtPtsSel1Opt.Checked = True
        End If
        ' After the range check above, only 0 or 1 reaches these tests.
        If fiPtsSel = 1 Then
            ChtPtsSel2Opt.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Saves the same three options in the values ftReadSettingRtn expects: 1 for name order, 1 for
    ''' the active-only filter, and 0 or 1 for the mode.
    ''' </summary>
    Private Sub ftWriteSettingRtn()
        Dim fiPOdr As Integer
        Dim fiDelt As Integer
        Dim fiPtsSel As Integer

        ' Number order, or any state without the name option checked, is saved as 0, which the
        ' reader also treats as number order.
        fiPOdr = 0
        If ChtOdr2Opt.Checked = True Then fiPOdr = 1
        Call GiUpdateEnvironment(GsUserID, "PsnMechOrder", fiPOdr, 1)

        ' An unchecked box saves 0, the only value the reader turns back into unchecked.
        If SetPsnNormChk.Checked = False Then
            fiDelt = 0
        Else
            fiDelt = 1
        End If
        Call GiUpdateEnvironment(GsUserID, "PsnMechDelt", fiDelt, 1)

        ' If neither option is checked, fiPtsSel keeps its initial 0.
        If ChtPtsSel1Opt.Checked = True Then fiPtsSel = 0
        If ChtPtsSel2Opt.Checked = True Then fiPtsSel = 1
        Call GiUpdateEnvironment(GsUserID, "PsnMechPts", fiPtsSel, 1)
    End Sub
End Class
