' Reads per-goods quantity movements for a date range from a SQL Server Compact database, through
' the shared GAdoCon connection, and shows them in DataGrid1 with earlier and current balances.
' ChtEnterCmd_Click copies the picker dates into the start and end fields, then ftDisplayGdsCode
' builds and runs one query. If rows come back, ftInitColsRtn lays out the columns and
' ftDisplayNotDisp turns the raw sums into balances, box and each counts, amounts and a totals
' row. The filters are fsSeltSQL from the goods-selection dialog, fcSetBnkKey from the number in
' ChtBnkNoTxt, SetGdsNormChk and the order options, and they are read only when the query is
' built, so they must be set before Enter is pressed. foMaxRow holds the row count of the last
' load, and every navigation and row action checks it first.
Imports System.Data.SqlClient
Imports System.Data.SqlServerCe

Public Class BnkJegoFrm
    ''' <summary>
    ''' Set to 0 when ChtBnkNoTxt gets focus and to 1 after its first key press, so only the first
    ''' key typed can clear the box.
    ''' </summary>
    Dim fiSw As Integer
    ''' <summary>
    ''' Extra Where fragment from the goods-selection dialog, with "A." prefixes removed, pasted as
    ''' is after BmsGdsKey&gt;0; an empty string adds no filter.
    ''' </summary>
    Dim fsSeltSQL As String
    ''' <summary>
    ''' foMaxRow is the row count of the last successful fill, and 0 after a failed fill. foMaxCol
    ''' is the column count, which ftDisplayGdsCode sets to 53 to match the query's select list.
    ''' </summary>
    Dim foMaxRow, foMaxCol As Long
    ''' <summary>
    ''' Start date parts captured from DateTimePicker1 at the last Enter click; ftDisplayGdsCode
    ''' builds its date strings from these and not from the picker.
    ''' </summary>
    Dim fiStYear, fiStMon, fiStDay As Integer
    Dim fiEdYear, fiEdMon, fiEdDay As Integer

    ''' <summary>
    ''' Key looked up for the number in ChtBnkNoTxt. A value of 0 means no single record is chosen,
    ''' and the query then accepts any BmsBankKey&gt;0.
    ''' </summary>
    Dim fcSetBnkKey As Decimal
    ''' <summary>
    ''' Validated number matching fcSetBnkKey; it is reset to 0 together with the key when the
    ''' lookup fails.
    ''' </summary>
    Dim foSetBnkNo As Long

    Private Sub BnkJegoFrm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        GtMouseWait(0)

        ChtTitleFme.Left = 0
        ChtTitleFme.Top = 2

        ' Marks the form as open, and the Closed handler clears it again.
        GiRunBnkJego = 1

        ' Settings are read before any query runs, so the sort option and the goods checkbox are
        ' already set when Enter is first pressed.
        Call ftReadSettingRtn()

        fsSeltSQL = ""
        foMaxRow = 0
        foMaxCol = 0

        fcSetBnkKey = 0
        foSetBnkNo = 0

        ' Starts the range at day 1 of the current month (GiYear, GiMon) and ends it on GiDay of
        ' that month.
        DateTimePicker1.Value = CDate("#" & GiYear & "/" & GiMon & "/" & 1 & "#")
        DateTimePicker2.Value = CDate("#" & GiYear & "/" & GiMon & "/" & GiDay & "#")
    End Sub

    Private Sub BnkJegoFrm_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        ' Saves the sort option and the checkbox before the running flag is cleared.
        Call ftWriteSettingRtn()

        GiRunBnkJego = 0
    End Sub

    Private Sub ChtEnterCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtEnterCmd.Click
        Dim sDate As String

        ' Year, month and day are cut from positions 1-4, 6-7 and 9-10 of the date string.
        ' The date is formatted as yyyy-MM-dd, so the slices hold.
        sDate = Format(DateTimePicker1.Value, "yyyy-MM-dd")
        fiStYear = Val(GsMid(sDate, 1, 4))
        fiStMon = Val(GsMid(sDate, 6, 2))
        fiStDay = Val(GsMid(sDate, 9, 2))
        sDate = Format(DateTimePicker2.Value, "yyyy-MM-dd")
        fiEdYear = Val(GsMid(sDate, 1, 4))
        fiEdMon = Val(GsMid(sDate, 6, 2))
        fiEdDay = Val(GsMid(sDate, 9, 2))

        ' The settings panel is hidden and Enter is disabled during the load, so a second click
        ' cannot start another query while this one runs.
        ChtSetsFme.Visible = False
        ChtEnterCmd.Enabled = False

        Call GtMouseWait(1)
        ' Lets the wait cursor and the disabled button repaint before the query blocks the UI
        ' thread.
        Call GtDoEvents()

        Call ftDisplayGdsCode()

        Call GtMouseWait(0)
        ChtEnterCmd.Enabled = True
    End Sub

    Private Sub ChtEditCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtEditCmd.Click
        ' Toggles the settings panel; ChtCloseCmd only hides it.
        If ChtSetsFme.Visible = False Then
            ChtSetsFme.Visible = True
        Else
            ChtSetsFme.Visible = False
        End If
    End Sub

    Private Sub ChtSeltCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtSeltCmd.Click
        ChtSeltCmd.Enabled = False
        ' The dialog opens only if its running flag is 0. Otherwise the result flag is forced to
        ' 0, so an old selection from an earlier run is not taken as a new result.
        If GiRunGdsSelt = 0 Then : GiRunGdsSelt = 1
            GdsSeltFrm.ShowDialog()
        Else
            GiGdsSeltFlg = 0
        End If
        ' A confirmed selection replaces the filter and any other outcome clears it. The query
        ' strips nothing itself, so the "A." prefixes must be removed here to fit the unaliased
        ' tables in ftDisplayGdsCode.
        If GiGdsSeltFlg = 1 Then : fsSeltSQL = Replace(GsGdsSeltString, "A.", "")
        Else : fsSeltSQL = ""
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

    Private Sub ChtViewCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtViewCmd.Click
        ' Opens the goods-code form for the current row's number.
        Call ftChtEnterRtn(0)
    End Sub

    Private Sub ChtView2Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtView2Cmd.Click
        ' Opens the detail form for the current row's number, the chosen record and the date
        ' range.
        Call ftChtEnterRtn(1)
    End Sub

    Private Sub ChtTotCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtTotCmd.Click
        ' Toggles the totals panel that ftDisplayNotDisp fills.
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
    ''' Reads column 0 of the current row as the goods number. An empty grid or a number of 0, as in
    ''' the blank union rows and the totals row, does nothing. iSel 0 passes the number to the
    ''' goods-code form through GcGdsCodeNos. Any other value fills the shared GcBnkDjgoNos,
    ''' GoBnkDjgoNos and the two date strings before it opens the detail form.
    ''' </summary>
    Private Sub ftChtEnterRtn(ByVal iSel As Integer)
        Dim cGdsNos As Decimal
        Dim sStDate, sEdDate As String

        If Me.DataGrid1.VisibleRowCount = 0 Then Exit Sub

        cGdsNos = Val(Me.DataGrid1.Item(Me.DataGrid1.CurrentCell.RowNumber, 0).ToString)
        If cGdsNos = 0 Then Exit Sub

        If iSel = 0 Then : GcGdsCodeNos = cGdsNos
            mdiMain.GtRunGdsCode(0)
        Else
            ' The dates are read from the pickers at click time, not from the fields captured by
            ' ChtEnterCmd_Click. If the pickers changed after Enter, the detail form gets a range
            ' that differs from the grid.
            sStDate = Format(DateTimePicker1.Value, "yyyy-MM-dd")
            sEdDate = Format(DateTimePicker2.Value, "yyyy-MM-dd")

            GcBnkDjgoNos = cGdsNos
            GoBnkDjgoNos = foSetBnkNo
            ' Joins the yyyy, MM and dd slices into an 8-character yyyyMMdd string.
            GsBnkDjgoStDate = GsMid(sStDate, 1, 4) & GsMid(sStDate, 6, 2) & GsMid(sStDate, 9, 2)
            GsBnkDjgoEdDate = GsMid(sEdDate, 1, 4) & GsMid(sEdDate, 6, 2) & GsMid(sEdDate, 9, 2)
            mdiMain.GtRunBnkDjgo(0)
        End If
    End Sub

    ''' <summary>
    ''' The six navigation handlers share one pattern: leave at once if nothing is loaded, unselect
    ''' the current row, work out the new row, clamp it to 0..foMaxRow-1, then select it and refresh
    ''' the title bar.
    ''' </summary>
    Private Sub GotoHomeCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoHomeCmd.Click
        Dim oRow As Long

        If foMaxRow = 0 Then Exit Sub
        oRow = DataGrid1.CurrentCell.RowNumber
        Me.DataGrid1.UnSelect(oRow)
        oRow = 0
        Me.DataGrid1.CurrentCell = New DataGridCell(oRow, 0)
        Me.DataGrid1.Select(oRow)
        Call ftGridSeltTitle()
    End Sub

    Private Sub GotoPgUpCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoPgUpCmd.Click
        Dim oRow As Long

        If foMaxRow = 0 Then Exit Sub
        oRow = DataGrid1.CurrentCell.RowNumber
        Me.DataGrid1.UnSelect(oRow)
        ' Page up moves 10 rows and stops at row 0. From row 4 it goes to 0, not to -6.
        oRow = oRow - 10
        If oRow < 0 Then : oRow = 0 : End If
        Me.DataGrid1.CurrentCell = New DataGridCell(oRow, 0)
        Me.DataGrid1.Select(oRow)
        Call ftGridSeltTitle()
    End Sub

    Private Sub GotoUpCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoUpCmd.Click
        Dim oRow As Long

        If foMaxRow = 0 Then Exit Sub
        oRow = DataGrid1.CurrentCell.RowNumber
        Me.DataGrid1.UnSelect(oRow)
        oRow = oRow - 1
        If oRow < 0 Then : oRow = 0 : End If
        Me.DataGrid1.CurrentCell = New DataGridCell(oRow, 0)
        Me.DataGrid1.Select(oRow)
        Call ftGridSeltTitle()
    End Sub

    Private Sub GotoDownCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoDownCmd.Click
        Dim oRow As Long

        If foMaxRow = 0 Then Exit Sub
        oRow = DataGrid1.CurrentCell.RowNumber
        Me.DataGrid1.UnSelect(oRow)
        oRow = oRow + 1
        ' Clamps to the last row, so Down on the final row stays where it is.
        If oRow > (foMaxRow - 1) Then : oRow = foMaxRow - 1 : End If
        Me.DataGrid1.CurrentCell = New DataGridCell(oRow, 0)
        Me.DataGrid1.Select(oRow)
        Call ftGridSeltTitle()
    End Sub

    Private Sub GotoPgDnCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoPgDnCmd.Click
        Dim oRow As Long

        If foMaxRow = 0 Then Exit Sub
        oRow = DataGrid1.CurrentCell.RowNumber
        Me.DataGrid1.UnSelect(oRow)
        ' Page down moves 10 rows and is capped at foMaxRow-1. With 25 rows, from row 20 it goes
        ' to row 24.
        oRow = oRow + 10
        If oRow > (foMaxRow - 1) Then : oRow = foMaxRow - 1 : End If
        Me.DataGrid1.CurrentCell = New DataGridCell(oRow, 0)
        Me.DataGrid1.Select(oRow)
        Call ftGridSeltTitle()
    End Sub

    Private Sub GotoEndCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoEndCmd.Click
        Dim oRow As Long

        If foMaxRow = 0 Then Exit Sub
        oRow = DataGrid1.CurrentCell.RowNumber
        Me.DataGrid1.UnSelect(oRow)
        ' Jumps straight to the last loaded row.
        oRow = foMaxRow - 1
        Me.DataGrid1.CurrentCell = New DataGridCell(oRow, 0)
        Me.DataGrid1.Select(oRow)
        Call ftGridSeltTitle()
    End Sub

    Private Sub ChtBnkHelpCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtBnkHelpCmd.Click
        Call ftBnkHelpRtn()
    End Sub

    ''' <summary>
    ''' Opens the external help dialog in mode 107 with an empty search string, using the same
    ''' running-flag guard as the goods dialog. On a confirmed pick it copies GcExtHelpNos into the
    ''' box and validates it through ftDisplayBnkName.
    ''' </summary>
    Private Sub ftBnkHelpRtn()
        GiExtHelpSel = 107
        GsExtHelpStr = ""

        If GiRunExtHelp = 0 Then : GiRunExtHelp = 1
            ExtHelpFrm.ShowDialog()
        Else
            GiExtHelpFlg = 0
        End If

        If GiExtHelpFlg = 1 Then
            ChtBnkNoTxt.Text = GcExtHelpNos
            Call ftDisplayBnkName()
            ChtBnkNoTxt.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Normalises and validates the number in ChtBnkNoTxt. The text is converted with
    ''' GoStrToInteger6 and then looked up with GcESnoToESkey in mode 107. A non-zero key rewrites
    ''' the box with the formatted number and shows GsCdeName. A zero key clears the number, the key
    ''' and both text boxes, so a bad entry always falls back to no filter.
    ''' </summary>
    Private Sub ftDisplayBnkName()
        foSetBnkNo = GoStrToInteger6(ChtBnkNoTxt.Text)
        fcSetBnkKey = GcESnoToESkey(foSetBnkNo, 107)
        If Not fcSetBnkKey = 0 Then
            ChtBnkNoTxt.Text = GsCstr(foSetBnkNo, 1)
            ChtBnkNameTxt.Text = GsCdeName
        Else
            foSetBnkNo = 0

            fcSetBnkKey = 0
            ChtBnkNoTxt.Text = ""
            ChtBnkNameTxt.Text = ""
        End If
    End Sub

    Private Sub ChtBnkNoCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtBnkNoCmd.Click
        ' Sends the trimmed box text to the on-screen keyboard form, with the same running-flag
        ' guard as the other dialogs. A confirmed entry is trimmed to 30 characters and validated,
        ' and focus moves on. A cancel returns focus to the box.
        GsKeyBoardStr = Trim(ChtBnkNoTxt.Text)
        If GiRunKeyBoard = 0 Then : GiRunKeyBoard = 1
            KeyBoardFrm.ShowDialog()
        Else
            GiKeyBoardFlg = 0
        End If
        If GiKeyBoardFlg = 1 Then
            ChtBnkNoTxt.Text = GsGetStringTrim(GsKeyBoardStr, 30)
            Call ftDisplayBnkName()
            ChtCloseCmd.Focus()
        Else
            ChtBnkNoTxt.Focus()
        End If
    End Sub

    Private Sub ChtBnkNoTxt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtBnkNoTxt.GotFocus
        ' Re-arms the first-key rule and highlights the box while it has focus.
        fiSw = 0
        ChtBnkNoTxt.BackColor = Color.Yellow
    End Sub

    Private Sub ChtBnkNoTxt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChtBnkNoTxt.KeyDown
        ' On the first key after focus, a digit, period, plus or minus key clears the old text, so
        ' typing replaces the value instead of adding to it. Any other first key, such as an
        ' arrow, keeps the text and still uses up the first-key rule.
        If fiSw = 0 Then
            If (e.KeyCode >= Keys.D0 And e.KeyCode <= Keys.D9) Or (e.KeyCode >= Keys.NumPad0 And e.KeyCode <= Keys.NumPad9) Or (e.KeyCode = Keys.OemPeriod) Or (e.KeyCode = Keys.Decimal) Or (e.KeyCode = Keys.Oemplus) Or (e.KeyCode = Keys.Add) Or (e.KeyCode = Keys.OemMinus) Or (e.KeyCode = Keys.Subtract) Then
                ChtBnkNoTxt.Text = ""
            End If
            fiSw = 1
        End If

        ' Escape (27), Enter (13) and Down (40) move focus to the close button, and that triggers
        ' LostFocus validation. Up (38) keeps focus here, and F1 (112) opens the help dialog.
        If e.KeyCode = 27 Then
            ChtCloseCmd.Focus()
        End If
        If e.KeyCode = 38 Then
            ChtBnkNoTxt.Focus()
        End If
        If e.KeyCode = 13 Then
            ChtCloseCmd.Focus()
        End If
        If e.KeyCode = 40 Then
            ChtCloseCmd.Focus()
        End If
        If e.KeyCode = 112 Then
            Call ftBnkHelpRtn()
        End If
    End Sub

    Private Sub ChtBnkNoTxt_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtBnkNoTxt.LostFocus
        ' Every exit from the box revalidates it, so fcSetBnkKey always matches what the box shows
        ' when the box is left.
        ChtBnkNoTxt.BackColor = Color.White
        Call ftDisplayBnkName()
    End Sub

    Private Sub DataGrid1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGrid1.Click
        Call ftGridSeltTitle()
    End Sub

    Private Sub DataGrid1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGrid1.DoubleClick
        Call ftGridSeltTitle()
    End Sub

    Private Sub ChtTitleCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtTitleCmd.Click
        ' Hides the title bar until the next grid click or navigation shows it again.
        ChtTitleFme.Visible = False
        DataGrid1.Focus()
    End Sub

    ''' <summary>
    ''' Builds the title bar text from the current row: the number formatted by GsNos10, then the
    ''' name and spec with all spaces removed. The text is cut through GsGetDbLeftHan with a limit
    ''' of 32. With no rows loaded the text is empty, but the bar is still shown.
    ''' </summary>
    Private Sub ftGridSeltTitle()
        Dim sRow As String
        Dim sTmp As String = ""

        If foMaxRow > 0 Then
            sRow = GsNos10(Val(Me.DataGrid1.Item(Me.DataGrid1.CurrentCell.RowNumber, 0).ToString), 0)

            ' Cuts the formatted number into 3-3-4 slices, and Val drops the leading zeros. A
            ' 10-character value of 0010020003 becomes 1-2-3.
            sTmp = sTmp & Val(Mid(sRow, 1, 3)) & "-" & Val(Mid(sRow, 4, 3)) & "-" & Val(Mid(sRow, 7, 4))
            sTmp = sTmp + " "
            sTmp = sTmp & Replace(Trim(Me.DataGrid1.Item(Me.DataGrid1.CurrentCell.RowNumber, 1).ToString), " ", "")
            sTmp = sTmp + " "
            sTmp = sTmp & Replace(Trim(Me.DataGrid1.Item(Me.DataGrid1.CurrentCell.RowNumber, 2).ToString), " ", "")
            sTmp = sTmp + " "
        End If
        ChtTitleFme.Visible = True
        ChtTitleCmd.Text = GsGetDbLeftHan(Trim(sTmp), 32)
    End Sub

    Private Sub ftDisplayGdsCode()
        Dim sSQL, sStDate, sEdDate As String
        Dim cmdOrder As SqlCeDataAdapter
        Dim dtgOrder As DataTable
        Dim bsGrid As BindingSource

        ' The later Mid slices read these strings as yyyyMMdd: year at 1-4, month at 5-2, day at
        ' 7-2.
        sStDate = GsDate8(fiStYear, fiStMon, fiStDay, 0, 0)
        sEdDate = GsDate8(fiEdYear, fiEdMon, fiEdDay, 0, 0)

        ' One row per goods item, grouped by its GdsCode columns. The first block of sums counts
        ' only rows dated on or after the start whose BmsDay is above 0; these are the in-range
        ' columns. The c-prefixed block sums rows dated before the start, and ftDisplayNotDisp
        ' folds them into the earlier balance. The Between bound starts at the start month's
        ' yyyyMM00, so the only earlier rows that qualify are from the start month: its day-00 row
        ' and the days before the start day. Each sum is converted to nVarChar so all columns can
        ' hold the blank text of the union rows. The empty-string columns are placeholders that
        ' ftDisplayNotDisp fills in later.
        sSQL = " Select  GcdNo As 번호, " & _
               "         GcdName As 상품명, " & _
               "         GcdKyg As 규격, " & _
               "         '' As 이전수량, " & _
               "         Convert(nVarChar(16),Sum(Case When BmsDate>=" & sStDate & " And BmsDay>0 Then BmsMiSu Else 0 End),0) As 매입수량, " & _
               "         Convert(nVarChar(16),Sum(Case When BmsDate>=" & sStDate & " And BmsDay>0 Then BmsMcSu Else 0 End),0) As 매출수량, " & _
               "         Convert(nVarChar(16),Sum(Case When BmsDate>=" & sStDate & " And BmsDay>0 Then BmsBiSu Else 0 End),0) As 창고입고, " & _
               "         Convert(nVarChar(16),Sum(Case When BmsDate>=" & sStDate & " And BmsDay>0 Then BmsBoSu Else 0 End),0) As 창고출고, " & _
               "         Convert(nVarChar(16),Sum(Case When BmsDate>=" & sStDate & " And BmsDay>0 Then BmsSaSu Else 0 End),0) As 상차수량, " & _
               "         Convert(nVarChar(16),Sum(Case When BmsDate>=" & sStDate & " And BmsDay>0 Then BmsHaSu Else 0 End),0) As 하차수량, " & _
               "         Convert(nVarChar(16),Sum(Case When BmsDate>=" & sStDate & " And BmsDay>0 Then BmsMsbSu Else 0 End),0) As 미송발생, " & _
               "         Convert(nVarChar(16),Sum(Case When BmsDate>=" & sStDate & " And BmsDay>0 Then BmsMswSu Else 0 End),0) As 미송완결, " & _
               "         Convert(nVarChar(16),Sum(Case When BmsDate>=" & sStDate & " And BmsDay>0 Then BmsMcbSu Else 0 End),0) As 미착발생, " & _
               "         Convert(nVarChar(16),Sum(Case When BmsDate>=" & sStDate & " And BmsDay>0 Then BmsMcwSu Else 0 End),0) As 미착완결, " & _
               "         Convert(nVarChar(16),Sum(Case When BmsDate>=" & sStDate & " And BmsDay>0 Then BmsCibSu Else 0 End),0) As 차입발생, " & _
               "         Convert(nVarChar(16),Sum(Case When BmsDate>=" & sStDate & " And BmsDay>0 Then BmsCiwSu Else 0 End),0) As 차입완결, " & _
               "         Convert(nVarChar(16),Sum(Case When BmsDate>=" & sStDate & " And BmsDay>0 Then BmsDybSu Else 0 End),0) As 대여발생, " & _
               "         Convert(nVarChar(16),Sum(Case When BmsDate>=" & sStDate & " And BmsDay>0 Then BmsDywSu Else 0 End),0) As 대여완결, " & _
               "         Convert(nVarChar(16),Sum(Case When BmsDate>=" & sStDate & " And BmsDay>0 Then BmsBpbSu Else 0 End),0) As 반품발생, " & _
               "         Convert(nVarChar(16),Sum(Case When BmsDate>=" & sStDate & " And BmsDay>0 Then BmsBpwSu Else 0 End),0) As 반품완결, " & _
               "         Convert(nVarChar(16),Sum(Case When BmsDate>=" & sStDate & " And BmsDay>0 Then BmsPsbSu Else 0 End),0) As 파손발생, " & _
               "         Convert(nVarChar(16),Sum(Case When BmsDate>=" & sStDate & " And BmsDay>0 Then BmsPswSu Else 0 End),0) As 파손완결, " & _
               "         Convert(nVarChar(16),Sum(Case When BmsDate>=" & sStDate & " And BmsDay>0 Then BmsSsbSu Else 0 End),0) As 손실발생, " & _
               "         Convert(nVarChar(16),Sum(Case When BmsDate>=" & sStDate & " And BmsDay>0 Then BmsSswSu Else 0 End),0) As 손실완결, " & _
               "         '' As 현재수량, " & _
               "         Convert(nVarChar(16),GcdBoxSu,0) As 박스수, " & _
               "         '' As Box, " & _
               "         '' As Ea, " & _
               "         Convert(nVarChar(16),GcdDanga,0) As 상품단가, " & _
               "         '' As 이전금액, " & _
               "         '' As 현재금액, " & _
               "         Convert(nVarChar(16),Sum(Case When BmsDate<" & sStDate & " Then BmsMiSu Else 0 End),0) As cMiSu, " & _
               "         Convert(nVarChar(16),Sum(Case When BmsDate<" & sStDate & " Then BmsMcSu Else 0 End),0) As cMcSu, " & _
               "         Convert(nVarChar(16),Sum(Case When BmsDate<" & sStDate & " Then BmsBiSu Else 0 End),0) As cBiSu, " & _
               "         Convert(nVarChar(16),Sum(Case When BmsDate<" & sStDate & " Then BmsBoSu Else 0 End),0) As cBoSu, " & _
               "         Convert(nVarChar(16),Sum(Case When BmsDate<" & sStDate & " Then BmsSaSu Else 0 End),0) As cSaSu, " & _
               "         Convert(nVarChar(16),Sum(Case When BmsDate<" & sStDate & " Then BmsHaSu Else 0 End),0) As cHaSu, " & _
               "         Convert(nVarChar(16),Sum(Case When BmsDate<" & sStDate & " Then BmsMsbSu Else 0 End),0) As cMsbSu, " & _
               "         Convert(nVarChar(16),Sum(Case When BmsDate<" & sStDate & " Then BmsMswSu Else 0 End),0) As cMswSu, " & _
               "         Convert(nVarChar(16),Sum(Case When BmsDate<" & sStDate & " Then BmsMcbSu Else 0 End),0) As cMcbSu, " & _
               "         Convert(nVarChar(16),Sum(Case When BmsDate<" & sStDate & " Then BmsMcwSu Else 0 End),0) As cMcwSu, " & _
               "         Convert(nVarChar(16),Sum(Case When BmsDate<" & sStDate & " Then BmsCibSu Else 0 End),0) As cCibSu, " & _
               "         Convert(nVarChar(16),Sum(Case When BmsDate<" & sStDate & " Then BmsCiwSu Else 0 End),0) As cCiwSu, " & _
               "         Convert(nVarChar(16),Sum(Case When BmsDate<" & sStDate & " Then BmsDybSu Else 0 End),0) As cDybSu, " & _
               "         Convert(nVarChar(16),Sum(Case When BmsDate<" & sStDate & " Then BmsDywSu Else 0 End),0) As cDywSu, " & _
               "         Convert(nVarChar(16),Sum(Case When BmsDate<" & sStDate & " Then BmsBpbSu Else 0 End),0) As cBpbSu, " & _
               "         Convert(nVarChar(16),Sum(Case When BmsDate<" & sStDate & " Then BmsBpwSu Else 0 End),0) As cBpwSu, " & _
               "         Convert(nVarChar(16),Sum(Case When BmsDate<" & sStDate & " Then BmsPsbSu Else 0 End),0) As cPsbSu, " & _
               "         Convert(nVarChar(16),Sum(Case When BmsDate<" & sStDate & " Then BmsPswSu Else 0 End),0) As cPswSu, " & _
               "         Convert(nVarChar(16),Sum(Case When BmsDate<" & sStDate & " Then BmsSsbSu Else 0 End),0) As cSsbSu, " & _
               "         Convert(nVarChar(16),Sum(Case When BmsDate<" & sStDate & " Then BmsSswSu Else 0 End),0) As cSswSu, " & _
               "         Case When GcdPsel1=1 Then '단종' Else '' End As 상태, " & _
               "         '' As 기타 " & _
               " From    BnkMast Inner Join GdsCode On BmsGdsKey=GcdKey " & _
               " Where   BmsGdsKey>0 " & fsSeltSQL & " " & IIf(SetGdsNormChk.Checked, " And ((GcdPsel1=0) Or (GcdPsel1 Is Null)) ", "") & " " & _
               "   And   " & IIf(Not fcSetBnkKey = 0, "BmsBankKey=" & fcSetBnkKey & "", "BmsBankKey>0") & " " & _
               "   And   BmsDate BetWeen '" & GsLeft(sStDate, 6) & "00" & "' And '" & sEdDate & "' " & _
               "   And   ( ( BmsYear>" & Val(Mid(sStDate, 1, 4)) & " ) Or ( BmsYear=" & Val(Mid(sStDate, 1, 4)) & " And BmsMon>" & Val(Mid(sStDate, 5, 2)) & " ) Or ( BmsYear=" & Val(Mid(sStDate, 1, 4)) & " And BmsMon=" & Val(Mid(sStDate, 5, 2)) & " And BmsDay>=00 ) ) " & _
               "   And   ( ( BmsYear<" & Val(Mid(sEdDate, 1, 4)) & " ) Or ( BmsYear=" & Val(Mid(sEdDate, 1, 4)) & " And BmsMon<" & Val(Mid(sEdDate, 5, 2)) & " ) Or ( BmsYear=" & Val(Mid(sEdDate, 1, 4)) & " And BmsMon=" & Val(Mid(sEdDate, 5, 2)) & " And BmsDay<=" & Val(Mid(sEdDate, 7, 2)) & " ) ) " & _
               " Group By GcdNo, GcdName, GcdKyg, GcdBoxSu, GcdDanga, GcdPsel1 "
        ' Union All needs the same number and order of columns in both halves; adding or moving a
        ' column means changing both lists, the headers in ftInitColsRtn, foMaxCol and the column
        ' indexes in ftDisplayNotDisp.
        sSQL = sSQL & " Union All "

        ' Adds all-blank rows numbered 0, one for each row of ComCode. With Order By 번호 they sort
        ' ahead of goods whose numbers are above 0.
        sSQL = sSQL & " Select  0 As 번호, " & _
               "         '' As 상품명, " & _
               "         '' As 규격, " & _
               "         '' As 이전수량, " & _
               "         '' As 매입수량, " & _
               "         '' As 매출수량, " & _
               "         '' As 창고입고, " & _
               "         '' As 창고출고, " & _
               "         '' As 상차수량, " & _
               "         '' As 하차수량, " & _
               "         '' As 미송발생, " & _
               "         '' As 미송완결, " & _
               "         '' As 미착발생, " & _
               "         '' As 미착완결, " & _
               "         '' As 차입발생, " & _
               "         '' As 차입완결, " & _
               "         '' As 대여발생, " & _
               "         '' As 대여완결, " & _
               "         '' As 반품발생, " & _
               "         '' As 반품완결, " & _
               "         '' As 파손발생, " & _
               "         '' As 파손완결, " & _
               "         '' As 손실발생, " & _
               "         '' As 손실완결, " & _
               "         '' As 현재수량, " & _
               "         '' As 박스수, " & _
               "         '' As Box, " & _
               "         '' As Ea, " & _
               "         '' As 상품단가, " & _
               "         '' As 이전금액, " & _
               "         '' As 현재금액, " & _
               "         '' As cMiSu, " & _
               "         '' As cMcSu, " & _
               "         '' As cBiSu, " & _
               "         '' As cBoSu, " & _
               "         '' As cSaSu, " & _
               "         '' As cHaSu, " & _
               "         '' As cMsbSu, " & _
               "         '' As cMswSu, " & _
               "         '' As cMcbSu, " & _
               "         '' As cMcwSu, " & _
               "         '' As cCibSu, " & _
               "         '' As cCiwSu, " & _
               "         '' As cDybSu, " & _
               "         '' As cDywSu, " & _
               "         '' As cBpbSu, " & _
               "         '' As cBpwSu, " & _
               "         '' As cPsbSu, " & _
               "         '' As cPswSu, " & _
               "         '' As cSsbSu, " & _
               "         '' As cSswSu, " & _
               "         '' As 상태, " & _
               "         '' As 기타 "
        sSQL = sSQL + " from    ComCode "

        ' The two options are set as alternatives by ftReadSettingRtn. With neither one checked,
        ' the rows come back in no defined order.
        If ChtOdr1Opt.Checked = True Then
            sSQL = sSQL + " Order By 번호 "
        End If
        If ChtOdr2Opt.Checked = True Then
            sSQL = sSQL + " Order By 상품명, 규격, 번호 "
        End If

        ' The grid stays hidden while it is rebound and reformatted, so the user never sees the
        ' raw unformatted values.
        Me.DataGrid1.Visible = False
        cmdOrder = New SqlCeDataAdapter(sSQL, GAdoCon)
        dtgOrder = New DataTable("WelderixDataTable")
        bsGrid = New BindingSource
        ' A failed fill sets foMaxRow to 0, which disables navigation and row actions, and the
        ' error number and text are shown. The adapter and its command are disposed on both paths.
        Try
            cmdOrder.Fill(dtgOrder)
            bsGrid.DataSource = dtgOrder
            DataGrid1.DataSource = bsGrid
            foMaxRow = bsGrid.Count
        Catch ex As Exception
            foMaxRow = 0
            MsgBox("[" & GsCstr(Err.Number, 0) & "] " & Err.Description)
        Finally
            cmdOrder.SelectCommand.Dispose()
            cmdOrder.Dispose()
        End Try

        ' Must equal the column count of the select list (53), because ftInitColsRtn builds
        ' exactly this many column styles and ftDisplayNotDisp reads column foMaxCol-2.
        foMaxCol = 53

        ' Layout and balance work run only when rows came back; the grid is shown again in every
        ' case.
        If foMaxRow > 0 Then
            Call ftInitColsRtn(1)
            Call ftDisplayNotDisp()
        End If

        Me.DataGrid1.Visible = True

        Call ftGotoDataGrid(0)
    End Sub

    ''' <summary>
    ''' Works on the bound grid cells in place, row by row. Each raw cell is read into a variable
    ''' before its cell is overwritten with text from GsCurToString122int, and the arithmetic always
    ''' uses those variables. The loop also visits the blank union rows, which add 0 to the quantity
    ''' and amount totals. Once the loop ends, row 0 is overwritten with a label and the totals.
    ''' </summary>
    Private Sub ftDisplayNotDisp()
        Dim i As Long
        Dim ck, c0, c1, c2, c3, c4, c5, c6, c7, c8, c9, c10, c11, c12, c13, c14, c15, c16, c17, c18, c19, c20 As String
        Dim c21, c22, c23, c24, c25, c26, c27, c28, c29, c30, c31, c32, c33, c34, c35, c36, c37, c38, c39, c40 As String
        Dim c41, c42, c43, c50, c51 As String
        Dim cToBal, cCtdt, cTnex As Decimal
        Dim cTotc, cTotb, cToto, cAmt7, cAmt8 As Decimal

        cTotc = 0
        cTotb = 0
        cToto = 0
        cAmt7 = 0
        cAmt8 = 0

        ' The totals panel shows only the earlier and current amounts; its other slots are
        ' blanked.
        ChtTotTitle1Lbl.Text = "이전금액"
        ChtTotTitle2Lbl.Text = ""
        ChtTotTitle3Lbl.Text = ""
        ChtTotTitle4Lbl.Text = "현재금액"
        ChtTotTitle5Lbl.Text = ""
        ChtTotTitle6Lbl.Text = ""
        ChtTotTitle7Lbl.Text = ""

        For i = 0 To foMaxRow - 1
            ' Columns 31 to 50 are the c-prefixed sums of rows dated before the start, in the same
            ' movement order as columns 4 to 23.
            c22 = Trim(DataGrid1.Item(i, 31).ToString)
            c23 = Trim(DataGrid1.Item(i, 32).ToString)
            c24 = Trim(DataGrid1.Item(i, 33).ToString)
            c25 = Trim(DataGrid1.Item(i, 34).ToString)
            c26 = Trim(DataGrid1.Item(i, 35).ToString)
            c27 = Trim(DataGrid1.Item(i, 36).ToString)
            c28 = Trim(DataGrid1.Item(i, 37).ToString)
            c29 = Trim(DataGrid1.Item(i, 38).ToString)
            c30 = Trim(DataGrid1.Item(i, 39).ToString)
            c31 = Trim(DataGrid1.Item(i, 40).ToString)
            c32 = Trim(DataGrid1.Item(i, 41).ToString)
            c33 = Trim(DataGrid1.Item(i, 42).ToString)
            c34 = Trim(DataGrid1.Item(i, 43).ToString)
            c35 = Trim(DataGrid1.Item(i, 44).ToString)
            c36 = Trim(DataGrid1.Item(i, 45).ToString)
            c37 = Trim(DataGrid1.Item(i, 46).ToString)
            c38 = Trim(DataGrid1.Item(i, 47).ToString)
            c39 = Trim(DataGrid1.Item(i, 48).ToString)
            c40 = Trim(DataGrid1.Item(i, 49).ToString)
            c41 = Trim(DataGrid1.Item(i, 50).ToString)
            cToBal = 0

            ' Each movement pair adds or subtracts in a fixed sign pattern to form the earlier
            ' balance. For example, earlier sums of 100 in column 31 and 30 in column 32, with
            ' every other column at 0, give an earlier balance of 70.
            cToBal = cToBal + Val(c22) - Val(c23)
            cToBal = cToBal + Val(c24) - Val(c25)
            cToBal = cToBal - Val(c26) + Val(c27)
            cToBal = cToBal + Val(c28) - Val(c29)
            cToBal = cToBal - Val(c30) + Val(c31)
            cToBal = cToBal + Val(c32) - Val(c33)
            cToBal = cToBal - Val(c34) + Val(c35)
            cToBal = cToBal - Val(c36) + Val(c37)
            cToBal = cToBal - Val(c38) + Val(c39)
            cToBal = cToBal - Val(c40) + Val(c41)

            c1 = Trim(DataGrid1.Item(i, 0).ToString)
            c2 = Trim(DataGrid1.Item(i, 1).ToString)
            c3 = Trim(DataGrid1.Item(i, 2).ToString)
            c4 = Trim(DataGrid1.Item(i, 3).ToString)
            ' Column 3 is a placeholder in the query and receives the earlier balance here.
            DataGrid1.Item(i, 3) = GsCurToString122int(cToBal, 1)
            c5 = Trim(DataGrid1.Item(i, 4).ToString)
            DataGrid1.Item(i, 4) = GsCurToString122int(Val(c5), 1)
            c6 = Trim(DataGrid1.Item(i, 5).ToString)
            DataGrid1.Item(i, 5) = GsCurToString122int(Val(c6), 1)
            c7 = Trim(DataGrid1.Item(i, 6).ToString)
            DataGrid1.Item(i, 6) = GsCurToString122int(Val(c7), 1)
            c8 = Trim(DataGrid1.Item(i, 7).ToString)
            DataGrid1.Item(i, 7) = GsCurToString122int(Val(c8), 1)
            c9 = Trim(DataGrid1.Item(i, 8).ToString)
            DataGrid1.Item(i, 8) = GsCurToString122int(Val(c9), 1)
            c10 = Trim(DataGrid1.Item(i, 9).ToString)
            DataGrid1.Item(i, 9) = GsCurToString122int(Val(c10), 1)
            c11 = Trim(DataGrid1.Item(i, 10).ToString)
            DataGrid1.Item(i, 10) = GsCurToString122int(Val(c11), 1)
            c12 = Trim(DataGrid1.Item(i, 11).ToString)
            DataGrid1.Item(i, 11) = GsCurToString122int(Val(c12), 1)
            c13 = Trim(DataGrid1.Item(i, 12).ToString)
            DataGrid1.Item(i, 12) = GsCurToString122int(Val(c13), 1)
            c14 = Trim(DataGrid1.Item(i, 13).ToString)
            DataGrid1.Item(i, 13) = GsCurToString122int(Val(c14), 1)
            c15 = Trim(DataGrid1.Item(i, 14).ToString)
            DataGrid1.Item(i, 14) = GsCurToString122int(Val(c15), 1)
            c16 = Trim(DataGrid1.Item(i, 15).ToString)
            DataGrid1.Item(i, 15) = GsCurToString122int(Val(c16), 1)
            c17 = Trim(DataGrid1.Item(i, 16).ToString)
            DataGrid1.Item(i, 16) = GsCurToString122int(Val(c17), 1)
            c18 = Trim(DataGrid1.Item(i, 17).ToString)
            DataGrid1.Item(i, 17) = GsCurToString122int(Val(c18), 1)
            c19 = Trim(DataGrid1.Item(i, 18).ToString)
            DataGrid1.Item(i, 18) = GsCurToString122int(Val(c19), 1)
            c20 = Trim(DataGrid1.Item(i, 19).ToString)
            DataGrid1.Item(i, 19) = GsCurToString122int(Val(c20), 1)
            c21 = Trim(DataGrid1.Item(i, 20).ToString)
            DataGrid1.Item(i, 20) = GsCurToString122int(Val(c21), 1)

            ' c32 to c34 are reused for columns 21 to 23. This is safe only because the
            ' earlier-balance sum above has already read their old values, so that sum must stay
            ' before these lines.
            c32 = Trim(DataGrid1.Item(i, 21).ToString)
            DataGrid1.Item(i, 21) = GsCurToString122int(Val(c32), 1)
            c33 = Trim(DataGrid1.Item(i, 22).ToString)
            DataGrid1.Item(i, 22) = GsCurToString122int(Val(c33), 1)
            c34 = Trim(DataGrid1.Item(i, 23).ToString)
            DataGrid1.Item(i, 23) = GsCurToString122int(Val(c34), 1)

            ' The current balance is the earlier balance plus the in-range movements of columns 4
            ' to 23, with the same sign pattern as columns 31 to 50. Continuing the example,
            ' in-range values of 20 in column 4 and 5 in column 5 give 70 + 20 - 5 = 85.
            cCtdt = cToBal
            cCtdt = cCtdt + Val(c5) - Val(c6)
            cCtdt = cCtdt + Val(c7) - Val(c8)
            cCtdt = cCtdt - Val(c9) + Val(c10)
            cCtdt = cCtdt + Val(c11) - Val(c12)
            cCtdt = cCtdt - Val(c13) + Val(c14)
            cCtdt = cCtdt + Val(c15) - Val(c16)
            cCtdt = cCtdt - Val(c17) + Val(c18)
            cCtdt = cCtdt - Val(c19) + Val(c20)
            cCtdt = cCtdt - Val(c21) + Val(c32)
            cCtdt = cCtdt - Val(c33) + Val(c34)

            c37 = Trim(DataGrid1.Item(i, 24).ToString)
            DataGrid1.Item(i, 24) = GsCurToString122int(cCtdt, 1)
            c38 = Trim(DataGrid1.Item(i, 25).ToString)
            DataGrid1.Item(i, 25) = GsCurToString122int(Val(c38), 1)
            ' Splits the current balance by the per-box count in column 25. The results come back
            ' through the shared GcBox and GcEa, which are written to columns 26 and 27 and summed
            ' below.
            Call GtSuBxConvertBoxEa(cCtdt, Val(c38))
            c39 = Trim(DataGrid1.Item(i, 26).ToString)
            DataGrid1.Item(i, 26) = GsCurToString122int(GcBox, 1)
            c40 = Trim(DataGrid1.Item(i, 27).ToString)
            DataGrid1.Item(i, 27) = GsCurToString122int(GcEa, 1)
            c41 = Trim(DataGrid1.Item(i, 28).ToString)
            DataGrid1.Item(i, 28) = GsCurToString122int(Val(c41), 1)
            c42 = Trim(DataGrid1.Item(i, 29).ToString)
            ' The earlier amount in column 29 is the earlier balance times the unit price from
            ' column 28 (c41 now holds the price). The current amount in column 30 is worked out
            ' the same way from the current balance.
            c42 = GcMul(cToBal, Val(c41), 0)
            DataGrid1.Item(i, 29) = GsCurToString122int(Val(c42), 1)
            c43 = Trim(DataGrid1.Item(i, 30).ToString)
            c43 = GcMul(cCtdt, Val(c41), 0)
            DataGrid1.Item(i, 30) = GsCurToString122int(Val(c43), 1)
            c50 = Trim(DataGrid1.Item(i, 51).ToString)
            c51 = Trim(DataGrid1.Item(i, 52).ToString)

            ' Column 51 holds the status text, which the query fills only when GcdPsel1 is 1. Such
            ' rows get a marker put in front of their name.
            ck = Trim(DataGrid1.Item(i, foMaxCol - 2).ToString)
            If Not ck = "" Then
                c0 = Trim(DataGrid1.Item(i, 1).ToString)
                DataGrid1.Item(i, 1) = "'X'" & c0
            End If

            cTotc = cTotc + Val(cCtdt)
            cTotb = cTotb + GcBox
            cToto = cToto + GcEa
            cAmt7 = cAmt7 + Val(c42)
            cAmt8 = cAmt8 + Val(c43)
        Next

        ' Row 0 is assumed to exist, since the method runs only when foMaxRow > 0. Whatever row
        ' sorted first is overwritten with the totals label and the summed columns.
        i = 0
        DataGrid1.Item(i, 1) = "*[합  계]*"
        DataGrid1.Item(i, 24) = GsCurToString122int(cTotc, 1)
        DataGrid1.Item(i, 26) = GsCurToString122int(cTotb, 1)
        DataGrid1.Item(i, 27) = GsCurToString122int(cToto, 1)
        DataGrid1.Item(i, 29) = GsCurToString122int(cAmt7, 1)
        DataGrid1.Item(i, 30) = GsCurToString122int(cAmt8, 1)

        ' Mirrors the two amount totals into the totals panel.
        ChtTotGum1Lbl.Text = GsCurToString122int(cAmt7, 0)
        ChtTotGum2Lbl.Text = ""
        ChtTotGum3Lbl.Text = ""
        ChtTotGum4Lbl.Text = GsCurToString122int(cAmt8, 0)
        ChtTotGum5Lbl.Text = ""
        ChtTotGum6Lbl.Text = ""
        ChtTotGum7Lbl.Text = ""
    End Sub

    ''' <summary>
    ''' Selects the given row, capped at the last row, and does nothing if the grid is empty.
    ''' </summary>
    Private Sub ftGotoDataGrid(ByVal oRow As Long)
        If foMaxRow = 0 Then Exit Sub
        If oRow > (foMaxRow - 1) Then : oRow = foMaxRow - 1 : End If
        Me.DataGrid1.CurrentCell = New DataGridCell(oRow, 0)
        Me.DataGrid1.Select(oRow)
    End Sub

    ''' <summary>
    ''' Rebuilds the column styles with every width forced to 30, which also shows the columns that
    ''' are normally 1 pixel wide.
    ''' </summary>
    Private Sub InitColsCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InitColsCmd.Click
        If foMaxCol > 0 Then
            Call ftInitColsRtn(0)
        End If
        Call ftGotoDataGrid(0)
    End Sub

    ''' <summary>
    ''' Builds one text column style per query column from haStr. Each entry is name[width], and the
    ''' width is 50 when it parses to 0. iSel 0 overrides every width with 30. The list is split
    ''' into GsString by GiGetTxtData, and columns 1 to foMaxCol are read from it in order, so it
    ''' must list the same names in the same order as the query. The c-prefixed helper columns get
    ''' width 1, which keeps them bound but practically invisible.
    ''' </summary>
    Private Sub ftInitColsRtn(ByVal iSel As Integer)
        Dim cno, haStr As String
        Dim iYP, jTmp, iTmp As Integer

        Dim tStyle As New DataGridTableStyle
        Dim colStyle As DataGridTextBoxColumn

        ' Must equal the DataTable name "WelderixDataTable" used in ftDisplayGdsCode, or the grid does
        ' not apply this style.
        tStyle.MappingName = "WelderixDataTable"
        haStr = "번호[], 상품명[80], 규격[], 이전수량[], 매입수량[], 매출수량[], 창고입고[], 창고출고[], 상차수량[], 하차수량[], 미송발생[], 미송완결[], 미착발생[], 미착완결[], 차입발생[], 차입완결[], 대여발생[], 대여완결[], 반품발생[], 반품완결[], 파손발생[], 파손완결[], 손실발생[], 손실완결[], 현재수량[], 박스수[], Box[], Ea[], 상품단가[], 이전금액[], 현재금액[], cMiSu[1], cMcSu[1], cBiSu[1], cBoSu[1], cSaSu[1], cHaSu[1], cMsbSu[1], cMswSu[1], cMcbSu[1], cMcwSu[1], cCibSu[1], cCiwSu[1], cDybSu[1], cDywSu[1], cBpbSu[1], cBpwSu[1], cPsbSu[1], cPswSu[1], cSsbSu[1], cSswSu[1], 상태[30], 기타[] "
        iYP = GiGetTxtData(haStr, ",")

        tStyle.GridColumnStyles.Clear()
        For jTmp = 1 To foMaxCol
            colStyle = New DataGridTextBoxColumn
            ' cno is the text before "[", and iTmp is parsed from the text after it. For "상품명[80]"
            ' the column maps 상품명 with a width of 80.
            cno = GsLeft(GsString(jTmp), InStr(GsString(jTmp), "[") - 1)
            iTmp = GiStrToInteger3(Mid(GsString(jTmp), InStr(GsString(jTmp), "[") + 1))
            If iTmp = 0 Then : iTmp = 50 : End If

            colStyle.MappingName = cno
            colStyle.HeaderText = cno
            colStyle.Width = iTmp
            colStyle.NullText = ""
            If iSel = 0 Then : colStyle.Width = 30 : End If
            tStyle.GridColumnStyles.Add(colStyle)
        Next

        ' Replaces any earlier style, so repeated loads or resets never stack styles.
        DataGrid1.TableStyles.Clear()
        DataGrid1.TableStyles.Add(tStyle)
        DataGrid1.Focus()
    End Sub

    Private Sub ftReadSettingRtn()
        Dim i1, i2 As Integer

        ' The sort setting defaults to 1 when no value is stored, which selects ordering by name,
        ' spec and number. Any other value orders by number.
        i1 = GiGetEnvironment(GsUserID, "BnkJegoOrder", 1)
        If i1 = 1 Then
            ChtOdr2Opt.Checked = True
        Else
            ChtOdr1Opt.Checked = True
        End If

        ' The checkbox setting also defaults to 1. When checked, the query drops goods whose
        ' GcdPsel1 is 1.
        i2 = GiGetEnvironment(GsUserID, "BnkJegoDelt", 1)
        If i2 = 0 Then
            SetGdsNormChk.Checked = False
        Else
            SetGdsNormChk.Checked = True
        End If
    End Sub

    Private Sub ftWriteSettingRtn()
        Dim i1, i2 As Integer

        ' Writes back the same encodings that ftReadSettingRtn reads: 1 for name order or a
        ' checked box, and 0 otherwise.
        i1 = 0
        If ChtOdr2Opt.Checked = True Then : i1 = 1 : End If
        Call GiUpdateEnvironment(GsUserID, "BnkJegoOrder", i1, 1)

        If SetGdsNormChk.Checked = False Then
            i2 = 0
        Else
            i2 = 1
        End If
        Call GiUpdateEnvironment(GsUserID, "BnkJegoDelt", i2, 1)
    End Sub
End Class
