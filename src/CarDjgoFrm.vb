' Shows one goods item's day-by-day stock movement over a chosen date range, for one person or for
' all persons. The item is entered as a 3-3-4 code and the person as a number, by keyboard or
' through help dialogs. Each is resolved to a key held in form fields. ftDisplayCarDjgo reads the
' two date pickers and fetches the opening balance. ftDisplayGdsCode then runs a grouped query on
' CarMast into DataGrid1, and ftDisplayNotDisp fills in the weekday and the running balance and
' updates the totals panel. The navigation buttons and ftGridSeltTitle move through the rows, with
' foMaxRow as the shared row count.
Imports System.Data.SqlClient
Imports System.Data.SqlServerCe

Public Class CarDjgoFrm
    ''' <summary>
    ''' Set to 0 on each GotFocus of an entry box and to 1 after its first key, so only the first
    ''' digit or sign key typed after focus arrives clears the old text. All four entry boxes share
    ''' this one flag.
    ''' </summary>
    Dim fiSw               As Integer
    Dim fsSeltSQL          As String
    ''' <summary>
    ''' Row count of the last query result, or 0 after a failed or empty query. Every navigation
    ''' handler and ftGotoDataGrid returns early when it is 0.
    ''' </summary>
    Dim foMaxRow           As Long
    ''' <summary>
    ''' Number of grid columns that ftInitColsRtn styles. It is 0 until the first query runs, and
    ''' InitColsCmd does nothing before then.
    ''' </summary>
    Dim foMaxCol           As Long

    ''' <summary>
    ''' Start and end dates split into parts by ftDisplayCarDjgo. ftDisplayGdsCode reads them, so
    ''' they must be set before it runs.
    ''' </summary>
    Dim fiStYear           As Integer
    Dim fiStMon            As Integer
    Dim fiStDay            As Integer
    Dim fiEdYear           As Integer
    Dim fiEdMon            As Integer
    Dim fiEdDay            As Integer

    ''' <summary>
    ''' Running stock balance. ftDisplayCarDjgo loads it with the opening stock, and
    ''' ftDisplayNotDisp advances it row by row, leaving the closing stock.
    ''' </summary>
    Dim fcCarry            As Decimal

    ''' <summary>
    ''' Resolved person key; 0 means no person was chosen and the query then covers every row with
    ''' CmsPsnKey&gt;0. foSetPsnNo is the number the user entered for it.
    ''' </summary>
    Dim fcSetPsnKey        As Decimal
    Dim foSetPsnNo         As Long
    ''' <summary>
    ''' Resolved goods key and its combined code number; 0 means no valid item, and ftDisplayCarDjgo
    ''' then refuses to query.
    ''' </summary>
    Dim fcSetGdsKey        As Decimal
    Dim fcSetGdsNos        As Decimal

    ''' <summary>
    ''' Per-item values copied from the goods lookup. They split the closing balance into
    ''' GsSuToBoxEa10 form and multiply it into the closing amount.
    ''' </summary>
    Dim fcGdsBoxSu         As Decimal
    Dim fcGdsDanga         As Decimal

    Private Sub CarDjgoFrm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        GtMouseWait(0)

        ChtTitleFme.Left = 0 : ChtTitleFme.Top = 2

        ' Marks this screen as open. The Closed handler clears it again.
        GiRunCarDjgo = 1

        Call ftReadSettingRtn()

        fsSeltSQL = ""
        foMaxRow = 0
        foMaxCol = 0
        Dim oStsKey As String

        ' With no preset item the form opens empty, with the range running from the first of the
        ' current month to today. With a preset item it fills the item, person and dates and runs
        ' the query at once.
        If GcCarDjgoNos = 0 Then

            fcSetPsnKey = 0
            foSetPsnNo = 0

            fcSetGdsKey = 0
            fcSetGdsNos = 0

            fcGdsBoxSu = 0
            fcGdsDanga = 0

            ' The date literal is built from the global year, month and day, so GiYear=2005,
            ' GiMon=11 gives #2005/11/1#.
            DateTimePicker1.Value = CDate("#" & GiYear & "/" & GiMon & "/" & 1 & "#")
            DateTimePicker2.Value = CDate("#" & GiYear & "/" & GiMon & "/" & GiDay & "#")

        Else

            ' The preset item number is turned into a string and cut at fixed positions 1-3, 4-6
            ' and 7-10 into the three code boxes. For example, "0010020003" gives "001", "002" and
            ' "0003".
            oStsKey = GsNos10(GcCarDjgoNos, 0)

            ChtGdsNo0Txt.Text = GsMid(oStsKey, 1, 3)
            ChtGdsNo1Txt.Text = GsMid(oStsKey, 4, 3)
            ChtGdsNo2Txt.Text = GsMid(oStsKey, 7, 4)

            Call ftDisplayGdsName()

            ChtPsnNoTxt.Text = GoCarDjgoNos
            Call ftDisplayPsnName()

            ' The preset dates are eight-character yyyyMMdd strings, so "20051104" becomes
            ' #2005/11/04#.
            DateTimePicker1.Value = CDate("#" & Mid(GsCarDjgoStDate, 1, 4) & "/" & Mid(GsCarDjgoStDate, 5, 2) & "/" & Mid(GsCarDjgoStDate, 7, 2) & "#")
            DateTimePicker2.Value = CDate("#" & Mid(GsCarDjgoEdDate, 1, 4) & "/" & Mid(GsCarDjgoEdDate, 5, 2) & "/" & Mid(GsCarDjgoEdDate, 7, 2) & "#")

            '=====( 2005.11.04 )
            Call ftDisplayCarDjgo()

        End If

    End Sub

    ''' <summary>
    ''' Saves the sort option and clears the open flag, so the screen can be opened again.
    ''' </summary>
    Private Sub CarDjgoFrm_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed

        Call ftWriteSettingRtn()

        GiRunCarDjgo = 0

    End Sub

    Private Sub ChtEnterCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtEnterCmd.Click

        Call ftDisplayCarDjgo()

    End Sub
    ''' <summary>
    ''' Runs the query for the current item, person and date range. It splits the picker dates into
    ''' the form fields, then takes the opening stock as the balance on the day before the start
    ''' date, and then fills the grid.
    ''' </summary>
    Private Sub ftDisplayCarDjgo()

        ' The query needs a goods key, so nothing happens until ftDisplayGdsName has resolved one.
        If fcSetGdsKey = 0 Then Exit Sub

        Dim oSt, oEd As String

        ' The date parts are cut from fixed positions in the yyyy-MM-dd date string: year 1-4,
        ' month 6-7, day 9-10.
        oSt = Format(DateTimePicker1.Value, "yyyy-MM-dd")
        fiStYear = Val(GsMid(oSt, 1, 4))
        fiStMon = Val(GsMid(oSt, 6, 2))
        fiStDay = Val(GsMid(oSt, 9, 2))

        oEd = Format(DateTimePicker2.Value, "yyyy-MM-dd")
        fiEdYear = Val(GsMid(oEd, 1, 4))
        fiEdMon = Val(GsMid(oEd, 6, 2))
        fiEdDay = Val(GsMid(oEd, 9, 2))

        ' The settings panel is hidden and the Enter button disabled while the query runs, and the
        ' wait cursor and DoEvents let the screen repaint before the work blocks it. The button is
        ' enabled again at the end.
        ChtSetsFme.Visible = False : ChtEnterCmd.Enabled = False : GtMouseWait(1) : GtDoEvents()

        ' The opening balance is asked for at start day minus one, so a range starting 2005-11-04
        ' takes the balance up to day 3. It must be loaded before ftDisplayGdsCode, because
        ' ftDisplayNotDisp adds each row to it.
        fcCarry = GcGetCarJego(fcSetGdsKey, fcSetPsnKey, GsDate8(fiStYear, fiStMon, fiStDay - 1, 0, 0))

        '=====( 20051104 )
        Call ftDisplayGdsCode()

        GtMouseWait(0) : ChtEnterCmd.Enabled = True

    End Sub
    Private Sub ChtEditCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtEditCmd.Click

        ' Toggles the settings panel. ftDisplayCarDjgo and the Close button hide it.
        If ChtSetsFme.Visible = False Then ChtSetsFme.Visible = True Else ChtSetsFme.Visible = False

    End Sub
    Private Sub ChtSeltCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtSeltCmd.Click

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

        Call ftChtEnterRtn()

    End Sub
    Private Sub ChtView2Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtView2Cmd.Click

    End Sub
    Private Sub ChtTotCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtTotCmd.Click

        If ChtTotFme.Visible = False Then ChtTotFme.Visible = True Else ChtTotFme.Visible = False

    End Sub
    Private Sub ChtTotCloseCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtTotCloseCmd.Click

        ChtTotFme.Visible = False

    End Sub
    Private Sub ftChtEnterRtn()

    End Sub
    ''' <summary>
    ''' Jumps to the first row. The old row is unselected first so only one row stays highlighted,
    ''' and the title bar is refreshed for the new row.
    ''' </summary>
    Private Sub GotoHomeCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoHomeCmd.Click

        If foMaxRow = 0 Then Exit Sub

        Dim oRow As Long
        oRow = DataGrid1.CurrentCell.RowNumber
        DataGrid1.UnSelect(oRow)

        oRow = 0
        DataGrid1.CurrentCell = New DataGridCell(oRow, 0)
        DataGrid1.Select(oRow)
        Call ftGridSeltTitle()

    End Sub
    Private Sub GotoPgUpCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoPgUpCmd.Click

        If foMaxRow = 0 Then Exit Sub

        Dim oRow As Long
        oRow = DataGrid1.CurrentCell.RowNumber
        DataGrid1.UnSelect(oRow)

        ' Page moves are 10 rows, clamped at the top, so from row 3 PgUp lands on row 0.
        oRow = oRow - 10
        If oRow < 0 Then oRow = 0
        DataGrid1.CurrentCell = New DataGridCell(oRow, 0)
        DataGrid1.Select(oRow)
        Call ftGridSeltTitle()

    End Sub
    Private Sub GotoUpCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoUpCmd.Click

        If foMaxRow = 0 Then Exit Sub

        Dim oRow As Long
        oRow = DataGrid1.CurrentCell.RowNumber
        DataGrid1.UnSelect(oRow)

        oRow = oRow - 1
        If oRow < 0 Then oRow = 0
        DataGrid1.CurrentCell = New DataGridCell(oRow, 0)
        DataGrid1.Select(oRow)
        Call ftGridSeltTitle()

    End Sub
    Private Sub GotoDownCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoDownCmd.Click

        If foMaxRow = 0 Then Exit Sub

        Dim oRow As Long
        oRow = DataGrid1.CurrentCell.RowNumber
        DataGrid1.UnSelect(oRow)

        oRow = oRow + 1
        ' Clamped to the last row: with 25 rows (indices 0-24) Down from row 24 stays on 24, and
        ' PgDn from row 20 also lands on 24.
        If oRow > (foMaxRow - 1) Then oRow = foMaxRow - 1
        DataGrid1.CurrentCell = New DataGridCell(oRow, 0)
        DataGrid1.Select(oRow)
        Call ftGridSeltTitle()

    End Sub
    Private Sub GotoPgDnCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoPgDnCmd.Click

        If foMaxRow = 0 Then Exit Sub

        Dim oRow As Long
        oRow = DataGrid1.CurrentCell.RowNumber
        DataGrid1.UnSelect(oRow)

        oRow = oRow + 10
        If oRow > (foMaxRow - 1) Then oRow = foMaxRow - 1
        DataGrid1.CurrentCell = New DataGridCell(oRow, 0)
        DataGrid1.Select(oRow)
        Call ftGridSeltTitle()

    End Sub
    Private Sub GotoEndCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoEndCmd.Click

        If foMaxRow = 0 Then Exit Sub

        Dim oRow As Long
        oRow = DataGrid1.CurrentCell.RowNumber
        DataGrid1.UnSelect(oRow)

        ' The last index is foMaxRow - 1; the guard above keeps this from going to -1 on an empty
        ' result.
        oRow = (foMaxRow - 1)
        DataGrid1.CurrentCell = New DataGridCell(oRow, 0)
        DataGrid1.Select(oRow)
        Call ftGridSeltTitle()

    End Sub
    Private Sub ChtPsnHelpCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtPsnHelpCmd.Click

        Call ftPsnHelpRtn()

    End Sub
    ''' <summary>
    ''' Opens the person search dialog and, if the user picked someone, copies the picked number
    ''' into the box and resolves it.
    ''' </summary>
    Private Sub ftPsnHelpRtn()

        GsPsnHelpStr = ""

        ' The run flag keeps a second copy of the dialog from opening; if one is already marked
        ' running, the result flag is forced to 0 so no stale pick is applied.
        If GiRunPsnHelp = 0 Then
            GiRunPsnHelp = 1
            PsnHelpFrm.ShowDialog()
        Else
            GiPsnHelpFlg = 0
        End If

        If GiPsnHelpFlg = 1 Then
            ChtPsnNoTxt.Text = GcPsnHelpNos
            Call ftDisplayPsnName()
            ChtPsnNoTxt.Focus()
        End If

    End Sub
    ''' <summary>
    ''' Parses the typed person number, looks up its key and shows the name. An unknown number
    ''' clears the number, key and name together so they never disagree.
    ''' </summary>
    Private Sub ftDisplayPsnName()

        foSetPsnNo = GoStrToInteger6(ChtPsnNoTxt.Text)
        fcSetPsnKey = GcPSnoToPSkey(foSetPsnNo)

        ' A key of 0 from the lookup means the number did not match.
        If fcSetPsnKey = 0 Then

            foSetPsnNo = 0
            fcSetPsnKey = 0
            ChtPsnNoTxt.Text = ""
            ChtPsnNameTxt.Text = ""

        Else

            ChtPsnNoTxt.Text = GsCstr(foSetPsnNo, 1)
            ' The name comes from GsCdeName right after the lookup; keep the two steps together.
            ChtPsnNameTxt.Text = GsCdeName

        End If

    End Sub
    Private Sub ChtPsnNoCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtPsnNoCmd.Click

        ' Opens the on-screen keyboard preloaded with the current text. An accepted entry is cut
        ' to 30 characters, resolved and moves focus to the first goods box; a cancel returns
        ' focus to the person box.
        GsKeyBoardStr = Trim(ChtPsnNoTxt.Text)

        If GiRunKeyBoard = 0 Then
            GiRunKeyBoard = 1
            KeyBoardFrm.ShowDialog()
        Else
            GiKeyBoardFlg = 0
        End If

        If GiKeyBoardFlg = 1 Then

            ChtPsnNoTxt.Text = GsGetStringTrim(GsKeyBoardStr, 30)
            Call ftDisplayPsnName()
            ChtGdsNo0Txt.Focus()

        Else
            ChtPsnNoTxt.Focus()

        End If

    End Sub
    ''' <summary>
    ''' Resets the first-key flag and highlights the box while it has focus; LostFocus restores
    ''' white and re-resolves the entry.
    ''' </summary>
    Private Sub ChtPsnNoTxt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtPsnNoTxt.GotFocus

        fiSw = 0
        ChtPsnNoTxt.BackColor = System.Drawing.Color.Yellow

    End Sub
    Private Sub ChtPsnNoTxt_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChtPsnNoTxt.KeyDown

        ' Only the first key after focus can clear the box, and only a digit, period, plus or
        ' minus key does so; arrow or function keys leave the text in place.
        If fiSw = 0 Then
            If (e.KeyCode >= Keys.D0 And e.KeyCode <= Keys.D9) Or (e.KeyCode >= Keys.NumPad0 And e.KeyCode <= Keys.NumPad9) Or (e.KeyCode = Keys.OemPeriod) Or (e.KeyCode = Keys.Decimal) Or (e.KeyCode = Keys.Oemplus) Or (e.KeyCode = Keys.Add) Or (e.KeyCode = Keys.OemMinus) Or (e.KeyCode = Keys.Subtract) Then
                ChtPsnNoTxt.Text = ""
            End If
            fiSw = 1
        End If

        If e.KeyCode = Keys.Escape Then ChtCloseCmd.Focus()
        ' Up, Enter and Down move focus by a fixed order, and F1 opens the person search.
        If e.KeyCode = Keys.Up Then ChtPsnNoTxt.Focus()

        If (e.KeyCode = Keys.Enter) Then
            ChtGdsNo0Cmd.Focus()
        End If

        If e.KeyCode = Keys.Down Then
            ChtCloseCmd.Focus()
        End If

        If e.KeyCode = Keys.F1 Then
            Call ftPsnHelpRtn()
        End If

    End Sub
    Private Sub ChtPsnNoTxt_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtPsnNoTxt.LostFocus

        ChtPsnNoTxt.BackColor = System.Drawing.Color.White

        Call ftDisplayPsnName()

    End Sub
    Private Sub ChtGdsHelpCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtGdsHelpCmd.Click

        Call ftGdsHelpRtn()

    End Sub
    ''' <summary>
    ''' Opens the goods code screen for the item typed here. All three code parts must be nonzero,
    ''' otherwise nothing opens.
    ''' </summary>
    Private Sub ChtGdsViewCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtGdsViewCmd.Click

        Dim iNo0, iNo1, iNo2 As Integer
        Dim iStsKey As Decimal

        iNo0 = GiStrToInteger3(ChtGdsNo0Txt.Text)
        iNo1 = GiStrToInteger3(ChtGdsNo1Txt.Text)
        iNo2 = GiStrToInteger4(ChtGdsNo2Txt.Text)

        iStsKey = Val(GsNos3t(iNo0, iNo1, iNo2, 0))
        ' A zero in any part voids the key even if the combined number is not zero, for example
        ' 1-0-5.
        If iNo0 = 0 Or iNo1 = 0 Or iNo2 = 0 Then
            iStsKey = 0
        End If

        If iStsKey = 0 Then Exit Sub

        GcGdsCodeNos = iStsKey
        mdiMain.GtRunGdsCode(0)

    End Sub
    ''' <summary>
    ''' Clears the goods help inputs, shows the goods search dialog under the same run-flag guard as
    ''' the person search, and on a pick fills all three code boxes and resolves them.
    ''' </summary>
    Private Sub ftGdsHelpRtn()

        GiGdsHelpTrs = 0
        GcGdsHelpTrs = 0
        GsGdsHelpStr = ""

        If GiRunGdsHelp = 0 Then
            GiRunGdsHelp = 1
            GdsHelpFrm.ShowDialog()
        Else
            GiGdsHelpFlg = 0
        End If

        If GiGdsHelpFlg = 1 Then
            ChtGdsNo0Txt.Text = GiGdsHelpNo0
            ChtGdsNo1Txt.Text = GiGdsHelpNo1
            ChtGdsNo2Txt.Text = GiGdsHelpNo2
            Call ftDisplayGdsName()
            ChtGdsNo0Txt.Focus()
        End If

    End Sub
    ''' <summary>
    ''' Combines the three code boxes into one item number, rewrites each box in normalized form,
    ''' looks up the key and shows the item name and the GsCdeKyg text. It also copies the box and
    ''' price values used in the totals.
    ''' </summary>
    Private Sub ftDisplayGdsName()

        Dim iNo0, iNo1, iNo2 As Integer

        iNo0 = GiStrToInteger3(ChtGdsNo0Txt.Text)
        iNo1 = GiStrToInteger3(ChtGdsNo1Txt.Text)
        iNo2 = GiStrToInteger4(ChtGdsNo2Txt.Text)

        ' The parts are read as 3, 3 and 4 digit numbers before combining, matching the 3-3-4
        ' split used when the form is preset.
        fcSetGdsNos = Val(GsNos3t(iNo0, iNo1, iNo2, 0))

        ChtGdsNo0Txt.Text = GsCstr(iNo0, 1)
        ChtGdsNo1Txt.Text = GsCstr(iNo1, 1)
        ChtGdsNo2Txt.Text = GsCstr(iNo2, 1)

        fcSetGdsKey = GcGSnoToGSkey(fcSetGdsNos)

        ' A nonzero Decimal is treated as True here, so any found key takes this branch and 0
        ' clears every goods field together.
        If fcSetGdsKey Then

            ChtGdsNameTxt.Text = GsCdeName
            ChtGdsKygTxt.Text = GsCdeKyg
            '=====(2007.04.10)
            fcGdsBoxSu = GcCdeBoxSu
            fcGdsDanga = GcCdeDanga

        Else

            fcSetGdsNos = 0
            fcSetGdsKey = 0

            ChtGdsNameTxt.Text = ""
            ChtGdsKygTxt.Text = ""

            fcGdsBoxSu = 0
            fcGdsDanga = 0

        End If

    End Sub
    ''' <summary>
    ''' Keyboard entry for the first code part. The typed text is first tried as a full code; if
    ''' that yields a nonzero first part, all three boxes are filled and focus goes to Close.
    ''' Otherwise the text is taken as this part only and focus moves on to the next part.
    ''' </summary>
    Private Sub ChtGdsNo0Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtGdsNo0Cmd.Click

        GsKeyBoardStr = Trim(ChtGdsNo0Txt.Text)

        If GiRunKeyBoard = 0 Then
            GiRunKeyBoard = 1
            KeyBoardFrm.ShowDialog()
        Else
            GiKeyBoardFlg = 0
        End If

        If GiKeyBoardFlg = 1 Then

            ' GtGetStringToNum334 leaves its split in GiGetGdsNo0, GiGetGdsNo1 and GiGetGdsNo2,
            ' which are read just below.
            Call GtGetStringToNum334(GsKeyBoardStr, 0)

            If GiGetGdsNo0 Then

                ChtGdsNo0Txt.Text = GsCstr(GiGetGdsNo0, 1)
                ChtGdsNo1Txt.Text = GsCstr(GiGetGdsNo1, 1)
                ChtGdsNo2Txt.Text = GsCstr(GiGetGdsNo2, 1)
                Call ftDisplayGdsName()
                ChtCloseCmd.Focus()

            Else

                ' As a single part the text is read as a 3-digit number; the third part's handler
                ' reads up to 4 digits instead.
                ChtGdsNo0Txt.Text = GsCstr(GiStrToInteger3(GsKeyBoardStr), 1)
                Call ftDisplayGdsName()
                ChtGdsNo1Txt.Focus()

            End If

        Else

            ChtGdsNo0Txt.Focus()

        End If

    End Sub
    Private Sub ChtGdsNo0Txt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtGdsNo0Txt.GotFocus

        fiSw = 0
        ChtGdsNo0Txt.BackColor = System.Drawing.Color.Yellow

    End Sub
    ''' <summary>
    ''' Same first-key clearing as the person box. Enter moves to the next code part, Up goes back
    ''' to the person box and F1 opens the goods search.
    ''' </summary>
    Private Sub ChtGdsNo0Txt_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChtGdsNo0Txt.KeyDown

        If fiSw = 0 Then
            If (e.KeyCode >= Keys.D0 And e.KeyCode <= Keys.D9) Or (e.KeyCode >= Keys.NumPad0 And e.KeyCode <= Keys.NumPad9) Or (e.KeyCode = Keys.OemPeriod) Or (e.KeyCode = Keys.Decimal) Or (e.KeyCode = Keys.Oemplus) Or (e.KeyCode = Keys.Add) Or (e.KeyCode = Keys.OemMinus) Or (e.KeyCode = Keys.Subtract) Then
                ChtGdsNo0Txt.Text = ""
            End If
            fiSw = 1
        End If

        If e.KeyCode = Keys.Escape Then ChtCloseCmd.Focus()
        If e.KeyCode = Keys.Up Then ChtPsnNoTxt.Focus()

        If (e.KeyCode = Keys.Enter) Then
            ChtGdsNo1Txt.Focus()
        End If

        If e.KeyCode = Keys.Down Then
            ChtCloseCmd.Focus()
        End If

        If e.KeyCode = Keys.F1 Then
            Call ftGdsHelpRtn()
        End If

    End Sub
    Private Sub ChtGdsNo0Txt_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtGdsNo0Txt.LostFocus

        ChtGdsNo0Txt.BackColor = System.Drawing.Color.White
        Call ftDisplayGdsName()

    End Sub
    ''' <summary>
    ''' Same flow as the first part's keyboard button, but a single-part entry fills the second box
    ''' and moves focus to the third.
    ''' </summary>
    Private Sub ChtGdsNo1Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtGdsNo1Cmd.Click

        GsKeyBoardStr = Trim(ChtGdsNo1Txt.Text)

        If GiRunKeyBoard = 0 Then
            GiRunKeyBoard = 1
            KeyBoardFrm.ShowDialog()
        Else
            GiKeyBoardFlg = 0
        End If

        If GiKeyBoardFlg = 1 Then

            Call GtGetStringToNum334(GsKeyBoardStr, 0)

            If GiGetGdsNo0 Then

                ChtGdsNo0Txt.Text = GsCstr(GiGetGdsNo0, 1)
                ChtGdsNo1Txt.Text = GsCstr(GiGetGdsNo1, 1)
                ChtGdsNo2Txt.Text = GsCstr(GiGetGdsNo2, 1)
                Call ftDisplayGdsName()
                ChtCloseCmd.Focus()

            Else

                ChtGdsNo1Txt.Text = GsCstr(GiStrToInteger3(GsKeyBoardStr), 1)
                Call ftDisplayGdsName()
                ChtGdsNo2Txt.Focus()

            End If

        Else

            ChtGdsNo1Txt.Focus()

        End If

    End Sub
    Private Sub ChtGdsNo1Txt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtGdsNo1Txt.GotFocus

        fiSw = 0
        ChtGdsNo1Txt.BackColor = System.Drawing.Color.Yellow

    End Sub
    Private Sub ChtGdsNo1Txt_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChtGdsNo1Txt.KeyDown

        If fiSw = 0 Then
            If (e.KeyCode >= Keys.D0 And e.KeyCode <= Keys.D9) Or (e.KeyCode >= Keys.NumPad0 And e.KeyCode <= Keys.NumPad9) Or (e.KeyCode = Keys.OemPeriod) Or (e.KeyCode = Keys.Decimal) Or (e.KeyCode = Keys.Oemplus) Or (e.KeyCode = Keys.Add) Or (e.KeyCode = Keys.OemMinus) Or (e.KeyCode = Keys.Subtract) Then
                ChtGdsNo1Txt.Text = ""
            End If
            fiSw = 1
        End If

        If e.KeyCode = Keys.Escape Then ChtCloseCmd.Focus()
        If e.KeyCode = Keys.Up Then ChtGdsNo0Txt.Focus()

        If (e.KeyCode = Keys.Enter) Then
            ChtGdsNo2Txt.Focus()
        End If

        If e.KeyCode = Keys.Down Then
            ChtCloseCmd.Focus()
        End If

        If e.KeyCode = Keys.F1 Then
            Call ftGdsHelpRtn()
        End If

    End Sub
    Private Sub ChtGdsNo1Txt_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtGdsNo1Txt.LostFocus

        ChtGdsNo1Txt.BackColor = System.Drawing.Color.White
        Call ftDisplayGdsName()

    End Sub
    ''' <summary>
    ''' Same flow again for the last part; both outcomes of an accepted entry send focus to Close,
    ''' since no code part follows.
    ''' </summary>
    Private Sub ChtGdsNo2Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtGdsNo2Cmd.Click

        GsKeyBoardStr = Trim(ChtGdsNo2Txt.Text)

        If GiRunKeyBoard = 0 Then
            GiRunKeyBoard = 1
            KeyBoardFrm.ShowDialog()
        Else
            GiKeyBoardFlg = 0
        End If

        If GiKeyBoardFlg = 1 Then

            Call GtGetStringToNum334(GsKeyBoardStr, 0)

            If GiGetGdsNo0 Then

                ChtGdsNo0Txt.Text = GsCstr(GiGetGdsNo0, 1)
                ChtGdsNo1Txt.Text = GsCstr(GiGetGdsNo1, 1)
                ChtGdsNo2Txt.Text = GsCstr(GiGetGdsNo2, 1)
                Call ftDisplayGdsName()
                ChtCloseCmd.Focus()

            Else

                ChtGdsNo2Txt.Text = GsCstr(GiStrToInteger4(GsKeyBoardStr), 1)
                Call ftDisplayGdsName()
                ChtCloseCmd.Focus()

            End If

        Else
            ChtGdsNo2Txt.Focus()

        End If

    End Sub
    Private Sub ChtGdsNo2Txt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtGdsNo2Txt.GotFocus

        fiSw = 0
        ChtGdsNo2Txt.BackColor = System.Drawing.Color.Yellow

    End Sub
    Private Sub ChtGdsNo2Txt_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChtGdsNo2Txt.KeyDown

        If fiSw = 0 Then
            If (e.KeyCode >= Keys.D0 And e.KeyCode <= Keys.D9) Or (e.KeyCode >= Keys.NumPad0 And e.KeyCode <= Keys.NumPad9) Or (e.KeyCode = Keys.OemPeriod) Or (e.KeyCode = Keys.Decimal) Or (e.KeyCode = Keys.Oemplus) Or (e.KeyCode = Keys.Add) Or (e.KeyCode = Keys.OemMinus) Or (e.KeyCode = Keys.Subtract) Then
                ChtGdsNo2Txt.Text = ""
            End If
            fiSw = 1
        End If

        If e.KeyCode = Keys.Escape Then ChtCloseCmd.Focus()
        If e.KeyCode = Keys.Up Then ChtGdsNo1Txt.Focus()

        If e.KeyCode = Keys.Enter Then
            ChtCloseCmd.Focus()
        End If

        If e.KeyCode = Keys.Down Then
            ChtCloseCmd.Focus()
        End If

        If e.KeyCode = Keys.F1 Then
            Call ftGdsHelpRtn()
        End If

    End Sub
    Private Sub ChtGdsNo2Txt_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtGdsNo2Txt.LostFocus

        ChtGdsNo2Txt.BackColor = System.Drawing.Color.White
        Call ftDisplayGdsName()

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
    ''' Shows a short summary of the current row in the title button: the last two digits of the
    ''' year, the month and day joined by dashes, the weekday, then the purchase and sales
    ''' quantities. With no rows it shows an empty title.
    ''' </summary>
    Private Sub ftGridSeltTitle()

        Dim oSeltStr As String
        oSeltStr = ""
        If foMaxRow > 0 Then
            ' GsRight keeps the last two characters, so year 2005 shows as "05", and a row for
            ' 2005-11-04 starts as "05-11-4".
            oSeltStr = oSeltStr & GsRight(CStr(Val(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 0).ToString)), 2)
            oSeltStr = oSeltStr & "-"
            oSeltStr = oSeltStr & CStr(Val(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 1).ToString))
            oSeltStr = oSeltStr & "-"
            oSeltStr = oSeltStr & CStr(Val(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 2).ToString))
            oSeltStr = oSeltStr & " "
            oSeltStr = oSeltStr & Trim(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 3).ToString)
            oSeltStr = oSeltStr & " "
            oSeltStr = oSeltStr & GsCurToString122(GcStrToCurrency(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 4).ToString), 0)
            oSeltStr = oSeltStr & " "
            oSeltStr = oSeltStr & GsCurToString122(GcStrToCurrency(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 5).ToString), 0)
            oSeltStr = oSeltStr & " "
        End If
        ChtTitleFme.Visible = True
        ' The summary is trimmed and cut by GsGetDbLeftHan at 36 so it fits the title button.
        ChtTitleCmd.Text = GsGetDbLeftHan(Trim(oSeltStr), 36)

    End Sub
    ''' <summary>
    ''' Builds and runs the per-day query, binds the result to the grid, styles the columns, then
    ''' fills the derived columns and totals and selects the first row.
    ''' </summary>
    Private Sub ftDisplayGdsCode()

        Dim oBindSrc As BindingSource
        Dim oDataAdapter As SqlCeDataAdapter
        Dim oDataTable As DataTable
        Dim oStDate, oEdDate, oSqlStr As String
        ' Both ends are formatted by GsDate8; the SQL below cuts year, month and day from
        ' positions 1-4, 5-6 and 7-8 of these strings.
        oStDate = GsDate8(fiStYear, fiStMon, fiStDay, 0, 0)
        oEdDate = GsDate8(fiEdYear, fiEdMon, fiEdDay, 0, 0)

        oSqlStr = ""
        ' Sums the four quantity columns per day as strings and adds empty placeholder columns for
        ' the weekday, current quantity and other columns, which ftDisplayNotDisp fills in. The
        ' range is checked both on CmsDate and on the year, month and day columns: for a start of
        ' 20051104 a row passes if year>2005, or 2005 with month>11, or 2005-11 with day>=4. Rows
        ' with CmsDay of 0 are left out.
        oSqlStr = oSqlStr & " Select " & _
                            " CmsYear As 연도,  " & _
                            " CmsMon As 월,  " & _
                            " CmsDay As 일,  " & _
                            " '' As 요일, " & _
                            " Convert(nVarChar(16),Sum(CmsMiSu),0) As 매입수량, " & _
                            " Convert(nVarChar(16),Sum(CmsMcSu),0) As 매출수량, " & _
                            " Convert(nVarChar(16),Sum(CmsSaSu),0) As 상차수량, " & _
                            " Convert(nVarChar(16),Sum(CmsHaSu),0) As 하차수량, " & _
                            " '' As 현재수량, " & _
                            " '' As 기타  " & _
                            " From    CarMast  " & _
                            " Where   CmsGdsKey=" & fcSetGdsKey & " And " & IIf(fcSetPsnKey <> 0, "CmsPsnKey=" & fcSetPsnKey & "", "CmsPsnKey>0") & " " & _
                            "   And   CmsDate BetWeen " & "'" & oStDate & "'" & " And " & "'" & oEdDate & "'" & " " & _
                            "   And   ( ( CmsYear>" & Val(Mid(oStDate, 1, 4)) & " ) Or ( CmsYear=" & Val(Mid(oStDate, 1, 4)) & " And CmsMon>" & Val(Mid(oStDate, 5, 2)) & " ) Or ( CmsYear=" & Val(Mid(oStDate, 1, 4)) & " And CmsMon=" & Val(Mid(oStDate, 5, 2)) & " And CmsDay>=" & Val(Mid(oStDate, 7, 2)) & " ) ) " & _
                            "   And   ( ( CmsYear<" & Val(Mid(oEdDate, 1, 4)) & " ) Or ( CmsYear=" & Val(Mid(oEdDate, 1, 4)) & " And CmsMon<" & Val(Mid(oEdDate, 5, 2)) & " ) Or ( CmsYear=" & Val(Mid(oEdDate, 1, 4)) & " And CmsMon=" & Val(Mid(oEdDate, 5, 2)) & " And CmsDay<=" & Val(Mid(oEdDate, 7, 2)) & " ) ) " & _
                            "   And   CmsDay>0 " & _
                            " Group By CmsYear, CmsMon, CmsDay " & _
                            " Order By 연도, 월, 일 "

        ' The grid is hidden while rebinding and restyling and shown again after the derived
        ' columns are written.
        DataGrid1.Visible = False
        oDataAdapter = New SqlCeDataAdapter(oSqlStr, GAdoCon)
        ' This table name must equal the MappingName in ftInitColsRtn, or the column styles will
        ' not apply to the bound data.
        oDataTable = New DataTable("WelderixDataTable")
        oBindSrc = New BindingSource
        Try
            oDataAdapter.Fill(oDataTable)
            oBindSrc.DataSource = oDataTable
            DataGrid1.DataSource = oBindSrc
            ' A failed fill shows the error and sets the row count to 0, so navigation stays
            ' disabled and ftDisplayNotDisp loops over nothing.
            foMaxRow = oBindSrc.Count
        Catch ex As Exception
            foMaxRow = 0
            MsgBox("[" & GsCstr(Err.Number, 0) & "] " & Err.Description)
        Finally
            oDataAdapter.SelectCommand.Dispose()
            oDataAdapter.Dispose()
        End Try

        ' Ten columns, matching the ten aliases in the SELECT and the ten entries in
        ' ftInitColsRtn.
        foMaxCol = 10
        ' ftDisplayNotDisp runs even with no rows, so the totals panel does not keep the text
        ' from the previous query.
        If foMaxRow > 0 Then
            Call ftInitColsRtn(1)
        End If
        Call ftDisplayNotDisp()
        DataGrid1.Visible = True

        Call ftGotoDataGrid(0)

    End Sub
    ''' <summary>
    ''' Rewrites each grid row in place: it fills the weekday, formats the four quantities, and puts
    ''' the running balance in the current quantity column. It also keeps the totals panel showing
    ''' opening stock, summed purchases and sales, summed loading and unloading, closing stock, and
    ''' the GcMul amount of closing stock and fcGdsDanga.
    ''' </summary>
    Private Sub ftDisplayNotDisp()

        Dim oT1, oT2, oT3, oT4, oT5, oT6, oT7 As String
        Dim iRow As Long

        Dim cSumMis  As Decimal
        Dim cSumMcs  As Decimal
        Dim cSumSas  As Decimal
        Dim cSumHas  As Decimal

        cSumMis = 0
        cSumMcs = 0
        cSumSas = 0
        cSumHas = 0

        ' The labels are reset first, so results from an earlier query never stay on screen.
        ChtTotTitle1Lbl.Text = "이전수량" : ChtTotTitle2Lbl.Text = "매입매출" : ChtTotTitle3Lbl.Text = "상차하차" : ChtTotTitle4Lbl.Text = "" : ChtTotTitle5Lbl.Text = "" : ChtTotTitle6Lbl.Text = "현재수량" : ChtTotTitle7Lbl.Text = "현재금액"
        ChtTotGum1Lbl.Text = GsCurToString122(fcCarry, 0) : ChtTotGum2Lbl.Text = "" : ChtTotGum3Lbl.Text = "" : ChtTotGum4Lbl.Text = "" : ChtTotGum5Lbl.Text = "" : ChtTotGum6Lbl.Text = "" : ChtTotGum7Lbl.Text = ""

        For iRow = 0 To foMaxRow - 1
            oT1 = Trim(DataGrid1.Item(iRow, 0).ToString)
            oT2 = Trim(DataGrid1.Item(iRow, 1).ToString)
            oT3 = Trim(DataGrid1.Item(iRow, 2).ToString)
            ' The weekday is computed from the year, month and day read before these text
            ' variables are reused for other columns.
            oT4 = Trim(DataGrid1.Item(iRow, 3).ToString) : DataGrid1.Item(iRow, 3) = GsYoil(Val(oT1), Val(oT2), Val(oT3))

            oT5 = Trim(DataGrid1.Item(iRow, 4).ToString) : DataGrid1.Item(iRow, 4) = GsCurToString122(Val(oT5), 1)
            oT6 = Trim(DataGrid1.Item(iRow, 5).ToString) : DataGrid1.Item(iRow, 5) = GsCurToString122(Val(oT6), 1)
            oT7 = Trim(DataGrid1.Item(iRow, 6).ToString) : DataGrid1.Item(iRow, 6) = GsCurToString122(Val(oT7), 1)
            ' oT1 now holds the unloading quantity; the balance and the unloading sum below use
            ' this value, not the year.
            oT1 = Trim(DataGrid1.Item(iRow, 7).ToString) : DataGrid1.Item(iRow, 7) = GsCurToString122(Val(oT1), 1)
            ' The placeholder current quantity column is formatted here but overwritten with the
            ' running balance further down.
            oT2 = Trim(DataGrid1.Item(iRow, 8).ToString) : DataGrid1.Item(iRow, 8) = GsCurToString122(Val(oT2), 0)

            oT3 = Trim(DataGrid1.Item(iRow, 9).ToString)
            ' Running balance per day: previous balance plus purchases, minus sales, plus
            ' loading, minus unloading. For example, 100 + 20 - 30 + 5 - 10 = 85. fcCarry holds the
            ' opening stock on entry and the closing stock of the range on exit, so it must be
            ' reset before every pass.
            fcCarry = fcCarry + Val(oT5) - Val(oT6) + Val(oT7) - Val(oT1)

            DataGrid1.Item(iRow, 8) = GsCurToString122(fcCarry, 0)

            ' The totals labels are rewritten on every row, so after the loop they hold the
            ' figures for the last day. With no rows only the opening stock is shown and the
            ' other figures stay blank.
            ChtTotGum6Lbl.Text = GsCurToString122(fcCarry, 0) & " " & GsSuToBoxEa10(fcCarry, fcGdsBoxSu)
            ChtTotGum7Lbl.Text = GsCurToString140(GcMul(fcCarry, fcGdsDanga, 0), 0)

            ' Raw values are summed, not the formatted text written back into the grid cells.
            cSumMis = cSumMis + Val(oT5)
            cSumMcs = cSumMcs + Val(oT6)
            cSumSas = cSumSas + Val(oT7)
            cSumHas = cSumHas + Val(oT1)

            ChtTotGum2Lbl.Text = GsCurToString122(cSumMis, 0) & " " & GsCurToString122(cSumMcs, 0)
            ChtTotGum3Lbl.Text = GsCurToString122(cSumSas, 0) & " " & GsCurToString122(cSumHas, 0)

        Next

    End Sub
    ''' <summary>
    ''' Selects the given row, clamped to the last row, and does nothing when the result is empty.
    ''' </summary>
    Private Sub ftGotoDataGrid(ByVal oRow As Long)

        If foMaxRow = 0 Then Exit Sub

        If oRow > foMaxRow - 1 Then oRow = foMaxRow - 1
        DataGrid1.CurrentCell = New DataGridCell(oRow, 0)
        DataGrid1.Select(oRow)

    End Sub
    ''' <summary>
    ''' Re-applies the column styles with iSel 0, which sets every column to width 30, then returns
    ''' to the first row.
    ''' </summary>
    Private Sub InitColsCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InitColsCmd.Click

        If foMaxCol > 0 Then Call ftInitColsRtn(0)
        Call ftGotoDataGrid(0)

    End Sub
    ''' <summary>
    ''' Builds one table style with a column style for each of the foMaxCol columns. Each column's
    ''' name and width come from a "name[width]" list, and the names must match the SQL aliases,
    ''' because the column MappingName is that name.
    ''' </summary>
    Private Sub ftInitColsRtn(ByVal iSel As Integer)

        Dim oTmpColsName As String
        Dim iTmpWidth As Integer

        Dim oDGTab1 As New DataGridTableStyle
        oDGTab1.MappingName = "WelderixDataTable"

        Dim I, iTmp As Integer
        Dim oTmpColsStr As String
        ' Widths in brackets are pixel widths; an empty bracket falls through to the default
        ' below.
        oTmpColsStr = "연도[30], " & _
                      "월[20], " & _
                      "일[20], " & _
                      "요일[30], " & _
                      "매입수량[], " & _
                      "매출수량[], " & _
                      "상차수량[], " & _
                      "하차수량[], " & _
                      "현재수량[], " & _
                      "기타[] "
        ' GiGetTxtData splits the list at commas; the loop then reads the pieces from GsString by
        ' index, starting at 1.
        iTmp = GiGetTxtData(oTmpColsStr, ",")

        oDGTab1.GridColumnStyles.Clear()
        For I = 1 To foMaxCol
            Dim oDGCol As New DataGridTextBoxColumn
            ' The text before "[" is the column name and the number after it the width, so "월[20]"
            ' gives name 월 and width 20.
            oTmpColsName = GsLeft(GsString(I), InStr(GsString(I), "[") - 1)
            iTmpWidth = GiStrToInteger3(Mid(GsString(I), InStr(GsString(I), "[") + 1))
            ' A width that parses as 0, as from "[]", becomes 50.
            If iTmpWidth = 0 Then iTmpWidth = 50

            oDGCol.MappingName = oTmpColsName
            oDGCol.HeaderText = oTmpColsName
            oDGCol.Width = iTmpWidth

            '=====( NullText )
            oDGCol.NullText = ""

            If iSel = 0 Then oDGCol.Width = 30

            oDGTab1.GridColumnStyles.Add(oDGCol)
        Next

        ' Existing styles are cleared first, so repeated queries do not pile up table styles for
        ' the same mapping name.
        DataGrid1.TableStyles.Clear()
        DataGrid1.TableStyles.Add(oDGTab1)
        DataGrid1.Focus()

    End Sub

    ''' <summary>
    ''' Restores the per-user sort option, default 1; a stored 1 checks ChtOdr2Opt and any other
    ''' value checks ChtOdr1Opt.
    ''' </summary>
    Private Sub ftReadSettingRtn()

        '=====[ CarOrdCode ]
        Dim iOrder As Integer
        iOrder = GiGetEnvironment(GsUserID, "CarDjgoOrder", 1)
        If iOrder = 1 Then
            ChtOdr2Opt.Checked = True
        Else
            ChtOdr1Opt.Checked = True
        End If

    End Sub
    ''' <summary>
    ''' Saves 1 when ChtOdr2Opt is checked and 0 otherwise, the same encoding ftReadSettingRtn reads
    ''' back.
    ''' </summary>
    Private Sub ftWriteSettingRtn()

        '=====( Order Code )
        Dim iOrder As Integer
        iOrder = 0
        If ChtOdr2Opt.Checked = True Then iOrder = 1
        Call GiUpdateEnvironment(GsUserID, "CarDjgoOrder", iOrder, 1)

    End Sub
End Class
