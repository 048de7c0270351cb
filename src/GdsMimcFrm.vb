Imports System.Data.SqlServerCe

Public Class GdsMimcFrm
    ''' <summary>
    ''' Set to 0 when a code box gets focus and to 1 after its first key press, so only the first
    ''' key of an edit can clear the box.
    ''' </summary>
    Dim fiSw As Integer

    ''' <summary>
    ''' Bound row count after the last query, including the totals row; every navigation handler
    ''' exits when it is 0.
    ''' </summary>
    Dim fsSeltSQL As String
    Dim foMaxRow As Long
    Dim foMaxCol As Long

    ''' <summary>
    ''' Date range split into parts by ChtEnterCmd_Click and read by ftDisplayPsnCode to build the
    ''' SQL date filters.
    ''' </summary>
    Dim fiStYear As Integer
    Dim fiStMon As Integer
    Dim fiStDay As Integer
    Dim fiEdYear As Integer
    Dim fiEdMon As Integer
    Dim fiEdDay As Integer
    ''' <summary>
    ''' Product key found for the typed code; 0 means no valid product, and ChtEnterCmd_Click then
    ''' does nothing.
    ''' </summary>
    Dim fcSetGdsKey As Decimal
    ''' <summary>
    ''' Combined product number built from the three code boxes; reset to 0 together with
    ''' fcSetGdsKey when the lookup fails.
    ''' </summary>
    Dim fcSetGdsNos As Decimal
    ''' <summary>
    ''' Opening quantity before the start date; ftDisplayNotDisp starts the running balance from it.
    ''' </summary>
    Dim fcCarry As Decimal

    Private Sub GdsMimcFrm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        GtMouseWait(0)

        ChtTitleFme.Left = 0
        ChtTitleFme.Top = 2

        ' GiRunGdsMimc stays 1 while this form is open, and GdsMimcFrm_Closed resets it to 0.
        GiRunGdsMimc = 1
        Call ftReadSettingRtn()

        ' No product is chosen on load, so the enter button has no effect until a valid code is
        ' entered.
        fsSeltSQL = ""
        foMaxRow = 0
        foMaxCol = 0

        fcSetGdsKey = 0
        fcSetGdsNos = 0

        ' The start picker gets day 1 of GiYear/GiMon and the end picker gets GiDay of the same
        ' month.
        DateTimePicker1.Value = "#" & GiYear & "/" & GiMon & "/" & "1" & "#"
        DateTimePicker2.Value = "#" & GiYear & "/" & GiMon & "/" & GiDay & "#"
    End Sub

    ''' <summary>
    ''' Saves the order option first, then clears the open flag that was set on load.
    ''' </summary>
    Private Sub GdsMimcFrm_Closed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        Call ftWriteSettingRtn()
        GiRunGdsMimc = 0
    End Sub

    ''' <summary>
    ''' Runs the report: reads both pickers into the date fields, gets the opening quantity, then
    ''' queries and fills the grid. The button stays disabled while this runs.
    ''' </summary>
    Private Sub ChtEnterCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtEnterCmd.Click
        Dim oYYYYMMDD As String

        ' A zero key means no product is chosen, so nothing is queried.
        If fcSetGdsKey = 0 Then
            Exit Sub
        End If

        ' The date is formatted as yyyy-MM-dd, such as 2024-03-05, so the fixed offsets hold.
        oYYYYMMDD = Format(DateTimePicker1.Value, "yyyy-MM-dd")
        fiStYear = Val(GsMid(oYYYYMMDD, 1, 4))
        fiStMon = Val(GsMid(oYYYYMMDD, 6, 2))
        fiStDay = Val(GsMid(oYYYYMMDD, 9, 2))

        oYYYYMMDD = Format(DateTimePicker2.Value, "yyyy-MM-dd")
        fiEdYear = Val(GsMid(oYYYYMMDD, 1, 4))
        fiEdMon = Val(GsMid(oYYYYMMDD, 6, 2))
        fiEdDay = Val(GsMid(oYYYYMMDD, 9, 2))

        ' Hides the settings frame so the grid is visible for the result, and disables the button
        ' to block a second run while the query is running.
        ChtSetsFme.Visible = False
        ChtEnterCmd.Enabled = False

        ' Shows the wait cursor and pumps pending messages so the hidden frame repaints before the
        ' slow query starts.
        Call GtMouseWait(1)
        Call GtDoEvents()

        ' The opening quantity is asked for at the start date with the day reduced by one. For
        ' example, 2024-03-05 passes year 2024, month 3, day 4.
        fcCarry = GcGetGdsJego(fcSetGdsKey, GsDate8(fiStYear, fiStMon, fiStDay - 1, 0, 0))

        Call ftDisplayPsnCode()

        Call GtMouseWait(0)

        ChtEnterCmd.Enabled = True
    End Sub

    ''' <summary>
    ''' Toggles the settings frame, which holds the product code and date inputs.
    ''' </summary>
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

    ''' <summary>
    ''' Closing the form runs GdsMimcFrm_Closed, which saves the settings.
    ''' </summary>
    Private Sub ChtExitCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtExitCmd.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Only hides the settings frame; the chosen product and dates stay as they are.
    ''' </summary>
    Private Sub ChtCloseCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtCloseCmd.Click
        ChtSetsFme.Visible = False
    End Sub

    ''' <summary>
    ''' Opens the trading partner of the current row (ftChtEnterRtn with 0).
    ''' </summary>
    Private Sub ChtViewCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtViewCmd.Click
        Call ftChtEnterRtn(0)
    End Sub

    ''' <summary>
    ''' Opens the purchase or sales chit of the current row (ftChtEnterRtn with 1).
    ''' </summary>
    Private Sub ChtView2Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtView2Cmd.Click
        Call ftChtEnterRtn(1)
    End Sub

    ''' <summary>
    ''' Toggles the totals panel, whose labels ftDisplayNotDisp fills.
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

    ''' <summary>
    ''' Drills into the current grid row. With iSel 0 it opens the partner code screen using column
    ''' 15, the partner number. With any other value it opens the chit screen using the date in
    ''' columns 0-2, the type label in column 3 and the chit number in column 4.
    ''' </summary>
    Private Sub ftChtEnterRtn(ByVal iSel As Integer)
        ' An empty grid has no current row to read.
        If DataGrid1.VisibleRowCount = 0 Then
            Exit Sub
        End If

        Dim oPYear As Integer
        Dim oPMon As Integer
        Dim oPDay As Integer

        Dim oChtNo As Long
        Dim oIO As String

        If iSel = 0 Then
            ' Column 15 is the partner number (번호t). The totals row holds 0 there, so it opens
            ' nothing.
            oChtNo = Val(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 15).ToString)

            If oChtNo <> 0 Then
                GcTrsCodeNos = oChtNo
                Call mdiMain.GtRunTrsCode(0)
            End If
        Else
            ' The chit screen is picked by the column 3 label, which ftDisplayNotDisp has already
            ' turned from 1/2 into "매입" (purchase) or "매출" (sales). The totals row's '合計' label
            ' and zero chit number match neither case.
            oPYear = Val(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 0).ToString)
            oPMon = Val(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 1).ToString)
            oPDay = Val(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 2).ToString)
            oIO = Trim(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 3).ToString)
            oChtNo = Val(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 4).ToString)

            If oChtNo <> 0 Then
                ' Purchase chit: the global chit number and 8-character date are set before
                ' GtRunMipChit, which reads them.
                If oIO = "매입" Then
                    GoMipChitChtNo = oChtNo
                    GsMipChitDate = GsDate8(oPYear, oPMon, oPDay, 0, 0)
                    Call mdiMain.GtRunMipChit(0)
                End If
                ' Sales chit: the same hand-off through the sales globals before GtRunMchChit.
                If oIO = "매출" Then
                    GoMchChitChtNo = oChtNo
                    GsMchChitDate = GsDate8(oPYear, oPMon, oPDay, 0, 0)
                    Call mdiMain.GtRunMchChit(0)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Moves the selection to the first row, which after sorting is the totals row.
    ''' </summary>
    Private Sub GotoHomeCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoHomeCmd.Click
        Dim oRow As Long

        If foMaxRow = 0 Then
            Exit Sub
        End If

        ' Unselects the old row first, or both rows would stay highlighted.
        oRow = DataGrid1.CurrentCell.RowNumber
        DataGrid1.UnSelect(oRow)

        oRow = 0
        DataGrid1.CurrentCell = New DataGridCell(oRow, 0)
        DataGrid1.Select(oRow)

        Call ftGridSeltTitle()
    End Sub

    ''' <summary>
    ''' Moves up 10 rows and stops at the first row. For example, from row 4 the target is 4 - 10 =
    ''' -6, which is clamped to 0.
    ''' </summary>
    Private Sub GotoPgUpCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoPgUpCmd.Click
        Dim oRow As Long

        If foMaxRow = 0 Then
            Exit Sub
        End If

        oRow = DataGrid1.CurrentCell.RowNumber
        DataGrid1.UnSelect(oRow)

        oRow = oRow - 10
        If oRow < 0 Then oRow = 0

        DataGrid1.CurrentCell = New DataGridCell(oRow, 0)
        DataGrid1.Select(oRow)

        Call ftGridSeltTitle()
    End Sub

    ''' <summary>
    ''' Moves up one row and stops at row 0.
    ''' </summary>
    Private Sub GotoUpCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoUpCmd.Click
        Dim oRow As Long

        If foMaxRow = 0 Then
            Exit Sub
        End If

        oRow = DataGrid1.CurrentCell.RowNumber
        DataGrid1.UnSelect(oRow)

        oRow = oRow - 1
        If oRow < 0 Then oRow = 0

        DataGrid1.CurrentCell = New DataGridCell(oRow, 0)
        DataGrid1.Select(oRow)

        Call ftGridSeltTitle()
    End Sub

    ''' <summary>
    ''' Moves down one row and stops at the last row, foMaxRow - 1.
    ''' </summary>
    Private Sub GotoDownCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoDownCmd.Click
        Dim oRow As Long

        If foMaxRow = 0 Then
            Exit Sub
        End If

        oRow = DataGrid1.CurrentCell.RowNumber
        DataGrid1.UnSelect(oRow)

        oRow = oRow + 1
        ' Clamp example: with 12 rows (indexes 0-11), pressing down on row 11 gives 12, which is
        ' clamped back to 11.
        If oRow > foMaxRow - 1 Then oRow = foMaxRow - 1

        DataGrid1.CurrentCell = New DataGridCell(oRow, 0)
        DataGrid1.Select(oRow)

        Call ftGridSeltTitle()
    End Sub

    ''' <summary>
    ''' Moves down 10 rows and stops at the last row. For example, 12 rows from row 5 gives 15,
    ''' which is clamped to 11.
    ''' </summary>
    Private Sub GotoPgDnCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoPgDnCmd.Click
        Dim oRow As Long

        If foMaxRow = 0 Then
            Exit Sub
        End If

        oRow = DataGrid1.CurrentCell.RowNumber
        DataGrid1.UnSelect(oRow)

        oRow = oRow + 10
        If oRow > foMaxRow - 1 Then oRow = foMaxRow - 1

        DataGrid1.CurrentCell = New DataGridCell(oRow, 0)
        DataGrid1.Select(oRow)

        Call ftGridSeltTitle()
    End Sub

    ''' <summary>
    ''' Jumps to the last row. Each move ends by refreshing the title strip from the new current
    ''' row.
    ''' </summary>
    Private Sub GotoEndCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoEndCmd.Click
        Dim oRow As Long

        If foMaxRow = 0 Then
            Exit Sub
        End If

        oRow = DataGrid1.CurrentCell.RowNumber
        DataGrid1.UnSelect(oRow)

        oRow = foMaxRow - 1

        DataGrid1.CurrentCell = New DataGridCell(oRow, 0)
        DataGrid1.Select(oRow)

        Call ftGridSeltTitle()
    End Sub

    ''' <summary>
    ''' Opens the product search dialog and fills the code boxes from the choice.
    ''' </summary>
    Private Sub ChtGdsHelpCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtGdsHelpCmd.Click
        ftGdsHelpRtn()
    End Sub

    ''' <summary>
    ''' Opens the product code screen for the typed code, without looking up its key.
    ''' </summary>
    Private Sub ChtGdsViewCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtGdsViewCmd.Click
        Dim oNos As Decimal

        Dim oNo0 As Integer
        Dim oNo1 As Integer
        Dim oNo2 As Integer

        ' The first two parts are read as 3-digit values and the last as a 4-digit value, the same
        ' split ftDisplayGdsName uses.
        oNo0 = GiStrToInteger3(ChtGdsNo0Txt.Text)
        oNo1 = GiStrToInteger3(ChtGdsNo1Txt.Text)
        oNo2 = GiStrToInteger4(ChtGdsNo2Txt.Text)

        oNos = Val(GsNos3t(oNo0, oNo1, oNo2, 0))
        ' If any part is zero the whole code counts as empty, so a partly typed code opens
        ' nothing.
        If oNo0 = 0 Or oNo1 = 0 Or oNo2 = 0 Then oNos = 0

        If oNos = 0 Then
            Exit Sub
        End If

        ' The product screen reads the code from GcGdsCodeNos before GtRunGdsCode runs.
        GcGdsCodeNos = oNos
        Call mdiMain.GtRunGdsCode(0)
    End Sub

    ''' <summary>
    ''' Clears the help globals before the dialog runs, so an old selection cannot carry over.
    ''' </summary>
    Private Sub ftGdsHelpRtn()
        GiGdsHelpTrs = 0
        GcGdsHelpTrs = 0
        GsGdsHelpStr = ""

        ' GiRunGdsHelp guards against opening the dialog twice. When it is already set, the result
        ' flag is forced to 0 so nothing is copied back.
        If GiRunGdsHelp = 0 Then
            GiRunGdsHelp = 1
            GdsHelpFrm.ShowDialog()
        Else
            GiGdsHelpFlg = 0
        End If

        ' A flag of 1 means a product was chosen. Its three parts fill the boxes, and the name
        ' lookup then sets fcSetGdsKey.
        If GiGdsHelpFlg = 1 Then
            ChtGdsNo0Txt.Text = GiGdsHelpNo0
            ChtGdsNo1Txt.Text = GiGdsHelpNo1
            ChtGdsNo2Txt.Text = GiGdsHelpNo2
            Call ftDisplayGdsName()
            ChtGdsNo0Txt.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the product code from the three boxes, writes the normalized parts back, and looks
    ''' up the key. Each code box runs this when it loses focus, so fcSetGdsKey always follows what
    ''' is typed.
    ''' </summary>
    Private Sub ftDisplayGdsName()
        Dim oGs0 As Integer
        Dim oGs1 As Integer
        Dim oGs2 As Integer

        oGs0 = GiStrToInteger3(ChtGdsNo0Txt.Text)
        oGs1 = GiStrToInteger3(ChtGdsNo1Txt.Text)
        oGs2 = GiStrToInteger4(ChtGdsNo2Txt.Text)

        ' Combines the three parts into one number; the same formula is used in
        ' ChtGdsViewCmd_Click.
        fcSetGdsNos = Val(GsNos3t(oGs0, oGs1, oGs2, 0))

        ChtGdsNo0Txt.Text = GsCstr(oGs0, 1)
        ChtGdsNo1Txt.Text = GsCstr(oGs1, 1)
        ChtGdsNo2Txt.Text = GsCstr(oGs2, 1)

        ' The name fields are read from GsCdeName and GsCdeKyg right after this lookup, and are
        ' used only when it returns a key.
        fcSetGdsKey = GcGSnoToGSkey(fcSetGdsNos)

        If fcSetGdsKey <> 0 Then
            ChtGdsNameTxt.Text = GsCdeName
            ChtGdsKygTxt.Text = GsCdeKyg
        Else
            ' An unknown code resets both the number and the key to 0. This keeps the enter button
            ' from querying a stale product.
            fcSetGdsNos = 0
            fcSetGdsKey = 0
            ChtGdsNameTxt.Text = ""
            ChtGdsKygTxt.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Edits the first code part with the on-screen keyboard. A full 3-3-4 code typed there fills
    ''' all three boxes; otherwise only this box changes.
    ''' </summary>
    Private Sub ChtGdsNo0Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtGdsNo0Cmd.Click
        GsKeyBoardStr = Trim(ChtGdsNo0Txt.Text)

        ' Same reentry guard as the help dialog: if the keyboard is already open, the flag is
        ' forced to 0 and the input is ignored.
        If GiRunKeyBoard = 0 Then
            GiRunKeyBoard = 1
            KeyBoardFrm.ShowDialog()
        Else
            GiKeyBoardFlg = 0
        End If

        If GiKeyBoardFlg = 1 Then

            ' Parses the typed string as a full code. A nonzero first part means the whole code
            ' was entered, so focus skips ahead to the close button.
            GtGetStringToNum334(GsKeyBoardStr, 0)
            If GiGetGdsNo0 <> 0 Then
                ChtGdsNo0Txt.Text = GsCstr(GiGetGdsNo0, 1)
                ChtGdsNo1Txt.Text = GsCstr(GiGetGdsNo1, 1)
                ChtGdsNo2Txt.Text = GsCstr(GiGetGdsNo2, 1)
                Call ftDisplayGdsName()
                ChtCloseCmd.Focus()
            Else
                ' With no full code, the text is kept as this part alone and focus moves on to the
                ' next part.
                ChtGdsNo0Txt.Text = GsCstr(GiStrToInteger3(GsKeyBoardStr), 1)
                Call ftDisplayGdsName()
                ChtGdsNo1Txt.Focus()
            End If
        Else
            ' Cancel or reentry puts focus back on the same box.
            ChtGdsNo0Txt.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Resets the first-key switch and highlights the box while it is being edited.
    ''' </summary>
    Private Sub ChtGdsNo0Txt_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtGdsNo0Txt.GotFocus
        fiSw = 0

        ChtGdsNo0Txt.BackColor = Color.Yellow
    End Sub

    ''' <summary>
    ''' The first key after focus decides whether the box is cleared. Enter moves to the next part,
    ''' Up/Down/Escape move focus, and F1 opens product help.
    ''' </summary>
    Private Sub ChtGdsNo0Txt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChtGdsNo0Txt.KeyDown

        If fiSw = 0 Then
            ' Digits, period, plus and minus clear the old text, so typing replaces the value
            ' instead of adding to it. Arrow or Enter keys leave the text as it is.
            If (e.KeyCode >= Keys.D0 And e.KeyCode <= Keys.D9) Or (e.KeyCode >= Keys.NumPad0 And e.KeyCode <= Keys.NumPad9) Or (e.KeyCode = Keys.OemPeriod) Or (e.KeyCode = Keys.Decimal) Or (e.KeyCode = Keys.Oemplus) Or (e.KeyCode = Keys.Add) Or (e.KeyCode = Keys.OemMinus) Or (e.KeyCode = Keys.Subtract) Then ChtGdsNo0Txt.Text = ""
            fiSw = 1
        End If

        If e.KeyCode = Keys.Escape Then ChtCloseCmd.Focus()
        If e.KeyCode = Keys.Up Then ChtGdsNo0Txt.Focus()
        If e.KeyCode = Keys.Enter Then ChtGdsNo1Txt.Focus()
        If e.KeyCode = Keys.Down Then ChtCloseCmd.Focus()
        If e.KeyCode = Keys.F1 Then Call ftGdsHelpRtn()
    End Sub

    ''' <summary>
    ''' Leaving the box removes the highlight and looks up the product again, so the name fields
    ''' match the typed code.
    ''' </summary>
    Private Sub ChtGdsNo0Txt_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtGdsNo0Txt.LostFocus
        ChtGdsNo0Txt.BackColor = Color.White

        Call ftDisplayGdsName()
    End Sub

    ''' <summary>
    ''' Second-part version of the keyboard handler: a full code fills all three boxes, and a
    ''' partial value fills only this box.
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
            GtGetStringToNum334(GsKeyBoardStr, 0)
            If GiGetGdsNo0 <> 0 Then
                ChtGdsNo0Txt.Text = GsCstr(GiGetGdsNo0, 1)
                ChtGdsNo1Txt.Text = GsCstr(GiGetGdsNo1, 1)
                ChtGdsNo2Txt.Text = GsCstr(GiGetGdsNo2, 1)
                Call ftDisplayGdsName()
                ChtCloseCmd.Focus()
            Else
                ' The partial value is read as a 3-digit part, and focus then moves to the last
                ' part.
                ChtGdsNo1Txt.Text = GsCstr(GiStrToInteger3(GsKeyBoardStr), 1)
                Call ftDisplayGdsName()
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

    Private Sub ChtGdsNo1Txt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChtGdsNo1Txt.KeyDown

        If fiSw = 0 Then
            If (e.KeyCode >= Keys.D0 And e.KeyCode <= Keys.D9) Or (e.KeyCode >= Keys.NumPad0 And e.KeyCode <= Keys.NumPad9) Or (e.KeyCode = Keys.OemPeriod) Or (e.KeyCode = Keys.Decimal) Or (e.KeyCode = Keys.Oemplus) Or (e.KeyCode = Keys.Add) Or (e.KeyCode = Keys.OemMinus) Or (e.KeyCode = Keys.Subtract) Then ChtGdsNo1Txt.Text = ""
            fiSw = 1
        End If

        If e.KeyCode = Keys.Escape Then ChtCloseCmd.Focus()
        If e.KeyCode = Keys.Up Then ChtGdsNo0Txt.Focus()
        If e.KeyCode = Keys.Enter Then ChtGdsNo2Txt.Focus()
        If e.KeyCode = Keys.Down Then ChtCloseCmd.Focus()
        If e.KeyCode = Keys.F1 Then Call ftGdsHelpRtn()
    End Sub

    Private Sub ChtGdsNo1Txt_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtGdsNo1Txt.LostFocus
        ChtGdsNo1Txt.BackColor = Color.White
        Call ftDisplayGdsName()
    End Sub

    ''' <summary>
    ''' Last-part version; in both branches focus ends on the close button.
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
            GtGetStringToNum334(GsKeyBoardStr, 0)
            If GiGetGdsNo0 <> 0 Then
                ChtGdsNo0Txt.Text = GsCstr(GiGetGdsNo0, 1)
                ChtGdsNo1Txt.Text = GsCstr(GiGetGdsNo1, 1)
                ChtGdsNo2Txt.Text = GsCstr(GiGetGdsNo2, 1)
                Call ftDisplayGdsName()
                ChtCloseCmd.Focus()
            Else
                ' The last part is read as a 4-digit value, matching ChtGdsViewCmd_Click and
                ' ftDisplayGdsName.
                ChtGdsNo2Txt.Text = GsCstr(GiStrToInteger4(GsKeyBoardStr), 1)
                Call ftDisplayGdsName()
                ChtCloseCmd.Focus()
            End If
        Else
            ChtGdsNo2Txt.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Same focus handling as the other two code boxes.
    ''' </summary>
    Private Sub ChtGdsNo2Txt_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtGdsNo2Txt.GotFocus
        fiSw = 0

        ChtGdsNo2Txt.BackColor = Color.Yellow
    End Sub

    ''' <summary>
    ''' Enter in the last part moves focus to the close button, since there is no next part.
    ''' </summary>
    Private Sub ChtGdsNo2Txt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChtGdsNo2Txt.KeyDown

        If fiSw = 0 Then
            If (e.KeyCode >= Keys.D0 And e.KeyCode <= Keys.D9) Or (e.KeyCode >= Keys.NumPad0 And e.KeyCode <= Keys.NumPad9) Or (e.KeyCode = Keys.OemPeriod) Or (e.KeyCode = Keys.Decimal) Or (e.KeyCode = Keys.Oemplus) Or (e.KeyCode = Keys.Add) Or (e.KeyCode = Keys.OemMinus) Or (e.KeyCode = Keys.Subtract) Then ChtGdsNo2Txt.Text = ""
            fiSw = 1
        End If

        If e.KeyCode = Keys.Escape Then ChtCloseCmd.Focus()
        If e.KeyCode = Keys.Up Then ChtGdsNo1Txt.Focus()
        If e.KeyCode = Keys.Enter Then ChtCloseCmd.Focus()
        If e.KeyCode = Keys.Down Then ChtCloseCmd.Focus()
        If e.KeyCode = Keys.F1 Then Call ftGdsHelpRtn()
    End Sub

    ''' <summary>
    ''' Like the other boxes, losing focus updates fcSetGdsKey from all three parts.
    ''' </summary>
    Private Sub ChtGdsNo2Txt_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtGdsNo2Txt.LostFocus
        ChtGdsNo2Txt.BackColor = Color.White

        Call ftDisplayGdsName()
    End Sub

    ''' <summary>
    ''' Clicking or double-clicking the grid refreshes the title strip for the new current row.
    ''' </summary>
    Private Sub DataGrid1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGrid1.Click
        Call ftGridSeltTitle()
    End Sub

    Private Sub DataGrid1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGrid1.DoubleClick
        Call ftGridSeltTitle()
    End Sub

    ''' <summary>
    ''' Hides the title strip; the next navigation or grid click shows it again.
    ''' </summary>
    Private Sub ChtTitleCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtTitleCmd.Click
        ChtTitleFme.Visible = False
        DataGrid1.Focus()
    End Sub

    ''' <summary>
    ''' Builds a short summary of the current row for the title strip: the date from columns 0-2,
    ''' the type label, the chit number, and the partner name from column 16.
    ''' </summary>
    Private Sub ftGridSeltTitle()
        Dim iStr As String
        Dim oChtNo As Long
        Dim oCamt As String

        iStr = ""
        ' When foMaxRow is 0 the strip is still shown, but with an empty caption.
        If foMaxRow > 0 Then
            ' The year goes through GsRight with length 2. Month and day go through Val, so
            ' leading zeros are dropped; for example, month "03" is shown as 3.
            iStr = iStr & GsRight(Val(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 0).ToString), 2)
            iStr = iStr & "-"
            iStr = iStr & Val(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 1).ToString)
            iStr = iStr & "-"
            iStr = iStr & Val(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 2).ToString)
            iStr = iStr & " "
            oCamt = Trim(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 3).ToString)
            If oCamt <> "" Then
                iStr = iStr & oCamt
            End If
            ' A zero chit number, such as on the totals row, is left out of the caption.
            oChtNo = Val(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 4).ToString)
            If oChtNo <> 0 Then
                iStr = iStr & oChtNo
                iStr = iStr & " "
            End If
            ' Spaces are removed from the partner name before it is cut to 8 by
            ' GsGetDbLeftHanTrim.
            oCamt = GsGetDbLeftHanTrim(Replace(Trim(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 16).ToString), " ", ""), 8)
            If oCamt <> "" Then
                iStr = iStr & oCamt
                iStr = iStr & " "
            End If
        End If
        ChtTitleFme.Visible = True
        ' The final caption is trimmed and limited to 32 by GsGetDbLeftHan.
        ChtTitleCmd.Text = GsGetDbLeftHan(Trim(iStr), 32)
    End Sub

    ''' <summary>
    ''' Builds one SQL statement that joins product lines to their chits, product, staff and
    ''' partner, filtered by product and date range. A single totals row is added with Union All,
    ''' and the result is bound to the grid as "WelderixDataTable". Column formatting happens
    ''' afterwards in ftInitColsRtn and ftDisplayNotDisp.
    ''' </summary>
    Private Sub ftDisplayPsnCode()
        Dim iSDate As String
        Dim iEDate As String
        Dim iSelSql As String
        Dim iSubSql1 As String
        Dim iSubSql2 As String
        Dim iSubSql3 As String
        Dim iSubSql4 As String
        Dim iSubSql5 As String
        Dim iSubSql6 As String
        Dim iSubSql7 As String
        Dim iSubSql8 As String

        ' The date filters below read iSDate and iEDate as year in characters 1-4, month in 5-6
        ' and day in 7-8.
        iSDate = GsDate8(fiStYear, fiStMon, fiStDay, 0, 0)
        iEDate = GsDate8(fiEdYear, fiEdMon, fiEdDay, 0, 0)

        ' Year, month and day are separate columns, so "date >= start" is written as year greater,
        ' or same year and later month, or same year and month and day >= start day. For start
        ' 2024-03-05 this keeps 2025-01-01 and 2024-04-01, and also 2024-03-05 itself, but drops
        ' 2024-03-04. The end bound works the same way with the comparisons reversed.
        iSubSql6 = "" _
                 & " And ( " _
                 & "( C.MctYear>" & Val(Mid(iSDate, 1, 4)) & " ) Or " _
                 & "( C.MctYear=" & Val(Mid(iSDate, 1, 4)) & " And C.MctMon>" & Val(Mid(iSDate, 5, 2)) & " ) Or " _
                 & "( C.MctYear=" & Val(Mid(iSDate, 1, 4)) & " And C.MctMon=" & Val(Mid(iSDate, 5, 2)) & " And C.MctDay>=" & Val(Mid(iSDate, 7, 2)) & " ) " _
                 & ") " _
                 & " And ( " _
                 & "( C.MctYear<" & Val(Mid(iEDate, 1, 4)) & " ) Or " _
                 & "( C.MctYear=" & Val(Mid(iEDate, 1, 4)) & " And C.MctMon<" & Val(Mid(iEDate, 5, 2)) & " ) Or " _
                 & "( C.MctYear=" & Val(Mid(iEDate, 1, 4)) & " And C.MctMon=" & Val(Mid(iEDate, 5, 2)) & " And C.MctDay<=" & Val(Mid(iEDate, 7, 2)) & " ) " _
                 & ") "

        ' Same range test on the line table's own date columns; both the line and its chit must
        ' fall inside the range.
        iSubSql5 = "" _
                 & " And ( " _
                 & "( A.McgYear>" & Val(Mid(iSDate, 1, 4)) & " ) Or " _
                 & "( A.McgYear=" & Val(Mid(iSDate, 1, 4)) & " And A.McgMon>" & Val(Mid(iSDate, 5, 2)) & " ) Or " _
                 & "( A.McgYear=" & Val(Mid(iSDate, 1, 4)) & " And A.McgMon=" & Val(Mid(iSDate, 5, 2)) & " And A.McgDay>=" & Val(Mid(iSDate, 7, 2)) & " ) " _
                 & ") " _
                 & " And ( " _
                 & "( A.McgYear<" & Val(Mid(iEDate, 1, 4)) & " ) Or " _
                 & "( A.McgYear=" & Val(Mid(iEDate, 1, 4)) & " And A.McgMon<" & Val(Mid(iEDate, 5, 2)) & " ) Or " _
                 & "( A.McgYear=" & Val(Mid(iEDate, 1, 4)) & " And A.McgMon=" & Val(Mid(iEDate, 5, 2)) & " And A.McgDay<=" & Val(Mid(iEDate, 7, 2)) & " ) " _
                 & ") "

        iSubSql4 = "" _
                 & " And ( " _
                 & "( C.EctYear>" & Val(Mid(iSDate, 1, 4)) & " ) Or " _
                 & "( C.EctYear=" & Val(Mid(iSDate, 1, 4)) & " And C.EctMon>" & Val(Mid(iSDate, 5, 2)) & " ) Or " _
                 & "( C.EctYear=" & Val(Mid(iSDate, 1, 4)) & " And C.EctMon=" & Val(Mid(iSDate, 5, 2)) & " And C.EctDay>=" & Val(Mid(iSDate, 7, 2)) & " ) " _
                 & ") " _
                 & " And ( " _
                 & "( C.EctYear<" & Val(Mid(iEDate, 1, 4)) & " ) Or " _
                 & "( C.EctYear=" & Val(Mid(iEDate, 1, 4)) & " And C.EctMon<" & Val(Mid(iEDate, 5, 2)) & " ) Or " _
                 & "( C.EctYear=" & Val(Mid(iEDate, 1, 4)) & " And C.EctMon=" & Val(Mid(iEDate, 5, 2)) & " And C.EctDay<=" & Val(Mid(iEDate, 7, 2)) & " ) " _
                 & ") "

        iSubSql2 = "" _
                 & " And ( " _
                 & "( A.EcgYear>" & Val(Mid(iSDate, 1, 4)) & " ) Or " _
                 & "( A.EcgYear=" & Val(Mid(iSDate, 1, 4)) & " And A.EcgMon>" & Val(Mid(iSDate, 5, 2)) & " ) Or " _
                 & "( A.EcgYear=" & Val(Mid(iSDate, 1, 4)) & " And A.EcgMon=" & Val(Mid(iSDate, 5, 2)) & " And A.EcgDay>=" & Val(Mid(iSDate, 7, 2)) & " ) " _
                 & ") " _
                 & " And ( " _
                 & "( A.EcgYear<" & Val(Mid(iEDate, 1, 4)) & " ) Or " _
                 & "( A.EcgYear=" & Val(Mid(iEDate, 1, 4)) & " And A.EcgMon<" & Val(Mid(iEDate, 5, 2)) & " ) Or " _
                 & "( A.EcgYear=" & Val(Mid(iEDate, 1, 4)) & " And A.EcgMon=" & Val(Mid(iEDate, 5, 2)) & " And A.EcgDay<=" & Val(Mid(iEDate, 7, 2)) & " ) " _
                 & ") "

        ' The only caller returns early when the key is 0, so this product filter is always
        ' applied on that path.
        iSubSql1 = ""
        If fcSetGdsKey <> 0 Then
            iSubSql1 = " And A.McgGdsKey=" & fcSetGdsKey & " "
        End If

        iSubSql3 = ""
        If fcSetGdsKey <> 0 Then
            iSubSql3 = " And A.EcgGdsKey=" & fcSetGdsKey & " "
        End If

        ' Only chits of type 1 or 2 with MctSss10 = 0 are included. Type 1 fills the purchase
        ' columns and type 2 the sales columns in the select list.
        iSubSql8 = " And ((C.MctIO=1 Or C.MctIO=2) And C.MctSss10=0) "
        ' The same type filter on the line table. It is placed both in the join conditions and in
        ' the Where clause.
        iSubSql7 = " And ((A.McgIO=1 Or A.McgIO=2)) "

        iSelSql = ""
        ' The CASE expressions split each line into purchase or sales columns by chit type, with 0
        ' in the other set. Empty literal columns are placeholders that ftDisplayNotDisp fills.
        ' The aliases must match the MappingName list in ftInitColsRtn.
        iSelSql = iSelSql & " " _
                & "Select  A.McgYear As 연도, " _
                & "         A.McgMon As 월, " _
                & "         A.McgDay As 일, " _
                & "         Convert(nVarChar(1),C.MctIO,0) As 구분, " _
                & "         A.McgChtNo As 전표, " _
                & "         A.McgSeq As Seq, " _
                & "         Convert(nVarChar(16),Case When C.MctIO=1 Then A.McgSu Else 0 End,0) As 매입수량, " _
                & "         Convert(nVarChar(16),Case When C.MctIO=1 Then A.McgDanga Else 0 End,0) As 매입단가, " _
                & "         Convert(nVarChar(16),Case When C.MctIO=1 Then A.McgHab Else 0 End,0) As 매입금액, " _
                & "         Convert(nVarChar(16),Case When C.MctIO=2 Then A.McgSu Else 0 End,0) As 매출수량, " _
                & "         Convert(nVarChar(16),Case When C.MctIO=2 Then A.McgDanga Else 0 End,0) As 매출단가, " _
                & "         Convert(nVarChar(16),Case When C.MctIO=2 Then A.McgHab Else 0 End,0) As 매출금액, " _
                & "         '' As 현재수량, " _
                & "         D.PcdNo As 번호p, " _
                & "         D.PcdName As 사원명, " _
                & "         E.TcdNo As 번호t, " _
                & "         E.TcdName As 거래처명, " _
                & "         Convert(nVarChar(16),B.GcdDanga,0) As 상품단가, " _
                & "         '' As 원가단가, " _
                & "         '' As 매출원가, " _
                & "         Convert(nVarChar(16),Case When C.MctIO=2 Then A.McgIik Else 0 End,0) As 매출이익, " _
                & "         '' As 매익율, " _
                & "         '' As 이익율, " _
                & "         '' As 기타 " _
                & " From    (((MipGods A " _
                & "            Inner Join GdsCode B On (A.McgGdsKey=B.GcdKey " & iSubSql7 & ")) " _
                & "           Inner Join MipChit C On (A.McgYear=C.MctYear And A.McgMon=C.MctMon And A.McgDay=C.MctDay And A.McgIO=C.MctIO And A.McgChtNo=C.MctChtNo " & iSubSql8 & ")) " _
                & "          Left Outer Join PsnCode D On C.MctPsnKey=D.PcdKey) " _
                & "         Left Outer Join TrsCode E On C.MctTrsKey=E.TcdKey " _
                & " Where   A.McgGdsKey>0 " _
                & iSubSql8 _
                & iSubSql7 _
                & "          " & iSubSql6 & iSubSql5 _
                & "          " & iSubSql1 _
                & " "

        ' Totals row, filled after the loop in ftDisplayNotDisp. It takes one row per ComCode row,
        ' and its year 0 sorts it ahead of every dated row, so it ends up as grid row 0.
        iSelSql = iSelSql & " " _
                & "Union All " _
                & " Select  0 As 연도, " _
                & "         0 As 월, " _
                & "         0 As 일, " _
                & "         '合計' As 구분, " _
                & "         0 As 전표, " _
                & "         0 As Seq, " _
                & "         '' As 매입수량, " _
                & "         '' As 매입단가, " _
                & "         '' As 매입금액, " _
                & "         '' As 매출수량, " _
                & "         '' As 매출단가, " _
                & "         '' As 매출금액, " _
                & "         '' As 현재수량, " _
                & "         0 As 번호p, " _
                & "         '' As 사원명, " _
                & "         0 As 번호t, " _
                & "         '' As 거래처명, " _
                & "         '' As 상품단가, " _
                & "         '' As 원가단가, " _
                & "         '' As 매출원가, " _
                & "         '' As 매출이익, " _
                & "         '' As 매익율, " _
                & "         '' As 이익율, " _
                & "         '' As 기타 " _
                & " from    ComCode " _
                & ""

        ' Rows are in date order, then by type text, so '1' (purchase) comes before '2' (sales) on
        ' the same day. The running balance in ftDisplayNotDisp follows this order.
        iSelSql = iSelSql & " " _
                & "Order By 연도, 월, 일, 구분, 전표, Seq "

        ' The grid is hidden while it is rebound and restyled, then shown again below.
        DataGrid1.Visible = False

        ' GAdoCon must be an open SQL Server CE connection for Fill to succeed.
        Dim da As New SqlCeDataAdapter(iSelSql, GAdoCon)
        ' "WelderixDataTable" must equal oTableStyle.MappingName in ftInitColsRtn, or the column styles
        ' are not applied.
        Dim dt As New DataTable("WelderixDataTable")
        ' The grid is bound through a BindingSource, and foMaxRow comes from its Count.
        Dim bs As New BindingSource
        Try
            da.Fill(dt)
            bs.DataSource = dt
            DataGrid1.DataSource = bs
            ' foMaxRow includes the totals row, so any successful result has at least that one row
            ' as long as ComCode is not empty.
            foMaxRow = bs.Count
        Catch ex As Exception
            ' If the query fails, the row count is set to 0 so navigation and formatting are
            ' skipped, and the error number and text are shown.
            foMaxRow = 0
            MsgBox("[" & GsCstr(Err.Number, 0) & "] " & Err.Description)
        Finally
            ' The command and adapter are disposed whether or not Fill succeeded.
            da.SelectCommand.Dispose()
            da.Dispose()
        End Try

        ' 24 matches the number of select columns and the number of entries in ftInitColsRtn's
        ' column list.
        foMaxCol = 24
        ' Column styles and formatting are applied only when rows exist; an empty result leaves
        ' the default grid layout.
        If foMaxRow > 0 Then
            Call ftInitColsRtn(1)

            ' Not Disp 표시하기
            Call ftDisplayNotDisp()
        End If

        DataGrid1.Visible = True

        ' Ends the run by selecting row 0, the totals row.
        Call ftGotoDataGrid(0)
    End Sub

    ''' <summary>
    ''' Makes one pass over all grid rows. It turns chit types into labels, formats amounts,
    ''' computes cost and ratio columns, and keeps a running stock balance in column 12. It then
    ''' writes the sums into row 0 and into the totals panel. Local names do not match the columns:
    ''' oDMSTR is purchase qty (col 6), oDMQTY purchase amount (col 8), oDMDAN sales qty (col 9),
    ''' oDMJSU sales amount (col 11), oDMHAG6S sales profit (col 20).
    ''' </summary>
    Private Sub ftDisplayNotDisp()
        Dim oDMYY As String
        Dim oDMMM As String
        Dim oDMDD As String
        Dim oDMIO As String
        Dim oDMCH As String
        Dim oDMSEQ As String
        Dim oDMSTR As String
        Dim oDMAMT As String
        Dim oDMQTY As String
        Dim oDMDAN As String
        Dim oDMHAB As String
        Dim oDMJSU As String
        Dim oDMDCD As String
        Dim oDMNAM As String
        Dim oDMTCD As String
        Dim oDMTNM As String
        Dim oDMHAG2 As String
        Dim oDMHAG3 As String
        Dim oDMHAG4 As String
        Dim oDMHAG5 As String
        Dim oDMHAG6S As String
        Dim oDMHAG6 As String
        Dim oDMHAG7 As String
        Dim oDMHAG8 As String

        Dim oRow As Long

        Dim oSuSum As Decimal
        Dim oRemainSum As Decimal
        Dim oAmtSum1 As Decimal
        Dim oAmtSum2 As Decimal
        Dim oPIikSum As Decimal
        Dim oCarry As Decimal
        Dim oCarry2 As Decimal

        ' oCarry2 keeps the opening quantity unchanged; oCarry becomes the running balance.
        oCarry = fcCarry
        oCarry2 = fcCarry

        oSuSum = 0
        oRemainSum = 0
        oPIikSum = 0
        oAmtSum1 = 0
        oAmtSum2 = 0

        ' Captions for the totals panel: previous qty, purchase qty, purchase amount, sales qty,
        ' sales amount, sales profit, current qty.
        ChtTotTitle1Lbl.Text = "이전수량"
        ChtTotTitle2Lbl.Text = "매입수량"
        ChtTotTitle3Lbl.Text = "매입금액"
        ChtTotTitle4Lbl.Text = "매출수량"
        ChtTotTitle5Lbl.Text = "매출금액"
        ChtTotTitle6Lbl.Text = "매출이익"
        ChtTotTitle7Lbl.Text = "현재수량"

        ' The panel values are cleared before the new sums are written after the loop.
        ChtTotGum1Lbl.Text = ""
        ChtTotGum2Lbl.Text = ""
        ChtTotGum3Lbl.Text = ""
        ChtTotGum4Lbl.Text = ""
        ChtTotGum5Lbl.Text = ""
        ChtTotGum6Lbl.Text = ""
        ChtTotGum7Lbl.Text = ""

        ' Row 0 is the totals row, whose empty strings give Val 0, so including it in the loop
        ' does not change the sums.
        For oRow = 0 To foMaxRow - 1
            oDMYY = Trim(DataGrid1.Item(oRow, 0).ToString)
            oDMMM = Trim(DataGrid1.Item(oRow, 1).ToString)
            oDMDD = Trim(DataGrid1.Item(oRow, 2).ToString)
            ' Type 1 becomes "매입" and type 2 becomes "매출". ftChtEnterRtn compares against these
            ' exact labels.
            oDMIO = Trim(DataGrid1.Item(oRow, 3).ToString)
            If Val(oDMIO) = 1 Then
                DataGrid1.Item(oRow, 3) = "매입"
            End If
            If Val(oDMIO) = 2 Then
                DataGrid1.Item(oRow, 3) = "매출"
            End If
            oDMCH = Trim(DataGrid1.Item(oRow, 4).ToString)
            oDMSEQ = Trim(DataGrid1.Item(oRow, 5).ToString)
            oDMSTR = Trim(DataGrid1.Item(oRow, 6).ToString)
            ' Each cell is overwritten with a formatted string of its own numeric value. The raw
            ' value is kept in the local variable first, so the sums below use the unformatted
            ' number.
            DataGrid1.Item(oRow, 6) = GsCurToString122(Val(oDMSTR), 1)
            oDMAMT = Trim(DataGrid1.Item(oRow, 7).ToString)
            DataGrid1.Item(oRow, 7) = GsCurToString122(Val(oDMAMT), 1)
            oDMQTY = Trim(DataGrid1.Item(oRow, 8).ToString)
            DataGrid1.Item(oRow, 8) = GsCurToString140(Val(oDMQTY), 1)
            oDMDAN = Trim(DataGrid1.Item(oRow, 9).ToString)
            DataGrid1.Item(oRow, 9) = GsCurToString122(Val(oDMDAN), 1)
            oDMHAB = Trim(DataGrid1.Item(oRow, 10).ToString)
            DataGrid1.Item(oRow, 10) = GsCurToString122(Val(oDMHAB), 1)
            oDMJSU = Trim(DataGrid1.Item(oRow, 11).ToString)
            DataGrid1.Item(oRow, 11) = GsCurToString140(Val(oDMJSU), 1)
            oDMDCD = Trim(DataGrid1.Item(oRow, 12).ToString)
            DataGrid1.Item(oRow, 12) = GsCurToString122(Val(oDMDCD), 1)
            oDMNAM = Trim(DataGrid1.Item(oRow, 13).ToString)
            oDMTCD = Trim(DataGrid1.Item(oRow, 14).ToString)
            oDMTNM = Trim(DataGrid1.Item(oRow, 15).ToString)
            oDMHAG2 = Trim(DataGrid1.Item(oRow, 16).ToString)
            oDMHAG3 = Trim(DataGrid1.Item(oRow, 17).ToString)
            DataGrid1.Item(oRow, 17) = GsCurToString122(Val(oDMHAG3), 0)
            oDMHAG4 = Trim(DataGrid1.Item(oRow, 18).ToString)
            DataGrid1.Item(oRow, 18) = GsCurToString122(Val(oDMHAG4), 1)
            oDMHAG5 = Trim(DataGrid1.Item(oRow, 19).ToString)
            DataGrid1.Item(oRow, 19) = GsCurToString140(Val(oDMHAG5), 1)
            oDMHAG6S = Trim(DataGrid1.Item(oRow, 20).ToString)
            DataGrid1.Item(oRow, 20) = GsCurToString140(Val(oDMHAG6S), 1)
            oDMHAG6 = Trim(DataGrid1.Item(oRow, 21).ToString)
            ' Columns 21 and 22 come from GcPiik1 and GcPiik2 applied to the row's sales profit
            ' and sales amount.
            DataGrid1.Item(oRow, 21) = GsCurToString122(GcPiik1(Val(oDMHAG6S), Val(oDMJSU)), 1)
            oDMHAG7 = Trim(DataGrid1.Item(oRow, 22).ToString)
            DataGrid1.Item(oRow, 22) = GsCurToString122(GcPiik2(Val(oDMHAG6S), Val(oDMJSU)), 1) '이익율
            oDMHAG8 = Trim(DataGrid1.Item(oRow, 23).ToString)
            ' Column 19 (cost of sales) is set from GcSub of sales amount and profit. Column 18 is
            ' set from GcDiv of that result by the sales quantity. These two lines come after the
            ' earlier writes to columns 18 and 19 and replace them.
            DataGrid1.Item(oRow, 19) = GsCurToString140(GcSub(Val(oDMJSU), Val(oDMHAG6S), 0), 1) '매출원가
            DataGrid1.Item(oRow, 18) = GsCurToString122(GcDiv(GcSub(Val(oDMJSU), Val(oDMHAG6S), 0), Val(oDMDAN), 2), 1)

            ' Running sums: purchase qty, purchase amount, sales qty, sales amount and sales
            ' profit, in that order.
            oSuSum = oSuSum + Val(oDMSTR)
            oRemainSum = oRemainSum + Val(oDMQTY)
            oPIikSum = oPIikSum + Val(oDMDAN)
            oAmtSum1 = oAmtSum1 + Val(oDMJSU)
            oAmtSum2 = oAmtSum2 + Val(oDMHAG6S)
            ' The balance is the opening quantity plus all purchases so far minus all sales so
            ' far. For example, opening 10, then a row buying 5 gives 15, then a row selling 3
            ' gives 12.
            oCarry = oCarry2 + oSuSum - oPIikSum
            ' Row 0 (the totals row) shows the opening quantity; every later row shows the balance
            ' after that row.
            If oRow = 0 Then
                DataGrid1.Item(oRow, 12) = GsCurToString122(oCarry2, 1)
            Else
                DataGrid1.Item(oRow, 12) = GsCurToString122(oCarry, 1)
            End If
        Next oRow

        ' After the loop, the totals go into row 0. Sorting guarantees this is the totals row.
        oRow = 0

        ' Row 0 gets the five sums, the ratios of total profit to total sales, and total cost as
        ' sales amount minus profit.
        DataGrid1.Item(oRow, 6) = GsCurToString122(oSuSum, 0)
        DataGrid1.Item(oRow, 8) = GsCurToString140(oRemainSum, 0)
        DataGrid1.Item(oRow, 9) = GsCurToString122(oPIikSum, 0)
        DataGrid1.Item(oRow, 11) = GsCurToString140(oAmtSum1, 0)
        DataGrid1.Item(oRow, 20) = GsCurToString140(oAmtSum2, 0)
        DataGrid1.Item(oRow, 21) = GsCurToString122(GcPiik1(oAmtSum2, oAmtSum1), 0)
        DataGrid1.Item(oRow, 22) = GsCurToString122(GcPiik2(oAmtSum2, oAmtSum1), 0)
        DataGrid1.Item(oRow, 19) = GsCurToString140(GcSub(oAmtSum1, oAmtSum2, 0), 0)
        ' The panel shows the opening quantity first and the final running balance last, which is
        ' the stock after the last row.
        ChtTotGum1Lbl.Text = GsCurToString122(oCarry2, 0)
        ChtTotGum2Lbl.Text = GsCurToString122(oSuSum, 0)
        ChtTotGum3Lbl.Text = GsCurToString140(oRemainSum, 0)
        ChtTotGum4Lbl.Text = GsCurToString122(oPIikSum, 0)
        ChtTotGum5Lbl.Text = GsCurToString140(oAmtSum1, 0)
        ChtTotGum6Lbl.Text = GsCurToString140(oAmtSum2, 0)
        ChtTotGum7Lbl.Text = GsCurToString122(oCarry, 0)
    End Sub

    ''' <summary>
    ''' Selects the given row, clamped to the last row, and does nothing when the grid is empty.
    ''' </summary>
    Private Sub ftGotoDataGrid(ByVal oRow As Long)
        If foMaxRow = 0 Then
            Exit Sub
        End If

        ' Only the upper bound is clamped; callers in this file pass 0.
        If oRow > foMaxRow - 1 Then
            oRow = foMaxRow - 1
        End If

        DataGrid1.CurrentCell = New DataGridCell(oRow, 0)
        DataGrid1.Select(oRow)
    End Sub

    ''' <summary>
    ''' Resets column widths: the style is rebuilt with iSel 0, so every column is 30 wide.
    ''' Selection then goes back to row 0.
    ''' </summary>
    Private Sub InitColsCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InitColsCmd.Click
        If foMaxCol > 0 Then
            Call ftInitColsRtn(0)
        End If

        Call ftGotoDataGrid(0)
    End Sub

    ''' <summary>
    ''' Builds the grid table style from a fixed "name[width]" list. Each name must equal a SQL
    ''' column alias, and the style's MappingName must equal the DataTable name, or the style is not
    ''' used.
    ''' </summary>
    Private Sub ftInitColsRtn(ByVal iSel As Integer)
        Dim oColName As String
        Dim oColStr As String
        Dim oColWidth As Integer
        Dim oCount As Integer
        Dim oLoop As Integer
        Dim oTableStyle As New DataGridTableStyle
        Dim oColumnTextColumn As DataGridTextBoxColumn

        ' Must match the DataTable name given in ftDisplayPsnCode.
        oTableStyle.MappingName = "WelderixDataTable"

        ' 24 entries, one per select column in query order. An empty bracket means the default
        ' width.
        oColStr = "" _
                & "연도[30], " _
                & "월[20], " _
                & "일[20], " _
                & "구분[30], " _
                & "전표[40], " _
                & "Seq[20], " _
                & "매입수량[], " _
                & "매입단가[], " _
                & "매입금액[70], " _
                & "매출수량[], " _
                & "매출단가[], " _
                & "매출금액[70], " _
                & "현재수량[], " _
                & "번호p[], " _
                & "사원명[], " _
                & "번호t[], " _
                & "거래처명[80], " _
                & "상품단가[], " _
                & "원가단가[], " _
                & "매출원가[70], " _
                & "매출이익[70], " _
                & "매익율[], " _
                & "이익율[], " _
                & "기타[] " _
                & ""
        ' GiGetTxtData splits the list on commas; the loop reads the pieces through GsString(1) to
        ' GsString(foMaxCol).
        oCount = GiGetTxtData(oColStr, ",")

        oTableStyle.GridColumnStyles.Clear()
        For oLoop = 1 To foMaxCol
            oColumnTextColumn = New DataGridTextBoxColumn
            ' The name is the text before "[", and the width is read from the text after it. For
            ' example, "매입금액[70]" gives name 매입금액 and width 70.
            oColName = GsLeft(GsString(oLoop), InStr(GsString(oLoop), "[") - 1)
            oColWidth = GiStrToInteger3(Mid(GsString(oLoop), InStr(GsString(oLoop), "[") + 1))
            ' An empty bracket gives 0, which becomes width 50; for example, "현재수량[]" is 50 wide.
            If oColWidth = 0 Then oColWidth = 50
            oColumnTextColumn.MappingName = oColName
            oColumnTextColumn.HeaderText = oColName
            oColumnTextColumn.Width = oColWidth
            oColumnTextColumn.NullText = ""
            ' iSel 0 (the reset button) overrides every width with 30; iSel 1 keeps the listed
            ' widths.
            If iSel = 0 Then
                oColumnTextColumn.Width = 30
            End If

            oTableStyle.GridColumnStyles.Add(oColumnTextColumn)
        Next oLoop

        ' Replaces any earlier style so repeated runs do not stack styles.
        DataGrid1.TableStyles.Clear()
        DataGrid1.TableStyles.Add(oTableStyle)

        DataGrid1.Focus()
    End Sub

    ''' <summary>
    ''' Restores the order option for this user. The stored default is 1, which selects ChtOdr2Opt.
    ''' </summary>
    Private Sub ftReadSettingRtn()
        Dim iOdr As Integer

        iOdr = GiGetEnvironment(GsUserID, "GdsMimcOrder", 1)
        ' A stored 1 selects the second option; any other value selects the first.
        If iOdr = 1 Then ChtOdr2Opt.Checked = True Else ChtOdr1Opt.Checked = True
    End Sub

    ''' <summary>
    ''' Saves the order option when the form closes: 1 if the second option is checked, otherwise 0.
    ''' This matches the reading in ftReadSettingRtn.
    ''' </summary>
    Private Sub ftWriteSettingRtn()
        Dim iOdr As Integer

        iOdr = 0
        If ChtOdr2Opt.Checked = True Then
            iOdr = 1
        End If

        Call GiUpdateEnvironment(GsUserID, "GdsMimcOrder", iOdr, 1)
    End Sub

End Class
