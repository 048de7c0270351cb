' Shows, for one item code and an optional bank key, a day-by-day table of summed movement
' quantities from the BnkMast table over a chosen date range, with a running balance.
' ftDisplayBnkDjgo is the entry point: it reads the two date pickers, fetches the opening balance
' into fcCarry, then calls ftDisplayGdsCode. ftDisplayGdsCode runs the query into DataGrid1,
' applies column styles and hands off to ftDisplayNotDisp, which reformats each cell and adds
' every row's movements onto fcCarry. The text boxes are validated on LostFocus and through lookup
' and keypad dialogs, which set the key fields the query depends on. Shared globals carry values
' in and out of those dialogs, and the paging buttons move the grid selection within the loaded
' rows.
Imports System.Data.SqlServerCe
Public Class BnkDjgoFrm
    Dim fiSw As Integer

    Dim fsSeltSQL As String
    ''' <summary>
    ''' Row and column counts of the last query; foMaxRow stays 0 until a query returns rows, and
    ''' every grid-moving handler returns early on 0 so CurrentCell is never touched on an empty
    ''' grid.
    ''' </summary>
    Dim foMaxRow, foMaxCol As Long

    Dim fiStYear, fiStMon, fiStDay As Integer
    Dim fiEdYear, fiEdMon, fiEdDay As Integer

    ''' <summary>
    ''' Running balance: set to the opening balance before the query, then advanced row by row in
    ''' ftDisplayNotDisp, so after a run it holds the balance at the last listed day.
    ''' </summary>
    Dim fcCarry As Decimal

    ''' <summary>
    ''' Zero means no bank is chosen, and the query then matches every BmsBankKey greater than zero.
    ''' </summary>
    Dim fcSetBnkKey As Decimal
    Dim foSetBnkNo As Long

    ''' <summary>
    ''' fcSetGdsKey must be nonzero for ftDisplayBnkDjgo to run a query; fcSetGdsNos is the combined
    ''' three-part code it was looked up from.
    ''' </summary>
    Dim fcSetGdsKey, fcSetGdsNos As Decimal
    ''' <summary>
    ''' Box count and unit price read from the item lookup; ftDisplayNotDisp uses them to split the
    ''' balance into boxes and to price it.
    ''' </summary>
    Dim fcGdsBoxSu, fcGdsDanga As Decimal

    Private Sub BnkDjgoFrm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        GtMouseWait(0)
        ChtTitleFme.Left = 0
        ChtTitleFme.Top = 2
        ' Set to 1 while the form is open and cleared in the Closed handler.
        GiRunBnkDjgo = 1

        ftReadSettingRtn()

        fsSeltSQL = ""
        foMaxRow = 0
        foMaxCol = 0

        ' With no preset number the form starts blank and the range runs from the first of the
        ' current month to today; otherwise the item, bank and dates come from globals and the
        ' table is filled at once.
        If GcBnkDjgoNos = 0 Then
            fcSetBnkKey = 0
            foSetBnkNo = 0
            fcSetGdsKey = 0
            fcSetGdsNos = 0
            fcGdsBoxSu = 0
            fcGdsDanga = 0

            DateTimePicker1.Value = "#" & GiYear & "/" & GiMon & "/" & 1 & "#"
            DateTimePicker2.Value = "#" & GiYear & "/" & GiMon & "/" & GiDay & "#"

        Else
            ' The code string is cut at fixed positions into 3, 3 and 4 characters, e.g.
            ' "0010020003" gives "001", "002" and "0003"; ftDisplayGdsName then normalises them
            ' and resolves the key.
            Dim stNo20 As String = GsNos10(GcBnkDjgoNos, 0)

            ChtGdsNo0Txt.Text = GsMid(stNo20, 1, 3)
            ChtGdsNo1Txt.Text = GsMid(stNo20, 4, 3)
            ChtGdsNo2Txt.Text = GsMid(stNo20, 7, 4)
            ftDisplayGdsName()

            ChtBnkNoTxt.Text = GoBnkDjgoNos
            ftDisplayBnkName()

            ' GsBnkDjgoStDate and GsBnkDjgoEdDate are read as eight-character yyyyMMdd strings and
            ' rebuilt with slashes for the pickers.
            DateTimePicker1.Value = "#" & Mid(GsBnkDjgoStDate, 1, 4) & "/" & Mid(GsBnkDjgoStDate, 5, 2) & "/" & Mid(GsBnkDjgoStDate, 7, 2) & "#"
            DateTimePicker2.Value = "#" & Mid(GsBnkDjgoEdDate, 1, 4) & "/" & Mid(GsBnkDjgoEdDate, 5, 2) & "/" & Mid(GsBnkDjgoEdDate, 7, 2) & "#"

            ' Both lookups above must run first, because this call returns at once when
            ' fcSetGdsKey is zero.
            ftDisplayBnkDjgo()

        End If
    End Sub

    Private Sub BnkDjgoFrm_Closed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Closed
        ftWriteSettingRtn()
        GiRunBnkDjgo = 0
    End Sub

    Private Sub ChtEnterCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtEnterCmd.Click
        ftDisplayBnkDjgo()
    End Sub

    Private Sub ftDisplayBnkDjgo()

        ' Without a resolved item key there is nothing to query, so the grid and totals keep their
        ' previous content.
        If fcSetGdsKey = 0 Then Return

        Dim stDate As String
        ' The date is formatted as yyyy-MM-dd, so the fixed positions 1-4, 6-2 and 9-2 hold.
        stDate = Format(DateTimePicker1.Value, "yyyy-MM-dd")
        fiStYear = Val(GsMid(stDate, 1, 4))
        fiStMon = Val(GsMid(stDate, 6, 2))
        fiStDay = Val(GsMid(stDate, 9, 2))

        stDate = Format(DateTimePicker2.Value, "yyyy-MM-dd")
        fiEdYear = Val(GsMid(stDate, 1, 4))
        fiEdMon = Val(GsMid(stDate, 6, 2))
        fiEdDay = Val(GsMid(stDate, 9, 2))

        ' The Enter button is disabled for the duration so a second click cannot start an
        ' overlapping run; GtDoEvents lets the wait cursor and hidden frame repaint before the
        ' query.
        ChtSetsFme.Visible = False
        ChtEnterCmd.Enabled = False

        GtMouseWait(1)
        GtDoEvents()
        ' The opening balance is asked for with fiStDay - 1, the day before the range starts; on
        ' the first of a month this passes day 0, and how that resolves is left to GsDate8. It
        ' must be set before ftDisplayGdsCode, because ftDisplayNotDisp adds onto fcCarry and
        ' would otherwise continue from the previous run's total.
        fcCarry = GcGetBnkJego(fcSetGdsKey, fcSetBnkKey, GsDate8(fiStYear, fiStMon, fiStDay - 1, 0, 0))
        ftDisplayGdsCode()
        GtMouseWait(0)
        ChtEnterCmd.Enabled = True

    End Sub

    Private Sub ChtEditCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtEditCmd.Click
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
    End Sub

    Private Sub ChtCloseCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtCloseCmd.Click
        ChtSetsFme.Visible = False
    End Sub

    Private Sub ChtViewCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtViewCmd.Click
        ftChtEnterRtn()
    End Sub

    Private Sub ChtView2Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtView2Cmd.Click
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

    Private Sub ftChtEnterRtn()

    End Sub

    Private Sub GotoHomeCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoHomeCmd.Click
        ' Home, PgUp, Up, Down, PgDn and End all follow one pattern: unselect the current row,
        ' compute the target row, clamp it to 0..foMaxRow-1, select it and refresh the title
        ' strip.
        If foMaxRow = 0 Then Return
        Dim oRow As Long

        oRow = DataGrid1.CurrentCell.RowNumber
        DataGrid1.UnSelect(oRow)

        oRow = 0
        DataGrid1.CurrentCell = New DataGridCell(oRow, 0)
        DataGrid1.Select(oRow)

        ftGridSeltTitle()

    End Sub

    Private Sub GotoPgUpCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoPgUpCmd.Click
        If foMaxRow = 0 Then Return
        Dim oRow As Long

        oRow = DataGrid1.CurrentCell.RowNumber
        DataGrid1.UnSelect(oRow)

        ' Moves up ten rows; from row 3 the result -7 is clamped to 0.
        oRow = oRow - 10
        If oRow < 0 Then oRow = 0
        DataGrid1.CurrentCell = New DataGridCell(oRow, 0)
        DataGrid1.Select(oRow)

        ftGridSeltTitle()

    End Sub

    Private Sub GotoUpCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoUpCmd.Click
        If foMaxRow = 0 Then Return
        Dim oRow As Long

        oRow = DataGrid1.CurrentCell.RowNumber
        DataGrid1.UnSelect(oRow)

        oRow = oRow - 1
        If oRow < 0 Then oRow = 0
        DataGrid1.CurrentCell = New DataGridCell(oRow, 0)
        DataGrid1.Select(oRow)

        ftGridSeltTitle()

    End Sub

    Private Sub GotoDownCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoDownCmd.Click
        If foMaxRow = 0 Then Return
        Dim oRow As Long

        oRow = DataGrid1.CurrentCell.RowNumber
        DataGrid1.UnSelect(oRow)

        oRow = oRow + 1
        ' On the last row the clamp keeps the selection where it is.
        If oRow > foMaxRow - 1 Then oRow = foMaxRow - 1
        DataGrid1.CurrentCell = New DataGridCell(oRow, 0)
        DataGrid1.Select(oRow)

        ftGridSeltTitle()

    End Sub

    Private Sub GotoPgDnCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoPgDnCmd.Click
        If foMaxRow = 0 Then Return
        Dim oRow As Long

        oRow = DataGrid1.CurrentCell.RowNumber
        DataGrid1.UnSelect(oRow)

        oRow = oRow + 10
        ' From row 95 of 100 rows, 105 is clamped to the last index, 99.
        If oRow > foMaxRow - 1 Then oRow = foMaxRow - 1
        DataGrid1.CurrentCell = New DataGridCell(oRow, 0)
        DataGrid1.Select(oRow)

        ftGridSeltTitle()

    End Sub

    Private Sub GotoEndCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoEndCmd.Click
        If foMaxRow = 0 Then Return
        Dim oRow As Long

        oRow = DataGrid1.CurrentCell.RowNumber
        DataGrid1.UnSelect(oRow)

        ' Row indexes are zero-based, so the last row is foMaxRow - 1.
        oRow = foMaxRow - 1
        DataGrid1.CurrentCell = New DataGridCell(oRow, 0)
        DataGrid1.Select(oRow)

        ftGridSeltTitle()
    End Sub

    Private Sub ChtBnkHelpCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtBnkHelpCmd.Click
        ftBnkHelpRtn()
    End Sub

    Private Sub ftBnkHelpRtn()
        ' Selector 107 picks the lookup list; the same value is passed to GcESnoToESkey in
        ' ftDisplayBnkName.
        GiExtHelpSel = 107
        GsExtHelpStr = ""
        ' GiRunExtHelp guards against opening the dialog while it is already running; in that case
        ' the result flag is forced to 0 so no stale selection is applied. This routine sets it to
        ' 1 but does not reset it.
        If GiRunExtHelp = 0 Then
            GiRunExtHelp = 1
            ExtHelpFrm.ShowDialog()
        Else
            GiExtHelpFlg = 0
        End If

        ' The dialog reports a choice through GiExtHelpFlg and GcExtHelpNos; the number is written
        ' to the box and re-validated like typed input.
        If GiExtHelpFlg = 1 Then
            ChtBnkNoTxt.Text = GcExtHelpNos
            ftDisplayBnkName()
            ChtBnkNoTxt.Focus()
        End If

    End Sub

    Private Sub ftDisplayBnkName()
        ' Text is converted to a number and looked up; the name comes from the global GsCdeName,
        ' which is read right after the lookup.
        foSetBnkNo = GoStrToInteger6(ChtBnkNoTxt.Text)
        fcSetBnkKey = GcESnoToESkey(foSetBnkNo, 107)
        If fcSetBnkKey <> 0 Then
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
        ' The keypad dialog works on GsKeyBoardStr in and out; GiKeyBoardFlg = 1 means the user
        ' confirmed, and the result is trimmed to at most 30 characters before validation.
        GsKeyBoardStr = Trim(ChtBnkNoTxt.Text)
        If GiRunKeyBoard = 0 Then
            GiRunKeyBoard = 1
            KeyBoardFrm.ShowDialog()
        Else
            GiKeyBoardFlg = 0
        End If

        If GiKeyBoardFlg = 1 Then
            ChtBnkNoTxt.Text = GsGetStringTrim(GsKeyBoardStr, 30)
            ftDisplayBnkName()
            ChtGdsNo0Txt.Focus()
        Else
            ChtBnkNoTxt.Focus()
        End If

    End Sub

    Private Sub ChtBnkNoTxt_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtBnkNoTxt.GotFocus
        fiSw = 0
        ChtBnkNoTxt.BackColor = Color.Yellow
    End Sub

    Private Sub ChtBnkNoTxt_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChtBnkNoTxt.KeyDown

        ' The first digit or sign key after focus clears the field, so typing replaces the old
        ' value instead of appending to it. The key code is tested, so the number pad's keys count
        ' too. fiSw is shared by all fields and reset on each GotFocus.
        If fiSw = 0 Then
            If (e.KeyCode >= Keys.D0 And e.KeyCode <= Keys.D9) Or (e.KeyCode >= Keys.NumPad0 And e.KeyCode <= Keys.NumPad9) _
                Or e.KeyCode = Keys.OemPeriod Or e.KeyCode = Keys.Decimal Or (e.KeyCode = Keys.Oemplus And e.Shift) _
                Or e.KeyCode = Keys.Add Or e.KeyCode = Keys.OemMinus Or e.KeyCode = Keys.Subtract Then
                ChtBnkNoTxt.Text = ""
            End If
            fiSw = 1
        End If

        ' Escape and Down go to the close button, Enter to the first item field, F1 opens the bank
        ' lookup.
        If e.KeyCode = Keys.Escape Then ChtCloseCmd.Focus()
        If e.KeyCode = Keys.Up Then ChtBnkNoTxt.Focus()

        If e.KeyCode = Keys.Enter Then ChtGdsNo0Txt.Focus()

        If e.KeyCode = Keys.Down Then ChtCloseCmd.Focus()

        If e.KeyCode = Keys.F1 Then ftBnkHelpRtn()

    End Sub

    Private Sub ChtBnkNoTxt_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtBnkNoTxt.LostFocus
        ChtBnkNoTxt.BackColor = Color.White
        ' Every loss of focus re-validates, so what is left in the box always matches fcSetBnkKey
        ' or is empty.
        ftDisplayBnkName()
    End Sub

    Private Sub ChtGdsHelpCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtGdsHelpCmd.Click
        ftGdsHelpRtn()
    End Sub

    Private Sub ChtGdsViewCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtGdsViewCmd.Click
        Dim ciGdsNos As Decimal

        Dim iiNo0, iiNo1, iiNo2 As Integer
        iiNo0 = GiStrToInteger3(ChtGdsNo0Txt.Text)
        iiNo1 = GiStrToInteger3(ChtGdsNo1Txt.Text)
        iiNo2 = GiStrToInteger4(ChtGdsNo2Txt.Text)
        ' The three parts are combined by GsNos3t; a code with any part zero is treated as
        ' incomplete and opens nothing.
        ciGdsNos = Val(GsNos3t(iiNo0, iiNo1, iiNo2, 0))
        If iiNo0 = 0 Or iiNo1 = 0 Or iiNo2 = 0 Then
            ciGdsNos = 0
        End If
        If ciGdsNos <> 0 Then
            ' The code is passed to the item screen through GcGdsCodeNos before
            ' mdiMain.GtRunGdsCode is called.
            GcGdsCodeNos = ciGdsNos
            mdiMain.GtRunGdsCode(0)
        End If
    End Sub

    Private Sub ftGdsHelpRtn()
        ' The transfer globals are cleared before the dialog so an old result cannot be reused;
        ' the result arrives as three separate parts in GiGdsHelpNo0..2.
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
            ftDisplayGdsName()
            ChtGdsNo0Txt.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Unlike ChtGdsViewCmd, parts that are zero are still combined and looked up; only a failed
    ''' lookup clears the fields.
    ''' </summary>
    Private Sub ftDisplayGdsName()
        Dim iiNo0, iiNo1, iiNo2 As Integer
        iiNo0 = GiStrToInteger3(ChtGdsNo0Txt.Text)
        iiNo1 = GiStrToInteger3(ChtGdsNo1Txt.Text)
        iiNo2 = GiStrToInteger4(ChtGdsNo2Txt.Text)
        fcSetGdsNos = Val(GsNos3t(iiNo0, iiNo1, iiNo2, 0))
        ' The boxes are rewritten from the parsed numbers, so the user sees what was actually
        ' looked up.
        ChtGdsNo0Txt.Text = GsCstr(iiNo0, 1)
        ChtGdsNo1Txt.Text = GsCstr(iiNo1, 1)
        ChtGdsNo2Txt.Text = GsCstr(iiNo2, 1)
        fcSetGdsKey = GcGSnoToGSkey(fcSetGdsNos)
        ' On a hit, name, the GsCdeKyg text, box count and unit price are all taken from globals
        ' set by GcGSnoToGSkey; on a miss all four item fields are zeroed so later totals cannot
        ' use a previous item's price.
        If fcSetGdsKey <> 0 Then
            ChtGdsNameTxt.Text = GsCdeName
            ChtGdsKygTxt.Text = GsCdeKyg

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

    Private Sub ChtGdsNo0Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtGdsNo0Cmd.Click
        GsKeyBoardStr = Trim(ChtGdsNo0Txt.Text)
        If GiRunKeyBoard = 0 Then
            GiRunKeyBoard = 1
            KeyBoardFrm.ShowDialog()
        Else
            GiKeyBoardFlg = 0
        End If

        If GiKeyBoardFlg = 1 Then
            ' GtGetStringToNum334 splits the keypad text into GiGetGdsNo0..2. A nonzero first part
            ' means a full code was typed, so all three boxes are filled and focus skips to the
            ' close button; otherwise the text is taken as this box's part only and focus moves to
            ' the next box.
            GtGetStringToNum334(GsKeyBoardStr, 0)
            If GiGetGdsNo0 <> 0 Then
                ChtGdsNo0Txt.Text = GsCstr(GiGetGdsNo0, 1)
                ChtGdsNo1Txt.Text = GsCstr(GiGetGdsNo1, 1)
                ChtGdsNo2Txt.Text = GsCstr(GiGetGdsNo2, 1)
                ftDisplayGdsName()
                ChtCloseCmd.Focus()
            Else
                ChtGdsNo0Txt.Text = GsCstr(GiStrToInteger3(GsKeyBoardStr), 1)
                ftDisplayGdsName()
                ChtGdsNo1Txt.Focus()
            End If
        Else
            ChtGdsNo0Txt.Focus()
        End If
    End Sub

    Private Sub ChtGdsNo0Txt_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtGdsNo0Txt.GotFocus
        fiSw = 0
        ChtGdsNo0Txt.BackColor = Color.Yellow
    End Sub

    Private Sub ChtGdsNo0Txt_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChtGdsNo0Txt.KeyDown
        ' Same first-key clearing as the bank box; Up goes to the bank box, Enter to the next
        ' part, Escape and Down to the close button, F1 to the item lookup.
        If fiSw = 0 Then
            If (e.KeyCode >= Keys.D0 And e.KeyCode <= Keys.D9) Or (e.KeyCode >= Keys.NumPad0 And e.KeyCode <= Keys.NumPad9) _
                Or e.KeyCode = Keys.OemPeriod Or e.KeyCode = Keys.Decimal Or (e.KeyCode = Keys.Oemplus And e.Shift) _
                Or e.KeyCode = Keys.Add Or e.KeyCode = Keys.OemMinus Or e.KeyCode = Keys.Subtract Then
                ChtGdsNo0Txt.Text = ""
            End If
            fiSw = 1
        End If

        If e.KeyCode = Keys.Escape Then ChtCloseCmd.Focus()
        If e.KeyCode = Keys.Up Then ChtBnkNoTxt.Focus()
        If e.KeyCode = Keys.Enter Then ChtGdsNo1Txt.Focus()
        If e.KeyCode = Keys.Down Then ChtCloseCmd.Focus()

        If e.KeyCode = Keys.F1 Then ftGdsHelpRtn()

    End Sub

    Private Sub ChtGdsNo0Txt_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtGdsNo0Txt.LostFocus
        ChtGdsNo0Txt.BackColor = Color.White
        ftDisplayGdsName()
    End Sub

    Private Sub ChtGdsNo1Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtGdsNo1Cmd.Click
        GsKeyBoardStr = Trim(ChtGdsNo1Txt.Text)
        If GiRunKeyBoard = 0 Then
            GiRunKeyBoard = 1
            KeyBoardFrm.ShowDialog()
        Else
            GiKeyBoardFlg = 0
        End If

        If GiKeyBoardFlg = 1 Then
            GtGetStringToNum334(GsKeyBoardStr, 0)
            If GiGetGdsNo0 <> 0 Then
                ChtGdsNo0Txt.Text = GsCstr(GiGetGdsNo0, 1)
                ChtGdsNo1Txt.Text = GsCstr(GiGetGdsNo1, 1)
                ChtGdsNo2Txt.Text = GsCstr(GiGetGdsNo2, 1)
                ftDisplayGdsName()
                ChtCloseCmd.Focus()
            Else
                ChtGdsNo1Txt.Text = GsCstr(GiStrToInteger3(GsKeyBoardStr), 1)
                ftDisplayGdsName()
                ChtGdsNo2Txt.Focus()
            End If
        Else
            ChtGdsNo1Txt.Focus()
        End If
    End Sub

    Private Sub ChtGdsNo1Txt_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtGdsNo1Txt.GotFocus
        fiSw = 0
        ChtGdsNo1Txt.BackColor = Color.Yellow
    End Sub

    ''' <summary>
    ''' Up goes back to the first part, Enter on to the third.
    ''' </summary>
    Private Sub ChtGdsNo1Txt_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChtGdsNo1Txt.KeyDown
        If fiSw = 0 Then
            If (e.KeyCode >= Keys.D0 And e.KeyCode <= Keys.D9) Or (e.KeyCode >= Keys.NumPad0 And e.KeyCode <= Keys.NumPad9) _
                Or e.KeyCode = Keys.OemPeriod Or e.KeyCode = Keys.Decimal Or (e.KeyCode = Keys.Oemplus And e.Shift) _
                Or e.KeyCode = Keys.Add Or e.KeyCode = Keys.OemMinus Or e.KeyCode = Keys.Subtract Then
                ChtGdsNo1Txt.Text = ""
            End If
            fiSw = 1
        End If

        If e.KeyCode = Keys.Escape Then ChtCloseCmd.Focus()
        If e.KeyCode = Keys.Up Then ChtGdsNo0Txt.Focus()
        If e.KeyCode = Keys.Enter Then ChtGdsNo2Txt.Focus()
        If e.KeyCode = Keys.Down Then ChtCloseCmd.Focus()

        If e.KeyCode = Keys.F1 Then ftGdsHelpRtn()

    End Sub

    Private Sub ChtGdsNo1Txt_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtGdsNo1Txt.LostFocus
        ChtGdsNo1Txt.BackColor = Color.White
        ftDisplayGdsName()
    End Sub

    Private Sub ChtGdsNo2Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtGdsNo2Cmd.Click
        GsKeyBoardStr = Trim(ChtGdsNo2Txt.Text)
        If GiRunKeyBoard = 0 Then
            GiRunKeyBoard = 1
            KeyBoardFrm.ShowDialog()
        Else
            GiKeyBoardFlg = 0
        End If

        If GiKeyBoardFlg = 1 Then
            GtGetStringToNum334(GsKeyBoardStr, 0)
            If GiGetGdsNo0 <> 0 Then
                ChtGdsNo0Txt.Text = GsCstr(GiGetGdsNo0, 1)
                ChtGdsNo1Txt.Text = GsCstr(GiGetGdsNo1, 1)
                ChtGdsNo2Txt.Text = GsCstr(GiGetGdsNo2, 1)
                ftDisplayGdsName()
                ChtCloseCmd.Focus()
            Else
                ' The last part is parsed with the four-digit converter, matching its
                ' four-character width.
                ChtGdsNo2Txt.Text = GsCstr(GiStrToInteger4(GsKeyBoardStr), 1)
                ftDisplayGdsName()
                ChtCloseCmd.Focus()
            End If
        Else
            ChtGdsNo2Txt.Focus()
        End If
    End Sub

    Private Sub ChtGdsNo2Txt_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtGdsNo2Txt.GotFocus
        fiSw = 0
        ChtGdsNo2Txt.BackColor = Color.Yellow
    End Sub

    ''' <summary>
    ''' Enter on the last part leaves the code fields for the close button.
    ''' </summary>
    Private Sub ChtGdsNo2Txt_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChtGdsNo2Txt.KeyDown
        If fiSw = 0 Then
            If (e.KeyCode >= Keys.D0 And e.KeyCode <= Keys.D9) Or (e.KeyCode >= Keys.NumPad0 And e.KeyCode <= Keys.NumPad9) _
                Or e.KeyCode = Keys.OemPeriod Or e.KeyCode = Keys.Decimal Or (e.KeyCode = Keys.Oemplus And e.Shift) _
                Or e.KeyCode = Keys.Add Or e.KeyCode = Keys.OemMinus Or e.KeyCode = Keys.Subtract Then
                ChtGdsNo2Txt.Text = ""
            End If
            fiSw = 1
        End If

        If e.KeyCode = Keys.Escape Then ChtCloseCmd.Focus()
        If e.KeyCode = Keys.Up Then ChtGdsNo1Txt.Focus()
        If e.KeyCode = Keys.Enter Then ChtCloseCmd.Focus()
        If e.KeyCode = Keys.Down Then ChtCloseCmd.Focus()

        If e.KeyCode = Keys.F1 Then ftGdsHelpRtn()

    End Sub

    Private Sub ChtGdsNo2Txt_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtGdsNo2Txt.LostFocus
        ChtGdsNo2Txt.BackColor = Color.White
        ftDisplayGdsName()
    End Sub

    Private Sub DataGrid1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataGrid1.Click
        ftGridSeltTitle()
    End Sub

    Private Sub DataGrid1_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataGrid1.DoubleClick
        ftGridSeltTitle()
    End Sub

    Private Sub ChtTitleCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtTitleCmd.Click
        ChtTitleFme.Visible = False
        DataGrid1.Focus()
    End Sub

    Private Sub ftGridSeltTitle()
        Dim siTitle As String
        siTitle = ""
        If foMaxRow > 0 Then
            ' The title strip shows the current row as year-month-day, e.g. 2024, 3, 5 gives
            ' "24-3-5", then the weekday text and the two first quantity columns. Those cells
            ' already hold formatted text, so GcStrToCurrency parses them back before
            ' re-formatting.
            siTitle = siTitle & GsRight(Val(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 0).ToString), 2)
            siTitle = siTitle & "-"
            siTitle = siTitle & Val(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 1).ToString)
            siTitle = siTitle & "-"
            siTitle = siTitle & Val(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 2).ToString)
            siTitle = siTitle & " "
            siTitle = siTitle & Trim(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 3).ToString)
            siTitle = siTitle & " "
            siTitle = siTitle & GsCurToString122(GcStrToCurrency(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 4).ToString), 0)
            siTitle = siTitle & " "
            siTitle = siTitle & GsCurToString122(GcStrToCurrency(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 5).ToString), 0)
            siTitle = siTitle & " "
        End If
        ' The strip is shown even with no rows, then holding an empty title; GsGetDbLeftHan cuts
        ' the text to 36.
        ChtTitleFme.Visible = True
        ChtTitleCmd.Text = GsGetDbLeftHan(Trim(siTitle), 36)
    End Sub

    Private Sub ftDisplayGdsCode()

        Dim stSeltSQL, stStDate, stEdDate As String
        ' Both range ends are built as eight-character dates; their year, month and day are sliced
        ' back out below at positions 1, 5 and 7.
        stStDate = GsDate8(fiStYear, fiStMon, fiStDay, 0, 0)
        stEdDate = GsDate8(fiEdYear, fiEdMon, fiEdDay, 0, 0)

        ' Sums are converted to nVarChar so the grid columns hold text, and ftDisplayNotDisp can
        ' later write formatted strings and the weekday into them. The empty literals reserve
        ' columns 3, 24 and 25 for values filled in by code. The aliases must match the names in
        ' ftInitColsRtn, which maps column styles by name.
        stSeltSQL = " Select  " & _
                    " BmsYear As 연도, " & _
                    " BmsMon As 월, " & _
                    " BmsDay As 일, " & _
                    " '' As 요일, " & _
                    " Convert(nVarChar(16),Sum(BmsMiSu),0) As 매입수량, " & _
                    " Convert(nVarChar(16),Sum(BmsMcSu),0) As 매출수량, " & _
                    " Convert(nVarChar(16),Sum(BmsBiSu),0) As 창고입고, " & _
                    " Convert(nVarChar(16),Sum(BmsBoSu),0) As 창고출고, " & _
                    " Convert(nVarChar(16),Sum(BmsSaSu),0) As 상차수량, " & _
                    " Convert(nVarChar(16),Sum(BmsHaSu),0) As 하차수량, " & _
                    " Convert(nVarChar(16),Sum(BmsMsbSu),0) As 미송발생, " & _
                    " Convert(nVarChar(16),Sum(BmsMswSu),0) As 미송완결, " & _
                    " Convert(nVarChar(16),Sum(BmsMcbSu),0) As 미착발생, " & _
                    " Convert(nVarChar(16),Sum(BmsMcwSu),0) As 미착완결, " & _
                    " Convert(nVarChar(16),Sum(BmsCibSu),0) As 차입발생, " & _
                    " Convert(nVarChar(16),Sum(BmsCiwSu),0) As 차입완결, " & _
                    " Convert(nVarChar(16),Sum(BmsDybSu),0) As 대여발생, " & _
                    " Convert(nVarChar(16),Sum(BmsDywSu),0) As 대여완결, " & _
                    " Convert(nVarChar(16),Sum(BmsBpbSu),0) As 반품발생, " & _
                    " Convert(nVarChar(16),Sum(BmsBpwSu),0) As 반품완결, " & _
                    " Convert(nVarChar(16),Sum(BmsPsbSu),0) As 파손발생, " & _
                    " Convert(nVarChar(16),Sum(BmsPswSu),0) As 파손완결, " & _
                    " Convert(nVarChar(16),Sum(BmsSsbSu),0) As 손실발생, " & _
                    " Convert(nVarChar(16),Sum(BmsSswSu),0) As 손실완결, " & _
                    " '' As 현재수량, " & _
                    " '' As 기타 " & _
                    " From    BnkMast " & _
                    " Where   BmsGdsKey=" & fcSetGdsKey & " And " & IIf(fcSetBnkKey <> 0, "BmsBankKey=" & fcSetBnkKey & "", "BmsBankKey>0") & " " & _
                    "   And   BmsDate BetWeen '" & stStDate & "' And '" & stEdDate & "' " & _
                    "   And   ( ( BmsYear>" & Val(Mid(stStDate, 1, 4)) & " ) Or ( BmsYear=" & Val(Mid(stStDate, 1, 4)) & " And BmsMon>" & Val(Mid(stStDate, 5, 2)) & " ) Or ( BmsYear=" & Val(Mid(stStDate, 1, 4)) & " And BmsMon=" & Val(Mid(stStDate, 5, 2)) & " And BmsDay>=" & Val(Mid(stStDate, 7, 2)) & " ) ) " & _
                    "   And   ( ( BmsYear<" & Val(Mid(stEdDate, 1, 4)) & " ) Or ( BmsYear=" & Val(Mid(stEdDate, 1, 4)) & " And BmsMon<" & Val(Mid(stEdDate, 5, 2)) & " ) Or ( BmsYear=" & Val(Mid(stEdDate, 1, 4)) & " And BmsMon=" & Val(Mid(stEdDate, 5, 2)) & " And BmsDay<=" & Val(Mid(stEdDate, 7, 2)) & " ) ) " & _
                    "   And   BmsDay>0 " & _
                    " Group By BmsYear, BmsMon, BmsDay " & _
                    " Order By 연도, 월, 일 "

        ' The grid is hidden while it is rebound and restyled so the user does not see the
        ' intermediate states.
        DataGrid1.Visible = False

        Dim gridsource As System.Windows.Forms.BindingSource
        Dim gridadapter As SqlCeDataAdapter
        Dim griddtb As DataTable
        gridadapter = New SqlCeDataAdapter(stSeltSQL, GAdoCon)
        ' This table name must equal the MappingName set in ftInitColsRtn, otherwise the column
        ' styles are not applied.
        griddtb = New DataTable("WelderixDataTable")
        gridsource = New BindingSource
        Try
            gridadapter.Fill(griddtb)
            gridsource.DataSource = griddtb
            DataGrid1.DataSource = gridsource
            ' foMaxRow becomes the row count only on success; any failure sets it to 0 and shows
            ' the error number and text, so the rest of the routine behaves as for an empty
            ' result.
            foMaxRow = gridsource.Count

        Catch ex As Exception
            foMaxRow = 0
            MsgBox("[" & GsCstr(Err.Number, 0) & "] " & Err.Description)
        Finally
            If gridadapter.SelectCommand IsNot Nothing Then gridadapter.SelectCommand.Dispose()
            gridadapter.Dispose()
        End Try

        ' 26 matches the number of selected columns and the number of entries in the title list in
        ' ftInitColsRtn.
        foMaxCol = 26
        ' ftDisplayNotDisp runs even with no rows, so the totals panel does not keep the text
        ' from the previous query.
        If foMaxRow > 0 Then
            ftInitColsRtn(1)
        End If
        ftDisplayNotDisp()

        DataGrid1.Visible = True
        ' Selects the first row, or does nothing when the result is empty.
        ftGotoDataGrid(0)
    End Sub

    Private Sub ftDisplayNotDisp()
        Dim stAmount As String
        Dim oRow As Long

        Dim ccMiSu, ccMcSu, ccSaSu, ccHaSu As Decimal
        Dim ccBpbSu, ccBpwSu, ccPsbSu, ccPswSu As Decimal
        ccMiSu = 0
        ccMcSu = 0
        ccSaSu = 0
        ccHaSu = 0
        ccBpbSu = 0
        ccBpwSu = 0
        ccPsbSu = 0
        ccPswSu = 0

        ' The seven totals labels are retitled and cleared each run; label 1 shows the opening
        ' balance in fcCarry as it was before any row is added.
        ChtTotTitle1Lbl.Text = "이전수량"
        ChtTotTitle2Lbl.Text = "매입매출"
        ChtTotTitle3Lbl.Text = "상차하차"
        ChtTotTitle4Lbl.Text = "반품발완"
        ChtTotTitle5Lbl.Text = "파손발완"
        ChtTotTitle6Lbl.Text = "현재수량"
        ChtTotTitle7Lbl.Text = "현재금액"

        ChtTotGum1Lbl.Text = GsCurToString122(fcCarry, 0)
        ChtTotGum2Lbl.Text = ""
        ChtTotGum3Lbl.Text = ""
        ChtTotGum4Lbl.Text = ""
        ChtTotGum5Lbl.Text = ""
        ChtTotGum6Lbl.Text = ""
        ChtTotGum7Lbl.Text = ""

        Dim stYYYY, stMM, stDD, stYoil, stMiSu, stMcSu, stBiSu, stBoSu, stSaSu, stHaSu, stMsbSu, stMswSu, stMcbSu, stMcwSu As String
        Dim stCibSu, stCiwSu, stDybSu, stDywSu, stBpbSu, stBpwSu, stPsbSu, stPswSu, stSsbSu, stSswSu, stCurSu As String

        ' With no rows the loop does not run, leaving only the opening balance shown. The label
        ' texts are overwritten on every pass, so after the last row they hold the grand totals
        ' and the final balance.
        For oRow = 0 To foMaxRow - 1
            ' Each raw value is read into its string before its cell is replaced by formatted
            ' text, because the arithmetic below uses Val on the raw strings.
            stYYYY = Trim(DataGrid1.Item(oRow, 0).ToString)
            stMM = Trim(DataGrid1.Item(oRow, 1).ToString)
            stDD = Trim(DataGrid1.Item(oRow, 2).ToString)
            stYoil = Trim(DataGrid1.Item(oRow, 3).ToString)

            ' The weekday is computed from the row's year, month and day and written into the
            ' placeholder column 3.
            DataGrid1.Item(oRow, 3) = GsYoil(Val(stYYYY), Val(stMM), Val(stDD))

            stMiSu = Trim(DataGrid1.Item(oRow, 4).ToString)
            DataGrid1.Item(oRow, 4) = GsCurToString122(Val(stMiSu), 1)
            stMcSu = Trim(DataGrid1.Item(oRow, 5).ToString)
            DataGrid1.Item(oRow, 5) = GsCurToString122(Val(stMcSu), 1)
            stBiSu = Trim(DataGrid1.Item(oRow, 6).ToString)
            DataGrid1.Item(oRow, 6) = GsCurToString122(Val(stBiSu), 1)
            stBoSu = Trim(DataGrid1.Item(oRow, 7).ToString)
            DataGrid1.Item(oRow, 7) = GsCurToString122(Val(stBoSu), 1)
            stSaSu = Trim(DataGrid1.Item(oRow, 8).ToString)
            DataGrid1.Item(oRow, 8) = GsCurToString122(Val(stSaSu), 1)
            stHaSu = Trim(DataGrid1.Item(oRow, 9).ToString)
            DataGrid1.Item(oRow, 9) = GsCurToString122(Val(stHaSu), 1)
            stMsbSu = Trim(DataGrid1.Item(oRow, 10).ToString)
            DataGrid1.Item(oRow, 10) = GsCurToString122(Val(stMsbSu), 1)
            stMswSu = Trim(DataGrid1.Item(oRow, 11).ToString)
            DataGrid1.Item(oRow, 11) = GsCurToString122(Val(stMswSu), 1)
            stMcbSu = Trim(DataGrid1.Item(oRow, 12).ToString)
            DataGrid1.Item(oRow, 12) = GsCurToString122(Val(stMcbSu), 1)
            stMcwSu = Trim(DataGrid1.Item(oRow, 13).ToString)
            DataGrid1.Item(oRow, 13) = GsCurToString122(Val(stMcwSu), 1)
            stCibSu = Trim(DataGrid1.Item(oRow, 14).ToString)
            DataGrid1.Item(oRow, 14) = GsCurToString122(Val(stCibSu), 1)
            stCiwSu = Trim(DataGrid1.Item(oRow, 15).ToString)
            DataGrid1.Item(oRow, 15) = GsCurToString122(Val(stCiwSu), 1)
            stDybSu = Trim(DataGrid1.Item(oRow, 16).ToString)
            DataGrid1.Item(oRow, 16) = GsCurToString122(Val(stDybSu), 1)
            stDywSu = Trim(DataGrid1.Item(oRow, 17).ToString)
            DataGrid1.Item(oRow, 17) = GsCurToString122(Val(stDywSu), 1)
            stBpbSu = Trim(DataGrid1.Item(oRow, 18).ToString)
            DataGrid1.Item(oRow, 18) = GsCurToString122(Val(stBpbSu), 1)
            stBpwSu = Trim(DataGrid1.Item(oRow, 19).ToString)
            DataGrid1.Item(oRow, 19) = GsCurToString122(Val(stBpwSu), 1)
            stPsbSu = Trim(DataGrid1.Item(oRow, 20).ToString)
            DataGrid1.Item(oRow, 20) = GsCurToString122(Val(stPsbSu), 1)
            stPswSu = Trim(DataGrid1.Item(oRow, 21).ToString)
            DataGrid1.Item(oRow, 21) = GsCurToString122(Val(stPswSu), 1)
            stSsbSu = Trim(DataGrid1.Item(oRow, 22).ToString)
            DataGrid1.Item(oRow, 22) = GsCurToString122(Val(stSsbSu), 1)
            stSswSu = Trim(DataGrid1.Item(oRow, 23).ToString)
            DataGrid1.Item(oRow, 23) = GsCurToString122(Val(stSswSu), 1)
            stCurSu = Trim(DataGrid1.Item(oRow, 24).ToString)
            ' Column 24 is an empty placeholder at this point; it gets the running balance a few
            ' lines below.
            DataGrid1.Item(oRow, 24) = GsCurToString122(Val(stCurSu), 0)

            stAmount = Trim(DataGrid1.Item(oRow, 25).ToString)

            ' Each movement pair moves the balance in opposite directions, one column adding and
            ' its partner subtracting, with the sign fixed per column as written here. Example: a
            ' balance of 100 with 20 in column 4, 5 in column 5 and zero elsewhere ends the row at
            ' 115.
            fcCarry = fcCarry + Val(stMiSu) - Val(stMcSu)
            fcCarry = fcCarry + Val(stBiSu) - Val(stBoSu)
            fcCarry = fcCarry - Val(stSaSu) + Val(stHaSu)

            fcCarry = fcCarry + Val(stMsbSu) - Val(stMswSu)
            fcCarry = fcCarry - Val(stMcbSu) + Val(stMcwSu)
            fcCarry = fcCarry + Val(stCibSu) - Val(stCiwSu)
            fcCarry = fcCarry - Val(stDybSu) + Val(stDywSu)
            fcCarry = fcCarry - Val(stBpbSu) + Val(stBpwSu)
            fcCarry = fcCarry - Val(stPsbSu) + Val(stPswSu)
            fcCarry = fcCarry - Val(stSsbSu) + Val(stSswSu)
            DataGrid1.Item(oRow, 24) = GsCurToString122(fcCarry, 0)

            ' The balance is also shown split by fcGdsBoxSu, and label 7 prices it at fcGdsDanga;
            ' with a zero price or box count the result depends on those helpers.
            ChtTotGum6Lbl.Text = GsCurToString122(fcCarry, 0) & " " & GsSuToBoxEa10(fcCarry, fcGdsBoxSu)

            ChtTotGum7Lbl.Text = GsCurToString140(GcMul(fcCarry, fcGdsDanga, 0), 0)

            ' Only four movement pairs feed the period totals on labels 2 to 5; the other columns
            ' affect only the running balance.
            ccMiSu = ccMiSu + Val(stMiSu)
            ccMcSu = ccMcSu + Val(stMcSu)
            ccSaSu = ccSaSu + Val(stSaSu)
            ccHaSu = ccHaSu + Val(stHaSu)

            ccBpbSu = ccBpbSu + Val(stBpbSu)
            ccBpwSu = ccBpwSu + Val(stBpwSu)
            ccPsbSu = ccPsbSu + Val(stPsbSu)
            ccPswSu = ccPswSu + Val(stPswSu)

            ChtTotGum2Lbl.Text = GsCurToString122(ccMiSu, 0) & " " & GsCurToString122(ccMcSu, 0)
            ChtTotGum3Lbl.Text = GsCurToString122(ccSaSu, 0) & " " & GsCurToString122(ccHaSu, 0)
            ChtTotGum4Lbl.Text = GsCurToString122(ccBpbSu, 0) & " " & GsCurToString122(ccBpwSu, 0)
            ChtTotGum5Lbl.Text = GsCurToString122(ccPsbSu, 0) & " " & GsCurToString122(ccPswSu, 0)
        Next
    End Sub

    Private Sub ftGotoDataGrid(ByVal oRow As Long)
        If foMaxRow = 0 Then Return
        ' Only the upper bound is clamped; callers pass 0 or a valid row.
        If oRow > foMaxRow - 1 Then oRow = foMaxRow - 1
        DataGrid1.CurrentCell = New DataGridCell(oRow, 0)
        DataGrid1.Select(oRow)
    End Sub

    ''' <summary>
    ''' Re-applies the styles in compact mode, every column 30 wide; foMaxCol is nonzero only after
    ''' a query has run.
    ''' </summary>
    Private Sub InitColsCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InitColsCmd.Click
        If foMaxCol > 0 Then ftInitColsRtn(0)
        ftGotoDataGrid(0)
    End Sub

    Private Sub ftInitColsRtn(ByVal iSel As Integer)
        Dim Temp As DataGridTextBoxColumn   ' 칼럼 정의 (모든 칼럼이 이 변수를 이용합니다)
        Dim iWid As Integer
        Dim stTitle As String

        ' 데이터 그리드 정의
        Dim tsHeader As DataGridTableStyle
        tsHeader = New DataGridTableStyle()
        tsHeader.MappingName = "WelderixDataTable"

        ' Each entry is a column name followed by a width in brackets; empty brackets fall back to
        ' 50. The names must match the query's aliases exactly, so renaming one alias means
        ' changing it in both places.
        stTitle = "연도[30], 월[20], 일[20], 요일[30], 매입수량[], 매출수량[], 창고입고[], 창고출고[], 상차수량[], 하차수량[], 미송발생[], 미송완결[], 미착발생[], 미착완결[], 차입발생[], 차입완결[], 대여발생[], 대여완결[], 반품발생[], 반품완결[], 파손발생[], 파손완결[], 손실발생[], 손실완결[], 현재수량[], 기타[] "

        Dim ii As Integer
        ' GiGetTxtData splits the list on commas; the parts are then read back through GsString(1)
        ' to GsString(foMaxCol).
        ii = GiGetTxtData(stTitle, ",")

        tsHeader.GridColumnStyles.Clear()

        ' 타이틀 갯수만큼  칼럼을 만듭니다.
        For ii = 1 To foMaxCol
            Temp = New DataGridTextBoxColumn    ' 칼럼 객체 생성
            ' The name is everything before "[" and the width is parsed from the text after it,
            ' e.g. "월[20]" yields "월" and 20, and "기타[]" yields a width of 0 that becomes 50.
            stTitle = GsLeft(GsString(ii), (InStr(GsString(ii), "[") - 1))
            iWid = GiStrToInteger3(Mid(GsString(ii), InStr(GsString(ii), "[") + 1))
            If iWid = 0 Then iWid = 50

            Temp.MappingName = stTitle  ' 칼럼의 타이틀을 정의해서 DB 칼럼명과 연결시킴
            Temp.HeaderText = stTitle   ' 칼럼의 헤더 부분에 출력될 내용입니다 (빈칸으로 두면 DB와 연결되어 DB필드명이 출력됩니다)
            Temp.Width = iWid           ' 칼럼의 폭 (px)입니다
            Temp.NullText = ""          ' 값이 없는 칸은 빈칸으로 표시합니다.

            ' Mode 0 overrides every width with 30; mode 1, used after a query, keeps the widths
            ' from the list.
            If iSel = 0 Then Temp.Width = 30

            tsHeader.GridColumnStyles.Add(Temp) ' 데이터 그리드에 칼럼을 추가합니다
        Next ii

        DataGrid1.TableStyles.Clear()   ' 데이터 그리드에 정의된 컬럼이 있다면 모두 제거합니다
        DataGrid1.TableStyles.Add(tsHeader) ' 화면에 출력하기 위해서 칼럼 사이즈 등을 Define 한 tsHeader를 그리드에 바인딩합니다
        DataGrid1.Focus()                   ' 데이터 그리드로 포커스를 이동시킴
    End Sub

    Private Sub ftReadSettingRtn()
        Dim iiValue As Integer
        ' The stored value defaults to 1, which checks the second order option; any other stored
        ' value checks the first.
        iiValue = GiGetEnvironment(GsUserID, "BnkDjgoOrder", 1)
        If iiValue = 1 Then
            ChtOdr2Opt.Checked = True
        Else
            ChtOdr1Opt.Checked = True
        End If
    End Sub

    Private Sub ftWriteSettingRtn()
        Dim iiValue As Integer
        iiValue = 0
        ' Only the second option is saved as 1; everything else is saved as 0, and the value is
        ' written back when the form closes.
        If ChtOdr2Opt.Checked = True Then iiValue = 1
        GiUpdateEnvironment(GsUserID, "BnkDjgoOrder", iiValue, 1)
    End Sub

End Class
