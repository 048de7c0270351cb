' Shows, for one goods item, a day-by-day grid of summed purchase and sales quantities over a date
' range, with a running stock balance and a totals panel. The item code is typed in three boxes,
' picked from a help dialog or entered on an on-screen keyboard; ftDisplayGdsName turns it into a
' key plus name, box size and unit price. ftDisplayGdsDjgo then reads the two date pickers, loads
' the stock before the start date into fcCarry and calls ftDisplayGdsCode, which queries GdsMast
' and hands the rows to ftDisplayNotDisp for weekdays, formatting and the running balance.
' fcSetGdsKey gates the query, and foMaxRow gates every grid action.
Imports System.Data.SqlServerCe
Public Class GdsDjgoFrm
    ''' <summary>
    ''' Set to 0 when a code box gets focus and to 1 after its first key, so only the first
    ''' keystroke can clear the box.
    ''' </summary>
    Dim fiSw As Integer
    Dim fsSeltSQL As String
    ''' <summary>
    ''' Row count of the last query, 0 after an empty or failed query, and every grid navigation
    ''' handler exits on 0; foMaxCol is the number of columns styled by ftInitColsRtn.
    ''' </summary>
    Dim foMaxRow As Int64, foMaxCol As Int64
    ''' <summary>
    ''' Date parts of the start and end pickers, filled by ftDisplayGdsDjgo and read by
    ''' ftDisplayGdsCode.
    ''' </summary>
    Dim fiStYear As Integer, fiStMon As Integer, fiStDay As Integer
    Dim fiEdYear As Integer, fiEdMon As Integer, fiEdDay As Integer
    ''' <summary>
    ''' Starts as the stock before the range and ftDisplayNotDisp adds each day's movement to it, so
    ''' after the loop it holds the closing balance.
    ''' </summary>
    Dim fcCarry As Decimal
    ''' <summary>
    ''' A key of 0 means no valid item, and ftDisplayGdsDjgo then does nothing.
    ''' </summary>
    Dim fcSetGdsKey As Decimal, fcSetGdsNos As Decimal
    ''' <summary>
    ''' Box size and unit price copied from the lookup in ftDisplayGdsName and used only for the
    ''' totals panel.
    ''' </summary>
    Dim fcGdsBoxSu As Decimal, fcGdsDanga As Decimal
    Private Sub GdsDjgoFrm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call GtMouseWait(0)
        ChtTitleFme.Left = 0 : ChtTitleFme.Top = 2

        ' The flag stays 1 while the form is open and is cleared in the Closed handler.
        GiRunGdsDjgo = 1
        Call ftReadSettingRtn()

        fsSeltSQL = ""
        foMaxRow = 0 : foMaxCol = 0

        ' With no item number passed in, the range defaults to the first of the current month
        ' through today and nothing is queried; otherwise the passed number and dates are shown
        ' and the query runs at once.
        If GcGdsDjgoNos = 0 Then
            fcSetGdsKey = 0 : fcSetGdsNos = 0
            fcGdsBoxSu = 0 : fcGdsDanga = 0
            DateTimePicker1.Value = CDate("#" & GiYear & "/" & GiMon & "/" & 1 & "#")
            DateTimePicker2.Value = CDate("#" & GiYear & "/" & GiMon & "/" & GiDay & "#")
        Else
            ' The ten characters returned by GsNos10 are cut into three parts of 3, 3 and 4
            ' characters, the same split the three code boxes use.
            Dim Data As String = GsNos10(GcGdsDjgoNos, 0)
            ChtGdsNo0Txt.Text = GsMid(Data, 1, 3)
            ChtGdsNo1Txt.Text = GsMid(Data, 4, 3)
            ChtGdsNo2Txt.Text = GsMid(Data, 7, 4)
            Call ftDisplayGdsName()

            ' The stored start and end dates are read as eight-character year, month, day strings.
            DateTimePicker1.Value = CDate("#" & Mid(GsGdsDjgoStDate, 1, 4) & "/" & Mid(GsGdsDjgoStDate, 5, 2) _
                & "/" & Mid(GsGdsDjgoStDate, 7, 2) & "#")
            DateTimePicker2.Value = CDate("#" & Mid(GsGdsDjgoEdDate, 1, 4) & "/" & Mid(GsGdsDjgoEdDate, 5, 2) _
                & "/" & Mid(GsGdsDjgoEdDate, 7, 2) & "#")

            Call ftDisplayGdsDjgo()
        End If
    End Sub
    Private Sub GdsDjgoFrm_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        ' The sort option is saved before the running flag is cleared.
        Call ftWriteSettingRtn()

        GiRunGdsDjgo = 0
    End Sub
    Private Sub ChtEnterCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtEnterCmd.Click
        Call ftDisplayGdsDjgo()
    End Sub
    Private Sub ftDisplayGdsDjgo()
        Dim sDate As String

        If fcSetGdsKey = 0 Then Exit Sub

        sDate = Format(DateTimePicker1.Value, "yyyy-MM-dd")
        ' The date is formatted as yyyy-MM-dd and cut by position: the month is at 6, the day at 9.
        fiStYear = Val(GsMid(sDate, 1, 4)) : fiStMon = Val(GsMid(sDate, 6, 2)) : fiStDay = Val(GsMid(sDate, 9, 2))

        sDate = Format(DateTimePicker2.Value, "yyyy-MM-dd")
        fiEdYear = Val(GsMid(sDate, 1, 4)) : fiEdMon = Val(GsMid(sDate, 6, 2)) : fiEdDay = Val(GsMid(sDate, 9, 2))

        ' The settings panel is hidden and the Enter button disabled while the query runs, and
        ' GtDoEvents lets the form repaint before the wait.
        ChtSetsFme.Visible = False
        ChtEnterCmd.Enabled = False
        Call GtMouseWait(1) : Call GtDoEvents()

        ' The start day minus one is passed, so the opening balance refers to the day before the
        ' range and the start day's own movements are counted only once, by the grid rows.
        fcCarry = GcGetGdsJego(fcSetGdsKey, GsDate8(fiStYear, fiStMon, fiStDay - 1, 0, 0))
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
    Private Sub ChtSeltCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtSeltCmd.Click
    End Sub
    Private Sub ChtSetsCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtSetsCmd.Click
    End Sub
    Private Sub ChtPrintCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtPrintCmd.Click
    End Sub
    Private Sub ChtExitCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtExitCmd.Click
        Close()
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
    ''' <summary>
    ''' All six navigation handlers share one pattern: exit when the grid is empty, unselect the
    ''' current row, move and clamp into 0 to foMaxRow - 1, select column 0 of the new row, then
    ''' refresh the title bar.
    ''' </summary>
    Private Sub GotoHomeCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoHomeCmd.Click
        Dim ioRow As Int64

        If foMaxRow = 0 Then Exit Sub

        ' The old row is unselected first so only one row stays highlighted.
        ioRow = DataGrid1.CurrentCell.RowNumber()
        DataGrid1.UnSelect(ioRow)

        ioRow = 0
        DataGrid1.CurrentCell() = New DataGridCell(ioRow, 0)
        DataGrid1.Select(ioRow)

        Call ftGridSeltTitle()
    End Sub
    Private Sub GotoPgUpCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoPgUpCmd.Click
        Dim ioRow As Int64

        If foMaxRow = 0 Then Exit Sub

        ioRow = DataGrid1.CurrentCell.RowNumber()
        DataGrid1.UnSelect(ioRow)

        ' For example, from row 4 a page up gives -6, which is clamped to row 0.
        ioRow = ioRow - 10
        If ioRow < 0 Then ioRow = 0
        DataGrid1.CurrentCell() = New DataGridCell(ioRow, 0)
        DataGrid1.Select(ioRow)

        Call ftGridSeltTitle()
    End Sub
    Private Sub GotoUpCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoUpCmd.Click
        Dim ioRow As Int64

        If foMaxRow = 0 Then Exit Sub

        ioRow = DataGrid1.CurrentCell.RowNumber()
        DataGrid1.UnSelect(ioRow)

        ioRow = ioRow - 1
        If ioRow < 0 Then ioRow = 0
        DataGrid1.CurrentCell() = New DataGridCell(ioRow, 0)
        DataGrid1.Select(ioRow)

        Call ftGridSeltTitle()
    End Sub
    Private Sub GotoDownCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoDownCmd.Click
        Dim ioRow As Int64

        If foMaxRow = 0 Then Exit Sub

        ioRow = DataGrid1.CurrentCell.RowNumber()
        DataGrid1.UnSelect(ioRow)

        ioRow = ioRow + 1
        If ioRow > foMaxRow - 1 Then ioRow = foMaxRow - 1
        DataGrid1.CurrentCell() = New DataGridCell(ioRow, 0)
        DataGrid1.Select(ioRow)

        Call ftGridSeltTitle()
    End Sub
    Private Sub GotoPgDnCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoPgDnCmd.Click
        Dim ioRow As Int64

        If foMaxRow = 0 Then Exit Sub

        ioRow = DataGrid1.CurrentCell.RowNumber()
        DataGrid1.UnSelect(ioRow)
        ' For example, with 12 rows and the cursor on row 5, a page down gives 15, which is
        ' clamped to row 11.
        ioRow = ioRow + 10
        If ioRow > foMaxRow - 1 Then ioRow = foMaxRow - 1
        DataGrid1.CurrentCell() = New DataGridCell(ioRow, 0)
        DataGrid1.Select(ioRow)

        Call ftGridSeltTitle()
    End Sub
    Private Sub GotoEndCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoEndCmd.Click
        Dim ioRow As Int64

        If foMaxRow = 0 Then Exit Sub

        ioRow = DataGrid1.CurrentCell.RowNumber()
        DataGrid1.UnSelect(ioRow)

        ioRow = foMaxRow - 1
        DataGrid1.CurrentCell() = New DataGridCell(ioRow, 0)
        DataGrid1.Select(ioRow)

        Call ftGridSeltTitle()
    End Sub
    Private Sub ChtGdsHelpCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtGdsHelpCmd.Click
        Call ftGdsHelpRtn()
    End Sub
    ''' <summary>
    ''' Builds the combined item number from the three boxes; if any part is zero nothing happens,
    ''' otherwise the number is handed to the goods code form through GcGdsCodeNos.
    ''' </summary>
    Private Sub ChtGdsViewCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtGdsViewCmd.Click
        Dim iNo0 As Integer, iNo1 As Integer, iNo2 As Integer, GsNos As Decimal

        iNo0 = GiStrToInteger3(ChtGdsNo0Txt.Text)
        iNo1 = GiStrToInteger3(ChtGdsNo1Txt.Text)
        iNo2 = GiStrToInteger4(ChtGdsNo2Txt.Text)
        GsNos = Val(GsNos3t(iNo0, iNo1, iNo2, 0))
        If iNo0 = 0 Or iNo1 = 0 Or iNo2 = 0 Then GsNos = 0
        If GsNos = 0 Then Exit Sub

        GcGdsCodeNos = GsNos
        Call mdiMain.GtRunGdsCode(0)
    End Sub
    ''' <summary>
    ''' The help globals are reset before the dialog opens, and GiRunGdsHelp keeps a second help
    ''' dialog from opening; when one is already open the flag is forced to 0, so the code boxes
    ''' stay unchanged.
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

        ' A flag of 1 after the dialog means the selected code parts in GiGdsHelpNo0 to
        ' GiGdsHelpNo2 are copied into the boxes and resolved.
        If GiGdsHelpFlg = 1 Then
            ChtGdsNo0Txt.Text = GiGdsHelpNo0
            ChtGdsNo1Txt.Text = GiGdsHelpNo1
            ChtGdsNo2Txt.Text = GiGdsHelpNo2
            Call ftDisplayGdsName()
            ChtGdsNo0Txt.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Called from every LostFocus, so leaving any box re-resolves the whole code. The three boxes
    ''' are parsed, written back in normalised form and combined into one number, then looked up. A
    ''' found key brings name, standard, box size and price from the lookup globals; otherwise every
    ''' field is cleared, so the key of 0 later blocks the query.
    ''' </summary>
    Private Sub ftDisplayGdsName()
        Dim iNo0 As Integer, iNo1 As Integer, iNo2 As Integer

        iNo0 = GiStrToInteger3(ChtGdsNo0Txt.Text)
        iNo1 = GiStrToInteger3(ChtGdsNo1Txt.Text)
        iNo2 = GiStrToInteger4(ChtGdsNo2Txt.Text)
        fcSetGdsNos = Val(GsNos3t(iNo0, iNo1, iNo2, 0))

        ChtGdsNo0Txt.Text = GsCstr(iNo0, 1) : ChtGdsNo1Txt.Text = GsCstr(iNo1, 1) : ChtGdsNo2Txt.Text = GsCstr(iNo2, 1)
        fcSetGdsKey = GcGSnoToGSkey(fcSetGdsNos)
        If fcSetGdsKey <> 0 Then
            ChtGdsNameTxt.Text = GsCdeName
            ChtGdsKygTxt.Text = GsCdeKyg
            fcGdsBoxSu = GcCdeBoxSu
            fcGdsDanga = GcCdeDanga
        Else
            fcSetGdsNos = 0 : fcSetGdsKey = 0
            ChtGdsNameTxt.Text = ""
            ChtGdsKygTxt.Text = ""
            fcGdsBoxSu = 0 : fcGdsDanga = 0
        End If
    End Sub

    ''' <summary>
    ''' The keyboard form starts from the box's current text, and GiRunKeyBoard keeps a second
    ''' keyboard from opening. After the form is confirmed, GtGetStringToNum334 tries to split the
    ''' text as a full code: a nonzero first part fills all three boxes and moves to Close;
    ''' otherwise only this box takes the number and focus goes to the next box.
    ''' </summary>
    Private Sub ChtGdsNo0Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtGdsNo0Cmd.Click
        GsKeyBoardStr = Trim(ChtGdsNo0Txt.Text)
        If GiRunKeyBoard = 0 Then
            GiRunKeyBoard = 1 : KeyBoardFrm.ShowDialog()
        Else
            GiKeyBoardFlg = 0
        End If
        If GiKeyBoardFlg = 1 Then
            Call GtGetStringToNum334(GsKeyBoardStr, 0)
            If GiGetGdsNo0 <> 0 Then
                ChtGdsNo0Txt.Text = GsCstr(GiGetGdsNo0, 1) : ChtGdsNo1Txt.Text = GsCstr(GiGetGdsNo1, 1) : ChtGdsNo2Txt.Text = GsCstr(GiGetGdsNo2, 1)
                Call ftDisplayGdsName()
                ChtCloseCmd.Focus()
            Else
                ChtGdsNo0Txt.Text = GsCstr(GiStrToInteger3(GsKeyBoardStr), 1)
                Call ftDisplayGdsName()
                ChtGdsNo1Txt.Focus()
            End If
        Else
            ChtGdsNo0Txt.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Highlights the box and re-arms the first-key rule, so the next digit typed replaces the old
    ''' content.
    ''' </summary>
    Private Sub ChtGdsNo0Txt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtGdsNo0Txt.GotFocus
        fiSw = 0
        ChtGdsNo0Txt.BackColor = Color.Yellow
    End Sub
    Private Sub ChtGdsNo0Txt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChtGdsNo0Txt.KeyDown
        If fiSw = 0 Then
            ' Only a digit, keypad digit, period, plus or minus clears the box; any other first
            ' key, such as an arrow, leaves the text but still sets fiSw to 1.
            If (e.KeyCode >= Keys.D0 And e.KeyCode <= Keys.D9) Or (e.KeyCode >= Keys.NumPad0 And e.KeyCode <= Keys.NumPad9) Or (e.KeyCode = Keys.OemPeriod) Or (e.KeyCode = Keys.Decimal) Or (e.KeyCode = Keys.Oemplus) Or (e.KeyCode = Keys.Add) Or (e.KeyCode = Keys.OemMinus) Or (e.KeyCode = Keys.Subtract) Then
                ChtGdsNo0Txt.Text = ""
            End If
            fiSw = 1
        End If

        ' Escape and Down go to the Close button, Enter goes to the next code box, Up goes to the
        ' previous one, and F1 opens the item help.
        If e.KeyCode = Keys.Escape Then
            ChtCloseCmd.Focus()
        End If
        If e.KeyCode = Keys.Up Then ChtGdsNo0Txt.Focus()
        If e.KeyCode = Keys.Enter Then ChtGdsNo1Txt.Focus()
        If e.KeyCode = Keys.Down Then ChtCloseCmd.Focus()
        If e.KeyCode = Keys.F1 Then
            Call ftGdsHelpRtn()
        End If
    End Sub
    Private Sub ChtGdsNo0Txt_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtGdsNo0Txt.LostFocus
        ChtGdsNo0Txt.BackColor = Color.White
        Call ftDisplayGdsName()
    End Sub
    ''' <summary>
    ''' Same flow as the first part's keyboard handler, except that a partial entry fills this box
    ''' and moves focus to the third box.
    ''' </summary>
    Private Sub ChtGdsNo1Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtGdsNo1Cmd.Click
        GsKeyBoardStr = Trim(ChtGdsNo1Txt.Text)
        If GiRunKeyBoard = 0 Then
            GiRunKeyBoard = 1 : KeyBoardFrm.ShowDialog()
        Else
            GiKeyBoardFlg = 0
        End If
        If GiKeyBoardFlg = 1 Then
            Call GtGetStringToNum334(GsKeyBoardStr, 0)
            If GiGetGdsNo0 <> 0 Then
                ChtGdsNo0Txt.Text = GsCstr(GiGetGdsNo0, 1) : ChtGdsNo1Txt.Text = GsCstr(GiGetGdsNo1, 1) : ChtGdsNo2Txt.Text = GsCstr(GiGetGdsNo2, 1)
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
        ChtGdsNo1Txt.BackColor = Color.Yellow
    End Sub
    Private Sub ChtGdsNo1Txt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChtGdsNo1Txt.KeyDown
        If fiSw = 0 Then
            If (e.KeyCode >= Keys.D0 And e.KeyCode <= Keys.D9) Or (e.KeyCode >= Keys.NumPad0 And e.KeyCode <= Keys.NumPad9) Or (e.KeyCode = Keys.OemPeriod) Or (e.KeyCode = Keys.Decimal) Or (e.KeyCode = Keys.Oemplus) Or (e.KeyCode = Keys.Add) Or (e.KeyCode = Keys.OemMinus) Or (e.KeyCode = Keys.Subtract) Then
                ChtGdsNo1Txt.Text = ""
            End If
            fiSw = 1
        End If

        If e.KeyCode = Keys.Escape Then
            ChtCloseCmd.Focus()
        End If
        If e.KeyCode = Keys.Up Then ChtGdsNo0Txt.Focus()
        If e.KeyCode = Keys.Enter Then ChtGdsNo2Txt.Focus()
        If e.KeyCode = Keys.Down Then ChtCloseCmd.Focus()
        If e.KeyCode = Keys.F1 Then
            Call ftGdsHelpRtn()
        End If
    End Sub
    Private Sub ChtGdsNo1Txt_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtGdsNo1Txt.LostFocus
        ChtGdsNo1Txt.BackColor = Color.White
        Call ftDisplayGdsName()
    End Sub
    ''' <summary>
    ''' For the last part both branches end on the Close button, and the typed text is read with the
    ''' four-digit parser.
    ''' </summary>
    Private Sub ChtGdsNo2Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtGdsNo2Cmd.Click
        GsKeyBoardStr = Trim(ChtGdsNo2Txt.Text)
        If GiRunKeyBoard = 0 Then
            GiRunKeyBoard = 1 : KeyBoardFrm.ShowDialog()
        Else
            GiKeyBoardFlg = 0
        End If
        If GiKeyBoardFlg = 1 Then
            Call GtGetStringToNum334(GsKeyBoardStr, 0)
            If GiGetGdsNo0 <> 0 Then
                ChtGdsNo0Txt.Text = GsCstr(GiGetGdsNo0, 1) : ChtGdsNo1Txt.Text = GsCstr(GiGetGdsNo1, 1) : ChtGdsNo2Txt.Text = GsCstr(GiGetGdsNo2, 1)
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
        ChtGdsNo2Txt.BackColor = Color.Yellow
    End Sub
    Private Sub ChtGdsNo2Txt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChtGdsNo2Txt.KeyDown
        If fiSw = 0 Then
            If (e.KeyCode >= Keys.D0 And e.KeyCode <= Keys.D9) Or (e.KeyCode >= Keys.NumPad0 And e.KeyCode <= Keys.NumPad9) Or (e.KeyCode = Keys.OemPeriod) Or (e.KeyCode = Keys.Decimal) Or (e.KeyCode = Keys.Oemplus) Or (e.KeyCode = Keys.Add) Or (e.KeyCode = Keys.OemMinus) Or (e.KeyCode = Keys.Subtract) Then
                ChtGdsNo2Txt.Text = ""
            End If
            fiSw = 1
        End If

        If e.KeyCode = Keys.Escape Then
            ChtCloseCmd.Focus()
        End If
        ' Up goes back to the second box, and Enter moves to Close because this is the last part.
        If e.KeyCode = Keys.Up Then ChtGdsNo1Txt.Focus()
        If e.KeyCode = Keys.Enter Then ChtCloseCmd.Focus()
        If e.KeyCode = Keys.Down Then ChtCloseCmd.Focus()
        If e.KeyCode = Keys.F1 Then
            Call ftGdsHelpRtn()
        End If
    End Sub
    Private Sub ChtGdsNo2Txt_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtGdsNo2Txt.LostFocus
        ChtGdsNo2Txt.BackColor = Color.White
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
    ''' Builds a one-line summary of the current row: the last two digits of the year, month and day
    ''' joined by dashes, the weekday, then the purchase and sales quantities. Val drops any padding
    ''' from the grid text. The result is cut to 36 by GsGetDbLeftHan, and the bar is shown even
    ''' with an empty grid.
    ''' </summary>
    Private Sub ftGridSeltTitle()
        Dim sTitle As String

        sTitle = ""
        If foMaxRow > 0 Then
            sTitle = sTitle & GsRight(Val(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber(), 0).ToString()), 2)
            sTitle = sTitle & "-" & Val(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber(), 1).ToString())
            sTitle = sTitle & "-" & Val(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber(), 2).ToString())
            sTitle = sTitle & " " & Trim(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber(), 3).ToString())
            sTitle = sTitle & " " & GsCurToString122(GcStrToCurrency(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber(), 4).ToString()), 0)
            sTitle = sTitle & " " & GsCurToString122(GcStrToCurrency(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber(), 5).ToString()), 0)
            sTitle = sTitle & " "
        End If
        ChtTitleFme.Visible = True : ChtTitleCmd.Text = GsGetDbLeftHan(Trim(sTitle), 36)
    End Sub
    Private Sub ftDisplayGdsCode()
        Dim SqlCmd As String, ErrMsg As Exception
        Dim MyDbAdapter As SqlCeDataAdapter, MyDbTable As DataTable
        Dim MyBindingSource As BindingSource
        Dim StDate As String, EdDate As String

        ' Both bounds are eight-character year, month, day strings, which the Mid calls below cut
        ' at 1, 5 and 7.
        StDate = GsDate8(fiStYear, fiStMon, fiStDay, 0, 0)
        EdDate = GsDate8(fiEdYear, fiEdMon, fiEdDay, 0, 0)
        ' Purchase and sales quantities are summed per day and returned as text, so
        ' ftDisplayNotDisp can write formatted strings back into the columns; the weekday, current
        ' quantity and other columns come back blank and are filled later. Besides the GmsDate
        ' range, rows are filtered on their year, month and day fields: a row in the start year
        ' and month whose day is one less than the start day fails all three start tests and is
        ' dropped. Rows with a day of 0 are left out.
        SqlCmd = _
            " Select " _
            & " GmsYear As 연도, " _
            & " GmsMon As 월, " _
            & " GmsDay As 일, " _
            & " '' As 요일, " _
            & " Convert(nVarChar(16),Sum(GmsMiSu),0) As 매입수량, " _
            & " Convert(nVarChar(16),Sum(GmsMcSu),0) As 매출수량, " _
            & " '' As 현재수량, " _
            & " '' As 기타 " _
            & " From  " _
            & "  GdsMast " _
            & " Where  " _
            & " GmsGdsKey=" & fcSetGdsKey _
            & "   And  " _
            & " GmsDate BetWeen '" & StDate & "' And '" & EdDate & "' " _
            & "   And  " _
            & " ( ( GmsYear>" & Val(Mid(StDate, 1, 4)) & " ) " _
            & " Or ( GmsYear=" & Val(Mid(StDate, 1, 4)) & " And GmsMon>" & Val(Mid(StDate, 5, 2)) & " ) " _
            & " Or ( GmsYear=" & Val(Mid(StDate, 1, 4)) & " And GmsMon=" & Val(Mid(StDate, 5, 2)) & " And GmsDay>=" & Val(Mid(StDate, 7, 2)) & " ) ) " _
            & "   And  " _
            & " ( ( GmsYear<" & Val(Mid(EdDate, 1, 4)) & " ) " _
            & " Or ( GmsYear=" & Val(Mid(EdDate, 1, 4)) & " And GmsMon<" & Val(Mid(EdDate, 5, 2)) & " ) " _
            & " Or ( GmsYear=" & Val(Mid(EdDate, 1, 4)) & " And GmsMon=" & Val(Mid(EdDate, 5, 2)) & " And GmsDay<=" & Val(Mid(EdDate, 7, 2)) & " ) ) " _
            & "   And  " _
            & " GmsDay>0 " _
            & " Group By GmsYear, GmsMon, GmsDay " _
            & " Order By 연도, 월, 일 "
        ' The grid is hidden while it is rebound so it does not repaint during the fill.
        DataGrid1.Visible = False
        MyDbAdapter = New SqlCeDataAdapter(SqlCmd, GAdoCon)
        ' This table name has to match the MappingName set in ftInitColsRtn, or the column styles
        ' are not applied.
        MyDbTable = New DataTable("WelderixDataTable")
        MyBindingSource = New BindingSource
        Try
            MyDbAdapter.Fill(MyDbTable)
            MyBindingSource.DataSource = MyDbTable
            DataGrid1.DataSource = MyBindingSource
            ' foMaxRow comes from the binding source count; on an error it is set to 0 and the
            ' error number and text are shown, and the adapter and its command are disposed in
            ' both cases.
            foMaxRow = MyBindingSource.Count
        Catch ErrMsg
            foMaxRow = 0
            MsgBox("[" & GsCstr(Err.Number, 0) & "] " & Err.Description)
        Finally
            MyDbAdapter.SelectCommand.Dispose()
            MyDbAdapter.Dispose()
        End Try
        ' Eight, matching the eight query columns and the eight entries of the column list in
        ' ftInitColsRtn.
        foMaxCol = 8

        ' Styles are only applied when the query returned rows. ftDisplayNotDisp runs even with
        ' no rows, so the totals panel does not keep the text from the previous query.
        If foMaxRow > 0 Then
            Call ftInitColsRtn(1)
        End If
        Call ftDisplayNotDisp()
        DataGrid1.Visible = True
        ' Row 0 is selected after every load; an empty grid is left as it is.
        Call ftGotoDataGrid(0)
    End Sub
    ''' <summary>
    ''' Resets the totals panel and shows the opening balance, then walks the rows in query order.
    ''' For each row it writes the weekday, formats both quantities and adds purchases minus sales
    ''' to fcCarry, writing that balance into the current quantity column. For example, a carry of
    ''' 100 with a day of 20 in and 5 out gives 115, and a next day of 0 in and 30 out gives 85. The
    ''' panel labels are rewritten on every row, so they end on the last day.
    ''' </summary>
    Private Sub ftDisplayNotDisp()
        Dim i As Long
        Dim sData01 As String, sData02 As String, sData03 As String, sData04 As String
        Dim sData05 As String, sData06 As String, sData07 As String, sData08 As String
        Dim cMiSu As Decimal, cMcSu As Decimal

        cMiSu = 0 : cMcSu = 0
        ChtTotTitle1Lbl.Text = "이전수량"
        ChtTotTitle2Lbl.Text = "매입매출" : ChtTotTitle3Lbl.Text = ""
        ChtTotTitle4Lbl.Text = "" : ChtTotTitle5Lbl.Text = ""
        ChtTotTitle6Lbl.Text = "현재수량"
        ChtTotTitle7Lbl.Text = "현재금액"
        ChtTotGum1Lbl.Text = GsCurToString122(fcCarry, 0)
        ChtTotGum2Lbl.Text = "" : ChtTotGum3Lbl.Text = ""
        ChtTotGum4Lbl.Text = "" : ChtTotGum5Lbl.Text = "" : ChtTotGum6Lbl.Text = ""
        ChtTotGum7Lbl.Text = ""
        For i = 0 To foMaxRow - 1
            sData01 = Trim(DataGrid1.Item(i, 0).ToString())
            sData02 = Trim(DataGrid1.Item(i, 1).ToString())
            sData03 = Trim(DataGrid1.Item(i, 2).ToString())
            sData04 = Trim(DataGrid1.Item(i, 3).ToString())
            DataGrid1.Item(i, 3) = GsYoil(Val(sData01), Val(sData02), Val(sData03))
            sData05 = Trim(DataGrid1.Item(i, 4).ToString())
            DataGrid1.Item(i, 4) = GsCurToString122(Val(sData05), 1)
            sData06 = Trim(DataGrid1.Item(i, 5).ToString())
            DataGrid1.Item(i, 5) = GsCurToString122(Val(sData06), 1)
            sData07 = Trim(DataGrid1.Item(i, 6).ToString())
            DataGrid1.Item(i, 6) = GsCurToString122(Val(sData07), 0)
            sData08 = Trim(DataGrid1.Item(i, 7).ToString())

            ' fcCarry is changed in place, so the balance is right only because ftDisplayGdsDjgo
            ' reloads it before every query.
            fcCarry = fcCarry + Val(sData05) - Val(sData06)

            DataGrid1.Item(i, 6) = GsCurToString122(fcCarry, 0)
            ChtTotGum6Lbl.Text = GsCurToString122(fcCarry, 0) & " " & GsSuToBoxEa10(fcCarry, fcGdsBoxSu)
            ' Current amount is the running balance times the item's unit price, computed through
            ' GcMul.
            ChtTotGum7Lbl.Text = GsCurToString140(GcMul(fcCarry, fcGdsDanga, 0), 0)
            ' Purchase and sales totals accumulate separately and are shown side by side in the
            ' second total label.
            cMiSu = cMiSu + Val(sData05) : cMcSu = cMcSu + Val(sData06)
            ChtTotGum2Lbl.Text = GsCurToString122(cMiSu, 0) & " " & GsCurToString122(cMcSu, 0)
        Next
    End Sub
    ''' <summary>
    ''' Moves the cursor to the given row, clamped to the last row, and does nothing when the grid
    ''' is empty.
    ''' </summary>
    Private Sub ftGotoDataGrid(ByVal oRow As Int64)
        If foMaxRow = 0 Then Exit Sub
        If oRow > foMaxRow - 1 Then oRow = foMaxRow - 1
        DataGrid1.CurrentCell() = New DataGridCell(oRow, 0) : DataGrid1.Select(oRow)
    End Sub
    ''' <summary>
    ''' Reapplies the column styles with every column at width 30, then returns to the first row.
    ''' </summary>
    Private Sub InitColsCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InitColsCmd.Click
        If foMaxCol > 0 Then Call ftInitColsRtn(0)

        Call ftGotoDataGrid(0)
    End Sub
    ''' <summary>
    ''' Builds one table style from the column list. Each entry is a name followed by a width in
    ''' brackets; the text before the bracket becomes both the mapping name and the header, so these
    ''' names must equal the query aliases. GiGetTxtData splits the list, and the loop reads the
    ''' parts from GsString(1) onward. An empty bracket gives width 0, which becomes 50, and iSel 0
    ''' overrides every width with 30.
    ''' </summary>
    Private Sub ftInitColsRtn(ByVal iSel As Integer)
        Dim i As Integer
        Dim sColName As String, iColWidth As Integer, ObjGridTableStyle As DataGridTableStyle
        Dim tmpTextBoxColumn As DataGridTextBoxColumn, iNo As Integer
        Dim SNames As String

        ObjGridTableStyle = New DataGridTableStyle
        ObjGridTableStyle.MappingName = "WelderixDataTable"

        SNames = "연도[30], 월[20], 일[20], 요일[30], 매입수량[], 매출수량[], 현재수량[], 기타[] "
        iNo = GiGetTxtData(SNames, ",")

        ObjGridTableStyle.GridColumnStyles.Clear()
        For i = 1 To foMaxCol
            tmpTextBoxColumn = New DataGridTextBoxColumn
            sColName = GsLeft(GsString(i), InStr(GsString(i), "[") - 1)
            iColWidth = GiStrToInteger3(Mid(GsString(i), InStr(GsString(i), "[") + 1))

            ' Set the mapping name, width and header.
            tmpTextBoxColumn.MappingName = sColName
            tmpTextBoxColumn.HeaderText = sColName
            If iColWidth = 0 Then iColWidth = 50
            tmpTextBoxColumn.Width = iColWidth : tmpTextBoxColumn.NullText = ""
            If iSel = 0 Then
                tmpTextBoxColumn.Width = 30
            End If
            ObjGridTableStyle.GridColumnStyles.Add(tmpTextBoxColumn)
        Next

        ' The old styles are cleared first so the grid holds only the new style.
        DataGrid1.TableStyles.Clear()
        DataGrid1.TableStyles.Add(ObjGridTableStyle)
        DataGrid1.Focus()
    End Sub
    ''' <summary>
    ''' Reads the per-user order option, defaulting to 1; a value of 1 checks the second option and
    ''' any other value checks the first.
    ''' </summary>
    Private Sub ftReadSettingRtn()
        Dim iSUseYn As Integer
        iSUseYn = GiGetEnvironment(GsUserID, "GdsDjgoOrder", 1)
        If iSUseYn = 1 Then ChtOdr2Opt.Checked = True Else ChtOdr1Opt.Checked = True
    End Sub
    ''' <summary>
    ''' Stores 1 when the second order option is checked and 0 otherwise, under the same key that
    ''' ftReadSettingRtn reads.
    ''' </summary>
    Private Sub ftWriteSettingRtn()
        Dim iSUseYn As Integer = 0
        If ChtOdr2Opt.Checked = True Then iSUseYn = 1
        Call GiUpdateEnvironment(GsUserID, "GdsDjgoOrder", iSUseYn, 1)
    End Sub
End Class
