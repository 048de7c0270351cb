''' <summary>
''' Gathers a date range from two pickers, a number for each of two code boxes and an optional
''' filter string from a selection dialog, and keeps them in fields before ChtEnterCmd calls
''' ftDisplayPsnCode. Helper dialogs exchange data through shared globals: a GiRun guard is set to 1
''' before ShowDialog, and a flag of 1 afterwards tells this form that the global result
''' (GcPsnHelpNos, GcTrsHelpNos, GsKeyBoardStr, GsGdsSeltString) may be read. The navigation buttons
''' move the selected row of DataGrid1 within 0 to foMaxRow - 1 and refresh the title frame through
''' ftGridSeltTitle. The sort option is read from the per-user setting "MigListOrder" at Load and
''' written back at Closed, and GiRunMigList is 1 between those two events.
''' </summary>
Public Class MigListFrm
    ''' <summary>
    ''' Shared by both number boxes: GotFocus sets it to 0, and the first KeyDown after that sets it
    ''' to 1. It therefore marks whether a key has been pressed since the box was entered.
    ''' </summary>
    Private fiSw As Integer

    ''' <summary>
    ''' Filter text taken from the selection dialog with every "A." removed. It is an empty string
    ''' when the dialog returns no selection or is already open.
    ''' </summary>
    Private fsSeltSQL As String
    ''' <summary>
    ''' Row count that every grid movement relies on. 0 means there are no rows, so those handlers
    ''' exit, and otherwise rows are kept between 0 and foMaxRow - 1.
    ''' </summary>
    Private foMaxRow As Long
    Private foMaxCol As Long

    '기간 관련
    Private fiStYear As Integer
    Private fiStMon As Integer
    Private fiStDay As Integer
    Private fiEdYear As Integer
    Private fiEdMon As Integer
    Private fiEdDay As Integer

    Private fcSetPsnKey As Decimal '사원 Key
    Private foSetPsnNo As Long '사원 번호
    Private fcSetTrsKey As Decimal '거래처 Key
    Private foSetTrsNo As Long '거래처 번호

    Private Sub MigListFrm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load


        ' Resets the mouse to its normal state, the same call ChtEnterCmd makes once its work
        ' ends.
        Call GtMouseWait(0)


        ChtTitleFme.Left = 0
        ChtTitleFme.Top = 2

        ' Stays 1 until the Closed handler sets it back to 0.
        GiRunMigList = 1

        '설정값 읽어 오기
        Call ftReadSettingRtn()

        fsSeltSQL = ""

        foMaxRow = 0
        foMaxCol = 0

        fcSetPsnKey = 0
        foSetPsnNo = 0
        fcSetTrsKey = 0
        foSetTrsNo = 0

        '******************************************
        '기간 관련
        DateTimePicker1.Value = CDate("#" & GiYear & "/" & GiMon & "/" & GiDay & "#")
        DateTimePicker2.Value = CDate("#" & GiYear & "/" & GiMon & "/" & GiDay & "#")
        '******************************************



    End Sub

    Private Sub MigListFrm_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        '설정값 쓰기
        Call ftWriteSettingRtn()

        ' Cleared only on Closed, after the setting has been saved.
        GiRunMigList = 0
    End Sub

    Private Sub ChtEnterCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtEnterCmd.Click
        Dim sDate As String
        sDate = Format(DateTimePicker1.Value, "yyyy-MM-dd")
        ' The yyyy-MM-dd text is cut at fixed positions: characters 1-4 are the year, 6-7 the month
        ' and 9-10 the day.
        fiStYear = Val(GsMid(sDate, 1, 4))
        fiStMon = Val(GsMid(sDate, 6, 2))
        fiStDay = Val(GsMid(sDate, 9, 2))

        ' The end date is cut into parts the same way as the start date, from the second picker.
        sDate = Format(DateTimePicker2.Value, "yyyy-MM-dd")
        fiEdYear = Val(GsMid(sDate, 1, 4))
        fiEdMon = Val(GsMid(sDate, 6, 2))
        fiEdDay = Val(GsMid(sDate, 9, 2))

        ' The settings frame is hidden and the button disabled before the work starts, so a second
        ' click cannot start it again. The button is enabled again at the end.
        ChtSetsFme.Visible = False
        ChtEnterCmd.Enabled = False

        ' GtMouseWait(1) here and GtMouseWait(0) below bracket the call to ftDisplayPsnCode.
        Call GtMouseWait(1)

        Call GtDoEvents()

        Call ftDisplayPsnCode()

        Call GtMouseWait(0)

        ChtEnterCmd.Enabled = True
    End Sub

    Private Sub ChtEditCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtEditCmd.Click


        ' Toggles the settings frame. ChtCloseCmd only hides it.
        If ChtSetsFme.Visible = False Then
            ChtSetsFme.Visible = True
        Else
            ChtSetsFme.Visible = False
        End If
    End Sub

    Private Sub ChtSeltCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtSeltCmd.Click
        ChtSeltCmd.Enabled = False

        ' GiRunGdsSelt guards against opening the selection dialog twice. If it is already
        ' nonzero, the result flag is forced to 0 so an old result is not reused.
        If GiRunGdsSelt = 0 Then
            GiRunGdsSelt = 1

            GdsSeltFrm.ShowDialog()
        Else
            GiGdsSeltFlg = 0
        End If


        If GiGdsSeltFlg = 1 Then
            ' Every "A." is removed from the returned text. For example, "A.GdsNo = 5" becomes
            ' "GdsNo = 5".
            fsSeltSQL = Replace(GsGdsSeltString, "A.", "")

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
        ' Toggles the totals frame. ChtTotCloseCmd only hides it.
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
    ''' iSel is 0 from ChtViewCmd and 1 from ChtView2Cmd. The routine exits early when the grid
    ''' shows no rows.
    ''' </summary>
    Private Sub ftChtEnterRtn(ByVal iSel As Integer)
        Dim cPhNo As Decimal
        '-----------------------------------

        If DataGrid1.VisibleRowCount = 0 Then
            Exit Sub
        End If


        '번호
        cPhNo = Val(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 0).ToString)

        If cPhNo = 0 Then
            Exit Sub
        End If

    End Sub

    Private Sub GotoHomeCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoHomeCmd.Click
        Dim lRow As Long

        If foMaxRow = 0 Then
            Exit Sub
        End If

        lRow = DataGrid1.CurrentCell.RowNumber

        ' The old row is unselected before the cell moves, so only one row stays highlighted.
        DataGrid1.UnSelect(lRow)

        lRow = 0
        DataGrid1.CurrentCell = New DataGridCell(lRow, 0)
        DataGrid1.Select(lRow)

        Call ftGridSeltTitle()
    End Sub

    Private Sub GotoPgUpCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoPgUpCmd.Click
        Dim lRow As Long

        If foMaxRow = 0 Then
            Exit Sub
        End If

        lRow = DataGrid1.CurrentCell.RowNumber

        DataGrid1.UnSelect(lRow)

        ' A page is 10 rows, and the result is kept at 0 or above. For example, row 3 gives -7,
        ' which is clamped to 0.
        lRow = lRow - 10
        If lRow < 0 Then lRow = 0
        DataGrid1.CurrentCell = New DataGridCell(lRow, 0)
        DataGrid1.Select(lRow)

        Call ftGridSeltTitle()
    End Sub

    Private Sub GotoUpCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoUpCmd.Click
        Dim lRow As Long

        If foMaxRow = 0 Then
            Exit Sub
        End If

        lRow = DataGrid1.CurrentCell.RowNumber

        DataGrid1.UnSelect(lRow)

        lRow = lRow - 1
        If lRow < 0 Then lRow = 0
        DataGrid1.CurrentCell = New DataGridCell(lRow, 0)
        DataGrid1.Select(lRow)

        Call ftGridSeltTitle()
    End Sub

    Private Sub GotoDownCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoDownCmd.Click
        Dim lRow As Long

        If foMaxRow = 0 Then
            Exit Sub
        End If

        lRow = DataGrid1.CurrentCell.RowNumber

        DataGrid1.UnSelect(lRow)

        lRow = lRow + 1
        ' The result is kept at foMaxRow - 1 or below. With 12 rows, moving down from row 11 stays
        ' on row 11.
        If lRow > foMaxRow - 1 Then lRow = foMaxRow - 1
        DataGrid1.CurrentCell = New DataGridCell(lRow, 0)
        DataGrid1.Select(lRow)

        Call ftGridSeltTitle()
    End Sub


    Private Sub GotoPgDnCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoPgDnCmd.Click
        Dim lRow As Long

        If foMaxRow = 0 Then
            Exit Sub
        End If

        lRow = DataGrid1.CurrentCell.RowNumber

        DataGrid1.UnSelect(lRow)

        ' With foMaxRow = 12, row 5 plus 10 gives 15, which is clamped to 11.
        lRow = lRow + 10
        If lRow > foMaxRow - 1 Then lRow = foMaxRow - 1
        DataGrid1.CurrentCell = New DataGridCell(lRow, 0)
        DataGrid1.Select(lRow)

        Call ftGridSeltTitle()
    End Sub

    Private Sub GotoEndCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoEndCmd.Click
        Dim lRow As Long

        If foMaxRow = 0 Then
            Exit Sub
        End If

        lRow = DataGrid1.CurrentCell.RowNumber

        DataGrid1.UnSelect(lRow)

        ' Jumps straight to the last row, so there is no clamp.
        lRow = foMaxRow - 1
        DataGrid1.CurrentCell = New DataGridCell(lRow, 0)
        DataGrid1.Select(lRow)

        Call ftGridSeltTitle()
    End Sub

    Private Sub ChtPsnHelpCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtPsnHelpCmd.Click
        ftPsnHelpRtn()
    End Sub

    Private Sub ftPsnHelpRtn()
        ' GsPsnHelpStr is cleared before the help dialog opens. The same guard-and-flag scheme as
        ' the selection dialog decides whether GcPsnHelpNos is read.
        GsPsnHelpStr = ""
        If GiRunPsnHelp = 0 Then
            GiRunPsnHelp = 1

            PsnHelpFrm.ShowDialog()
        Else
            GiPsnHelpFlg = 0
        End If

        If GiPsnHelpFlg = 1 Then
            ChtPsnNoTxt.Text = GcPsnHelpNos

            ' The picked number goes through the same lookup as typed input, so the name box and
            ' the key fields are filled the same way.
            Call ftDisplayPsnName()

            ChtPsnNoTxt.Focus()
        End If
    End Sub

    Private Sub ftDisplayPsnName()
        ' Turns the box text into a number and looks up its key. A key of 0 means the lookup
        ' failed.
        foSetPsnNo = GoStrToInteger6(ChtPsnNoTxt.Text)
        fcSetPsnKey = GcPSnoToPSkey(foSetPsnNo)

        If fcSetPsnKey <> 0 Then
            '사원 번호, 이름 화면 표시
            ChtPsnNoTxt.Text = GsCstr(foSetPsnNo, 1)
            ChtPsnNameTxt.Text = GsCdeName
        Else
            ' On failure both fields and both boxes are cleared, so an unmatched number never
            ' stays on screen.
            foSetPsnNo = 0
            fcSetPsnKey = 0
            ChtPsnNoTxt.Text = ""
            ChtPsnNameTxt.Text = ""
        End If
    End Sub

    Private Sub ChtPsnNoCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtPsnNoCmd.Click


        ' The trimmed text is passed to the on-screen keyboard. When the keyboard returns flag 1,
        ' its text is limited to 30 characters through GsGetStringTrim and then looked up.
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

            ' After a good entry, focus moves on to the second code box. After a cancel, it stays
            ' in this box.
            ChtTrsNoTxt.Focus()
        Else
            ChtPsnNoTxt.Focus()
        End If
    End Sub

    Private Sub ChtPsnNoTxt_GotFocus( _
        ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles ChtPsnNoTxt.GotFocus

        fiSw = 0
        ChtPsnNoTxt.BackColor = Color.Yellow
    End Sub

    Private Sub ChtPsnNoTxt_KeyDown( _
        ByVal sender As Object, _
        ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChtPsnNoTxt.KeyDown

        ' The key code is compared, not the typed character, so the digit, point and sign keys
        ' match.
        ' fiSw is reset to 0 on GotFocus. The first matching key after entering the box clears the
        ' old number, so typing replaces it; later keys append.
        If fiSw = 0 Then
            If (e.KeyCode >= Keys.D0 And e.KeyCode <= Keys.D9) Or (e.KeyCode >= Keys.NumPad0 And e.KeyCode <= Keys.NumPad9) Or (e.KeyCode = Keys.OemPeriod) Or (e.KeyCode = Keys.Decimal) Or (e.KeyCode = Keys.Oemplus) Or (e.KeyCode = Keys.Add) Or (e.KeyCode = Keys.OemMinus) Or (e.KeyCode = Keys.Subtract) Then
                ChtPsnNoTxt.Text = ""
            End If
            fiSw = 1
        End If

        ' Escape and Down move focus to ChtCloseCmd, Enter moves it to the second code box, and F1
        ' opens the help dialog.
        If e.KeyCode = System.Windows.Forms.Keys.Escape Then
            ChtCloseCmd.Focus()
        End If

        If e.KeyCode = System.Windows.Forms.Keys.Up Then
            ChtPsnNoTxt.Focus()
        End If

        If e.KeyCode = System.Windows.Forms.Keys.Enter Then
            ChtTrsNoTxt.Focus()
        End If

        If e.KeyCode = System.Windows.Forms.Keys.Down Then
            ChtCloseCmd.Focus()
        End If

        If e.KeyCode = System.Windows.Forms.Keys.F1 Then
            Call ftPsnHelpRtn()
        End If
    End Sub

    Private Sub ChtPsnNoTxt_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtPsnNoTxt.LostFocus
        ChtPsnNoTxt.BackColor = Color.White

        ' Every time focus leaves the box, the number is looked up again. Whatever text was typed
        ' is replaced by the formatted number or cleared.
        Call ftDisplayPsnName()
    End Sub

    Private Sub ChtTrsHelpCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtTrsHelpCmd.Click
        Call ftTrsHelpRtn()
    End Sub

    Private Sub ftTrsHelpRtn()
        ' These globals are set before the help dialog opens. GiTrsHelpSel is 1 and both
        ' GiTrsHelpPsn and GcTrsHelpPsn are 0.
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


            '거래처 번호, 이름 화면 표시
            Call ftDisplayTrsName()


            ChtTrsNoTxt.Focus()
        End If
    End Sub

    Private Sub ftDisplayTrsName()
        ' Works like ftDisplayPsnName, but uses GcTSnoToTSkey and the fcSetTrsKey and foSetTrsNo
        ' fields.
        foSetTrsNo = GoStrToInteger6(ChtTrsNoTxt.Text)
        fcSetTrsKey = GcTSnoToTSkey(foSetTrsNo)

        If fcSetTrsKey <> 0 Then
            '거래처 번호, 이름 화면 표시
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


        If GiRunKeyBoard = 0 Then
            GiRunKeyBoard = 1
            KeyBoardFrm.ShowDialog()
        Else
            GiKeyBoardFlg = 0
        End If

        If GiKeyBoardFlg = 1 Then
            ChtTrsNoTxt.Text = GsGetStringTrim(GsKeyBoardStr, 30)

            Call ftDisplayTrsName()

            ' After a good keyboard entry, focus moves to ChtCloseCmd, because this box is the
            ' last input.
            ChtCloseCmd.Focus()
        Else
            ChtTrsNoTxt.Focus()
        End If
    End Sub

    Private Sub ChtTrsNoTxt_GotFocus( _
        ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles ChtTrsNoTxt.GotFocus

        fiSw = 0
        ChtTrsNoTxt.BackColor = Color.Yellow
    End Sub

    Private Sub ChtTrsNoTxt_KeyDown( _
        ByVal sender As Object, _
        ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChtTrsNoTxt.KeyDown

        ' Same first-key rule as the first code box: the first digit, point or sign key after
        ' entering the box clears the old text.
        If fiSw = 0 Then
            If (e.KeyCode >= Keys.D0 And e.KeyCode <= Keys.D9) Or (e.KeyCode >= Keys.NumPad0 And e.KeyCode <= Keys.NumPad9) Or (e.KeyCode = Keys.OemPeriod) Or (e.KeyCode = Keys.Decimal) Or (e.KeyCode = Keys.Oemplus) Or (e.KeyCode = Keys.Add) Or (e.KeyCode = Keys.OemMinus) Or (e.KeyCode = Keys.Subtract) Then
                ChtTrsNoTxt.Text = ""
            End If
            fiSw = 1
        End If

        If e.KeyCode = System.Windows.Forms.Keys.Escape Then
            ChtCloseCmd.Focus()
        End If

        ' Up returns focus to the first code box. Enter, Down and Escape all go to ChtCloseCmd.
        If e.KeyCode = System.Windows.Forms.Keys.Up Then
            ChtPsnNoTxt.Focus()
        End If

        If e.KeyCode = System.Windows.Forms.Keys.Enter Then
            ChtCloseCmd.Focus()
        End If

        If e.KeyCode = System.Windows.Forms.Keys.Down Then
            ChtCloseCmd.Focus()
        End If

        If e.KeyCode = System.Windows.Forms.Keys.F1 Then
            Call ftTrsHelpRtn()
        End If
    End Sub

    Private Sub ChtTrsNoTxt_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtTrsNoTxt.LostFocus
        ChtTrsNoTxt.BackColor = Color.White

        Call ftDisplayTrsName()
    End Sub

    Private Sub DataGrid1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGrid1.Click
        Call ftGridSeltTitle()
    End Sub

    Private Sub DataGrid1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGrid1.DoubleClick
        Call ftGridSeltTitle()
    End Sub

    Private Sub ChtTitleCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtTitleCmd.Click
        ' Hides the title frame and gives focus back to the grid. The next grid click or movement
        ' shows the frame again through ftGridSeltTitle.
        ChtTitleFme.Visible = False

        DataGrid1.Focus()
    End Sub

    Private Sub ftGridSeltTitle()
        Dim sTitle As String

        sTitle = ""

        If foMaxRow > 0 Then
            sTitle = sTitle & " "

            sTitle = sTitle & " "
        End If
        ' The frame is made visible even when there are no rows. The text on the button goes
        ' through GsGetDbLeftHan with a limit of 32.
        ChtTitleFme.Visible = True
        ChtTitleCmd.Text = GsGetDbLeftHan(Trim(sTitle), 32)
    End Sub

    Private Sub ftDisplayPsnCode()

    End Sub


    Private Sub ftDisplayNotDisp()

    End Sub

    Private Sub ftGotoDataGrid(ByVal oRow As Long)
        If foMaxRow = 0 Then
            Exit Sub
        End If

        ' Only the upper end is clamped, to the last row. When there are no rows, nothing happens.
        If oRow > foMaxRow - 1 Then
            oRow = foMaxRow - 1
        End If

        DataGrid1.CurrentCell = New DataGridCell(oRow, 0)
        DataGrid1.Select(oRow)
    End Sub

    Private Sub InitColsCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InitColsCmd.Click
        ' The columns are reset only once foMaxCol is above 0. The grid then returns to row 0 in
        ' every case.
        If foMaxCol > 0 Then
            Call ftInitColsRtn(0)
        End If

        Call ftGotoDataGrid(0)
    End Sub

    Private Sub ftInitColsRtn(ByVal iSel As Integer)

    End Sub

    Private Sub ftReadSettingRtn()
        Dim iSort As Integer

        ' A stored 1 selects ChtOdr2Opt, and any other value selects ChtOdr1Opt.
        iSort = GiGetEnvironment(GsUserID, "MigListOrder", 1)
        If iSort = 1 Then
            ChtOdr2Opt.Checked = True
        Else
            ChtOdr1Opt.Checked = True
        End If

    End Sub

    Private Sub ftWriteSettingRtn()
        Dim iSave As Integer

        iSave = 0
        ' Saves 1 for ChtOdr2Opt and 0 otherwise, matching how ftReadSettingRtn reads the value
        ' back.
        If ChtOdr2Opt.Checked = True Then iSave = 1
        Call GiUpdateEnvironment(GsUserID, "MigListOrder", iSave, 1)

    End Sub

End Class
