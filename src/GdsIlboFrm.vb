''' <summary>
''' Shows a day-by-day (or, when SetMonViewChk is checked, month-by-month) table of summed purchase
''' and sales quantities and amounts over a date range, with a running stock balance and a totals
''' panel. The user can narrow the data to one item through three code boxes, the on-screen keyboard
''' or the help dialog; each of these paths ends in ftDisplayGdsName, which sets fcSetGdsKey. A
''' filter from the selection dialog can also be added through fsSeltSQL. ChtEnterCmd reads the
''' dates and takes the opening balance into fcCarry, then calls ftDisplayPsnCode, which builds and
''' runs the query, styles the columns with ftInitColsRtn and formats the rows with
''' ftDisplayNotDisp. foMaxRow, set by that query, is what the navigation buttons check.
''' </summary>
Public Class GdsIlboFrm

    ''' <summary>
    ''' Set to 0 when a code box gets focus and to 1 after its first KeyDown, so only the first key
    ''' typed after entering a box can clear the box.
    ''' </summary>
    Dim fiSw As Integer
    ''' <summary>
    ''' Extra WHERE text from the selection dialog, spliced raw after "GmsGdsKey&gt;0 " in all three
    ''' query parts, so it must be empty or a complete condition that starts with its own
    ''' conjunction.
    ''' </summary>
    Dim fsSeltSQL As String

    ''' <summary>
    ''' Row count of the last query, 0 after a failed query; every navigation handler does nothing
    ''' while it is 0, and valid row indexes are 0 to foMaxRow - 1.
    ''' </summary>
    Dim foMaxRow As Long
    ''' <summary>
    ''' Stays 0 until the first query runs, then is 16, matching the 16 column aliases in the SQL
    ''' and the 16 entries in ftInitColsRtn's column list.
    ''' </summary>
    Dim foMaxCol As Long
    '//------------------------------------------------------------------------------------------------
    Dim fiStYear, fiStMon, fiStDay As Integer
    ''' <summary>
    ''' The start date parts above and these end date parts are filled by ChtEnterCmd from the two
    ''' pickers and read by ftDisplayPsnCode to build the query range.
    ''' </summary>
    Dim fiEdYear, fiEdMon, fiEdDay As Integer
    ''' <summary>
    ''' Holds the opening balance for the day before the range. ftDisplayNotDisp then advances it
    ''' row by row, so after a display it holds the closing balance, not the opening one.
    ''' </summary>
    Dim fcCarry As Decimal
    '//------------------------------------------------------------------------------------------------
    Dim fcSetGdsKey As Decimal
    ''' <summary>
    ''' Item number built from the three code boxes, with fcSetGdsKey as its resolved key;
    ''' ftDisplayGdsName resets both to 0 when the lookup fails, and a key of 0 drops the
    ''' single-item condition from the query.
    ''' </summary>
    Dim fcSetGdsNos As Decimal
    '//------------------------------------------------------------------------------------------------*

    '* Form_Load()
    '* Form 로드루틴
    Private Sub GdsIlboFrm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        Call GtMouseWait(0) '//MOUSE_DEFAULT

        Me.ChtTitleFme.Left = 0
        Me.ChtTitleFme.Top = 2

        ' Flag held at 1 while this form is open and cleared in the Closed handler.
        GiRunGdsIlbo = 1
        Call ftReadSettingRtn()

        fsSeltSQL = ""

        foMaxRow = 0
        foMaxCol = 0
        '//------------------------------------------------------------------------------------------------
        fcSetGdsKey = 0
        fcSetGdsNos = 0

        ' The default range runs from the 1st of the month held in GiYear/GiMon up to day GiDay.
        Me.DateTimePicker1.Value = CDate("#" & GiYear & "/" & GiMon & "/" & 1 & "#")
        Me.DateTimePicker2.Value = CDate("#" & GiYear & "/" & GiMon & "/" & GiDay & "#")
    End Sub

    '* Form_Closed()
    '* 로드 종료루틴
    Private Sub GdsIlboFrm_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed

        ' Saves the order option for the current user before the open flag is cleared.
        Call ftWriteSettingRtn()
        GiRunGdsIlbo = 0
    End Sub

    Private Sub ChtEnterCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtEnterCmd.Click
        Dim stDate, edDate As String

        ' The date is formatted as yyyy-MM-dd, so month and day start at characters 6 and 9.
        stDate = Format(Me.DateTimePicker1.Value, "yyyy-MM-dd")
        ' These date parts are read by ftDisplayPsnCode, so they must be set before it is called.
        fiStYear = Val(GsMid(stDate, 1, 4))
        fiStMon = Val(GsMid(stDate, 6, 2))
        fiStDay = Val(GsMid(stDate, 9, 2))

        edDate = Format(Me.DateTimePicker2.Value, "yyyy-MM-dd")
        fiEdYear = Val(GsMid(edDate, 1, 4))
        fiEdMon = Val(GsMid(edDate, 6, 2))
        fiEdDay = Val(GsMid(edDate, 9, 2))

        ' The settings panel is hidden and the button disabled for the duration of the query, so
        ' it cannot be clicked again until display finishes.
        Me.ChtSetsFme.Visible = 0
        Me.ChtEnterCmd.Enabled = 0
        Call GtMouseWait(1) '//MOUSE_BUSY
        Call GtDoEvents()
        ' The opening balance is requested for the start day minus one; for example, a start on
        ' day 5 asks GcGetGdsJego for day 4 of the same month and year, built through GsDate8.
        fcCarry = GcGetGdsJego(fcSetGdsKey, GsDate8(fiStYear, fiStMon, fiStDay - 1, 0, 0))
        ' fcCarry must be set before this call, because ftDisplayNotDisp starts its running
        ' balance from it.
        Call ftDisplayPsnCode()
        Call GtMouseWait(0) '//MOUSE_DEFAULT
        Me.ChtEnterCmd.Enabled = 1
    End Sub

    Private Sub ChtEditCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtEditCmd.Click
        If Me.ChtSetsFme.Visible = 0 Then
            Me.ChtSetsFme.Visible = 1
        Else
            Me.ChtSetsFme.Visible = 0
        End If
    End Sub

    Private Sub ChtSeltCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtSeltCmd.Click
        Me.ChtSeltCmd.Enabled = 0
        ' If the dialog's running flag is already set, the dialog is not opened again and the
        ' click counts as a cancel, which clears any earlier filter.
        If GiRunGdsSelt = 0 Then
            GiRunGdsSelt = 1
            GdsSeltFrm.ShowDialog()
        Else
            GiGdsSeltFlg = 0 '//취소
        End If
        If GiGdsSeltFlg = 1 Then
            ' The "A." table alias is removed because the queries here name GdsMast and GdsCode
            ' without aliases.
            fsSeltSQL = Replace(GsGdsSeltString, "A.", "")
        Else
            fsSeltSQL = ""
        End If
        Me.ChtSeltCmd.Enabled = 1
    End Sub

    Private Sub ChtSetsCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtSetsCmd.Click

    End Sub

    Private Sub ChtPrintCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtPrintCmd.Click

    End Sub

    Private Sub ChtExitCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtExitCmd.Click
        Me.Close()
    End Sub

    Private Sub ChtCloseCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtCloseCmd.Click
        Me.ChtSetsFme.Visible = 0
    End Sub

    Private Sub ChtViewCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtViewCmd.Click
        Call ftChtEnterRtn()
    End Sub

    Private Sub ChtView2Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtView2Cmd.Click

    End Sub

    Private Sub ChtTotCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtTotCmd.Click
        If Me.ChtTotFme.Visible = 0 Then
            Me.ChtTotFme.Visible = 1
        Else
            Me.ChtTotFme.Visible = 0
        End If
    End Sub

    Private Sub ChtTotCloseCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtTotCloseCmd.Click
        Me.ChtTotFme.Visible = 0
    End Sub

    Private Sub ftChtEnterRtn()

    End Sub

    Private Sub GotoHomeCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoHomeCmd.Click
        Dim oRow As Long
        ' With no rows there is no current cell to move, so every move button is ignored.
        If foMaxRow <> 0 Then
            oRow = Me.DataGrid1.CurrentCell.RowNumber
            Me.DataGrid1.UnSelect(oRow)

            oRow = 0
            Me.DataGrid1.CurrentCell = New DataGridCell(oRow, 0)
            Me.DataGrid1.Select(oRow)
            Call ftGridSeltTitle()
        End If
    End Sub

    Private Sub GotoPgUpCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoPgUpCmd.Click
        Dim oRow As Long
        If foMaxRow <> 0 Then
            oRow = Me.DataGrid1.CurrentCell.RowNumber
            Me.DataGrid1.UnSelect(oRow)

            ' Moves up 10 rows and clamps at the first row; from row 3 the target is -7, which
            ' becomes 0.
            oRow = oRow - 10
            If oRow < 0 Then
                oRow = 0
            End If
            Me.DataGrid1.CurrentCell = New DataGridCell(oRow, 0)
            Me.DataGrid1.Select(oRow)
            Call ftGridSeltTitle()
        End If
    End Sub

    Private Sub GotoUpCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoUpCmd.Click
        Dim oRow As Long
        If foMaxRow <> 0 Then
            oRow = Me.DataGrid1.CurrentCell.RowNumber
            Me.DataGrid1.UnSelect(oRow)

            ' A single step up stops at row 0 instead of wrapping around.
            oRow = oRow - 1
            If oRow < 0 Then
                oRow = 0
            End If
            Me.DataGrid1.CurrentCell = New DataGridCell(oRow, 0)
            Me.DataGrid1.Select(oRow)
            Call ftGridSeltTitle()
        End If

    End Sub

    Private Sub GotoDownCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoDownCmd.Click
        Dim oRow As Long
        If foMaxRow <> 0 Then
            oRow = Me.DataGrid1.CurrentCell.RowNumber
            Me.DataGrid1.UnSelect(oRow)

            oRow = oRow + 1

            ' A single step down stops at the last valid index, foMaxRow - 1.
            If oRow > foMaxRow - 1 Then
                oRow = foMaxRow - 1
            End If
            Me.DataGrid1.CurrentCell = New DataGridCell(oRow, 0)
            Me.DataGrid1.Select(oRow)
            Call ftGridSeltTitle()
        End If
    End Sub

    Private Sub GotoPgDnCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoPgDnCmd.Click
        Dim oRow As Long
        If foMaxRow <> 0 Then
            oRow = Me.DataGrid1.CurrentCell.RowNumber
            Me.DataGrid1.UnSelect(oRow)

            oRow = oRow + 10

            ' Moves down 10 rows and clamps at the last row; with 100 rows, moving from row 95
            ' gives 105, which becomes 99.
            If oRow > foMaxRow - 1 Then
                oRow = foMaxRow - 1
            End If
            Me.DataGrid1.CurrentCell = New DataGridCell(oRow, 0)
            Me.DataGrid1.Select(oRow)
            Call ftGridSeltTitle()
        End If
    End Sub

    Private Sub GotoEndCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoEndCmd.Click
        Dim oRow As Long
        If foMaxRow <> 0 Then
            oRow = Me.DataGrid1.CurrentCell.RowNumber
            Me.DataGrid1.UnSelect(oRow)

            ' Jumps straight to the last index; the old row is unselected first so only one row
            ' stays highlighted.
            oRow = foMaxRow - 1
            Me.DataGrid1.CurrentCell = New DataGridCell(oRow, 0)
            Me.DataGrid1.Select(oRow)
            Call ftGridSeltTitle()
        End If
    End Sub

    '//------------------------------------------------------------------------------------------------
    Private Sub ChtGdsHelpCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtGdsHelpCmd.Click
        Call ftGdsHelpRtn()
    End Sub
    '//------------------------------------------------------------------------------------------------
    Private Sub ChtGdsViewCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtGdsViewCmd.Click
        Dim iResult As Decimal
        Dim iCode0, iCode1, iCode2 As Integer

        iCode0 = GiStrToInteger3(Me.ChtGdsNo0Txt.Text)
        iCode1 = GiStrToInteger3(Me.ChtGdsNo1Txt.Text)
        iCode2 = GiStrToInteger4(Me.ChtGdsNo2Txt.Text)

        ' Builds the combined item number from the three normalized box values.
        iResult = Val(GsNos3t(iCode0, iCode1, iCode2, 0))
        ' If any of the three parts is 0, no item window is opened, whatever GsNos3t returned.
        If iCode0 = 0 Or iCode1 = 0 Or iCode2 = 0 Then iResult = 0
        If iResult <> 0 Then
            ' The item number is passed through the shared GcGdsCodeNos before
            ' mdiMain.GtRunGdsCode is called.
            GcGdsCodeNos = iResult
            mdiMain.GtRunGdsCode(0)
        End If
    End Sub
    '//------------------------------------------------------------------------------------------------
    Private Sub ftGdsHelpRtn()
        ' The transfer globals are cleared before the dialog opens, so values left from an earlier
        ' dialog use are not carried into this one.
        GiGdsHelpTrs = 0 '//전송 없음
        GcGdsHelpTrs = 0
        GsGdsHelpStr = ""
        ' A dialog whose running flag is already set is not reopened; the call is treated as
        ' cancelled, and the code boxes are left unchanged.
        If GiRunGdsHelp = 0 Then
            GiRunGdsHelp = 1
            GdsHelpFrm.ShowDialog()
        Else
            GiGdsHelpFlg = 0
        End If
        ' On confirmation the three code parts are copied into the boxes and resolved at once, so
        ' fcSetGdsKey and the name fields match the new code.
        If GiGdsHelpFlg = 1 Then
            Me.ChtGdsNo0Txt.Text = GiGdsHelpNo0
            Me.ChtGdsNo1Txt.Text = GiGdsHelpNo1
            Me.ChtGdsNo2Txt.Text = GiGdsHelpNo2
            Call ftDisplayGdsName()
            Me.ChtGdsNo0Txt.Focus()
        End If
    End Sub
    '//------------------------------------------------------------------------------------------------*
    Private Sub ftDisplayGdsName()
        Dim iCode0, iCode1, iCode2 As Integer

        ' Each box is normalized through GiStrToInteger3 or GiStrToInteger4 and written back, so
        ' the boxes always show what the lookup used.
        iCode0 = GiStrToInteger3(Me.ChtGdsNo0Txt.Text)
        iCode1 = GiStrToInteger3(Me.ChtGdsNo1Txt.Text)
        iCode2 = GiStrToInteger4(Me.ChtGdsNo2Txt.Text)

        fcSetGdsNos = Val(GsNos3t(iCode0, iCode1, iCode2, 0))
        Me.ChtGdsNo0Txt.Text = GsCstr(iCode0, 1)
        Me.ChtGdsNo1Txt.Text = GsCstr(iCode1, 1)
        Me.ChtGdsNo2Txt.Text = GsCstr(iCode2, 1)
        ' The key comes from GcGSnoToGSkey; a result of 0 is treated as "no such item".
        fcSetGdsKey = GcGSnoToGSkey(fcSetGdsNos)
        If fcSetGdsKey <> 0 Then
            ' On success the name and the second text field are filled from the globals GsCdeName
            ' and GsCdeKyg.
            Me.ChtGdsNameTxt.Text = GsCdeName
            Me.ChtGdsKygTxt.Text = GsCdeKyg
        Else
            ' Both the number and the key are reset, so the next query covers every item instead
            ' of a stale one.
            fcSetGdsNos = 0
            fcSetGdsKey = 0
            Me.ChtGdsNameTxt.Text = ""
            Me.ChtGdsKygTxt.Text = ""
        End If
    End Sub

    Private Sub ChtGdsNo0Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtGdsNo0Cmd.Click
        ' The current box text is passed to the keyboard dialog through GsKeyBoardStr and read
        ' back from it on confirmation.
        GsKeyBoardStr = Trim(Me.ChtGdsNo0Txt.Text)
        If GiRunKeyBoard = 0 Then
            GiRunKeyBoard = 1
            KeyBoardFrm.ShowDialog()
        Else
            GiKeyBoardFlg = 0 '//취소
        End If
        If GiKeyBoardFlg = 1 Then
            ' GtGetStringToNum334 splits the entered text into GiGetGdsNo0/1/2; a nonzero first
            ' part means a full code was entered.
            GtGetStringToNum334(GsKeyBoardStr, 0)
            ' A full code fills all three boxes and moves focus past them; otherwise only this box
            ' takes the entry and focus moves to the next box.
            If GiGetGdsNo0 <> 0 Then
                Me.ChtGdsNo0Txt.Text = GsCstr(GiGetGdsNo0, 1)
                Me.ChtGdsNo1Txt.Text = GsCstr(GiGetGdsNo1, 1)
                Me.ChtGdsNo2Txt.Text = GsCstr(GiGetGdsNo2, 1)
                Call ftDisplayGdsName()
                Me.ChtCloseCmd.Focus()
            Else
                Me.ChtGdsNo0Txt.Text = GsCstr(GiStrToInteger3(GsKeyBoardStr), 1)
                Call ftDisplayGdsName()
                Me.ChtGdsNo1Txt.Focus()
            End If
        Else
            Me.ChtGdsNo0Txt.Focus()
        End If
    End Sub

    Private Sub ChtGdsNo0Txt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtGdsNo0Txt.GotFocus
        fiSw = 0
        Me.ChtGdsNo0Txt.BackColor = Color.Yellow
    End Sub

    Private Sub ChtGdsNo0Txt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChtGdsNo0Txt.KeyDown
        ' Only on the first key after focus: a digit, decimal point, plus or minus key empties the
        ' box first, so typing replaces the old value instead of appending to it; other keys, such
        ' as arrows, leave the text as it is.
        If fiSw = 0 Then
            If (e.KeyCode >= Keys.D0 And e.KeyCode <= Keys.D9) Or (e.KeyCode >= Keys.NumPad0 And e.KeyCode <= Keys.NumPad9) Or (e.KeyCode = Keys.OemPeriod) Or (e.KeyCode = Keys.Decimal) Or (e.KeyCode = Keys.Oemplus) Or (e.KeyCode = Keys.Add) Or (e.KeyCode = Keys.OemMinus) Or (e.KeyCode = Keys.Subtract) Then
                Me.ChtGdsNo0Txt.Text = ""
            End If
            fiSw = 1
        End If

        If e.KeyCode = Windows.Forms.Keys.Escape Then '//ESC
            Me.ChtCloseCmd.Focus()
        End If
        If e.KeyCode = Windows.Forms.Keys.Up Then '//↑
            Me.ChtGdsNo0Txt.Focus()
        End If
        If e.KeyCode = Windows.Forms.Keys.Enter Then '//Enter
            Me.ChtGdsNo1Txt.Focus()
        End If
        If e.KeyCode = Windows.Forms.Keys.Down Then '//↓
            Me.ChtCloseCmd.Focus()
        End If
        If e.KeyCode = Windows.Forms.Keys.F1 Then '//Help
            Call ftGdsHelpRtn()
        End If
    End Sub

    Private Sub ChtGdsNo0Txt_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtGdsNo0Txt.LostFocus
        Me.ChtGdsNo0Txt.BackColor = Color.White
        ' Every exit from a code box re-resolves the whole code, so fcSetGdsKey always follows the
        ' current box contents.
        Call ftDisplayGdsName()
    End Sub

    Private Sub ChtGdsNo1Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtGdsNo1Cmd.Click
        GsKeyBoardStr = Trim(Me.ChtGdsNo1Txt.Text)
        If GiRunKeyBoard = 0 Then
            GiRunKeyBoard = 1
            KeyBoardFrm.ShowDialog()
        Else
            GiKeyBoardFlg = 0 '//취소
        End If
        If GiKeyBoardFlg = 1 Then
            GtGetStringToNum334(GsKeyBoardStr, 0)
            If GiGetGdsNo0 <> 0 Then
                Me.ChtGdsNo0Txt.Text = GsCstr(GiGetGdsNo0, 1)
                Me.ChtGdsNo1Txt.Text = GsCstr(GiGetGdsNo1, 1)
                Me.ChtGdsNo2Txt.Text = GsCstr(GiGetGdsNo2, 1)
                Call ftDisplayGdsName()
                Me.ChtCloseCmd.Focus()
            Else
                Me.ChtGdsNo1Txt.Text = GsCstr(GiStrToInteger3(GsKeyBoardStr), 1)
                Call ftDisplayGdsName()
                Me.ChtGdsNo2Txt.Focus()
            End If
        Else
            Me.ChtGdsNo1Txt.Focus()
        End If
    End Sub

    Private Sub ChtGdsNo1Txt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtGdsNo1Txt.GotFocus
        fiSw = 0
        Me.ChtGdsNo1Txt.BackColor = Color.Yellow
    End Sub

    Private Sub ChtGdsNo1Txt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChtGdsNo1Txt.KeyDown
        If fiSw = 0 Then
            If (e.KeyCode >= Keys.D0 And e.KeyCode <= Keys.D9) Or (e.KeyCode >= Keys.NumPad0 And e.KeyCode <= Keys.NumPad9) Or (e.KeyCode = Keys.OemPeriod) Or (e.KeyCode = Keys.Decimal) Or (e.KeyCode = Keys.Oemplus) Or (e.KeyCode = Keys.Add) Or (e.KeyCode = Keys.OemMinus) Or (e.KeyCode = Keys.Subtract) Then
                Me.ChtGdsNo1Txt.Text = ""
            End If
            fiSw = 1
        End If

        If e.KeyCode = Windows.Forms.Keys.Escape Then '//ESC
            Me.ChtCloseCmd.Focus()
        End If
        If e.KeyCode = Windows.Forms.Keys.Up Then '//↑
            Me.ChtGdsNo0Txt.Focus()
        End If
        If e.KeyCode = Windows.Forms.Keys.Enter Then '//Enter
            Me.ChtGdsNo2Txt.Focus()
        End If
        If e.KeyCode = Windows.Forms.Keys.Down Then '//↓
            Me.ChtCloseCmd.Focus()
        End If
        If e.KeyCode = Windows.Forms.Keys.F1 Then '//Help
            Call ftGdsHelpRtn()
        End If
    End Sub

    Private Sub ChtGdsNo1Txt_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtGdsNo1Txt.LostFocus
        Me.ChtGdsNo1Txt.BackColor = Color.White
        ' As with the first box, leaving this box re-resolves the item key from all three boxes.
        Call ftDisplayGdsName()
    End Sub

    Private Sub ChtGdsNo2Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtGdsNo2Cmd.Click
        GsKeyBoardStr = Trim(Me.ChtGdsNo2Txt.Text)
        If GiRunKeyBoard = 0 Then
            GiRunKeyBoard = 1
            KeyBoardFrm.ShowDialog()
        Else
            GiKeyBoardFlg = 0 '//취소
        End If
        If GiKeyBoardFlg = 1 Then
            GtGetStringToNum334(GsKeyBoardStr, 0)
            If GiGetGdsNo0 <> 0 Then
                Me.ChtGdsNo0Txt.Text = GsCstr(GiGetGdsNo0, 1)
                Me.ChtGdsNo1Txt.Text = GsCstr(GiGetGdsNo1, 1)
                Me.ChtGdsNo2Txt.Text = GsCstr(GiGetGdsNo2, 1)
                Call ftDisplayGdsName()
                Me.ChtCloseCmd.Focus()
            Else
                Me.ChtGdsNo2Txt.Text = GsCstr(GiStrToInteger4(GsKeyBoardStr), 1)
                Call ftDisplayGdsName()
                Me.ChtCloseCmd.Focus()
            End If
        Else
            Me.ChtGdsNo2Txt.Focus()
        End If
    End Sub

    Private Sub ChtGdsNo2Txt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtGdsNo2Txt.GotFocus
        fiSw = 0
        Me.ChtGdsNo2Txt.BackColor = Color.Yellow
    End Sub

    Private Sub ChtGdsNo2Txt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChtGdsNo2Txt.KeyDown
        If fiSw = 0 Then
            If (e.KeyCode >= Keys.D0 And e.KeyCode <= Keys.D9) Or (e.KeyCode >= Keys.NumPad0 And e.KeyCode <= Keys.NumPad9) Or (e.KeyCode = Keys.OemPeriod) Or (e.KeyCode = Keys.Decimal) Or (e.KeyCode = Keys.Oemplus) Or (e.KeyCode = Keys.Add) Or (e.KeyCode = Keys.OemMinus) Or (e.KeyCode = Keys.Subtract) Then
                Me.ChtGdsNo2Txt.Text = ""
            End If
            fiSw = 1
        End If

        If e.KeyCode = Windows.Forms.Keys.Escape Then '//ESC
            Me.ChtCloseCmd.Focus()
        End If
        If e.KeyCode = Windows.Forms.Keys.Up Then '//↑
            Me.ChtGdsNo1Txt.Focus()
        End If
        If e.KeyCode = Windows.Forms.Keys.Enter Then '//Enter
            Me.ChtCloseCmd.Focus()
        End If
        If e.KeyCode = Windows.Forms.Keys.Down Then '//↓
            Me.ChtCloseCmd.Focus()
        End If
        If e.KeyCode = Windows.Forms.Keys.F1 Then '//Help
            Call ftGdsHelpRtn()
        End If
    End Sub

    Private Sub ChtGdsNo2Txt_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtGdsNo2Txt.LostFocus
        Me.ChtGdsNo2Txt.BackColor = Color.White
        ' As with the other boxes, leaving this box re-resolves the item key from all three boxes.
        Call ftDisplayGdsName()
    End Sub

    Private Sub DataGrid1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGrid1.Click
        Call ftGridSeltTitle()
    End Sub


    Private Sub DataGrid1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGrid1.DoubleClick
        Call ftGridSeltTitle()
    End Sub

    Private Sub ChtTitleCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtTitleCmd.Click
        Me.ChtTitleFme.Visible = 0
        Me.DataGrid1.Focus()
    End Sub

    Private Sub ftGridSeltTitle()
        Dim rTitle As String


        rTitle = ""
        If foMaxRow > 0 Then
            ' The title is built from the current row: the last two digits of column 0, then
            ' columns 1 and 2 joined by dashes, then column 3 (weekday or total label), then the
            ' formatted columns 4 and 7.
            rTitle = rTitle & GsRight(Val(Me.DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 0).ToString), 2)
            rTitle = rTitle & "-"
            rTitle = rTitle & Val(Me.DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 1).ToString)
            rTitle = rTitle & "-"
            rTitle = rTitle & Val(Me.DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 2).ToString)
            rTitle = rTitle & " "
            rTitle = rTitle & Trim(Me.DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 3).ToString)
            rTitle = rTitle & " "
            rTitle = rTitle & GsCurToString122(GcStrToCurrency(Me.DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 4).ToString), 0)
            rTitle = rTitle & " "
            rTitle = rTitle & GsCurToString122(GcStrToCurrency(Me.DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 7).ToString), 0)
            rTitle = rTitle & " "
        End If

        ' The title frame is shown even with no rows; in that case the button text is empty.
        Me.ChtTitleFme.Visible = 1
        ' The text is trimmed and then cut by GsGetDbLeftHan to 36 to fit the title button.
        Me.ChtTitleCmd.Text = GsGetDbLeftHan(Trim(rTitle), 36)

    End Sub
    Private Sub ftDisplayPsnCode()
        Dim myBindingSource As BindingSource
        Dim myDataAdapter As SqlServerCe.SqlCeDataAdapter
        Dim myDataTable As DataTable
        Dim SelectSQL As String
        Dim stDate, edDate As String

        ' GsDate8 text is read by position below: characters 1–4 as the year, 5–6 as the month and
        ' 7–8 as the day.
        stDate = GsDate8(fiStYear, fiStMon, fiStDay, 0, 0)
        edDate = GsDate8(fiEdYear, fiEdMon, fiEdDay, 0, 0)

        ' The two branches differ only in the day column and the grouping: daily rows group by
        ' year, month and day, while monthly rows set day to 0 and group by year and month.
        If Me.SetMonViewChk.Checked = 0 Then
            ' Besides the GmsDate BETWEEN test, the year, month and day columns are checked as a
            ' tuple: for a start in month 3 on day 5, a row from month 3 day 4 fails all three OR
            ' branches, and day 5 passes the third one.
            SelectSQL = _
                   " Select " & _
                   " GmsYear As 연도, " & _
                   "         GmsMon As 월, " & _
                   "         GmsDay As 일, " & _
                   "         '' As 요일, " & _
                   "         Convert(nVarChar(16),Sum(GmsMiSu),0) As 매입수량, " & _
                   "         '' As 매입단가, " & _
                   "         Convert(nVarChar(16),Sum(GmsMiHab),0) As 매입금액, " & _
                   "         Convert(nVarChar(16),Sum(GmsMcSu),0) As 매출수량, " & _
                   "         '' As 매출단가, " & _
                   "         Convert(nVarChar(16),Sum(GmsMcHab),0) As 매출금액, " & _
                   "         '' As 현재수량, " & _
                   "         '' As 매출원가, " & _
                   "         Convert(nVarChar(16),Sum(GmsMcIik),0) As 매출이익, " & _
                   "         '' As 매익율, " & _
                   "         '' As 이익율, " & _
                   "         '' As 기타 " & _
                   " From    GdsMast Inner Join GdsCode ON GmsGdsKey=GcdKey " & _
                   " Where   GmsGdsKey>0 " & fsSeltSQL & IIf(fcSetGdsKey <> 0, " And GmsGdsKey=" & fcSetGdsKey & "", "") & " " & _
                   "   And   GmsDate BetWeen '" & stDate & "' And '" & edDate & "' " & _
                   "   And   ( ( GmsYear>" & Val(Mid(stDate, 1, 4)) & " ) Or ( GmsYear=" & Val(Mid(stDate, 1, 4)) & " And GmsMon>" & Val(Mid(stDate, 5, 2)) & " ) Or ( GmsYear=" & Val(Mid(stDate, 1, 4)) & " And GmsMon=" & Val(Mid(stDate, 5, 2)) & " And GmsDay>=" & Val(Mid(stDate, 7, 2)) & " ) ) " & _
                   "   And   ( ( GmsYear<" & Val(Mid(edDate, 1, 4)) & " ) Or ( GmsYear=" & Val(Mid(edDate, 1, 4)) & " And GmsMon<" & Val(Mid(edDate, 5, 2)) & " ) Or ( GmsYear=" & Val(Mid(edDate, 1, 4)) & " And GmsMon=" & Val(Mid(edDate, 5, 2)) & " And GmsDay<=" & Val(Mid(edDate, 7, 2)) & " ) ) " & _
                   "   And   GmsDay>0 " & _
                   " Group By GmsYear, GmsMon, GmsDay "
        Else
            SelectSQL = _
                   " Select " & _
                   " GmsYear As 연도, " & _
                   "         GmsMon As 월, " & _
                   "         0 As 일, " & _
                   "         '' As 요일, " & _
                   "         Convert(nVarChar(16),Sum(GmsMiSu),0) As 매입수량, " & _
                   "         '' As 매입단가, " & _
                   "         Convert(nVarChar(16),Sum(GmsMiHab),0) As 매입금액, " & _
                   "         Convert(nVarChar(16),Sum(GmsMcSu),0) As 매출수량, " & _
                   "         '' As 매출단가, " & _
                   "         Convert(nVarChar(16),Sum(GmsMcHab),0) As 매출금액, " & _
                   "         '' As 현재수량, " & _
                   "         '' As 매출원가, " & _
                   "         Convert(nVarChar(16),Sum(GmsMcIik),0) As 매출이익, " & _
                   "         '' As 매익율, " & _
                   "         '' As 이익율, " & _
                   "         '' As 기타 " & _
                   " From    GdsMast Inner Join GdsCode ON GmsGdsKey=GcdKey " & _
                   " Where   GmsGdsKey>0 " & fsSeltSQL & IIf(fcSetGdsKey <> 0, " And GmsGdsKey=" & fcSetGdsKey & "", "") & " " & _
                   "   And   GmsDate BetWeen '" & stDate & "' And '" & edDate & "' " & _
                   "   And   ( ( GmsYear>" & Val(Mid(stDate, 1, 4)) & " ) Or ( GmsYear=" & Val(Mid(stDate, 1, 4)) & " And GmsMon>" & Val(Mid(stDate, 5, 2)) & " ) Or ( GmsYear=" & Val(Mid(stDate, 1, 4)) & " And GmsMon=" & Val(Mid(stDate, 5, 2)) & " And GmsDay>=" & Val(Mid(stDate, 7, 2)) & " ) ) " & _
                   "   And   ( ( GmsYear<" & Val(Mid(edDate, 1, 4)) & " ) Or ( GmsYear=" & Val(Mid(edDate, 1, 4)) & " And GmsMon<" & Val(Mid(edDate, 5, 2)) & " ) Or ( GmsYear=" & Val(Mid(edDate, 1, 4)) & " And GmsMon=" & Val(Mid(edDate, 5, 2)) & " And GmsDay<=" & Val(Mid(edDate, 7, 2)) & " ) ) " & _
                   "   And   GmsDay>0 " & _
                   " Group By GmsYear, GmsMon "
        End If

        ' The appended total row has no GROUP BY, so SQL returns exactly one row even when nothing
        ' matches. Its year, month and day of 0 make it sort first among rows with positive years,
        ' which is why ftDisplayNotDisp treats row 0 as the total.
        SelectSQL = SelectSQL & _
               " Union All " & _
               " Select  0 As 연도, " & _
               "         0 As 월, " & _
               "         0 As 일, " & _
               "         '' As 요일, " & _
               "         Convert(nVarChar(16),Sum(GmsMiSu),0) As 매입수량, " & _
               "         '' As 매입단가, " & _
               "         Convert(nVarChar(16),Sum(GmsMiHab),0) As 매입금액, " & _
               "         Convert(nVarChar(16),Sum(GmsMcSu),0) As 매출수량, " & _
               "         '' As 매출단가, " & _
               "         Convert(nVarChar(16),Sum(GmsMcHab),0) As 매출금액, " & _
               "         '' As 현재수량, " & _
               "         '' As 매출원가, " & _
               "         Convert(nVarChar(16),Sum(GmsMcIik),0) As 매출이익, " & _
               "         '' As 매익율, " & _
               "         '' As 이익율, " & _
               "         '' As 기타 " & _
               " From    GdsMast Inner Join GdsCode ON GmsGdsKey=GcdKey " & _
               " Where   GmsGdsKey>0 " & fsSeltSQL & IIf(fcSetGdsKey <> 0, " And GmsGdsKey=" & fcSetGdsKey & "", "") & " " & _
               "   And   GmsDate BetWeen '" & stDate & "' And '" & edDate & "' " & _
               "   And   ( ( GmsYear>" & Val(Mid(stDate, 1, 4)) & " ) Or ( GmsYear=" & Val(Mid(stDate, 1, 4)) & " And GmsMon>" & Val(Mid(stDate, 5, 2)) & " ) Or ( GmsYear=" & Val(Mid(stDate, 1, 4)) & " And GmsMon=" & Val(Mid(stDate, 5, 2)) & " And GmsDay>=" & Val(Mid(stDate, 7, 2)) & " ) ) " & _
               "   And   ( ( GmsYear<" & Val(Mid(edDate, 1, 4)) & " ) Or ( GmsYear=" & Val(Mid(edDate, 1, 4)) & " And GmsMon<" & Val(Mid(edDate, 5, 2)) & " ) Or ( GmsYear=" & Val(Mid(edDate, 1, 4)) & " And GmsMon=" & Val(Mid(edDate, 5, 2)) & " And GmsDay<=" & Val(Mid(edDate, 7, 2)) & " ) ) " & _
               "   And   GmsDay>0 "

        ' The ordering uses the output aliases, so the day column set to 0 in monthly view still
        ' sorts correctly.
        SelectSQL = SelectSQL & _
               " Order By 연도, 월, 일 "

        Me.DataGrid1.Visible = 0

        ' Sums are returned as nVarChar text and the empty '' columns are placeholders, so every
        ' grid cell is text that ftDisplayNotDisp parses with Val and fills in.
        myDataAdapter = New SqlServerCe.SqlCeDataAdapter(SelectSQL, GAdoCon)
        ' The table name must equal the MappingName set in ftInitColsRtn; otherwise the grid
        ' ignores the column styles.
        myDataTable = New DataTable("WelderixDataTable")
        myBindingSource = New BindingSource()
        Try
            myDataAdapter.Fill(myDataTable)
            myBindingSource.DataSource = myDataTable
            Me.DataGrid1.DataSource = myBindingSource
            foMaxRow = myBindingSource.Count

        Catch ex As Exception
            ' After a failed query the row count is 0, so the formatting step and grid navigation
            ' are both skipped.
            foMaxRow = 0
            MsgBox("[" & GsCstr(Err.Number, 0) & "] " & Err.Description)
        Finally
            myDataAdapter.SelectCommand.Dispose()
            myDataAdapter.Dispose()
        End Try

        ' Set to 16 even after a failed query, which lets InitColsCmd build the column styles.
        foMaxCol = 16

        ' Column styles and row formatting are applied only when rows came back; the grid is
        ' hidden during the load and shown again afterwards.
        If foMaxRow > 0 Then
            Call ftInitColsRtn(1)
            Call ftDisplayNotDisp()
        End If
        Me.DataGrid1.Visible = 1
        ' Selects the first row, which is the total row, when any rows exist.
        Call ftGotoDataGrid(0)
    End Sub
    Private Sub ftDisplayNotDisp()
        Dim iYear As String
        Dim iMon As String
        Dim iDay As String
        Dim iYoil As String

        Dim iMiSu As String
        Dim iMiDan As String
        Dim iMiHab As String
        Dim iMcSu As String
        Dim iMcDan As String
        Dim iMcHab As String
        '//----------------------------------------------------------------------------------------------------
        '//----------------------------------------------------------------------------------------------------
        Dim iNajum As String
        '//----------------------------------------------------------------------------------------------------
        Dim iMcWon As String
        Dim iWonGa As String
        Dim iPiik1 As String
        Dim iPiik2 As String
        Dim iGita As String
        Dim iLoop As Long


        ' Panel titles: previous quantity, purchase quantity, sales quantity, current quantity,
        ' cost of sales, sales profit and profit rate.
        Me.ChtTotTitle1Lbl.Text = "이전수량"
        Me.ChtTotTitle2Lbl.Text = "매입수량"
        Me.ChtTotTitle3Lbl.Text = "매출수량"
        Me.ChtTotTitle4Lbl.Text = "현재수량"
        Me.ChtTotTitle5Lbl.Text = "매출원가"
        Me.ChtTotTitle6Lbl.Text = "매출이익"
        Me.ChtTotTitle7Lbl.Text = "이익율"
        ' The first value shown is the opening balance, captured before the loop below changes
        ' fcCarry.
        Me.ChtTotGum1Lbl.Text = GsCurToString122(fcCarry, 0)
        Me.ChtTotGum2Lbl.Text = ""
        Me.ChtTotGum3Lbl.Text = ""
        Me.ChtTotGum4Lbl.Text = ""
        Me.ChtTotGum5Lbl.Text = ""
        Me.ChtTotGum6Lbl.Text = ""
        Me.ChtTotGum7Lbl.Text = ""

        ' Each row's text cells are parsed with Val and written back formatted; cells 5, 8, 11, 13
        ' and 14 start as empty placeholders and are computed here from their neighbors.
        For iLoop = 0 To foMaxRow - 1
            '//----------------------------------------------------------------------------------------------------
            iYear = Trim(Me.DataGrid1.Item(iLoop, 0).ToString)
            iMon = Trim(Me.DataGrid1.Item(iLoop, 1).ToString)
            iDay = Trim(Me.DataGrid1.Item(iLoop, 2).ToString)
            iYoil = Trim(Me.DataGrid1.Item(iLoop, 3).ToString)
            ' Column 3 takes the weekday from GsYoil for the row's year, month and day; for total
            ' rows this is overwritten further down.
            Me.DataGrid1.Item(iLoop, 3) = GsYoil(CInt(Val(iYear)), CInt(Val(iMon)), CInt(Val(iDay)))
            iMiSu = Trim(Me.DataGrid1.Item(iLoop, 4).ToString)
            Me.DataGrid1.Item(iLoop, 4) = GsCurToString122(Val(iMiSu), 0)
            iMcSu = Trim(Me.DataGrid1.Item(iLoop, 6).ToString)
            Me.DataGrid1.Item(iLoop, 6) = GsCurToString140(Val(iMcSu), 0)
            ' Column 5 is derived from column 6 over column 4 through GcDiv with 2 decimals; the
            ' variable names do not follow the column headers.
            iMiDan = Trim(GcDiv(Val(iMcSu), Val(iMiSu), 2))
            Me.DataGrid1.Item(iLoop, 5) = GsCurToString122(Val(iMiDan), 0)
            '//----------------------------------------------------------------------------------------------------
            iMiHab = Trim(Me.DataGrid1.Item(iLoop, 7).ToString)
            Me.DataGrid1.Item(iLoop, 7) = GsCurToString122(Val(iMiHab), 0)
            iMcHab = Trim(Me.DataGrid1.Item(iLoop, 9).ToString)
            Me.DataGrid1.Item(iLoop, 9) = GsCurToString140(Val(iMcHab), 0)
            ' Column 8 is derived in the same way, from column 9 over column 7.
            iMcDan = Trim(GcDiv(Val(iMcHab), Val(iMiHab), 2))
            Me.DataGrid1.Item(iLoop, 8) = GsCurToString122(Val(iMcDan), 0)
            '//----------------------------------------------------------------------------------------------------
            iNajum = Trim(Me.DataGrid1.Item(iLoop, 10).ToString)
            Me.DataGrid1.Item(iLoop, 10) = GsCurToString122(Val(iNajum), 0)
            iMcWon = Trim(Me.DataGrid1.Item(iLoop, 12).ToString)
            Me.DataGrid1.Item(iLoop, 12) = GsCurToString140(Val(iMcWon), 0)
            ' Column 11 is column 9 minus column 12; for example, 1,000 in column 9 and 300 in
            ' column 12 give 700.
            iWonGa = Val(iMcHab) - Val(iMcWon)
            Me.DataGrid1.Item(iLoop, 11) = GsCurToString140(Val(iWonGa), 0)
            ' Columns 13 and 14 both come from column 12 and column 9, through GcPiik1 and
            ' GcPiik2.
            iPiik1 = GcPiik1(Val(iMcWon), Val(iMcHab))
            Me.DataGrid1.Item(iLoop, 13) = GsCurToString122(Val(iPiik1), 0)
            iPiik2 = GcPiik2(Val(iMcWon), Val(iMcHab))
            Me.DataGrid1.Item(iLoop, 14) = GsCurToString122(Val(iPiik2), 0)
            iGita = Trim(Me.DataGrid1.Item(iLoop, 15).ToString)
            ' All-zero date parts mark the grand total row; a zero day alone marks a month row,
            ' which covers every row in monthly view.
            If Val(iYear) = 0 And Val(iMon) = 0 And Val(iDay) = 0 Then
                Me.DataGrid1.Item(iLoop, 3) = "合計"
            Else
                If Val(iDay) = 0 Then
                    Me.DataGrid1.Item(iLoop, 3) = "月計"
                End If
            End If
            ' Row 0, the total row, fills the totals panel and shows the opening balance in column
            ' 10 without changing fcCarry.
            If iLoop = 0 Then
                Me.DataGrid1.Item(iLoop, 10) = GsCurToString122(fcCarry, 0)
                Me.ChtTotGum2Lbl.Text = GsCurToString122(Val(iMiSu), 0) & " " & GsCurToString140(Val(iMcSu), 0)
                Me.ChtTotGum3Lbl.Text = GsCurToString122(Val(iMiHab), 0) & " " & GsCurToString140(Val(iMcHab), 0)
                Me.ChtTotGum5Lbl.Text = GsCurToString140(Val(iWonGa), 0)
                Me.ChtTotGum6Lbl.Text = GsCurToString140(Val(iMcWon), 0)
                Me.ChtTotGum7Lbl.Text = GsCurToString122(Val(iPiik1), 0) & " " & GsCurToString122(Val(iPiik2), 0)
            ElseIf Val(iDay) <> 0 Or Me.SetMonViewChk.Checked Then
                ' Because fcCarry is changed in place, this routine must run only once per
                ' ChtEnterCmd; a second run would count the rows twice.
                fcCarry = fcCarry + Val(iMiSu) - Val(iMiHab)
                Me.DataGrid1.Item(iLoop, 10) = GsCurToString140(fcCarry, 0)
                Me.ChtTotGum4Lbl.Text = GsCurToString140(fcCarry, 0)
            Else
                ' In daily view, zero-day rows other than the total row show no balance.
                Me.DataGrid1.Item(iLoop, 10) = ""
            End If
            '//----------------------------------------------------------------------------------------------------
        Next
    End Sub

    Private Sub ftGotoDataGrid(ByVal oRow As Long)
        If foMaxRow <> 0 Then
            ' A requested row past the end is clamped to the last row; with no rows nothing is
            ' selected.
            If oRow > foMaxRow - 1 Then
                oRow = foMaxRow - 1
            End If

            Me.DataGrid1.CurrentCell = New DataGridCell(oRow, 0)
            Me.DataGrid1.Select(oRow)
        End If

    End Sub
    Private Sub InitColsCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InitColsCmd.Click
        ' Before the first query, foMaxCol is 0, so this button only tries to reselect the first
        ' row.
        If foMaxCol > 0 Then
            Call ftInitColsRtn(0)
        End If
        Call ftGotoDataGrid(0)
    End Sub

    Private Sub ftInitColsRtn(ByVal iSel As Integer)
        Dim rResult As Integer
        Dim rSplit As String
        Dim divText As String
        Dim divWidth As Integer
        Dim tsGrid As New DataGridTableStyle()
        Dim tbGrid As DataGridTextBoxColumn
        Dim loop1 As Integer

        ' This MappingName must match the DataTable name created in ftDisplayPsnCode for the
        ' styles to apply.
        tsGrid.MappingName = "WelderixDataTable"

        '//Grid 열너비 지정
        rSplit = "연도[30], 월[20], 일[20], 요일[30], 매입수량[], 매입단가[], 매입금액[70], 매출수량[], 매출단가[], 매출금액[70], 현재수량[], 매출원가[70], 매출이익[70], 매익율[], 이익율[], 기타[] "
        ' GiGetTxtData splits the list on commas, and the loop reads the pieces from GsString(1)
        ' to GsString(foMaxCol).
        rResult = GiGetTxtData(rSplit, ",")

        tsGrid.GridColumnStyles.Clear()
        For loop1 = 1 To foMaxCol
            tbGrid = New DataGridTextBoxColumn
            ' The column name is the text before "[", and the width is parsed from the text after
            ' it; for example, "연도[30]" gives name 연도 and width 30.
            divText = GsLeft(GsString(loop1), InStr(GsString(loop1), "[") - 1)
            divWidth = GiStrToInteger3(Mid(GsString(loop1), InStr(GsString(loop1), "[") + 1))
            ' Empty brackets such as "매입수량[]" parse as 0 and fall back to a width of 50.
            If divWidth = 0 Then
                divWidth = 50
            End If

            tbGrid.MappingName = divText
            tbGrid.HeaderText = divText
            tbGrid.Width = divWidth
            tbGrid.NullText = ""

            ' A selector of 0 (the InitColsCmd path) overrides every width to 30; a selector of 1
            ' keeps the listed widths.
            If iSel = 0 Then
                tbGrid.Width = 30
            End If

            tsGrid.GridColumnStyles.Add(tbGrid)
        Next loop1

        ' Old table styles are cleared first, so repeated calls replace the style instead of
        ' adding another one for the same table.
        Me.DataGrid1.TableStyles.Clear()
        Me.DataGrid1.TableStyles.Add(tsGrid)
        Me.DataGrid1.Focus()

    End Sub
    Private Sub ftReadSettingRtn()
        Dim iFlag As Integer
        '//----------------------------------------------------------------------------------------------------
        iFlag = GiGetEnvironment(GsUserID, "GdsIlboOrder", 1)

        ' The stored value is read per user under "GdsIlboOrder"; 1 selects the second option and
        ' any other value the first.
        If iFlag = 1 Then
            Me.ChtOdr2Opt.Checked = 1
        Else
            Me.ChtOdr1Opt.Checked = 1
        End If
    End Sub
    Private Sub ftWriteSettingRtn()
        Dim iFlag As Integer
        '//----------------------------------------------------------------------------------------------------
        iFlag = 0
        ' Mirrors ftReadSettingRtn: the second option is saved as 1 and the first as 0, so the
        ' choice comes back on the next load.
        If Me.ChtOdr2Opt.Checked Then
            iFlag = 1
        End If

        Call GiUpdateEnvironment(GsUserID, "GdsIlboOrder", iFlag, 1)

    End Sub

End Class
