''' <summary>
''' Shows a date-range list in DataGrid1, filtered by a Psn number, a Trs number and an optional
''' selection string from GdsSeltFrm. Load restores the order option from a per-user setting, clears
''' all filter state and sets both pickers to GiYear/GiMon/GiDay; closing saves the option back. The
''' Psn and Trs boxes each turn their text into a number-and-key pair through a lookup, and clear
''' both when no key is found. The navigation buttons move the current grid row within 0 to
''' foMaxRow-1 and then refresh the title frame. Global GiRun* flags stop each helper dialog from
''' being opened while it is already running.
''' </summary>
Public Class ExgListFrm
    ''' <summary>
    ''' Set to 0 whenever either number box gains focus and to 1 once that box has handled its first
    ''' key. Only one box has focus at a time, so the two boxes can share this field.
    ''' </summary>
    Dim fiSw As Integer
    Dim fsSeltSQL As String
    ''' <summary>
    ''' Every Goto handler and ftGotoDataGrid exit at once while foMaxRow is 0; otherwise row
    ''' targets are held to the range 0 to foMaxRow-1.
    ''' </summary>
    Dim foMaxRow, foMaxCol As Long
    Dim fiStYear, fiStMon, fiStDay, fiEdYear, fiEdMon, fiEdDay As Integer
    ''' <summary>
    ''' ftDisplayPsnName sets this key and foSetPsnNo together. A key of 0 means no valid Psn
    ''' number, and the number is then 0 as well.
    ''' </summary>
    Dim fcSetPsnKey As Decimal
    Dim foSetPsnNo As Long
    ''' <summary>
    ''' Same rule as the Psn pair, kept by ftDisplayTrsName.
    ''' </summary>
    Dim fcSetTrsKey As Decimal
    Dim foSetTrsNo As Long

    Private Sub ExgListFrm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' ChtEnterCmd_Click passes 1 before its work and 0 after it, so 0 here matches the state
        ' that follows that work.
        GtMouseWait(0)

        ChtTitleFme.Left = 0
        ChtTitleFme.Top = 2

        ' Closed sets this back to 0, so other code reading it can tell whether this form is open.
        GiRunExgList = 1

        '** Form Setting
        ftReadSettingRtn()

        ' Starts with no selection SQL, no grid size and both filter pairs cleared, so no filter
        ' is in force until the user sets one.
        fsSeltSQL = ""
        foMaxRow = 0
        foMaxCol = 0
        fcSetPsnKey = 0
        foSetPsnNo = 0
        fcSetTrsKey = 0
        foSetTrsNo = 0

        ' Both pickers get the same date, built as a "#year/month/day#" string and passed to
        ' CDate, so the first range covers a single day.
        DateTimePicker1.Value = CDate("#" & GiYear & "/" & GiMon & "/" & GiDay & "#")
        DateTimePicker2.Value = CDate("#" & GiYear & "/" & GiMon & "/" & GiDay & "#")
    End Sub
    Private Sub ExgListFrm_Closed(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Closed
        ftWriteSettingRtn()
        GiRunExgList = 0
    End Sub

    Private Sub ChtEnterCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtEnterCmd.Click

        ' The year, month and day are taken from the picker values, so the system short-date
        ' layout does not affect them.
        fiStYear = DateTimePicker1.Value.Year
        fiStMon = DateTimePicker1.Value.Month
        fiStDay = DateTimePicker1.Value.Day
        fiEdYear = DateTimePicker2.Value.Year
        fiEdMon = DateTimePicker2.Value.Month
        fiEdDay = DateTimePicker2.Value.Day

        ChtSetsFme.Visible = False
        ChtEnterCmd.Enabled = False
        GtMouseWait(1)
        ' Lets the hidden frame, the disabled button and the wait cursor repaint before
        ' ftDisplayPsnCode runs. ChtEnterCmd stays disabled until the end, so a queued click
        ' cannot start a second run.
        GtDoEvents()
        ftDisplayPsnCode()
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
        ChtSeltCmd.Enabled = False
        ' The dialog opens only when GiRunGdsSelt is 0. If it is already marked as running, the
        ' flag is forced to 0 and the outcome is treated as a cancel.
        If GiRunGdsSelt = 0 Then
            GiRunGdsSelt = 1
            Call GdsSeltFrm.ShowDialog()
        Else
            GiGdsSeltFlg = 0
        End If
        If GiGdsSeltFlg = 1 Then
            ' Replace strips every "A." prefix, so "A.Code = 5" becomes "Code = 5". A cancel
            ' clears fsSeltSQL, and no selection stays active.
            fsSeltSQL = Replace(GsGdsSeltString, "A.", "")
        Else
            fsSeltSQL = ""
        End If
        ChtSeltCmd.Enabled = True
    End Sub
    Private Sub ChtSetsCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtSetsCmd.Click
    End Sub
    Private Sub ChtPrintCmd_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ChtPrintCmd.Click
    End Sub
    Private Sub ChtExitCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtExitCmd.Click
        Call Close()
    End Sub
    Private Sub ChtCloseCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtCloseCmd.Click
        ChtSetsFme.Visible = False
    End Sub
    Private Sub ChtViewCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtViewCmd.Click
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
        Dim oTno As Decimal

        If DataGrid1.VisibleRowCount = 0 Then
            Exit Sub
        End If
        ' Column 0 of the current row is parsed with Val, so text that is empty or not numeric
        ' gives 0 and leaves the routine, just as an empty grid does.
        oTno = CDec(Val(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 0).ToString))
        If oTno = 0 Then
            Exit Sub
        End If
    End Sub
    Private Sub GotoHomeCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoHomeCmd.Click
        Dim i As Long

        If foMaxRow = 0 Then Exit Sub

        ' Each Goto handler follows the same steps: unselect the current row, work out the target,
        ' clamp it, make it current, select it, then refresh the title.
        i = DataGrid1.CurrentCell.RowNumber
        DataGrid1.UnSelect(CInt(i))
        i = 0
        DataGrid1.CurrentCell = New DataGridCell(CInt(i), 0)
        DataGrid1.Select(CInt(i))

        Call ftGridSeltTitle()
    End Sub
    Private Sub GotoPgUpCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoPgUpCmd.Click
        Dim i As Long

        If foMaxRow = 0 Then Exit Sub

        i = DataGrid1.CurrentCell.RowNumber
        DataGrid1.UnSelect(CInt(i))
        ' Moves back one page of 10 rows, stopping at the top. For example, row 4 gives -6, which
        ' is clamped to 0.
        i = i - 10
        If i < 0 Then i = 0
        DataGrid1.CurrentCell = New DataGridCell(CInt(i), 0)
        DataGrid1.Select(CInt(i))

        Call ftGridSeltTitle()
    End Sub
    Private Sub GotoUpCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoUpCmd.Click
        Dim i As Long

        If foMaxRow = 0 Then Exit Sub

        i = DataGrid1.CurrentCell.RowNumber
        DataGrid1.UnSelect(CInt(i))
        i = i - 1
        If i < 0 Then i = 0
        DataGrid1.CurrentCell = New DataGridCell(CInt(i), 0)
        DataGrid1.Select(CInt(i))

        Call ftGridSeltTitle()
    End Sub

    Private Sub GotoDownCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoDownCmd.Click
        Dim i As Long

        If foMaxRow = 0 Then Exit Sub

        i = DataGrid1.CurrentCell.RowNumber
        DataGrid1.UnSelect(CInt(i))
        i = i + 1
        ' Stops at the last row. With foMaxRow 20, row 19 gives 20, which is clamped back to 19.
        If i > foMaxRow - 1 Then i = foMaxRow - 1
        DataGrid1.CurrentCell = New DataGridCell(CInt(i), 0)
        DataGrid1.Select(CInt(i))

        Call ftGridSeltTitle()
    End Sub

    Private Sub GotoPgDnCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoPgDnCmd.Click
        Dim i As Long

        If foMaxRow = 0 Then Exit Sub

        i = DataGrid1.CurrentCell.RowNumber
        DataGrid1.UnSelect(CInt(i))
        i = i + 10
        ' Moves forward a page of 10 rows. With foMaxRow 20, row 15 gives 25, which is clamped to
        ' 19.
        If i > foMaxRow - 1 Then i = foMaxRow - 1
        DataGrid1.CurrentCell = New DataGridCell(CInt(i), 0)
        DataGrid1.Select(CInt(i))

        Call ftGridSeltTitle()
    End Sub

    Private Sub GotoEndCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoEndCmd.Click
        Dim i As Long

        If foMaxRow = 0 Then Exit Sub

        i = DataGrid1.CurrentCell.RowNumber
        DataGrid1.UnSelect(CInt(i))
        i = foMaxRow - 1
        DataGrid1.CurrentCell = New DataGridCell(CInt(i), 0)
        DataGrid1.Select(CInt(i))

        Call ftGridSeltTitle()
    End Sub

    Private Sub ChtPsnHelpCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtPsnHelpCmd.Click
        Call ftPsnHelpRtn()
    End Sub
    Private Sub ftPsnHelpRtn()
        ' The help string is cleared before each call, so the dialog does not start from an
        ' earlier search.
        GsPsnHelpStr = ""
        If GiRunPsnHelp = 0 Then
            GiRunPsnHelp = 1
            Call PsnHelpFrm.ShowDialog()
        Else
            GiPsnHelpFlg = 0
        End If

        ' Only a confirmed choice copies GcPsnHelpNos into the box and resolves it. A cancel
        ' leaves the box as it was.
        If GiPsnHelpFlg = 1 Then
            ChtPsnNoTxt.Text = CStr(GcPsnHelpNos)
            Call ftDisplayPsnName()
            ChtPsnNoTxt.Focus()
        End If
    End Sub
    Private Sub ftDisplayPsnName()
        ' The text is parsed to a number and then looked up as a key. A nonzero key rewrites the
        ' box in GsCstr format and shows GsCdeName. A zero key clears both fields and both boxes,
        ' so bad input never leaves a stale name. LostFocus also runs this.
        foSetPsnNo = GoStrToInteger6(ChtPsnNoTxt.Text)
        fcSetPsnKey = GcPSnoToPSkey(CDec(foSetPsnNo))
        If fcSetPsnKey <> 0 Then
            ChtPsnNoTxt.Text = GsCstr(CDec(foSetPsnNo), 1)
            ChtPsnNameTxt.Text = GsCdeName
        Else
            foSetPsnNo = 0
            fcSetPsnKey = 0
            ChtPsnNoTxt.Text = ""
            ChtPsnNameTxt.Text = ""
        End If
    End Sub
    Private Sub ChtPsnNoCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtPsnNoCmd.Click
        ' The keyboard dialog opens seeded with the trimmed current text. On OK the result is cut
        ' to 30 characters, resolved, and focus moves on to the Trs box. On cancel focus returns
        ' to this box.
        GsKeyBoardStr = Trim(ChtPsnNoTxt.Text)
        If GiRunKeyBoard = 0 Then
            GiRunKeyBoard = 1
            Call KeyBoardFrm.ShowDialog()
        Else
            GiKeyBoardFlg = 0
        End If

        If GiKeyBoardFlg = 1 Then
            ChtPsnNoTxt.Text = GsGetStringTrim(GsKeyBoardStr, 30)
            Call ftDisplayPsnName()
            ChtTrsNoTxt.Focus()
        Else
            ChtPsnNoTxt.Focus()
        End If
    End Sub
    Private Sub ChtPsnNoTxt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtPsnNoTxt.GotFocus
        fiSw = 0
        ChtPsnNoTxt.BackColor = Color.Yellow
    End Sub
    Private Sub ChtPsnNoTxt_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChtPsnNoTxt.KeyDown
        ' fiSw is reset on every GotFocus, so only the first key after focus is checked here. If
        ' that key is a digit, ".", "+" or "-" key, the old number is cleared and typing replaces
        ' it instead of appending.
        If fiSw = 0 Then
            If ftIsClearKey(e.KeyCode) Then
                ChtPsnNoTxt.Text = ""
            End If
            fiSw = 1
        End If
        ' The key checks are separate Ifs. Escape and Down go to ChtCloseCmd, Enter goes on to the
        ' Trs box, Up keeps focus here, and F1 opens the Psn help.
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
            Call ftPsnHelpRtn()
        End If
    End Sub
    Private Sub ChtPsnNoTxt_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtPsnNoTxt.LostFocus
        ChtPsnNoTxt.BackColor = Color.White
        Call ftDisplayPsnName()
    End Sub

    Private Sub ChtTrsHelpCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtTrsHelpCmd.Click
        Call ftTrsHelpRtn()
    End Sub
    Private Sub ftTrsHelpRtn()
        ' GiTrsHelpSel is set to 1 and the help inputs are cleared each time before TrsHelpFrm is
        ' shown.
        GiTrsHelpSel = 1
        GcTrsHelpPsn = 0
        GcTrsHelpPsn = 0
        GsTrsHelpStr = ""
        If GiRunTrsHelp = 0 Then
            GiRunTrsHelp = 1
            Call TrsHelpFrm.ShowDialog()
        Else
            GiTrsHelpFlg = 0
        End If

        If GiTrsHelpFlg = 1 Then
            ChtTrsNoTxt.Text = CStr(GcTrsHelpNos)
            Call ftDisplayTrsName()
            ChtTrsNoTxt.Focus()
        End If
    End Sub
    Private Sub ftDisplayTrsName()
        ' Same resolution as ftDisplayPsnName, but it uses GcTSnoToTSkey and fills the Trs fields
        ' and boxes.
        foSetTrsNo = GoStrToInteger6(ChtTrsNoTxt.Text)
        fcSetTrsKey = GcTSnoToTSkey(CDec(foSetTrsNo))
        If fcSetTrsKey <> 0 Then
            ChtTrsNoTxt.Text = GsCstr(CDec(foSetTrsNo), 1)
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
        If GiRunKeyBoard = 0 Then
            GiRunKeyBoard = 1
            Call KeyBoardFrm.ShowDialog()
        Else
            GiKeyBoardFlg = 0
        End If

        If GiKeyBoardFlg = 1 Then
            ' After a confirmed entry, focus skips to ChtCloseCmd because the Trs box is the last
            ' input.
            ChtTrsNoTxt.Text = GsGetStringTrim(GsKeyBoardStr, 30)
            Call ftDisplayTrsName()
            ChtCloseCmd.Focus()
        Else
            ChtTrsNoTxt.Focus()
        End If
    End Sub
    Private Sub ChtTrsNoTxt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtTrsNoTxt.GotFocus
        fiSw = 0
        ChtTrsNoTxt.BackColor = Color.Yellow
    End Sub
    Private Sub ChtTrsNoTxt_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChtTrsNoTxt.KeyDown
        ' Same first-key rule as the Psn box: a clearing key typed right after focus replaces the
        ' old number.
        If fiSw = 0 Then
            If ftIsClearKey(e.KeyCode) Then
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
        ' Enter leaves the last input for ChtCloseCmd, and Up goes back to the Psn box.
        If e.KeyCode = Keys.Enter Then
            ChtCloseCmd.Focus()
        End If
        If e.KeyCode = Keys.Down Then
            ChtCloseCmd.Focus()
        End If
        If e.KeyCode = Keys.F1 Then
            Call ftTrsHelpRtn()
        End If
    End Sub
    Private Sub ChtTrsNoTxt_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtTrsNoTxt.LostFocus
        ChtTrsNoTxt.BackColor = Color.White
        Call ftDisplayTrsName()
    End Sub
    Private Function ftIsClearKey(ByVal k As Keys) As Boolean
        ' Digits from the main row and the numeric pad, both period keys, and both plus and minus
        ' keys count as clearing keys. Letters and navigation keys leave the text alone.
        Return (k >= Keys.D0 AndAlso k <= Keys.D9) OrElse _
            (k >= Keys.NumPad0 AndAlso k <= Keys.NumPad9) OrElse _
            k = Keys.OemPeriod OrElse k = Keys.Decimal OrElse _
            k = Keys.Add OrElse k = Keys.Oemplus OrElse _
            k = Keys.Subtract OrElse k = Keys.OemMinus
    End Function

    Private Sub DataGrid1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGrid1.Click
        ftGridSeltTitle()
    End Sub
    Private Sub DataGrid1_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataGrid1.DoubleClick
        Call ftGridSeltTitle()
    End Sub

    Private Sub ChtTitleCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtTitleCmd.Click
        ' Hides the title frame and gives focus back to the grid, so keyboard navigation goes on
        ' from the current row.
        ChtTitleFme.Visible = False
        DataGrid1.Focus()
    End Sub
    Private Sub ftGridSeltTitle()
        Dim oStr As String

        oStr = ""
        ' The caption is built only when the grid has rows; otherwise an empty caption is shown.
        ' Either way the frame is made visible and its caption passes through GsGetDbLeftHan with
        ' width 32.
        If foMaxRow > 0 Then
            oStr = oStr & " "
            oStr = oStr & " "
        End If

        ChtTitleFme.Visible = True
        ChtTitleCmd.Text = GsGetDbLeftHan(Trim(oStr), 32)
    End Sub
    Private Sub ftDisplayPsnCode()
    End Sub
    Private Sub ftDisplayNotDisp()
    End Sub
    Private Sub ftGotoDataGrid(ByVal oRow As Long)
        ' Targets above the last row are clamped to foMaxRow-1. Only the upper bound is adjusted
        ' here.
        If foMaxRow = 0 Then Exit Sub
        If oRow > foMaxRow - 1 Then oRow = foMaxRow - 1

        DataGrid1.CurrentCell = New DataGridCell(CInt(oRow), 0)
        DataGrid1.Select(CInt(oRow))
    End Sub

    Private Sub InitColsCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InitColsCmd.Click
        ' Column set-up runs only when columns exist, but the move to row 0 is always attempted;
        ' ftGotoDataGrid does nothing while the grid has no rows.
        If foMaxCol > 0 Then
            Call ftInitColsRtn(0)
        End If
        Call ftGotoDataGrid(0)
    End Sub
    Private Sub ftInitColsRtn(ByVal iSel As Integer)
    End Sub
    Private Sub ftReadSettingRtn()
        Dim iChk As Integer

        ' The per-user value "ExgListOrder" chooses the order option. A 1 checks ChtOdr2Opt, and
        ' any other value checks ChtOdr1Opt.
        iChk = CInt(GiGetEnvironment(GsUserID, "ExgListOrder", 1))
        If iChk = 1 Then
            ChtOdr2Opt.Checked = True
        Else
            ChtOdr1Opt.Checked = True
        End If
    End Sub
    Private Sub ftWriteSettingRtn()
        Dim iChk As Integer
        iChk = 0
        ' Stores 1 for ChtOdr2Opt and 0 otherwise, the same coding ftReadSettingRtn reads back on
        ' the next Load.
        If ChtOdr2Opt.Checked = True Then iChk = 1
        Call GiUpdateEnvironment(GsUserID, "ExgListOrder", iChk, 1)
    End Sub

End Class
