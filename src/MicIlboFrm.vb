' Shows a day-by-day or month-by-month ledger of purchase and sales totals over a chosen date
' range. The totals come from PsnMast or TrsMast, optionally narrowed to one key, and running
' balances and margin figures are added on the client. Pressing the enter button reads the date
' pickers, fetches the balances carried forward to the start date, then builds and runs the query,
' binds the result to the grid and rewrites its cells. The carry fields are consumed and advanced
' by that rewrite, so they must be fetched again before each run. The row count in foMaxRow gates
' every navigation handler, and per-user option choices are loaded on open and saved on close.
Option Strict Off
Option Explicit On

Imports System.Data
Imports System.Data.Sql
Imports System.Data.SqlClient
Imports System.Data.SqlTypes
Imports System.Data.SqlServerCe

Public Class MicIlboFrm

    ''' <summary>
    ''' Set to 0 whenever either number box gains focus and to 1 after its first key, so only the
    ''' first key of a visit can clear the box; both boxes share this one switch.
    ''' </summary>
    Dim fiSw As Integer

    Dim fsSeltSQL As String

    ''' <summary>
    ''' Rows bound to the grid by the last query: 0 before any query or after a failed one.
    ''' Navigation handlers and ftGotoDataGrid do nothing while it is 0, and the last valid row
    ''' index is foMaxRow - 1.
    ''' </summary>
    Dim foMaxRow As Long
    ''' <summary>
    ''' Number of grid columns styled by ftInitColsRtn, set to 23 after each query so it matches the
    ''' 23 aliases every SELECT returns and the 23 entries of the width list.
    ''' </summary>
    Dim foMaxCol As Long

    ''' <summary>
    ''' Start and end dates split into year, month and day by the enter button; ftDisplayPsnCode
    ''' rebuilds its date strings from these, so they must be set before it runs.
    ''' </summary>
    Dim fiStYear As Integer
    Dim fiStMon As Integer
    Dim fiStDay As Integer
    Dim fiEdYear As Integer
    Dim fiEdMon As Integer
    Dim fiEdDay As Integer

    ''' <summary>
    ''' Key and number resolved from the first text box; a key of 0 means nothing is chosen, and the
    ''' PsnMast query then covers every key above 0.
    ''' </summary>
    Dim fcSetPsnKey As Decimal
    Dim foSetPsnNo As Long
    ''' <summary>
    ''' The same pair for the second text box, used by the TrsMast branch in the same way.
    ''' </summary>
    Dim fcSetTrsKey As Decimal
    Dim foSetTrsNo As Long

    ''' <summary>
    ''' Balances carried forward to the start date, purchase side first and sales side second.
    ''' ftDisplayNotDisp adds each detail row to them, so after a display they hold the closing
    ''' balance, not the opening one.
    ''' </summary>
    Dim fcMipCarry As Decimal
    Dim fcMchCarry As Decimal
    ''' <summary>
    ''' 1 when the first source option is checked and 2 otherwise, set on each enter click.
    ''' </summary>
    Dim fiPrtPts As Integer

    Private Sub MicIlboFrm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        GtMouseWait(0)
        ChtTitleFme.Left = 0
        ChtTitleFme.Top = 2
        ' Marks the form as open in a shared flag; the Closed handler sets it back to 0.
        GiRunMicIlbo = 1

        ' Restores the saved option choices first, so the source option is already set when the
        ' user first presses enter.
        ftReadSettingRtn()

        fsSeltSQL = ""

        foMaxRow = 0
        foMaxCol = 0

        ' With both keys at 0, the first query is not narrowed to any key.
        fcSetPsnKey = 0
        foSetPsnNo = 0
        fcSetTrsKey = 0
        foSetTrsNo = 0

        ' The start picker opens on day 1 of the global year and month and the end picker on the
        ' global day, so the default range runs from the month's start to that day.
        DateTimePicker1.Value = CDate("#" & GiYear & "/" & GiMon & "/" & 1 & "#")
        DateTimePicker2.Value = CDate("#" & GiYear & "/" & GiMon & "/" & GiDay & "#")

    End Sub

    Private Sub MicIlboFrm_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed

        ' Saves the current option choices under the user's id so the next load restores them.
        ftWriteSettingRtn()
        GiRunMicIlbo = 0

    End Sub

    Private Sub ChtEnterCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtEnterCmd.Click

        Dim sDate As String

        ' The date is formatted as yyyy-MM-dd. The slices read the year at position 1 with length
        ' 4, and the month and day at positions 6 and 9.
        sDate = Format(DateTimePicker1.Value, "yyyy-MM-dd")
        fiStYear = Val(GsMid(sDate, 1, 4))
        fiStMon = Val(GsMid(sDate, 6, 2))
        fiStDay = Val(GsMid(sDate, 9, 2))

        sDate = Format(DateTimePicker2.Value, "yyyy-MM-dd")
        fiEdYear = Val(GsMid(sDate, 1, 4))
        fiEdMon = Val(GsMid(sDate, 6, 2))
        fiEdDay = Val(GsMid(sDate, 9, 2))

        ' Records which source is selected; ftDisplayPsnCode reads the same option directly when
        ' it picks its table.
        If ChtPtsSel1Opt.Checked = True Then
            fiPrtPts = 1
        Else
            fiPrtPts = 2
        End If

        ' The settings panel is hidden and this button stays disabled until the run ends, so it
        ' cannot be pressed again while the query and cell rewrite are in progress.
        ChtSetsFme.Visible = False
        ChtEnterCmd.Enabled = False
        GtMouseWait(1)

        GtDoEvents()

        ' Opening balances are fetched for kinds 1 and 2 at the start date, from the same source
        ' the query will read. They have to be fetched on every run because ftDisplayNotDisp
        ' advances them in place.
        If ChtPtsSel1Opt.Checked = True Then
            fcMipCarry = GcGetCarryPsnMast(1, fcSetPsnKey, GsDate8(fiStYear, fiStMon, fiStDay, 0, 0))
            fcMchCarry = GcGetCarryPsnMast(2, fcSetPsnKey, GsDate8(fiStYear, fiStMon, fiStDay, 0, 0))
        Else
            fcMipCarry = GcGetCarryTrsMast(1, 0, fcSetTrsKey, GsDate8(fiStYear, fiStMon, fiStDay, 0, 0))
            fcMchCarry = GcGetCarryTrsMast(2, 0, fcSetTrsKey, GsDate8(fiStYear, fiStMon, fiStDay, 0, 0))
        End If
        ' Builds, runs and formats the grid from the date fields, keys and carries set above.
        ftDisplayPsnCode()

        GtMouseWait(0)
        ChtEnterCmd.Enabled = True

    End Sub

    Private Sub ChtEditCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtEditCmd.Click

        ' Toggles the settings panel; a run started from the enter button hides it again.
        If ChtSetsFme.Visible = False Then
            ChtSetsFme.Visible = True
        Else
            ChtSetsFme.Visible = False
        End If

    End Sub

    Private Sub ChtSeltCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtSeltCmd.Click

    End Sub

    Private Sub ChtSetsCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtSetsCmd.Click

    End Sub

    Private Sub ChtPrintCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtPrintCmd.Click

    End Sub

    Private Sub ChtExitCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtExitCmd.Click
        Me.Close()
        Return
    End Sub

    Private Sub ChtCloseCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtCloseCmd.Click
        ' Closes only the settings panel, not the form; both number boxes send focus here on
        ' Escape.
        ChtSetsFme.Visible = False
    End Sub

    Private Sub ChtViewCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtViewCmd.Click

        ftChtEnterRtn()

    End Sub

    Private Sub ChtView2Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtView2Cmd.Click

    End Sub

    Private Sub ChtTotCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtTotCmd.Click

        ' Toggles the summary panel that ftDisplayNotDisp fills from the total row and the running
        ' balances.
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
    ''' Reads the first column of the current row as a number. It stops when the grid shows no rows,
    ''' or when that value is 0, as in the year column of the leading total row.
    ''' </summary>
    Private Sub ftChtEnterRtn()

        Dim iRowNo As Decimal

        If DataGrid1.VisibleRowCount = 0 Then Exit Sub

        iRowNo = Val(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 0).ToString)
        If iRowNo = 0 Then Exit Sub

    End Sub

    ''' <summary>
    ''' Moves the selection to the first row, which after a query is the grand-total row.
    ''' </summary>
    Private Sub GotoHomeCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoHomeCmd.Click

        Dim oRow As Long
        Dim oCol As Long

        If foMaxRow = 0 Then Exit Sub

        oRow = DataGrid1.CurrentCell.RowNumber
        ' The old row is unselected before the new one is selected, so only one row stays
        ' highlighted; every navigation handler follows this order.
        DataGrid1.UnSelect(oRow)

        oRow = 0
        DataGrid1.CurrentCell = New DataGridCell(oRow, 0)
        DataGrid1.Select(oRow)
        ' Refreshes the title bar from the newly current row.
        ftGridSeltTitle()

    End Sub

    ''' <summary>
    ''' Moves up ten rows, stopping at row 0: from row 25 it lands on 15, from row 4 on 0.
    ''' </summary>
    Private Sub GotoPgUpCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoPgUpCmd.Click

        Dim oRow As Long
        Dim oCol As Long

        If foMaxRow = 0 Then Exit Sub

        oRow = DataGrid1.CurrentCell.RowNumber
        DataGrid1.UnSelect(oRow)

        oRow = oRow - 10
        If oRow < 0 Then
            oRow = 0
        End If
        DataGrid1.CurrentCell = New DataGridCell(oRow, 0)
        DataGrid1.Select(oRow)
        ftGridSeltTitle()

    End Sub

    ''' <summary>
    ''' Moves up one row, held at row 0.
    ''' </summary>
    Private Sub GotoUpCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoUpCmd.Click

        Dim oRow As Long
        Dim oCol As Long

        If foMaxRow = 0 Then Exit Sub

        oRow = DataGrid1.CurrentCell.RowNumber
        DataGrid1.UnSelect(oRow)

        oRow = oRow - 1
        If oRow < 0 Then
            oRow = 0
        End If
        DataGrid1.CurrentCell = New DataGridCell(oRow, 0)
        DataGrid1.Select(oRow)
        ftGridSeltTitle()

    End Sub

    ''' <summary>
    ''' Moves down one row, held at foMaxRow - 1: with 8 rows, row 7 stays at 7.
    ''' </summary>
    Private Sub GotoDownCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoDownCmd.Click

        Dim oRow As Long
        Dim oCol As Long

        If foMaxRow = 0 Then Exit Sub

        oRow = DataGrid1.CurrentCell.RowNumber
        DataGrid1.UnSelect(oRow)

        oRow = oRow + 1
        If oRow > foMaxRow - 1 Then
            oRow = foMaxRow - 1
        End If
        DataGrid1.CurrentCell = New DataGridCell(oRow, 0)
        DataGrid1.Select(oRow)
        ftGridSeltTitle()

    End Sub

    ''' <summary>
    ''' Moves down ten rows, held at the last row: with 30 rows, from row 25 the target 35 is cut to
    ''' 29.
    ''' </summary>
    Private Sub GotoPgDnCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoPgDnCmd.Click

        Dim oRow As Long
        Dim oCol As Long

        If foMaxRow = 0 Then Exit Sub

        oRow = DataGrid1.CurrentCell.RowNumber
        DataGrid1.UnSelect(oRow)

        oRow = oRow + 10
        If oRow > foMaxRow - 1 Then
            oRow = foMaxRow - 1
        End If
        DataGrid1.CurrentCell = New DataGridCell(oRow, 0)
        DataGrid1.Select(oRow)
        ftGridSeltTitle()

    End Sub

    ''' <summary>
    ''' Jumps to the last row, foMaxRow - 1.
    ''' </summary>
    Private Sub GotoEndCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoEndCmd.Click

        Dim oRow As Long
        Dim oCol As Long

        If foMaxRow = 0 Then Exit Sub

        oRow = DataGrid1.CurrentCell.RowNumber
        DataGrid1.UnSelect(oRow)

        oRow = foMaxRow - 1
        DataGrid1.CurrentCell = New DataGridCell(oRow, 0)
        DataGrid1.Select(oRow)
        ftGridSeltTitle()

    End Sub

    Private Sub ChtPsnHelpCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtPsnHelpCmd.Click
        ftPsnHelpRtn()
    End Sub

    ''' <summary>
    ''' Opens the lookup dialog only when GiRunPsnHelp shows it is not already running, setting that
    ''' flag before showing it. If it is already running, the result flag is forced to 0 so nothing
    ''' is copied back. On success the chosen number goes into the box and is resolved to a key and
    ''' name.
    ''' </summary>
    Private Sub ftPsnHelpRtn()

        GsPsnHelpStr = ""
        If GiRunPsnHelp = 0 Then
            GiRunPsnHelp = 1
            PsnHelpFrm.ShowDialog()
        Else
            GiPsnHelpFlg = 0
        End If
        If GiPsnHelpFlg = 1 Then
            ChtPsnNoTxt.Text = GcPsnHelpNos
            ftDisplayPsnName()
            ChtPsnNoTxt.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Turns the box text into a number and looks up its key. On a hit it writes the number back in
    ''' the form GsCstr gives and shows GsCdeName, which is read straight after the lookup. Whenever
    ''' the lookup returns 0, both fields and both boxes are cleared, which removes the key
    ''' condition from the next query.
    ''' </summary>
    Private Sub ftDisplayPsnName()

        foSetPsnNo = GoStrToInteger6(ChtPsnNoTxt.Text)
        fcSetPsnKey = GcPSnoToPSkey(foSetPsnNo)
        If fcSetPsnKey <> 0 Then
            ChtPsnNoTxt.Text = GsCstr(foSetPsnNo, 1)
            ChtPsnNameTxt.Text = GsCdeName
        Else
            foSetPsnNo = 0
            fcSetPsnKey = 0
            ChtPsnNoTxt.Text = ""
            ChtPsnNameTxt.Text = ""
        End If

    End Sub

    ''' <summary>
    ''' Uses the same guard pattern with the on-screen keyboard, seeded with the box's trimmed text.
    ''' An accepted entry is limited with 30 by GsGetStringTrim and resolved, and focus moves to the
    ''' second box. A cancel returns focus to this box.
    ''' </summary>
    Private Sub ChtPsnNoCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtPsnNoCmd.Click

        GsKeyBoardStr = Trim(ChtPsnNoTxt.Text)
        If GiRunKeyBoard = 0 Then
            GiRunKeyBoard = 1
            KeyBoardFrm.ShowDialog()
        Else
            GiKeyBoardFlg = 0
        End If
        If GiKeyBoardFlg = 1 Then
            ChtPsnNoTxt.Text = GsGetStringTrim(GsKeyBoardStr, 30)
            ftDisplayPsnName()
            ChtTrsNoTxt.Focus()
        Else
            ChtPsnNoTxt.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Highlights the box and rearms the first-key rule.
    ''' </summary>
    Private Sub ChtPsnNoTxt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtPsnNoTxt.GotFocus
        fiSw = 0
        ChtPsnNoTxt.BackColor = Color.Yellow
    End Sub

    Private Sub ChtPsnNoTxt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChtPsnNoTxt.KeyDown

        ' On the first key after focus, a digit, period, plus or minus key (main row or keypad)
        ' empties the box. KeyDown fires before the character is inserted, so the typed character
        ' replaces the old number instead of being appended. Any other first key, such as an
        ' arrow, leaves the text as it is, and later keys edit normally.
        If fiSw = 0 Then
            If (e.KeyCode >= Keys.D0 And e.KeyCode <= Keys.D9) Or (e.KeyCode >= Keys.NumPad0 And e.KeyCode <= Keys.NumPad9) Or (e.KeyCode = Keys.OemPeriod) Or (e.KeyCode = Keys.Decimal) Or (e.KeyCode = Keys.Oemplus) Or (e.KeyCode = Keys.Add) Or (e.KeyCode = Keys.OemMinus) Or (e.KeyCode = Keys.Subtract) Then
                ChtPsnNoTxt.Text = ""
            End If
            fiSw = 1
        End If

        ' Escape and Down go to the close button, Enter to the second box, and F1 opens the
        ' lookup.
        If e.KeyCode = Keys.Escape Then
            ChtCloseCmd.Focus()
        End If
        If e.KeyCode = Keys.Up Then
            ChtPsnNoTxt.Focus()
        End If
        If e.KeyCode = Keys.Enter Then
            ChtTrsNoTxt.Focus()
        End If
        If e.KeyCode = Keys.Down Then
            ChtCloseCmd.Focus()
        End If
        If e.KeyCode = Keys.F1 Then
            ftPsnHelpRtn()
        End If

    End Sub

    ''' <summary>
    ''' Leaving the box resolves the number again, so anything typed that the lookup does not find
    ''' is cleared here.
    ''' </summary>
    Private Sub ChtPsnNoTxt_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtPsnNoTxt.LostFocus

        ChtPsnNoTxt.BackColor = Color.White
        ftDisplayPsnName()

    End Sub

    Private Sub ChtTrsHelpCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtTrsHelpCmd.Click
        ftTrsHelpRtn()
    End Sub

    ''' <summary>
    ''' Works like the first lookup but for the second box. The shared lookup inputs are reset
    ''' first: select mode 1, key and number 0, and an empty search string.
    ''' </summary>
    Private Sub ftTrsHelpRtn()

        GiTrsHelpSel = 1
        GiTrsHelpPsn = 0
        GcTrsHelpPsn = 0
        GsTrsHelpStr = ""
        If GiRunTrsHelp = 0 Then
            GiRunTrsHelp = 1
            TrsHelpFrm.ShowDialog()
        Else
            GiTrsHelpFlg = 0
        End If
        If GiTrsHelpFlg = 1 Then
            ChtTrsNoTxt.Text = GcTrsHelpNos
            ftDisplayTrsName()
            ChtTrsNoTxt.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Mirrors ftDisplayPsnName using GcTSnoToTSkey; a 0 key clears both fields and removes the
    ''' TrsMast key condition.
    ''' </summary>
    Private Sub ftDisplayTrsName()

        foSetTrsNo = GoStrToInteger6(ChtTrsNoTxt.Text)
        fcSetTrsKey = GcTSnoToTSkey(foSetTrsNo)
        If fcSetTrsKey <> 0 Then
            ChtTrsNoTxt.Text = GsCstr(foSetTrsNo, 1)
            ChtTrsNameTxt.Text = GsCdeName
        Else
            foSetTrsNo = 0
            fcSetTrsKey = 0
            ChtTrsNoTxt.Text = ""
            ChtTrsNameTxt.Text = ""
        End If

    End Sub

    ''' <summary>
    ''' Same keyboard pattern as the first box, except an accepted entry sends focus to the close
    ''' button.
    ''' </summary>
    Private Sub ChtTrsNoCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtTrsNoCmd.Click

        GsKeyBoardStr = Trim(ChtTrsNoTxt.Text)
        If GiRunKeyBoard = 0 Then
            GiRunKeyBoard = 1
            KeyBoardFrm.ShowDialog()
        Else
            GiKeyBoardFlg = 0
        End If
        If GiKeyBoardFlg = 1 Then
            ChtTrsNoTxt.Text = GsGetStringTrim(GsKeyBoardStr, 30)
            ftDisplayTrsName()
            ChtCloseCmd.Focus()
        Else
            ChtTrsNoTxt.Focus()
        End If

    End Sub

    Private Sub ChtTrsNoTxt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtTrsNoTxt.GotFocus
        fiSw = 0
        ChtTrsNoTxt.BackColor = Color.Yellow
    End Sub

    ''' <summary>
    ''' Same first-key rule as the first box. Up returns to the first box, and Enter, Down and
    ''' Escape all go to the close button.
    ''' </summary>
    Private Sub ChtTrsNoTxt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChtTrsNoTxt.KeyDown

        If fiSw = 0 Then
            If (e.KeyCode >= Keys.D0 And e.KeyCode <= Keys.D9) Or (e.KeyCode >= Keys.NumPad0 And e.KeyCode <= Keys.NumPad9) Or (e.KeyCode = Keys.OemPeriod) Or (e.KeyCode = Keys.Decimal) Or (e.KeyCode = Keys.Oemplus) Or (e.KeyCode = Keys.Add) Or (e.KeyCode = Keys.OemMinus) Or (e.KeyCode = Keys.Subtract) Then
                ChtTrsNoTxt.Text = ""
            End If
            fiSw = 1
        End If

        If e.KeyCode = Keys.Escape Then
            ChtCloseCmd.Focus()
        End If
        If e.KeyCode = Keys.Up Then
            ChtPsnNoTxt.Focus()
        End If
        If e.KeyCode = Keys.Enter Then
            ChtCloseCmd.Focus()
        End If
        If e.KeyCode = Keys.Down Then
            ChtCloseCmd.Focus()
        End If
        If e.KeyCode = Keys.F1 Then
            ftTrsHelpRtn()
        End If

    End Sub

    Private Sub ChtTrsNoTxt_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtTrsNoTxt.LostFocus

        ChtTrsNoTxt.BackColor = Color.White
        ftDisplayTrsName()

    End Sub

    ''' <summary>
    ''' Clicking or double-clicking refreshes the title bar for the current row.
    ''' </summary>
    Private Sub DataGrid1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGrid1.Click
        ftGridSeltTitle()
    End Sub

    Private Sub DataGrid1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGrid1.DoubleClick
        ftGridSeltTitle()
    End Sub

    ''' <summary>
    ''' Hides the title bar and returns focus to the grid; the next navigation or click shows it
    ''' again.
    ''' </summary>
    Private Sub ChtTitleCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtTitleCmd.Click
        ChtTitleFme.Visible = False
        DataGrid1.Focus()
    End Sub

    ''' <summary>
    ''' Builds a one-line summary of the current row: the year's last two characters, month and day
    ''' joined by dashes, then the weekday cell, the purchase amount and the sales amount. With no
    ''' rows loaded the text stays empty, but the frame is shown either way. The trimmed text is
    ''' passed with the limit 36 to GsGetDbLeftHan.
    ''' </summary>
    Private Sub ftGridSeltTitle()

        Dim sTitle As String

        sTitle = ""
        If foMaxRow > 0 Then
            ' Val turns the year cell into a number before GsRight takes two characters from it.
            sTitle = sTitle & GsRight(Val(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 0).ToString), 2)
            sTitle = sTitle & "-"
            sTitle = sTitle & Val(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 1).ToString)
            sTitle = sTitle & "-"
            sTitle = sTitle & Val(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 2).ToString)
            sTitle = sTitle & " "
            sTitle = sTitle & Trim(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 3).ToString)
            sTitle = sTitle & " "
            ' Columns 4 and 8 hold display text written by ftDisplayNotDisp, so they are converted
            ' back to amounts with GcStrToCurrency before being formatted again.
            sTitle = sTitle & GsCurToString140(GcStrToCurrency(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 4).ToString), 0)
            sTitle = sTitle & " "
            sTitle = sTitle & GsCurToString140(GcStrToCurrency(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 8).ToString), 0)
            sTitle = sTitle & " "
        End If
        ChtTitleFme.Visible = True
        ChtTitleCmd.Text = GsGetDbLeftHan(Trim(sTitle), 36)
    End Sub

    ''' <summary>
    ''' Builds one SQL string of grouped totals plus one grand-total row, runs it against GAdoCon,
    ''' and binds the result to the grid. The first source option picks PsnMast filtered by
    ''' fcSetPsnKey; the other picks TrsMast filtered by fcSetTrsKey. SetMonViewChk switches
    ''' grouping from year, month and day to year and month. Only seven sums come from the database.
    ''' The remaining columns are returned as empty placeholders, so ftDisplayNotDisp can fill them
    ''' and the 23 aliases line up with the column styles.
    ''' </summary>
    Private Sub ftDisplayPsnCode()

        Dim sSQL As String

        Dim sStDate As String
        Dim sEdDate As String

        ' The query below slices these strings as year at position 1 (four characters), month at 5
        ' and day at 7, so it depends on that GsDate8 layout.
        sStDate = GsDate8(fiStYear, fiStMon, fiStDay, 0, 0)
        sEdDate = GsDate8(fiEdYear, fiEdMon, fiEdDay, 0, 0)

        If ChtPtsSel1Opt.Checked = True Then
            If SetMonViewChk.Checked = False Then
                ' Daily view, one row per year, month and day; a key of 0 drops the key condition.
                ' Dates are checked twice, as a BETWEEN on the date string and on the year, month
                ' and day columns. For a start of month 3, day 15, the second test keeps later
                ' years, later months of the start year, and month 3 from day 15 up. The end test
                ' mirrors it. Rows with day 0 are left out.
                sSQL = " Select  PmsYear As 연도, " _
                & "         PmsMon As 월, " _
                & "         PmsDay As 일, " _
                & "         '' As 요일, " _
                & "         Convert(nVarChar(16),Sum(PmsMeip),0) As 매입금액, " _
                & "         Convert(nVarChar(16),Sum(PmsMiDc),0) As 매입할인, " _
                & "         Convert(nVarChar(16),Sum(PmsMiJikup),0) As 지급금액, " _
                & "         '' As 현재미지급, " _
                & "         Convert(nVarChar(16),Sum(PmsMech),0) As 매출금액, " _
                & "         Convert(nVarChar(16),Sum(PmsMcDc),0) As 매출할인, " _
                & "         Convert(nVarChar(16),Sum(PmsMcSugum),0) As 수금금액, " _
                & "         '' As 현재미수금, " _
                & "         '' As 매출원가, " _
                & "         Convert(nVarChar(16),Sum(PmsMcIik),0) As 매출이익, " _
                & "         '' As 매익율, " _
                & "         '' As 이익율, " _
                & "         '' As 매출차익, " _
                & "         '' As 매익율o, " _
                & "         '' As 이익율o, " _
                & "         '' As 수금차익, " _
                & "         '' As 매익율i, " _
                & "         '' As 이익율i, " _
                & "         '' As 기타 " _
                & " From    PsnMast " _
                & " Where   PmsPsnKey>0 " _
                & IIf(fcSetPsnKey <> 0, " And PmsPsnKey=" & fcSetPsnKey & "", "") & " " _
                & "   And   PmsDate BetWeen '" & sStDate & "' And '" & sEdDate & "' " _
                & "   And   ( ( PmsYear>" & Val(Mid(sStDate, 1, 4)) & " ) Or ( PmsYear=" & Val(Mid(sStDate, 1, 4)) & " And PmsMon>" & Val(Mid(sStDate, 5, 2)) & " ) Or ( PmsYear=" & Val(Mid(sStDate, 1, 4)) & " And PmsMon=" & Val(Mid(sStDate, 5, 2)) & " And PmsDay>=" & Val(Mid(sStDate, 7, 2)) & " ) ) " _
                & "   And   ( ( PmsYear<" & Val(Mid(sEdDate, 1, 4)) & " ) Or ( PmsYear=" & Val(Mid(sEdDate, 1, 4)) & " And PmsMon<" & Val(Mid(sEdDate, 5, 2)) & " ) Or ( PmsYear=" & Val(Mid(sEdDate, 1, 4)) & " And PmsMon=" & Val(Mid(sEdDate, 5, 2)) & " And PmsDay<=" & Val(Mid(sEdDate, 7, 2)) & " ) ) " _
                & "   And   PmsDay>0 " _
                & " Group By PmsYear, PmsMon, PmsDay "
            Else
                ' Monthly view: the same filter grouped by year and month only, with day returned
                ' as 0; ftDisplayNotDisp labels such rows as month totals.
                sSQL = " Select  PmsYear As 연도, " _
                & "         PmsMon As 월, " _
                & "         0 As 일, " _
                & "         '' As 요일, " _
                & "         Convert(nVarChar(16),Sum(PmsMeip),0) As 매입금액, " _
                & "         Convert(nVarChar(16),Sum(PmsMiDc),0) As 매입할인, " _
                & "         Convert(nVarChar(16),Sum(PmsMiJikup),0) As 지급금액, " _
                & "         '' As 현재미지급, " _
                & "         Convert(nVarChar(16),Sum(PmsMech),0) As 매출금액, " _
                & "         Convert(nVarChar(16),Sum(PmsMcDc),0) As 매출할인, " _
                & "         Convert(nVarChar(16),Sum(PmsMcSugum),0) As 수금금액, " _
                & "         '' As 현재미수금, " _
                & "         '' As 매출원가, " _
                & "         Convert(nVarChar(16),Sum(PmsMcIik),0) As 매출이익, " _
                & "         '' As 매익율, " _
                & "         '' As 이익율, " _
                & "         '' As 매출차익, " _
                & "         '' As 매익율o, " _
                & "         '' As 이익율o, " _
                & "         '' As 수금차익, " _
                & "         '' As 매익율i, " _
                & "         '' As 이익율i, " _
                & "         '' As 기타 " _
                & " From    PsnMast " _
                & " Where   PmsPsnKey>0 " _
                & IIf(fcSetPsnKey <> 0, " And PmsPsnKey=" & fcSetPsnKey & "", "") & " " _
                & "   And   PmsDate BetWeen '" & sStDate & "' And '" & sEdDate & "' " _
                & "   And   ( ( PmsYear>" & Val(Mid(sStDate, 1, 4)) & " ) Or ( PmsYear=" & Val(Mid(sStDate, 1, 4)) & " And PmsMon>" & Val(Mid(sStDate, 5, 2)) & " ) Or ( PmsYear=" & Val(Mid(sStDate, 1, 4)) & " And PmsMon=" & Val(Mid(sStDate, 5, 2)) & " And PmsDay>=" & Val(Mid(sStDate, 7, 2)) & " ) ) " _
                & "   And   ( ( PmsYear<" & Val(Mid(sEdDate, 1, 4)) & " ) Or ( PmsYear=" & Val(Mid(sEdDate, 1, 4)) & " And PmsMon<" & Val(Mid(sEdDate, 5, 2)) & " ) Or ( PmsYear=" & Val(Mid(sEdDate, 1, 4)) & " And PmsMon=" & Val(Mid(sEdDate, 5, 2)) & " And PmsDay<=" & Val(Mid(sEdDate, 7, 2)) & " ) ) " _
                & "   And   PmsDay>0 " _
                & " Group By PmsYear, PmsMon "
            End If
            ' The appended row sums every matching row and has year, month and day all 0. With no
            ' GROUP BY it yields exactly one row even when nothing matches (its sums are then
            ' NULL), so a successful run never leaves foMaxRow at 0.
            sSQL = sSQL & " Union All " _
                & " Select  0 As 연도, " _
                & "         0 As 월, " _
                & "         0 As 일, " _
                & "         '' As 요일, " _
                & "         Convert(nVarChar(16),Sum(PmsMeip),0) As 매입금액, " _
                & "         Convert(nVarChar(16),Sum(PmsMiDc),0) As 매입할인, " _
                & "         Convert(nVarChar(16),Sum(PmsMiJikup),0) As 지급금액, " _
                & "         '' As 현재미지급, " _
                & "         Convert(nVarChar(16),Sum(PmsMech),0) As 매출금액, " _
                & "         Convert(nVarChar(16),Sum(PmsMcDc),0) As 매출할인, " _
                & "         Convert(nVarChar(16),Sum(PmsMcSugum),0) As 수금금액, " _
                & "         '' As 현재미수금, " _
                & "         '' As 매출원가, " _
                & "         Convert(nVarChar(16),Sum(PmsMcIik),0) As 매출이익, " _
                & "         '' As 매익율, " _
                & "         '' As 이익율, " _
                & "         '' As 매출차익, " _
                & "         '' As 매익율o, " _
                & "         '' As 이익율o, " _
                & "         '' As 수금차익, " _
                & "         '' As 매익율i, " _
                & "         '' As 이익율i, " _
                & "         '' As 기타 " _
                & " From    PsnMast " _
                & " Where   PmsPsnKey>0 " _
                & IIf(fcSetPsnKey <> 0, " And PmsPsnKey=" & fcSetPsnKey & "", "") & " " _
                & "   And   PmsDate BetWeen '" & sStDate & "' And '" & sEdDate & "' " _
                & "   And   ( ( PmsYear>" & Val(Mid(sStDate, 1, 4)) & " ) Or ( PmsYear=" & Val(Mid(sStDate, 1, 4)) & " And PmsMon>" & Val(Mid(sStDate, 5, 2)) & " ) Or ( PmsYear=" & Val(Mid(sStDate, 1, 4)) & " And PmsMon=" & Val(Mid(sStDate, 5, 2)) & " And PmsDay>=" & Val(Mid(sStDate, 7, 2)) & " ) ) " _
                & "   And   ( ( PmsYear<" & Val(Mid(sEdDate, 1, 4)) & " ) Or ( PmsYear=" & Val(Mid(sEdDate, 1, 4)) & " And PmsMon<" & Val(Mid(sEdDate, 5, 2)) & " ) Or ( PmsYear=" & Val(Mid(sEdDate, 1, 4)) & " And PmsMon=" & Val(Mid(sEdDate, 5, 2)) & " And PmsDay<=" & Val(Mid(sEdDate, 7, 2)) & " ) ) " _
                & "   And   PmsDay>0 "
            ' Sorting by year, month and day puts the all-zero total row first, ahead of detail
            ' rows whose years are at least the start year; ftDisplayNotDisp relies on row 0 being
            ' that total.
            sSQL = sSQL & " Order By 연도, 월, 일 "
        Else
            If SetMonViewChk.Checked = False Then
                ' The same daily query against TrsMast and its Tms columns, narrowed by
                ' fcSetTrsKey.
                sSQL = " Select  TmsYear As 연도, " _
                & "         TmsMon As 월, " _
                & "         TmsDay As 일, " _
                & "         '' As 요일, " _
                & "         Convert(nVarChar(16),Sum(TmsMeip),0) As 매입금액, " _
                & "         Convert(nVarChar(16),Sum(TmsMiDc),0) As 매입할인, " _
                & "         Convert(nVarChar(16),Sum(TmsMiJikup),0) As 지급금액, " _
                & "         '' As 현재미지급, " _
                & "         Convert(nVarChar(16),Sum(TmsMech),0) As 매출금액, " _
                & "         Convert(nVarChar(16),Sum(TmsMcDc),0) As 매출할인, " _
                & "         Convert(nVarChar(16),Sum(TmsMcSugum),0) As 수금금액, " _
                & "         '' As 현재미수금, " _
                & "         '' As 매출원가, " _
                & "         Convert(nVarChar(16),Sum(TmsMcIik),0) As 매출이익, " _
                & "         '' As 매익율, " _
                & "         '' As 이익율, " _
                & "         '' As 매출차익, " _
                & "         '' As 매익율o, " _
                & "         '' As 이익율o, " _
                & "         '' As 수금차익, " _
                & "         '' As 매익율i, " _
                & "         '' As 이익율i, " _
                & "         '' As 기타 " _
                & " From    TrsMast " _
                & " Where   TmsTrsKey>0 " _
                & IIf(fcSetTrsKey <> 0, " And TmsTrsKey=" & fcSetTrsKey & "", "") & " " _
                & "   And   TmsDate BetWeen '" & sStDate & "' And '" & sEdDate & "' " _
                & "   And   ( ( TmsYear>" & Val(Mid(sStDate, 1, 4)) & " ) Or ( TmsYear=" & Val(Mid(sStDate, 1, 4)) & " And TmsMon>" & Val(Mid(sStDate, 5, 2)) & " ) Or ( TmsYear=" & Val(Mid(sStDate, 1, 4)) & " And TmsMon=" & Val(Mid(sStDate, 5, 2)) & " And TmsDay>=" & Val(Mid(sStDate, 7, 2)) & " ) ) " _
                & "   And   ( ( TmsYear<" & Val(Mid(sEdDate, 1, 4)) & " ) Or ( TmsYear=" & Val(Mid(sEdDate, 1, 4)) & " And TmsMon<" & Val(Mid(sEdDate, 5, 2)) & " ) Or ( TmsYear=" & Val(Mid(sEdDate, 1, 4)) & " And TmsMon=" & Val(Mid(sEdDate, 5, 2)) & " And TmsDay<=" & Val(Mid(sEdDate, 7, 2)) & " ) ) " _
                & "   And   TmsDay>0 " _
                & " Group By TmsYear, TmsMon, TmsDay "
            Else
                ' Monthly view against TrsMast, with day returned as 0.
                sSQL = " Select  TmsYear As 연도, " _
                & "         TmsMon As 월, " _
                & "         0 As 일, " _
                & "         '' As 요일, " _
                & "         Convert(nVarChar(16),Sum(TmsMeip),0) As 매입금액, " _
                & "         Convert(nVarChar(16),Sum(TmsMiDc),0) As 매입할인, " _
                & "         Convert(nVarChar(16),Sum(TmsMiJikup),0) As 지급금액, " _
                & "         '' As 현재미지급, " _
                & "         Convert(nVarChar(16),Sum(TmsMech),0) As 매출금액, " _
                & "         Convert(nVarChar(16),Sum(TmsMcDc),0) As 매출할인, " _
                & "         Convert(nVarChar(16),Sum(TmsMcSugum),0) As 수금금액, " _
                & "         '' As 현재미수금, " _
                & "         '' As 매출원가, " _
                & "         Convert(nVarChar(16),Sum(TmsMcIik),0) As 매출이익, " _
                & "         '' As 매익율, " _
                & "         '' As 이익율, " _
                & "         '' As 매출차익, " _
                & "         '' As 매익율o, " _
                & "         '' As 이익율o, " _
                & "         '' As 수금차익, " _
                & "         '' As 매익율i, " _
                & "         '' As 이익율i, " _
                & "         '' As 기타 " _
                & " From    TrsMast " _
                & " Where   TmsTrsKey>0 " _
                & IIf(fcSetTrsKey <> 0, " And TmsTrsKey=" & fcSetTrsKey & "", "") & " " _
                & "   And   TmsDate BetWeen '" & sStDate & "' And '" & sEdDate & "' " _
                & "   And   ( ( TmsYear>" & Val(Mid(sStDate, 1, 4)) & " ) Or ( TmsYear=" & Val(Mid(sStDate, 1, 4)) & " And TmsMon>" & Val(Mid(sStDate, 5, 2)) & " ) Or ( TmsYear=" & Val(Mid(sStDate, 1, 4)) & " And TmsMon=" & Val(Mid(sStDate, 5, 2)) & " And TmsDay>=" & Val(Mid(sStDate, 7, 2)) & " ) ) " _
                & "   And   ( ( TmsYear<" & Val(Mid(sEdDate, 1, 4)) & " ) Or ( TmsYear=" & Val(Mid(sEdDate, 1, 4)) & " And TmsMon<" & Val(Mid(sEdDate, 5, 2)) & " ) Or ( TmsYear=" & Val(Mid(sEdDate, 1, 4)) & " And TmsMon=" & Val(Mid(sEdDate, 5, 2)) & " And TmsDay<=" & Val(Mid(sEdDate, 7, 2)) & " ) ) " _
                & "   And   TmsDay>0 " _
                & " Group By TmsYear, TmsMon "
            End If
            ' The grand-total row for TrsMast, built as in the first branch.
            sSQL = sSQL & " Union All " _
                & " Select  0 As 연도, " _
                & "         0 As 월, " _
                & "         0 As 일, " _
                & "         '' As 요일, " _
                & "         Convert(nVarChar(16),Sum(TmsMeip),0) As 매입금액, " _
                & "         Convert(nVarChar(16),Sum(TmsMiDc),0) As 매입할인, " _
                & "         Convert(nVarChar(16),Sum(TmsMiJikup),0) As 지급금액, " _
                & "         '' As 현재미지급, " _
                & "         Convert(nVarChar(16),Sum(TmsMech),0) As 매출금액, " _
                & "         Convert(nVarChar(16),Sum(TmsMcDc),0) As 매출할인, " _
                & "         Convert(nVarChar(16),Sum(TmsMcSugum),0) As 수금금액, " _
                & "         '' As 현재미수금, " _
                & "         '' As 매출원가, " _
                & "         Convert(nVarChar(16),Sum(TmsMcIik),0) As 매출이익, " _
                & "         '' As 매익율, " _
                & "         '' As 이익율, " _
                & "         '' As 매출차익, " _
                & "         '' As 매익율o, " _
                & "         '' As 이익율o, " _
                & "         '' As 수금차익, " _
                & "         '' As 매익율i, " _
                & "         '' As 이익율i, " _
                & "         '' As 기타 " _
                & " From    TrsMast " _
                & " Where   TmsTrsKey>0 " _
                & IIf(fcSetTrsKey <> 0, " And TmsTrsKey=" & fcSetTrsKey & "", "") & " " _
                & "   And   TmsDate BetWeen '" & sStDate & "' And '" & sEdDate & "' " _
                & "   And   ( ( TmsYear>" & Val(Mid(sStDate, 1, 4)) & " ) Or ( TmsYear=" & Val(Mid(sStDate, 1, 4)) & " And TmsMon>" & Val(Mid(sStDate, 5, 2)) & " ) Or ( TmsYear=" & Val(Mid(sStDate, 1, 4)) & " And TmsMon=" & Val(Mid(sStDate, 5, 2)) & " And TmsDay>=" & Val(Mid(sStDate, 7, 2)) & " ) ) " _
                & "   And   ( ( TmsYear<" & Val(Mid(sEdDate, 1, 4)) & " ) Or ( TmsYear=" & Val(Mid(sEdDate, 1, 4)) & " And TmsMon<" & Val(Mid(sEdDate, 5, 2)) & " ) Or ( TmsYear=" & Val(Mid(sEdDate, 1, 4)) & " And TmsMon=" & Val(Mid(sEdDate, 5, 2)) & " And TmsDay<=" & Val(Mid(sEdDate, 7, 2)) & " ) ) " _
                & "   And   TmsDay>0 "
            ' Puts the all-zero total row first, as in the first branch.
            sSQL = sSQL & " Order By 연도, 월, 일 "
        End If

        ' The grid stays hidden while it is rebound, restyled and rewritten cell by cell, and is
        ' shown again at the end.
        DataGrid1.Visible = False

        '-------------------------------------------------
        ' Create new DataAdapter 
        '-------------------------------------------------
        Dim oDataAdapter As New SqlCeDataAdapter(sSQL, GAdoCon)

        '-------------------------------------------------
        ' Create new DataTable.
        '-------------------------------------------------
        Dim oDataTable As New DataTable("WelderixDataTable")

        '-------------------------------------------------
        ' Get DataSource.
        '-------------------------------------------------
        Dim bindingSource As New BindingSource()

        '-------------------------------------------------
        ' Create DataAdapter & Fill DataTable.
        '-------------------------------------------------
        Try
            ' The table named in the DataTable constructor must stay equal to the MappingName set
            ' in ftInitColsRtn for the column styles to apply. foMaxRow comes from the binding
            ' source count. Any failure leaves it at 0 and shows the error number and text in a
            ' message box.
            oDataAdapter.Fill(oDataTable)
            bindingSource.DataSource = oDataTable
            DataGrid1.DataSource = bindingSource
            foMaxRow = bindingSource.Count
        Catch ex As Exception
            foMaxRow = 0
            MsgBox("[" & GsCstr(Err.Number, 0) & "] " & Err.Description)
        Finally
            ' The command and adapter are disposed on success and failure alike; the filled table
            ' stays bound through the binding source.
            oDataAdapter.SelectCommand.Dispose()
            oDataAdapter.Dispose()
        End Try

        ' Set even after a failed fill, so the column reset button can still restyle later.
        foMaxCol = 23

        ' List widths apply (mode 1) and then the derived values are written; both steps are
        ' skipped when no rows were read.
        If foMaxRow > 0 Then
            ftInitColsRtn(1)
            ftDisplayNotDisp()
        End If

        DataGrid1.Visible = True
        ' Selects row 0, the total row, when any rows exist.
        ftGotoDataGrid(0)

    End Sub

    ''' <summary>
    ''' Rewrites every bound row in place: fills the weekday, formats each amount, computes margin
    ''' and difference columns, marks total rows, and runs the balances forward. It assumes row 0 is
    ''' the grand total placed first by the query, and uses that row for the summary labels and the
    ''' opening balances. Because fcMipCarry and fcMchCarry change here, a second call without
    ''' fetching them again would start from the closing balances.
    ''' </summary>
    Private Sub ftDisplayNotDisp()

        Dim iRow As Long

        Dim sDate As String
        Dim sYear As String
        Dim sMon As String
        Dim sDay As String
        Dim sWeek As String
        Dim sMip As String
        Dim sMidc As String
        Dim sJik As String
        Dim sCurJiMi As String
        Dim sMch As String
        Dim sMcdc As String
        Dim sSug As String
        Dim sCurSuMi As String
        Dim sMchWon As String
        Dim sPiik As String
        Dim sIik1 As String
        Dim sIik2 As String
        Dim sMchCha As String
        Dim sMchCha1 As String
        Dim sMchCha2 As String
        Dim sSwd As String
        Dim sSwd1 As String
        Dim sSwd2 As String

        ' Titles for the seven summary lines; the first line shows the two opening balances side
        ' by side, purchase side then sales side.
        ChtTotTitle1Lbl.Text = "이전잔액"
        ChtTotTitle2Lbl.Text = "매입매출"
        ChtTotTitle3Lbl.Text = "지급수금"
        ChtTotTitle4Lbl.Text = "현재잔액"
        ChtTotTitle5Lbl.Text = "매출이익"
        ChtTotTitle6Lbl.Text = "매출차액"
        ChtTotTitle7Lbl.Text = "수금차액"

        ChtTotGum1Lbl.Text = GsCurToString140(fcMipCarry, 0) & " " & GsCurToString140(fcMchCarry, 0)

        ' The remaining summary values are cleared before the loop fills them from row 0 and the
        ' running balances.
        ChtTotGum2Lbl.Text = ""
        ChtTotGum3Lbl.Text = ""
        ChtTotGum4Lbl.Text = ""
        ChtTotGum5Lbl.Text = ""
        ChtTotGum6Lbl.Text = ""
        ChtTotGum7Lbl.Text = ""

        For iRow = 0 To foMaxRow - 1

            ' Each cell is read into a local before it is overwritten with display text, so the
            ' arithmetic below works on the query's own values.
            sYear = Trim(DataGrid1.Item(iRow, 0).ToString)
            sMon = Trim(DataGrid1.Item(iRow, 1).ToString)
            sDay = Trim(DataGrid1.Item(iRow, 2).ToString)
            sWeek = Trim(DataGrid1.Item(iRow, 3).ToString)
            ' Weekday from year, month and day; total rows have this cell replaced by a label
            ' further down.
            DataGrid1.Item(iRow, 3) = GsYoil(Val(sYear), Val(sMon), Val(sDay))
            sMip = Trim(DataGrid1.Item(iRow, 4).ToString)
            DataGrid1.Item(iRow, 4) = GsCurToString140(Val(sMip), 0)

            sMidc = Trim(DataGrid1.Item(iRow, 5).ToString)
            DataGrid1.Item(iRow, 5) = GsCurToString140(Val(sMidc), 0)

            sJik = Trim(DataGrid1.Item(iRow, 6).ToString)
            DataGrid1.Item(iRow, 6) = GsCurToString140(Val(sJik), 0)

            sCurJiMi = Trim(DataGrid1.Item(iRow, 7).ToString)
            DataGrid1.Item(iRow, 7) = GsCurToString140(Val(sCurJiMi), 0)

            sMch = Trim(DataGrid1.Item(iRow, 8).ToString)
            DataGrid1.Item(iRow, 8) = GsCurToString140(Val(sMch), 0)

            sMcdc = Trim(DataGrid1.Item(iRow, 9).ToString)
            DataGrid1.Item(iRow, 9) = GsCurToString140(Val(sMcdc), 0)

            sSug = Trim(DataGrid1.Item(iRow, 10).ToString)
            DataGrid1.Item(iRow, 10) = GsCurToString140(Val(sSug), 0)

            sCurSuMi = Trim(DataGrid1.Item(iRow, 11).ToString)
            DataGrid1.Item(iRow, 11) = GsCurToString140(Val(sCurSuMi), 0)

            sMchWon = Trim(DataGrid1.Item(iRow, 13).ToString)
            DataGrid1.Item(iRow, 13) = GsCurToString140(Val(sMchWon), 0)

            ' Column 12 gets the sales sum minus the value read from column 13, the summed profit
            ' column: sales 1000 with 250 in column 13 gives 750.
            sPiik = Val(sMch) - Val(sMchWon)
            DataGrid1.Item(iRow, 12) = GsCurToString140(Val(sPiik), 0)

            ' Columns 14 and 15 apply GcPiik1 and GcPiik2 to column 13's value against sales; the
            ' same pair produces the ratios in columns 17-18 and 20-21.
            sIik1 = GcPiik1(Val(sMchWon), Val(sMch))
            DataGrid1.Item(iRow, 14) = GsCurToString122(Val(sIik1), 0)

            sIik2 = GcPiik2(Val(sMchWon), Val(sMch))
            DataGrid1.Item(iRow, 15) = GsCurToString122(Val(sIik2), 0)

            ' Column 16 is sales minus purchases: sales 1000 and purchases 600 give 400.
            sMchCha = Val(sMch) - Val(sMip)
            DataGrid1.Item(iRow, 16) = GsCurToString140(Val(sMchCha), 0)

            sMchCha1 = GcPiik1(Val(sMch) - Val(sMip), Val(sMch))
            DataGrid1.Item(iRow, 17) = GsCurToString122(Val(sMchCha1), 0)

            sMchCha2 = GcPiik2(Val(sMch) - Val(sMip), Val(sMch))
            DataGrid1.Item(iRow, 18) = GsCurToString122(Val(sMchCha2), 0)

            ' Column 19 is collections minus payments; its two ratios are still taken against
            ' sales.
            sSwd = Val(sSug) - Val(sJik)
            DataGrid1.Item(iRow, 19) = GsCurToString140(Val(sSwd), 0)

            sSwd1 = GcPiik1(Val(sSug) - Val(sJik), Val(sMch))
            DataGrid1.Item(iRow, 20) = GsCurToString122(Val(sSwd1), 0)

            sSwd2 = GcPiik2(Val(sSug) - Val(sJik), Val(sMch))
            DataGrid1.Item(iRow, 21) = GsCurToString122(Val(sSwd2), 0)

            sDate = Trim(DataGrid1.Item(iRow, 22).ToString)

            ' A row with year, month and day all 0 is the grand total; one with only day 0 is a
            ' monthly row.
            If Val(sYear) = 0 And Val(sMon) = 0 And Val(sDay) = 0 Then
                DataGrid1.Item(iRow, 3) = "合計"
            ElseIf Val(sDay) = 0 Then
                DataGrid1.Item(iRow, 3) = "月計"
            End If

            ' On row 0, the grand total, the balance cells show the opening carries. Its values
            ' feed the summary labels for purchases and sales, payments and collections, profit,
            ' sales difference and collection difference.
            If iRow = 0 Then
                DataGrid1.Item(iRow, 7) = GsCurToString140(fcMipCarry, 0)
                DataGrid1.Item(iRow, 11) = GsCurToString140(fcMchCarry, 0)

                ChtTotGum2Lbl.Text = GsCurToString140(Val(sMip), 0) _
                                    & " " _
                                    & GsCurToString140(Val(sMch), 0)

                ChtTotGum3Lbl.Text = GsCurToString140(Val(sJik), 0) _
                                    & " " _
                                    & GsCurToString140(Val(sSug), 0)

                ChtTotGum5Lbl.Text = GsCurToString140(Val(sMchWon), 0) _
                                    & " " _
                                    & GsCurToString122(Val(sIik1), 0) _
                                    & " " _
                                    & GsCurToString122(Val(sIik2), 0)

                ChtTotGum6Lbl.Text = GsCurToString140(Val(sMchCha), 0) _
                                    & " " _
                                    & GsCurToString122(Val(sMchCha1), 0) _
                                    & " " _
                                    & GsCurToString122(Val(sMchCha2), 0)

                ChtTotGum7Lbl.Text = GsCurToString140(Val(sSwd), 0) _
                                    & " " _
                                    & GsCurToString122(Val(sSwd1), 0) _
                                    & " " _
                                    & GsCurToString122(Val(sSwd2), 0)

            Else
                ' A detail row moves the purchase balance by purchase minus purchase discount
                ' minus payment, and the sales balance likewise. From 1000, a row with 500 bought,
                ' 20 discount and 300 paid gives 1180. The current-balance label is rewritten each
                ' time, so it ends with the last row's balance. In the monthly view day is always
                ' 0, so the check box lets those rows count too.
                If Val(sDay) <> 0 Or SetMonViewChk.Checked = True Then
                    fcMipCarry = fcMipCarry + Val(sMip) - Val(sMidc) - Val(sJik)
                    fcMchCarry = fcMchCarry + Val(sMch) - Val(sMcdc) - Val(sSug)

                    DataGrid1.Item(iRow, 7) = GsCurToString140(fcMipCarry, 0)
                    DataGrid1.Item(iRow, 11) = GsCurToString140(fcMchCarry, 0)

                    ChtTotGum4Lbl.Text = GsCurToString140(fcMipCarry, 0) _
                                            & " " _
                                            & GsCurToString140(fcMchCarry, 0)

                Else
                    ' Rows with day 0 outside the monthly view get blank balance cells and leave
                    ' the running balances unchanged.
                    DataGrid1.Item(iRow, 7) = ""
                    DataGrid1.Item(iRow, 11) = ""
                End If
            End If

        Next iRow

    End Sub

    ''' <summary>
    ''' Makes the given row current and selected, clamped down to the last row; does nothing when no
    ''' rows are loaded.
    ''' </summary>
    Private Sub ftGotoDataGrid(ByVal oRow As Long)

        If foMaxRow = 0 Then Exit Sub

        If oRow > foMaxRow - 1 Then
            oRow = foMaxRow - 1
        End If
        DataGrid1.CurrentCell = New DataGridCell(oRow, 0)
        DataGrid1.Select(oRow)

    End Sub

    ''' <summary>
    ''' Restyles every column to width 30 (mode 0), but only once a query has set foMaxCol, then
    ''' reselects the first row.
    ''' </summary>
    Private Sub InitColsCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InitColsCmd.Click
        If foMaxCol > 0 Then
            ftInitColsRtn(0)
        End If
        ftGotoDataGrid(0)
    End Sub

    ''' <summary>
    ''' Rebuilds the grid's single table style from a comma-separated list of name[width] entries.
    ''' Each name becomes both the column mapping and the header, so it must equal its query alias
    ''' exactly. The width is the number inside the brackets, or 50 when that yields 0: 연도[30] gives
    ''' 30, 매입할인[] gives 50. Mode 0 then forces every width to 30. Old styles are cleared first, so
    ''' repeated calls do not stack.
    ''' </summary>
    Private Sub ftInitColsRtn(ByVal iSel As Integer)

        Dim sColw As String
        Dim sColNm As String
        Dim iColw As Integer
        Dim iRtn As Integer
        Dim tColumnStyle As DataGridTableStyle = _
            New DataGridTableStyle
        Dim tColumnText As DataGridTextBoxColumn

        ' Must equal the DataTable name used in ftDisplayPsnCode.
        tColumnStyle.MappingName = "WelderixDataTable"

        sColw = "연도[30], " _
            & "월[20], " _
            & "일[20], " _
            & "요일[30], " _
            & "매입금액[70], " _
            & "매입할인[], " _
            & "지급금액[70], " _
            & "현재미지급[70], " _
            & "매출금액[70], " _
            & "매출할인[], " _
            & "수금금액[70], " _
            & "현재미수금[70], " _
            & "매출원가[70], " _
            & "매출이익[70], " _
            & "매익율[], " _
            & "이익율[], " _
            & "매출차익[70], " _
            & "매익율o[], " _
            & "이익율o[], " _
            & "수금차익[70], " _
            & "매익율i[], " _
            & "이익율i[], " _
            & "기타[] "
        ' Splits the list on commas into GsString, which the loop reads from index 1 up to
        ' foMaxCol, so the list needs at least foMaxCol entries.
        iRtn = GiGetTxtData(sColw, ",")

        tColumnStyle.GridColumnStyles.Clear()

        For iRtn = 1 To foMaxCol

            tColumnText = New DataGridTextBoxColumn

            sColNm = GsLeft(GsString(iRtn), InStr(GsString(iRtn), "[") - 1)
            iColw = GiStrToInteger3(Mid(GsString(iRtn), InStr(GsString(iRtn), "[") + 1))
            ' Any width that comes out as 0, such as from empty brackets, falls back to 50.
            If iColw = 0 Then
                iColw = 50
            End If

            tColumnText.MappingName = sColNm
            tColumnText.HeaderText = sColNm
            tColumnText.Width = iColw
            ' Null cells, such as sums over an empty range, display as empty text.
            tColumnText.NullText = ""
            If iSel = 0 Then
                tColumnText.Width = 30
            End If

            tColumnStyle.GridColumnStyles.Add(tColumnText)

        Next iRtn

        DataGrid1.TableStyles.Clear()
        DataGrid1.TableStyles.Add(tColumnStyle)
        DataGrid1.Focus()

    End Sub

    ''' <summary>
    ''' Restores two per-user choices. MicIlboOrder selects the second order option when it reads 1
    ''' and the first otherwise. MicIlboPts, with anything outside 0 to 1 treated as 0, selects the
    ''' PsnMast source for 0 and the TrsMast source for 1. ftWriteSettingRtn stores the same codes,
    ''' so the two must change together.
    ''' </summary>
    Private Sub ftReadSettingRtn()

        Dim iRtn As Integer

        '-------------------------------------------------
        ' Get Current Environment Screen
        '-------------------------------------------------
        iRtn = GiGetEnvironment(GsUserID, "MicIlboOrder", 1)
        If iRtn = 1 Then
            ChtOdr2Opt.Checked = True
        Else
            ChtOdr1Opt.Checked = True
        End If

        iRtn = GiGetEnvironment(GsUserID, "MicIlboPts", 1)
        If iRtn < 0 Or iRtn > 1 Then
            iRtn = 0
        End If
        If iRtn = 0 Then
            ChtPtsSel1Opt.Checked = True
        End If
        If iRtn = 1 Then
            ChtPtsSel2Opt.Checked = True
        End If

    End Sub

    ''' <summary>
    ''' Stores 1 for the second order option and 0 otherwise, and 1 for the second source option and
    ''' 0 otherwise, under the same keys ftReadSettingRtn reads.
    ''' </summary>
    Private Sub ftWriteSettingRtn()

        Dim iSetVal As Integer
        Dim iRtn As Integer

        '-------------------------------------------------
        ' Write Current Environment Screen
        '-------------------------------------------------
        iSetVal = 0
        If ChtOdr2Opt.Checked = True Then
            iSetVal = 1
        End If
        iRtn = GiUpdateEnvironment(GsUserID, "MicIlboOrder", iSetVal, 1)

        '-------------------------------------------------
        ' Write Current Environment Screen
        '-------------------------------------------------
        iSetVal = 0
        If ChtPtsSel1Opt.Checked = True Then
            iSetVal = 0
        End If
        If ChtPtsSel2Opt.Checked = True Then
            iSetVal = 1
        End If
        iRtn = GiUpdateEnvironment(GsUserID, "MicIlboPts", iSetVal, 1)

        '-------------------------------------------------
        ' End of Area
        '-------------------------------------------------

    End Sub

End Class
