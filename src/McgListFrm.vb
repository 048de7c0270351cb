' A list screen where the user sets a date range, an optional goods filter and a Psn and Trs
' number, then moves through the rows of DataGrid1. Load reads the saved sort-order choice and
' resets the fields, and Close writes the choice back through basEnvironment. The Psn and Trs
' boxes each follow the same cycle: gain focus, take keys or a picker dialog result, then on
' losing focus are checked and either normalised or cleared. Every dialog is opened only when its
' shared GiRun flag is 0, and the result is read from shared basCommon fields once ShowDialog
' returns. The navigation buttons read foMaxRow and keep the chosen row between 0 and foMaxRow -
' 1.
Option Strict Off
Option Explicit On 
Public Class McgListFrm

    ''' <summary>
    ''' Holds 0 right after either number box gains focus and 1 once that box has seen its first
    ''' key.
    ''' </summary>
    Dim fiSw As Integer

    ''' <summary>
    ''' Filled from GsGdsSeltString when the goods selection dialog reports success, and emptied
    ''' when it does not.
    ''' </summary>
    Dim fsSeltSQL As String
    ''' <summary>
    ''' Row count used by every navigation handler and by ftGotoDataGrid. At 0 they all exit at
    ''' once, and otherwise the last valid row index is foMaxRow - 1.
    ''' </summary>
    Dim foMaxRow As Long
    Dim foMaxCol As Long

    ''' <summary>
    ''' These six date parts are filled only in ChtEnterCmd_Click, from the two pickers.
    ''' </summary>
    Dim fiStYear As Integer
    Dim fiStMon As Integer
    Dim fiStDay As Integer
    Dim fiEdYear As Integer
    Dim fiEdMon As Integer
    Dim fiEdDay As Integer

    'Psn
    Dim fcSetPsnKey As Decimal
    ''' <summary>
    ''' ftDisplayPsnName keeps this number and fcSetPsnKey together, so the two are either both set
    ''' from a successful lookup or both 0.
    ''' </summary>
    Dim foSetPsnNo As Long

    'Trs
    Dim fcSetTrsKey As Decimal
    ''' <summary>
    ''' ftDisplayTrsName keeps this number and fcSetTrsKey together in the same way.
    ''' </summary>
    Dim foSetTrsNo As Long

    Private Sub McgListFrm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' GtMouseWait is called with 0 here and at the end of ChtEnterCmd_Click, and with 1 only
        ' before the work in that handler.
        basCommon.GtMouseWait(0)

        ChtTitleFme.Left = 0
        ChtTitleFme.Top = 2

        ' Set to 1 while the form is open and set back to 0 in McgListFrm_Closed.
        GiRunMcgList = 1

        ' ftReadSettingRtn only sets the two order option buttons, so the field resets below do
        ' not undo it.
        ftReadSettingRtn()

        'Initial Value
        fsSeltSQL = ""
        foMaxRow = 0
        foMaxCol = 0

        fcSetPsnKey = 0
        foSetPsnNo = 0

        fcSetTrsKey = 0
        foSetTrsNo = 0

        '날짜를 초기화하고
        DateTimePicker1.Value = CDate("#" & CStr(basCommon.GiYear) & "/" & CStr(basCommon.GiMon) & "/" & CStr(basCommon.GiDay) & "#")

        ' Both pickers start on the same GiYear/GiMon/GiDay date, so the default range covers one
        ' day.
        DateTimePicker2.Value = CDate("#" & CStr(basCommon.GiYear) & "/" & CStr(basCommon.GiMon) & "/" & CStr(basCommon.GiDay) & "#")

    End Sub

    Private Sub McgListFrm_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        ftWriteSettingRtn()

        GiRunMcgList = 0
    End Sub

    Private Sub ChtEnterCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtEnterCmd.Click

        Dim oStrDate As String

        ' The fixed "yyyy-MM-dd" pattern zero-pads month and day, so a one-digit month is still
        ' written as two characters. That keeps the positions below valid, and Val drops the
        ' leading zero.
        oStrDate = Format(DateTimePicker1.Value, "yyyy-MM-dd")
        ' The yyyy-MM-dd text is cut by fixed positions: characters 1-4 become the year, 6-7 the
        ' month and 9-10 the day.
        fiStYear = Val(basString.GsMid(oStrDate, 1, 4))
        fiStMon = Val(basString.GsMid(oStrDate, 6, 2))
        fiStDay = Val(basString.GsMid(oStrDate, 9, 2))

        ' The end date is parsed the same way and is not compared with the start date.
        oStrDate = Format(DateTimePicker2.Value, "yyyy-MM-dd")
        fiEdYear = Val(basString.GsMid(oStrDate, 1, 4))
        fiEdMon = Val(basString.GsMid(oStrDate, 6, 2))
        fiEdDay = Val(basString.GsMid(oStrDate, 9, 2))

        ' The settings frame is hidden, the button is disabled and the wait cursor is set before
        ' GtDoEvents and the work, so the button cannot be clicked again until the work returns.
        ChtSetsFme.Visible = False

        ChtEnterCmd.Enabled = False
        basCommon.GtMouseWait(1)

        GtDoEvents()

        ftDisplayPsnCode()

        basCommon.GtMouseWait(0)
        ChtEnterCmd.Enabled = True

    End Sub

    Private Sub ChtEditCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtEditCmd.Click
        ' Each click flips the settings frame between shown and hidden.
        If ChtSetsFme.Visible = False Then
            ChtSetsFme.Visible = True
        Else
            ChtSetsFme.Visible = False
        End If
    End Sub

    Private Sub ChtSeltCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtSeltCmd.Click
        ' The button stays disabled while the selection dialog is open.
        ChtSeltCmd.Enabled = False

        ' The dialog opens only when GiRunGdsSelt is 0. It is set to 1 here and not cleared in
        ' this file. If the flag is already 1, GiGdsSeltFlg is cleared so an old result is not
        ' used.
        If GiRunGdsSelt = 0 Then
            GiRunGdsSelt = 1
            GdsSeltFrm.ShowDialog()
        Else
            GiGdsSeltFlg = 0
        End If

        If GiGdsSeltFlg = 1 Then
            ' Every "A." is removed, searching from position 1 with no count limit,
            ' case-sensitively. For example, "A.code = 1" becomes "code = 1".
            fsSeltSQL = Replace(basCommon.GsGdsSeltString, "A.", "", 1, -1, CompareMethod.Binary)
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

    Private Sub ChtCloseCmd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtCloseCmd.Click
        ChtSetsFme.Visible = False
    End Sub

    Private Sub ChtViewCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtViewCmd.Click
        ' ChtViewCmd passes 0 and ChtView2Cmd passes 1 to the same routine.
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

    Private Sub ftChtEnterRtn(ByVal iSel As Integer)
        Dim oKey As Decimal

        ' Column 0 of the current row is read through Val, so text that does not start with a
        ' number gives a key of 0.
        If DataGrid1.VisibleRowCount <> 0 Then
            oKey = Val(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 0).ToString)

            If oKey = 0 Then
            End If
        End If

    End Sub

    Private Sub GotoHomeCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoHomeCmd.Click
        Dim oCur As DataGridCell
        Dim oRowNo As Long

        ' With no rows there is no current row to move from, so the handler exits.
        If foMaxRow = 0 Then
            Exit Sub
        End If

        ' The current row is unselected before the move, so only the new row stays highlighted.
        oCur = DataGrid1.CurrentCell
        oRowNo = oCur.RowNumber
        DataGrid1.UnSelect(oRowNo)

        oRowNo = 0

        DataGrid1.CurrentCell = New DataGridCell(oRowNo, 0)
        DataGrid1.Select(oRowNo)

        ftGridSeltTitle()

    End Sub

    Private Sub GotoPgUpCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoPgUpCmd.Click
        Dim oCur As DataGridCell
        Dim oRowNo As Long

        If foMaxRow = 0 Then
            Exit Sub
        End If

        oCur = DataGrid1.CurrentCell
        oRowNo = oCur.RowNumber
        DataGrid1.UnSelect(oRowNo)

        ' Moves back ten rows and stops at the top. For example, from row 4, 4 - 10 = -6, which is
        ' clamped to 0.
        oRowNo = oRowNo - 10
        If oRowNo < 0 Then
            oRowNo = 0
        End If

        DataGrid1.CurrentCell = New DataGridCell(oRowNo, 0)
        DataGrid1.Select(oRowNo)

        ftGridSeltTitle()

    End Sub

    Private Sub GotoUpCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoUpCmd.Click
        Dim oCur As DataGridCell
        Dim oRowNo As Long

        If foMaxRow = 0 Then
            Exit Sub
        End If

        oCur = DataGrid1.CurrentCell
        oRowNo = oCur.RowNumber
        DataGrid1.UnSelect(oRowNo)

        ' Moves back one row, and stays at 0 when already on the first row.
        oRowNo = oRowNo - 1
        If oRowNo < 0 Then
            oRowNo = 0
        End If

        DataGrid1.CurrentCell = New DataGridCell(oRowNo, 0)
        DataGrid1.Select(oRowNo)

        ftGridSeltTitle()

    End Sub

    Private Sub GotoDownCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoDownCmd.Click
        Dim oCur As DataGridCell
        Dim oRowNo As Long

        If foMaxRow = 0 Then
            Exit Sub
        End If

        oCur = DataGrid1.CurrentCell
        oRowNo = oCur.RowNumber
        DataGrid1.UnSelect(oRowNo)

        ' Moves forward one row and stops at the last one. For example, with foMaxRow 5 on row 4,
        ' 5 > 4, so the row stays 4.
        oRowNo = oRowNo + 1
        If oRowNo > (foMaxRow - 1) Then
            oRowNo = foMaxRow - 1
        End If

        DataGrid1.CurrentCell = New DataGridCell(oRowNo, 0)
        DataGrid1.Select(oRowNo)

        ftGridSeltTitle()

    End Sub

    Private Sub GotoPgDnCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoPgDnCmd.Click
        Dim oCur As DataGridCell
        Dim oRowNo As Long

        If foMaxRow = 0 Then
            Exit Sub
        End If

        oCur = DataGrid1.CurrentCell
        oRowNo = oCur.RowNumber
        DataGrid1.UnSelect(oRowNo)

        ' Moves forward ten rows and stops at the last one. For example, with foMaxRow 8 on row 3,
        ' 13 > 7, so the row becomes 7.
        oRowNo = oRowNo + 10
        If oRowNo > (foMaxRow - 1) Then
            oRowNo = foMaxRow - 1
        End If

        DataGrid1.CurrentCell = New DataGridCell(oRowNo, 0)
        DataGrid1.Select(oRowNo)

        ftGridSeltTitle()

    End Sub

    Private Sub GotoEndCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoEndCmd.Click
        Dim oCur As DataGridCell
        Dim oRowNo As Long

        If foMaxRow = 0 Then
            Exit Sub
        End If

        oCur = DataGrid1.CurrentCell
        oRowNo = oCur.RowNumber
        DataGrid1.UnSelect(oRowNo)

        ' Jumps to the last valid row index.
        oRowNo = foMaxRow - 1

        DataGrid1.CurrentCell = New DataGridCell(oRowNo, 0)
        DataGrid1.Select(oRowNo)

        ftGridSeltTitle()

    End Sub

    Private Sub ChtPsnHelpCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtPsnHelpCmd.Click
        ftPsnHelpRtn()
    End Sub

    Private Sub ftPsnHelpRtn()
        ' The shared help string is emptied before the picker opens.
        basCommon.GsPsnHelpStr = ""

        If GiRunPsnHelp = 0 Then
            GiRunPsnHelp = 1
            PsnHelpFrm.ShowDialog()
        Else
            GiPsnHelpFlg = 0
        End If

        ' On success the picked number is placed in the box and checked at once by
        ' ftDisplayPsnName.
        If GiPsnHelpFlg = 1 Then
            ChtPsnNoTxt.Text = GcPsnHelpNos
            ftDisplayPsnName()
            ChtPsnNoTxt.Focus()
        End If

    End Sub

    Private Sub ftDisplayPsnName()
        ' The box text is turned into a number and then looked up as a key. A nonzero key rewrites
        ' the box through GsCstr and shows GsCdeName as it stands after the lookup. A zero key
        ' clears both fields and both boxes, so an unknown number never stays in the box.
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

    Private Sub ChtPsnNoCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtPsnNoCmd.Click
        ' The on-screen keyboard opens with the trimmed box text. On success its result is cut to
        ' 30 characters, checked, and focus moves on to the Trs box. Otherwise focus returns to
        ' the Psn box.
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

    Private Sub ChtPsnNoTxt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtPsnNoTxt.GotFocus
        ' Gaining focus resets fiSw and highlights the box. LostFocus restores white and checks
        ' the number.
        fiSw = 0
        ChtPsnNoTxt.BackColor = Color.Yellow
    End Sub

    Private Sub ChtPsnNoTxt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChtPsnNoTxt.KeyDown
        ' The first qualifying key after the box gets focus empties it, so typing replaces the old
        ' number instead of appending to it. fiSw is shared by both number boxes and is reset in
        ' each GotFocus. Top-row and numpad digit keys both count.
        If fiSw = 0 Then
            If (e.KeyCode >= Keys.D0 And e.KeyCode <= Keys.D9) Or (e.KeyCode >= Keys.NumPad0 And e.KeyCode <= Keys.NumPad9) Or (e.KeyCode = Keys.OemPeriod) Or (e.KeyCode = Keys.Decimal) Or (e.KeyCode = Keys.Oemplus) Or (e.KeyCode = Keys.Add) Or (e.KeyCode = Keys.OemMinus) Or (e.KeyCode = Keys.Subtract) Then
                ChtPsnNoTxt.Text = ""
            End If
            fiSw = 1
        End If

        ' Escape and Down send focus to ChtCloseCmd, Enter moves to the Trs box, Up keeps focus
        ' here, and F1 opens the Psn picker.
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

    Private Sub ChtPsnNoTxt_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtPsnNoTxt.LostFocus
        ChtPsnNoTxt.BackColor = Color.White
        ' Every way of leaving the box, including Enter, runs the lookup, so a typed number is
        ' always checked or cleared.
        ftDisplayPsnName()
    End Sub

    Private Sub ChtTrsHelpCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtTrsHelpCmd.Click
        ftTrsHelpRtn()
    End Sub

    Private Sub ftTrsHelpRtn()
        ' Four shared inputs are set before the Trs picker opens: the selector is set to 1, the
        ' two Psn inputs to 0, and the help string is emptied.
        basCommon.GiTrsHelpSel = 1
        basCommon.GiTrsHelpPsn = 0
        basCommon.GcTrsHelpPsn = 0
        basCommon.GsTrsHelpStr = ""

        If GiRunTrsHelp = 0 Then
            GiRunTrsHelp = 1
            TrsHelpFrm.ShowDialog()
        Else
            GiTrsHelpFlg = 0
        End If

        ' On success the picked number is shown and checked the same way as for Psn.
        If GiTrsHelpFlg = 1 Then
            ChtTrsNoTxt.Text = GcTrsHelpNos
            ftDisplayTrsName()
            ChtTrsNoTxt.Focus()
        End If

    End Sub

    Private Sub ftDisplayTrsName()
        foSetTrsNo = GoStrToInteger6(ChtTrsNoTxt.Text)
        ' Same number-to-key check as ftDisplayPsnName, using GcTSnoToTSkey.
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

    Private Sub ChtTrsNoCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtTrsNoCmd.Click
        GsKeyBoardStr = Trim(ChtTrsNoTxt.Text)

        ' Same keyboard cycle as for the Psn box, but on success focus moves to ChtCloseCmd.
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
        ' Resets the same fiSw used by the Psn box, so clear-on-first-key works in whichever box
        ' was entered last.
        fiSw = 0
        ChtTrsNoTxt.BackColor = Color.Yellow
    End Sub

    Private Sub ChtTrsNoTxt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChtTrsNoTxt.KeyDown
        ' Same clear-on-first-key rule as the Psn box.
        If fiSw = 0 Then
            If (e.KeyCode >= Keys.D0 And e.KeyCode <= Keys.D9) Or (e.KeyCode >= Keys.NumPad0 And e.KeyCode <= Keys.NumPad9) Or (e.KeyCode = Keys.OemPeriod) Or (e.KeyCode = Keys.Decimal) Or (e.KeyCode = Keys.Oemplus) Or (e.KeyCode = Keys.Add) Or (e.KeyCode = Keys.OemMinus) Or (e.KeyCode = Keys.Subtract) Then
                ChtTrsNoTxt.Text = ""
            End If
            fiSw = 1
        End If

        ' Escape, Enter and Down send focus to ChtCloseCmd, Up moves back to the Psn box, and F1
        ' opens the Trs picker.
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

    Private Sub DataGrid1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataGrid1.Click
        ftGridSeltTitle()
    End Sub

    Private Sub DataGrid1_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataGrid1.DoubleClick
        ftGridSeltTitle()
    End Sub

    Private Sub ChtTitleCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtTitleCmd.Click
        ' Clicking the title hides it and hands focus back to the grid.
        ChtTitleFme.Visible = False
        DataGrid1.Focus()
    End Sub

    Private Sub ftGridSeltTitle()
        Dim sMsg As String

        sMsg = ""

        If foMaxRow > 0 Then
            sMsg = sMsg & " "
            sMsg = sMsg & " "
        End If

        ' The title frame is shown again after each grid click and each navigation step. Its text
        ' is the trimmed message passed with 32 to GsGetDbLeftHan.
        ChtTitleFme.Visible = True
        ChtTitleCmd.Text = GsGetDbLeftHan(Trim(sMsg), 32)

    End Sub
    
    Private Sub ftDisplayPsnCode()
    End Sub

    Private Sub ftDisplayNotDisp()
    End Sub

    Private Sub ftGotoDataGrid(ByVal oRow As Long)
        If foMaxRow = 0 Then
            Exit Sub
        End If

        ' A row past the end is clamped to the last row, and the callers in this file pass 0.
        If oRow > (foMaxRow - 1) Then
            oRow = foMaxRow - 1
        End If

        DataGrid1.CurrentCell = New DataGridCell(oRow, 0)
        DataGrid1.Select(oRow)

    End Sub

    Private Sub InitColsCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InitColsCmd.Click
        ' Columns are reset only when foMaxCol > 0. The jump to row 0 always runs and exits by
        ' itself when there are no rows.
        If foMaxCol > 0 Then
            ftInitColsRtn(0)

        End If

        ftGotoDataGrid(0)
    End Sub

    Private Sub ftInitColsRtn(ByVal iSel As Integer)
    End Sub

    Private Sub ftReadSettingRtn()
        Dim iOdr As Integer

        iOdr = basEnvironment.GiGetEnvironment(GsUserID, "McgListOrder", 1)

        ' A stored value of 1 checks ChtOdr2Opt, and any other value checks ChtOdr1Opt.
        If iOdr = 1 Then
            ChtOdr2Opt.Checked = True
        Else
            ChtOdr1Opt.Checked = True
        End If
    End Sub

    Private Sub ftWriteSettingRtn()
        Dim iOdr As Integer

        ' Stores 1 for ChtOdr2Opt and 0 otherwise, matching the mapping read in ftReadSettingRtn,
        ' so the choice is kept between sessions under the "McgListOrder" key.
        iOdr = 0
        If ChtOdr2Opt.Checked = True Then
            iOdr = 1
        End If

        basEnvironment.GiUpdateEnvironment(GsUserID, "McgListOrder", iOdr, 1)
    End Sub

End Class
