''' <summary>
''' Shows, for one goods item picked by a three-part code, the daily sums of two quantities from
''' ExtMast over a date range, with a running balance and period totals. On load the saved options
''' are restored, and a preset item and dates from the global GcExtDjgoNos values may be shown at
''' once. ftDisplayGdsName resolves the code boxes into fcSetGdsKey. ftDisplayExtDjgo then reads the
''' options and dates, fetches the opening balance into fcCarry, and calls ftDisplayGdsCode. That
''' method queries and binds the grid, styles its columns, and fills the weekday, balance and
''' totals. The navigation buttons and ftGridSeltTitle rely on foMaxRow, and closing the form saves
''' the options and clears GiRunExtDjgo.
''' </summary>
Public Class ExtDjgoFrm
    '      기타 수정..

    Dim fiSw As Integer

    Dim fsSeltSQL As String

    ''' <summary>
    ''' Row count of the last bound result. Zero makes every navigation handler and the totals loop
    ''' do nothing.
    ''' </summary>
    Dim foMaxRow As Long
    ''' <summary>
    ''' Column count that ftInitColsRtn styles. It is set to 8 after each query, matching the eight
    ''' SQL columns.
    ''' </summary>
    Dim foMaxCol As Long

    ''' <summary>
    ''' Start date parts, sliced from DateTimePicker1 by ftDisplayExtDjgo and used to build the
    ''' query's lower bound.
    ''' </summary>
    Dim fiStYear As Integer
    Dim fiStMon As Integer
    Dim fiStDay As Integer

    ''' <summary>
    ''' End date parts from DateTimePicker2, used for the query's upper bound.
    ''' </summary>
    Dim fiEdYear As Integer
    Dim fiEdMon As Integer
    Dim fiEdDay As Integer

    ''' <summary>
    ''' Holds the opening balance from GcGetExtJego, then is advanced row by row in
    ''' ftDisplayNotDisp. After a display it holds the closing balance, not the opening one.
    ''' </summary>
    Dim fcCarry As Decimal

    ''' <summary>
    ''' Nonzero only while the code boxes resolve to a known item. ftDisplayExtDjgo does nothing
    ''' while it is zero.
    ''' </summary>
    Dim fcSetGdsKey As Decimal
    ''' <summary>
    ''' Numeric form of the three code boxes, reset to zero when the lookup fails.
    ''' </summary>
    Dim fcSetGdsNos As Decimal
    ''' <summary>
    ''' Box size and unit price copied from the lookup globals. They are used for the box/each text
    ''' and the amount total.
    ''' </summary>
    Dim fcGdsBoxSu As Decimal
    Dim fcGdsDanga As Decimal

    ''' <summary>
    ''' Selected option value 2 to 9, defaulting to 8. It filters EmsIO in the query and is the
    ''' saved setting.
    ''' </summary>
    Dim fiExtChitIO As Integer

    ''' <summary>
    ''' Records which option value the last completed display used.
    ''' </summary>
    Dim fiExtViewIO As Integer

    ''' <summary>
    ''' Settings are read first, so the options show the saved value. A preset from GcExtDjgoNos may
    ''' then override the option and fill the item and dates.
    ''' </summary>
    Private Sub ExtDjgoFrm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call GtMouseWait(0)

        ChtTitleFme.Left = 0
        ChtTitleFme.Top = 2

        ' Marks the form as open. The Closed handler resets it to 0.
        GiRunExtDjgo = 1

        Call ftReadSettingRtn()
        fsSeltSQL = ""

        foMaxRow = 0
        foMaxCol = 0

        ' Zero means no preset item. The range then runs from the first of GiMon to GiDay, and
        ' nothing is queried until the user acts.
        If GcExtDjgoNos = 0 Then
            fcSetGdsKey = 0
            fcSetGdsNos = 0
            fcGdsBoxSu = 0
            fcGdsDanga = 0

            DateTimePicker1.Value = "#" & GiYear & "/" & GiMon & "/" & 1 & "#"
            DateTimePicker2.Value = "#" & GiYear & "/" & GiMon & "/" & GiDay & "#"

        Else
            ' Only values 2 to 9 check an option. Any other value leaves the option restored by
            ' ftReadSettingRtn.
            If GiExtDjgoNos = 2 Then ChtSetIO2Opt.Checked = True
            If GiExtDjgoNos = 3 Then ChtSetIO3Opt.Checked = True
            If GiExtDjgoNos = 4 Then ChtSetIO4Opt.Checked = True
            If GiExtDjgoNos = 5 Then ChtSetIO5Opt.Checked = True
            If GiExtDjgoNos = 6 Then ChtSetIO6Opt.Checked = True
            If GiExtDjgoNos = 7 Then ChtSetIO7Opt.Checked = True
            If GiExtDjgoNos = 8 Then ChtSetIO8Opt.Checked = True
            If GiExtDjgoNos = 9 Then ChtSetIO9Opt.Checked = True

            Dim oCdeNos As String
            ' The code text is cut at positions 1-3, 4-6 and 7-10 into the three boxes. For
            ' example, "0010020003" gives "001", "002" and "0003".
            oCdeNos = GsNos10(GcExtDjgoNos, 0)
            ChtGdsNo0Txt.Text = GsMid(oCdeNos, 1, 3)
            ChtGdsNo1Txt.Text = GsMid(oCdeNos, 4, 3)
            ChtGdsNo2Txt.Text = GsMid(oCdeNos, 7, 4)

            ' This must run before ftDisplayExtDjgo, because it sets fcSetGdsKey. Without it the
            ' display would exit at its guard.
            Call ftDisplayGdsName()

            ' The preset dates are read as yyyyMMdd: characters 1-4, 5-6 and 7-8. For example,
            ' "20240315" becomes 2024/03/15.
            DateTimePicker1.Value = "#" & Mid(GsExtDjgoStDate, 1, 4) & "/" & Mid(GsExtDjgoStDate, 5, 2) & "/" & Mid(GsExtDjgoStDate, 7, 2) & "#"
            DateTimePicker2.Value = "#" & Mid(GsExtDjgoEdDate, 1, 4) & "/" & Mid(GsExtDjgoEdDate, 5, 2) & "/" & Mid(GsExtDjgoEdDate, 7, 2) & "#"

            Call ftDisplayExtDjgo()
        End If

    End Sub

    ''' <summary>
    ''' Saves the current options for the next opening, then clears the open flag set on load.
    ''' </summary>
    Private Sub ExtDjgoFrm_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        Call ftWriteSettingRtn()

        GiRunExtDjgo = 0
    End Sub

    ''' <summary>
    ''' Reruns the whole display with the current item, option and dates.
    ''' </summary>
    Private Sub ChtEnterCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtEnterCmd.Click
        Call ftDisplayExtDjgo()
    End Sub

    ''' <summary>
    ''' Reads the screen state into the date and option fields, gets the opening balance, and
    ''' rebuilds the grid. It requires a valid item key.
    ''' </summary>
    Private Sub ftDisplayExtDjgo()
        Dim oStr As String

        ' With no resolved item there is nothing to query, so the grid and totals keep their
        ' previous contents.
        If fcSetGdsKey = 0 Then Exit Sub

        ' The checks run in ascending order, so the highest checked option wins. With none checked
        ' the value stays 8.
        fiExtChitIO = 8
        If ChtSetIO2Opt.Checked = True Then fiExtChitIO = 2
        If ChtSetIO3Opt.Checked = True Then fiExtChitIO = 3
        If ChtSetIO4Opt.Checked = True Then fiExtChitIO = 4
        If ChtSetIO5Opt.Checked = True Then fiExtChitIO = 5
        If ChtSetIO6Opt.Checked = True Then fiExtChitIO = 6
        If ChtSetIO7Opt.Checked = True Then fiExtChitIO = 7
        If ChtSetIO8Opt.Checked = True Then fiExtChitIO = 8
        If ChtSetIO9Opt.Checked = True Then fiExtChitIO = 9

        ' The explicit yyyy-MM-dd pattern gives fixed character positions for the slices below,
        ' whatever the display format of the picker.
        oStr = Format(DateTimePicker1.Value, "yyyy-MM-dd")

        ' Positions 1-4, 6-7 and 9-10 hold year, month and day of the yyyy-MM-dd text.
        fiStYear = Val(GsMid(oStr, 1, 4))
        fiStMon = Val(GsMid(oStr, 6, 2))
        fiStDay = Val(GsMid(oStr, 9, 2))

        oStr = Format(DateTimePicker2.Value, "yyyy-MM-dd")
        fiEdYear = Val(GsMid(oStr, 1, 4))
        fiEdMon = Val(GsMid(oStr, 6, 2))
        fiEdDay = Val(GsMid(oStr, 9, 2))

        ' The settings panel is hidden and Enter is disabled while the query runs. GtDoEvents lets
        ' the screen repaint before the work starts.
        ChtSetsFme.Visible = False
        ChtEnterCmd.Enabled = False
        Call GtMouseWait(1)
        Call GtDoEvents()

        ' Balance up to the date built from the start day minus one. It is the starting value to
        ' which each row's movement is added.
        fcCarry = GcGetExtJego(fcSetGdsKey, fiExtChitIO, GsDate8(fiStYear, fiStMon, fiStDay - 1, 0, 0))

        ' Must follow the fcCarry assignment, since the running-balance pass inside reads and
        ' updates it.
        Call ftDisplayGdsCode()

        Call GtMouseWait(0)
        ChtEnterCmd.Enabled = True

        ' Set only after a display finishes, so it reflects the option actually shown.
        fiExtViewIO = fiExtChitIO

    End Sub

    ''' <summary>
    ''' Toggles the settings panel, which holds the item code boxes and option buttons.
    ''' </summary>
    Private Sub ChtEditCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtEditCmd.Click
        If ChtSetsFme.Visible = False Then
            ChtSetsFme.Visible = True
        Else
            ChtSetsFme.Visible = False
        End If
    End Sub

    Private Sub ChtSeltCmd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtSeltCmd.Click

    End Sub

    Private Sub ChtSetsCmd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtSetsCmd.Click

    End Sub

    Private Sub ChtPrintCmd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtPrintCmd.Click

    End Sub

    ''' <summary>
    ''' Closing raises the Closed event, which writes the settings.
    ''' </summary>
    Private Sub ChtExitCmd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtExitCmd.Click
        Call Close()
    End Sub

    ''' <summary>
    ''' Hides the settings panel without querying. The query runs only from the Enter button.
    ''' </summary>
    Private Sub ChtCloseCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtCloseCmd.Click
        ChtSetsFme.Visible = False
    End Sub

    Private Sub ChtViewCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtViewCmd.Click
        Call ftChtEnterRtn()
    End Sub

    Private Sub ChtView2Cmd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtView2Cmd.Click

    End Sub

    ''' <summary>
    ''' Toggles the totals panel filled by ftDisplayNotDisp.
    ''' </summary>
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
    ''' Each navigation handler follows the same steps: unselect the current row, compute and clamp
    ''' the target row, make it current, select it, and refresh the title. The guard avoids touching
    ''' CurrentCell on an empty grid.
    ''' </summary>
    Private Sub GotoHomeCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoHomeCmd.Click
        Dim oRow As Long

        If foMaxRow = 0 Then Exit Sub

        oRow = DataGrid1.CurrentCell.RowNumber
        DataGrid1.UnSelect(oRow)
        oRow = 0
        DataGrid1.CurrentCell = New DataGridCell(oRow, 0)
        DataGrid1.Select(oRow)

        Call ftGridSeltTitle()

    End Sub

    ''' <summary>
    ''' Moves ten rows up and clamps at zero. For example, row 7 becomes -3, which is clamped to row
    ''' 0.
    ''' </summary>
    Private Sub GotoPgUpCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoPgUpCmd.Click
        Dim oRow As Long

        If foMaxRow = 0 Then Exit Sub

        oRow = DataGrid1.CurrentCell.RowNumber
        DataGrid1.UnSelect(oRow)
        oRow = oRow - 10
        If oRow < 0 Then oRow = 0
        DataGrid1.CurrentCell = New DataGridCell(oRow, 0)
        DataGrid1.Select(oRow)

        Call ftGridSeltTitle()

    End Sub

    ''' <summary>
    ''' Moves one row up, staying on row 0 when already there.
    ''' </summary>
    Private Sub GotoUpCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoUpCmd.Click
        Dim oRow As Long

        If foMaxRow = 0 Then Exit Sub

        oRow = DataGrid1.CurrentCell.RowNumber
        DataGrid1.UnSelect(oRow)
        oRow = oRow - 1
        If oRow < 0 Then oRow = 0
        DataGrid1.CurrentCell = New DataGridCell(oRow, 0)
        DataGrid1.Select(oRow)

        Call ftGridSeltTitle()

    End Sub

    ''' <summary>
    ''' Moves one row down, clamped to the last index foMaxRow - 1.
    ''' </summary>
    Private Sub GotoDownCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoDownCmd.Click
        Dim oRow As Long

        If foMaxRow = 0 Then Exit Sub

        oRow = DataGrid1.CurrentCell.RowNumber
        DataGrid1.UnSelect(oRow)
        oRow = oRow + 1
        If oRow > foMaxRow - 1 Then oRow = foMaxRow - 1
        DataGrid1.CurrentCell = New DataGridCell(oRow, 0)
        DataGrid1.Select(oRow)

        Call ftGridSeltTitle()

    End Sub

    ''' <summary>
    ''' Moves ten rows down. For example, with 25 rows, row 20 becomes 30, which is clamped to 24.
    ''' </summary>
    Private Sub GotoPgDnCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoPgDnCmd.Click
        Dim oRow As Long

        If foMaxRow = 0 Then Exit Sub

        oRow = DataGrid1.CurrentCell.RowNumber
        DataGrid1.UnSelect(oRow)
        oRow = oRow + 10
        If oRow > foMaxRow - 1 Then oRow = foMaxRow - 1
        DataGrid1.CurrentCell = New DataGridCell(oRow, 0)
        DataGrid1.Select(oRow)

        Call ftGridSeltTitle()

    End Sub

    ''' <summary>
    ''' Jumps straight to the last row, index foMaxRow - 1.
    ''' </summary>
    Private Sub GotoEndCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoEndCmd.Click
        Dim oRow As Long

        If foMaxRow = 0 Then Exit Sub

        oRow = DataGrid1.CurrentCell.RowNumber
        DataGrid1.UnSelect(oRow)
        oRow = foMaxRow - 1
        DataGrid1.CurrentCell = New DataGridCell(oRow, 0)
        DataGrid1.Select(oRow)

        Call ftGridSeltTitle()

    End Sub

    ''' <summary>
    ''' Opens the item search dialog. F1 in any code box opens it too.
    ''' </summary>
    Private Sub ChtGdsHelpCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtGdsHelpCmd.Click
        Call ftGdsHelpRtn()

    End Sub

    ''' <summary>
    ''' Builds the numeric code from the three boxes and hands it to the main window through
    ''' GcGdsCodeNos. A zero in any part cancels the call.
    ''' </summary>
    Private Sub ChtGdsViewCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtGdsViewCmd.Click
        Dim oNos As Decimal
        Dim oNo0 As Integer
        Dim oNo1 As Integer
        Dim oNo2 As Integer

        oNo0 = GiStrToInteger3(ChtGdsNo0Txt.Text)
        oNo1 = GiStrToInteger3(ChtGdsNo1Txt.Text)
        oNo2 = GiStrToInteger4(ChtGdsNo2Txt.Text)
        oNos = Val(GsNos3t(oNo0, oNo1, oNo2, 0))

        If oNo0 = 0 Or oNo1 = 0 Or oNo2 = 0 Then oNos = 0
        If oNos = 0 Then Exit Sub

        GcGdsCodeNos = oNos
        mdiMain.GtRunGdsCode(0)
    End Sub

    ''' <summary>
    ''' Help results come back through globals, so they are cleared first. GiRunGdsHelp allows only
    ''' one open help dialog. If one is already running, the flag is zeroed and nothing is copied.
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
        ' Only a confirmed selection fills the boxes. The lookup then runs again so the key, name
        ' and price follow the new code.
        If GiGdsHelpFlg = 1 Then
            ChtGdsNo0Txt.Text = GiGdsHelpNo0
            ChtGdsNo1Txt.Text = GiGdsHelpNo1
            ChtGdsNo2Txt.Text = GiGdsHelpNo2
            Call ftDisplayGdsName()
            ChtGdsNo0Txt.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Parses the boxes as 3, 3 and 4 digit parts, writes them back normalized through GsCstr, and
    ''' resolves the item key. Every code box calls this on losing focus.
    ''' </summary>
    Private Sub ftDisplayGdsName()
        Dim oInt0 As Integer
        Dim oInt1 As Integer
        Dim oInt2 As Integer

        oInt0 = GiStrToInteger3(ChtGdsNo0Txt.Text)
        oInt1 = GiStrToInteger3(ChtGdsNo1Txt.Text)
        oInt2 = GiStrToInteger4(ChtGdsNo2Txt.Text)
        fcSetGdsNos = Val(GsNos3t(oInt0, oInt1, oInt2, 0))

        ChtGdsNo0Txt.Text = GsCstr(oInt0, 1)
        ChtGdsNo1Txt.Text = GsCstr(oInt1, 1)
        ChtGdsNo2Txt.Text = GsCstr(oInt2, 1)

        ' On success, the lookup also fills GsCdeName, GsCdeKyg, GcCdeBoxSu and GcCdeDanga. They
        ' are read straight after, before another lookup can overwrite them.
        fcSetGdsKey = GcGSnoToGSkey(fcSetGdsNos)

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

    ''' <summary>
    ''' Sends the box text to the on-screen keyboard. GtGetStringToNum334 splits the typed text. A
    ''' nonzero first part is taken as a full code for all three boxes. Otherwise only this box is
    ''' set, and focus moves to the next box.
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
            Call GtGetStringToNum334(GsKeyBoardStr, 0)
            If GiGetGdsNo0 <> 0 Then
                ChtGdsNo0Txt.Text = GsCstr(GiGetGdsNo0, 1)
                ChtGdsNo1Txt.Text = GsCstr(GiGetGdsNo1, 1)
                ChtGdsNo2Txt.Text = GsCstr(GiGetGdsNo2, 1)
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
    ''' Resetting fiSw makes the first key after focus decide whether to clear the box.
    ''' </summary>
    Private Sub ChtGdsNo0Txt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtGdsNo0Txt.GotFocus
        fiSw = 0
        ChtGdsNo0Txt.BackColor = Color.Yellow

    End Sub

    ''' <summary>
    ''' The first key after focus clears the box when it is a digit, period, plus or minus, so
    ''' typing replaces the old value. Later keys edit normally. Up, Enter, Down and Escape move
    ''' focus, and F1 opens the help dialog.
    ''' </summary>
    Private Sub ChtGdsNo0Txt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChtGdsNo0Txt.KeyDown

        If fiSw = 0 Then
            If (e.KeyCode >= Keys.D0 And e.KeyCode <= Keys.D9) Or (e.KeyCode >= Keys.NumPad0 And e.KeyCode <= Keys.NumPad9) _
                Or e.KeyCode = Keys.OemPeriod Or e.KeyCode = Keys.Decimal Or (e.KeyCode = Keys.Oemplus And e.Shift) _
                Or e.KeyCode = Keys.Add Or e.KeyCode = Keys.OemMinus Or e.KeyCode = Keys.Subtract Then ChtGdsNo0Txt.Text = ""
            fiSw = 1
        End If
        If e.KeyCode = Keys.Escape Then ChtCloseCmd.Focus()

        If e.KeyCode = Keys.Up Then ChtGdsNo0Txt.Focus()
        If e.KeyCode = Keys.Enter Then ChtGdsNo1Txt.Focus()
        If e.KeyCode = Keys.Down Then ChtCloseCmd.Focus()
        If e.KeyCode = Keys.F1 Then Call ftGdsHelpRtn()
    End Sub

    ''' <summary>
    ''' The item is looked up again on every exit from the box, keeping fcSetGdsKey in step with the
    ''' text.
    ''' </summary>
    Private Sub ChtGdsNo0Txt_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtGdsNo0Txt.LostFocus
        ChtGdsNo0Txt.BackColor = Color.White
        Call ftDisplayGdsName()
    End Sub

    ''' <summary>
    ''' Same keyboard flow as the first box. A single part fills only this box and moves on to the
    ''' last box.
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
            If GiGetGdsNo0 <> 0 Then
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

    ''' <summary>
    ''' Same first-key clearing setup as the first box.
    ''' </summary>
    Private Sub ChtGdsNo1Txt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtGdsNo1Txt.GotFocus
        fiSw = 0
        ChtGdsNo1Txt.BackColor = Color.Yellow

    End Sub

    ''' <summary>
    ''' Same clearing rule. Up returns to the first box and Enter moves to the last.
    ''' </summary>
    Private Sub ChtGdsNo1Txt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChtGdsNo1Txt.KeyDown

        If fiSw = 0 Then
            If (e.KeyCode >= Keys.D0 And e.KeyCode <= Keys.D9) Or (e.KeyCode >= Keys.NumPad0 And e.KeyCode <= Keys.NumPad9) _
                Or e.KeyCode = Keys.OemPeriod Or e.KeyCode = Keys.Decimal Or (e.KeyCode = Keys.Oemplus And e.Shift) _
                Or e.KeyCode = Keys.Add Or e.KeyCode = Keys.OemMinus Or e.KeyCode = Keys.Subtract Then ChtGdsNo1Txt.Text = ""
            fiSw = 1
        End If
        If e.KeyCode = Keys.Escape Then ChtCloseCmd.Focus()

        If e.KeyCode = Keys.Up Then ChtGdsNo0Txt.Focus()
        If e.KeyCode = Keys.Enter Then ChtGdsNo2Txt.Focus()
        If e.KeyCode = Keys.Down Then ChtCloseCmd.Focus()
        If e.KeyCode = Keys.F1 Then Call ftGdsHelpRtn()
    End Sub

    ''' <summary>
    ''' Looks the item up again on exit, as the other boxes do.
    ''' </summary>
    Private Sub ChtGdsNo1Txt_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtGdsNo1Txt.LostFocus
        ChtGdsNo1Txt.BackColor = Color.White
        Call ftDisplayGdsName()
    End Sub

    ''' <summary>
    ''' Same keyboard flow. The last box parses four digits and then moves focus to the panel's
    ''' close button.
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
            If GiGetGdsNo0 <> 0 Then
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

    ''' <summary>
    ''' Same first-key clearing setup as the other boxes.
    ''' </summary>
    Private Sub ChtGdsNo2Txt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtGdsNo2Txt.GotFocus
        fiSw = 0
        ChtGdsNo2Txt.BackColor = Color.Yellow

    End Sub

    ''' <summary>
    ''' Same clearing rule. Up returns to the middle box, and Enter or Down leave the code boxes.
    ''' </summary>
    Private Sub ChtGdsNo2Txt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChtGdsNo2Txt.KeyDown

        If fiSw = 0 Then
            If (e.KeyCode >= Keys.D0 And e.KeyCode <= Keys.D9) Or (e.KeyCode >= Keys.NumPad0 And e.KeyCode <= Keys.NumPad9) _
                Or e.KeyCode = Keys.OemPeriod Or e.KeyCode = Keys.Decimal Or (e.KeyCode = Keys.Oemplus And e.Shift) _
                Or e.KeyCode = Keys.Add Or e.KeyCode = Keys.OemMinus Or e.KeyCode = Keys.Subtract Then ChtGdsNo2Txt.Text = ""
            fiSw = 1
        End If
        If e.KeyCode = Keys.Escape Then ChtCloseCmd.Focus()
        If e.KeyCode = Keys.Up Then ChtGdsNo1Txt.Focus()
        If e.KeyCode = Keys.Enter Then ChtCloseCmd.Focus()
        If e.KeyCode = Keys.Down Then ChtCloseCmd.Focus()
        If e.KeyCode = Keys.F1 Then Call ftGdsHelpRtn()

    End Sub

    ''' <summary>
    ''' Looks the item up again on exit, as the other boxes do.
    ''' </summary>
    Private Sub ChtGdsNo2Txt_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtGdsNo2Txt.LostFocus
        ChtGdsNo2Txt.BackColor = Color.White
        Call ftDisplayGdsName()
    End Sub

    ''' <summary>
    ''' Clicking a row shows its summary in the title panel.
    ''' </summary>
    Private Sub DataGrid1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataGrid1.Click
        Call ftGridSeltTitle()
    End Sub

    Private Sub DataGrid1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGrid1.DoubleClick
        Call ftGridSeltTitle()
    End Sub

    ''' <summary>
    ''' Hides the row summary and returns focus to the grid.
    ''' </summary>
    Private Sub ChtTitleCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtTitleCmd.Click
        ChtTitleFme.Visible = False
        DataGrid1.Focus()
    End Sub

    ''' <summary>
    ''' Builds a one-line summary of the current row. Val drops leading zeros, so year 2024, month
    ''' 03 and day 05 give "24-3-5". The weekday and both quantities follow, then the text is cut to
    ''' 36 by GsGetDbLeftHan. With no rows the panel still shows, with empty text.
    ''' </summary>
    Private Sub ftGridSeltTitle()
        Dim oStr As String

        oStr = ""

        If foMaxRow > 0 Then

            oStr = oStr & GsRight(CStr(Val(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 0).ToString)), 2)
            oStr = oStr & "-"
            oStr = oStr & CStr(Val(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 1).ToString))
            oStr = oStr & "-"
            oStr = oStr & CStr(Val(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 2).ToString))
            oStr = oStr & " "

            oStr = oStr & Trim(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 3).ToString)
            oStr = oStr & " "

            oStr = oStr & GsCurToString122(GcStrToCurrency(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 4).ToString), 0)
            oStr = oStr & " "

            oStr = oStr & GsCurToString122(GcStrToCurrency(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 5).ToString), 0)
            oStr = oStr & " "

        End If

        ChtTitleFme.Visible = True
        ChtTitleCmd.Text = GsGetDbLeftHan(Trim(oStr), 36)
    End Sub

    ''' <summary>
    ''' Queries one row per day for the selected item, option and range, binds it to the grid,
    ''' styles the columns, and fills the derived columns and totals.
    ''' </summary>
    Private Sub ftDisplayGdsCode()
        Dim oStDate As String
        Dim oEdDate As String

        Dim oSql As String
        Dim oAdt As System.Data.SqlServerCe.SqlCeDataAdapter
        Dim oDsets As DataTable
        Dim oBind As BindingSource

        oStDate = GsDate8(fiStYear, fiStMon, fiStDay, 0, 0)
        oEdDate = GsDate8(fiEdYear, fiEdMon, fiEdDay, 0, 0)

        ' Both sums are returned as text, and the weekday, current and last columns are empty
        ' placeholders filled later. The date-text BETWEEN is backed by explicit year, month and
        ' day bounds. For example, start 20240315 keeps year > 2024, or 2024 with month > 3, or
        ' 2024-03 with day >= 15.
        oSql = " Select  EmsYear As 연도, " & _
               "         EmsMon As 월, " & _
               "         EmsDay As 일, " & _
               "         '' As 요일, " & _
               "         Convert(nVarChar(16),Sum(EmsBaSu),0) As 발생수량, " & _
               "         Convert(nVarChar(16),Sum(EmsWaSu),0) As 완결수량, " & _
               "         '' As 현재수량, " & _
               "         '' As 기타 " & _
               " From    ExtMast " & _
               " Where   EmsIO=" & fiExtChitIO & _
               "    And   EmsTrsKey=0 " & _
               "   And   EmsGdsKey=" & fcSetGdsKey & _
               "    And   EmsDate BetWeen '" & oStDate & "' And '" & oEdDate & "' " & _
               "   And   ( ( EmsYear>" & Val(Mid(oStDate, 1, 4)) & " ) Or ( EmsYear=" & Val(Mid(oStDate, 1, 4)) & " And EmsMon>" & Val(Mid(oStDate, 5, 2)) & " ) Or ( EmsYear=" & Val(Mid(oStDate, 1, 4)) & " And EmsMon=" & Val(Mid(oStDate, 5, 2)) & " And EmsDay>=" & Val(Mid(oStDate, 7, 2)) & " ) ) " & _
               "   And   ( ( EmsYear<" & Val(Mid(oEdDate, 1, 4)) & " ) Or ( EmsYear=" & Val(Mid(oEdDate, 1, 4)) & " And EmsMon<" & Val(Mid(oEdDate, 5, 2)) & " ) Or ( EmsYear=" & Val(Mid(oEdDate, 1, 4)) & " And EmsMon=" & Val(Mid(oEdDate, 5, 2)) & " And EmsDay<=" & Val(Mid(oEdDate, 7, 2)) & " ) ) " & _
               "   And   EmsDay>0 " & _
               " Group By EmsYear, EmsMon, EmsDay " & _
               " Order By 연도, 월, 일 "

        ' The grid stays hidden while data and styles change, and reappears once the derived
        ' columns are filled.
        DataGrid1.Visible = False

        oAdt = New System.Data.SqlServerCe.SqlCeDataAdapter(oSql, GAdoCon)
        ' The grid applies a table style whose MappingName matches the bound list's name.
        ' ftInitColsRtn uses this same name.
        oDsets = New DataTable("WelderixDataTable")
        oBind = New BindingSource

        Try
            oAdt.Fill(oDsets)
            oBind.DataSource = oDsets
            DataGrid1.DataSource = oBind

            foMaxRow = oBind.Count

        Catch ex As Exception
            foMaxRow = 0
            MsgBox("[" & GsCstr(Err.Number, 0) & "] " & Err.Description)
        Finally
            ' Runs whether or not the fill worked, releasing the command and adapter.
            oAdt.SelectCommand.Dispose()
            oAdt.Dispose()
        End Try

        foMaxCol = 8
        ' Columns are styled only when rows exist.
        If foMaxRow > 0 Then
            Call ftInitColsRtn(1)
        End If
        ' Runs even with zero rows, so the carry label and totals titles are still refreshed.
        Call ftDisplayNotDisp()

        DataGrid1.Visible = True
        ' Makes the first row current.
        Call ftGotoDataGrid(0)

    End Sub

    ''' <summary>
    ''' Rewrites each grid row in order: weekday from the date parts, formatted quantities, and the
    ''' running balance. It also updates the totals labels.
    ''' </summary>
    Private Sub ftDisplayNotDisp()
        Dim oYear As String
        Dim oMon As String
        Dim oDay As String
        Dim oDate As String
        Dim oBaSu As String
        Dim oWaSu As String
        Dim oJaSu As String
        Dim ojg As String

        Dim iIdx As Long

        Dim owBaSu As Decimal
        Dim owWaSu As Decimal

        owBaSu = 0
        owWaSu = 0

        ChtTotTitle1Lbl.Text = "이전수량"
        ChtTotTitle2Lbl.Text = "발생완결"
        ChtTotTitle3Lbl.Text = ""
        ChtTotTitle4Lbl.Text = ""
        ChtTotTitle5Lbl.Text = ""
        ChtTotTitle6Lbl.Text = "현재수량"
        ChtTotTitle7Lbl.Text = "현재금액"

        ' The opening balance is shown before the loop. The balance and amount labels are only set
        ' inside the loop, so with zero rows they stay empty.
        ChtTotGum1Lbl.Text = GsCurToString122(fcCarry, 0)
        ChtTotGum2Lbl.Text = ""
        ChtTotGum3Lbl.Text = ""
        ChtTotGum4Lbl.Text = ""
        ChtTotGum5Lbl.Text = ""
        ChtTotGum6Lbl.Text = ""
        ChtTotGum7Lbl.Text = ""

        For iIdx = 0 To foMaxRow - 1

            oYear = Trim(DataGrid1.Item(iIdx, 0).ToString)           '....연
            oMon = Trim(DataGrid1.Item(iIdx, 1).ToString)            '....월
            oDay = Trim(DataGrid1.Item(iIdx, 2).ToString)            '....일
            oDate = Trim(DataGrid1.Item(iIdx, 3).ToString)           '....요일
            DataGrid1.Item(iIdx, 3) = GsYoil(Val(oYear), Val(oMon), Val(oDay))       '....요일

            ' The raw text is read before the cell is rewritten, so Val parses the unformatted sum
            ' rather than the display string.
            oBaSu = Trim(DataGrid1.Item(iIdx, 4).ToString)           '....발생수량
            DataGrid1.Item(iIdx, 4) = GsCurToString122(CDec(Val(oBaSu)), 1)   '....발생수량

            oWaSu = Trim(DataGrid1.Item(iIdx, 5).ToString)           '....완결수량
            DataGrid1.Item(iIdx, 5) = GsCurToString122(CDec(Val(oWaSu)), 1)   '....완결수량

            oJaSu = Trim(DataGrid1.Item(iIdx, 6).ToString)           '....현재수량
            DataGrid1.Item(iIdx, 6) = GsCurToString122(CDec(Val(oJaSu)), 0)   '....현재수량

            ojg = Trim(DataGrid1.Item(iIdx, 7).ToString)

            ' Running balance is the previous balance plus the occurred quantity minus the
            ' completed quantity. For example, carry 100 then rows (30, 20) and (0, 50) give 110,
            ' then 60.
            fcCarry = fcCarry + Val(oBaSu) - Val(oWaSu)
            DataGrid1.Item(iIdx, 6) = GsCurToString122(fcCarry, 0)   '....현재수량
            ChtTotGum6Lbl.Text = GsCurToString122(fcCarry, 0) & " " & GsSuToBoxEa10(fcCarry, fcGdsBoxSu)

            ' Amount is the current balance times the unit price, computed through GcMul. The
            ' label ends with the value from the last row.
            ChtTotGum7Lbl.Text = GsCurToString140(GcMul(fcCarry, fcGdsDanga, 0), 0)


            ' Period totals of both quantities, shown together in the second totals label.
            owBaSu = owBaSu + Val(oBaSu)
            owWaSu = owWaSu + Val(oWaSu)
            ChtTotGum2Lbl.Text = GsCurToString122(owBaSu, 0) & " " & GsCurToString122(owWaSu, 0)

        Next iIdx

    End Sub

    ''' <summary>
    ''' Clamps only the upper end. The callers here pass 0.
    ''' </summary>
    Private Sub ftGotoDataGrid(ByVal oRow As Long)
        If foMaxRow = 0 Then Exit Sub

        If oRow > foMaxRow - 1 Then oRow = foMaxRow - 1
        DataGrid1.CurrentCell = New DataGridCell(oRow, 0)
        DataGrid1.Select(oRow)

    End Sub

    ''' <summary>
    ''' Restyles the columns with every width forced to 30, then returns to the first row.
    ''' </summary>
    Private Sub InitColsCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InitColsCmd.Click
        If foMaxCol > 0 Then Call ftInitColsRtn(0)

        Call ftGotoDataGrid(0)

    End Sub

    ''' <summary>
    ''' Builds the grid's column styles from a "title[width]" list. The titles double as mapping
    ''' names, so they must match the SQL aliases. iSel 0 forces all widths to 30.
    ''' </summary>
    Private Sub ftInitColsRtn(ByVal iSel As Integer)
        Dim oTitle As String
        Dim oCtlIdx As Integer
        Dim oColWid As Integer
        Dim oColStr As String

        Dim oTableStyle As New DataGridTableStyle      '....Datagrid Name
        oTableStyle.MappingName = "WelderixDataTable"       '....Database Name

        oColStr = "연도[30], 월[20], 일[20], 요일[30], " & _
                  "발생수량[], 완결수량[], 현재수량[], 기타[] "
        ' Splits the list on commas. The loop reads the pieces back from GsString by 1-based
        ' index.
        oCtlIdx = GiGetTxtData(oColStr, ",")

        oTableStyle.GridColumnStyles.Clear()

        Dim oTextCol As DataGridTextBoxColumn
        For oCtlIdx = 1 To foMaxCol
            oTextCol = New DataGridTextBoxColumn()

            ' Title is the text before "[" and the width is the digits after it. "연도[30]" gives
            ' width 30, and an empty "[]" gives 0, which becomes 50.
            oTitle = GsLeft(GsString(oCtlIdx), InStr(GsString(oCtlIdx), "[") - 1)

            oColWid = GiStrToInteger3(Mid(GsString(oCtlIdx), InStr(GsString(oCtlIdx), "[") + 1))
            If oColWid = 0 Then oColWid = 50

            With oTextCol
                .MappingName = oTitle
                .HeaderText = oTitle
                .Width = oColWid
                .NullText = ""
                If iSel = 0 Then .Width = 30
            End With

            oTableStyle.GridColumnStyles.Add(oTextCol)
        Next
        ' Replaces any earlier style, so repeated queries do not stack styles.
        DataGrid1.TableStyles.Clear()
        DataGrid1.TableStyles.Add(oTableStyle)
        DataGrid1.Focus()

    End Sub

    ''' <summary>
    ''' Restores the per-user options. A stored order value of 1 checks the second order option, and
    ''' anything else checks the first.
    ''' </summary>
    Private Sub ftReadSettingRtn()
        Dim oData As Integer

        oData = GiGetEnvironment(GsUserID, "ExtDjgoOrder", 1)
        If oData = 1 Then
            ChtOdr2Opt.Checked = True
        Else
            ChtOdr1Opt.Checked = True
        End If

        fiExtChitIO = GiGetEnvironment(GsUserID, "ExtDjgoIO", 1)
        ' A missing or out-of-range stored value falls back to 8, the same default the display
        ' uses.
        If fiExtChitIO < 2 Or fiExtChitIO > 9 Then fiExtChitIO = 8

        If fiExtChitIO = 2 Then ChtSetIO2Opt.Checked = True
        If fiExtChitIO = 3 Then ChtSetIO3Opt.Checked = True
        If fiExtChitIO = 4 Then ChtSetIO4Opt.Checked = True
        If fiExtChitIO = 5 Then ChtSetIO5Opt.Checked = True
        If fiExtChitIO = 6 Then ChtSetIO6Opt.Checked = True
        If fiExtChitIO = 7 Then ChtSetIO7Opt.Checked = True
        If fiExtChitIO = 8 Then ChtSetIO8Opt.Checked = True
        If fiExtChitIO = 9 Then ChtSetIO9Opt.Checked = True

    End Sub

    ''' <summary>
    ''' Mirror of ftReadSettingRtn. It stores 1 when the second order option is checked, and the IO
    ''' option with 8 as the fallback when none is checked.
    ''' </summary>
    Private Sub ftWriteSettingRtn()
        Dim oData As Integer

        oData = 0
        If ChtOdr2Opt.Checked = True Then oData = 1
        Call GiUpdateEnvironment(GsUserID, "ExtDjgoOrder", oData, 1)

        fiExtChitIO = 8
        If ChtSetIO2Opt.Checked = True Then fiExtChitIO = 2
        If ChtSetIO3Opt.Checked = True Then fiExtChitIO = 3
        If ChtSetIO4Opt.Checked = True Then fiExtChitIO = 4
        If ChtSetIO5Opt.Checked = True Then fiExtChitIO = 5
        If ChtSetIO6Opt.Checked = True Then fiExtChitIO = 6
        If ChtSetIO7Opt.Checked = True Then fiExtChitIO = 7
        If ChtSetIO8Opt.Checked = True Then fiExtChitIO = 8
        If ChtSetIO9Opt.Checked = True Then fiExtChitIO = 9

        Call GiUpdateEnvironment(GsUserID, "ExtDjgoIO", fiExtChitIO, 1)

    End Sub
End Class
