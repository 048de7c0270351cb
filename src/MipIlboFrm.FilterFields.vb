' Handles the department and trading-partner filter fields and the grid caption of the form. Each
' number field is filled by typing, by a help dialog (button or F1) or by an on-screen keyboard
' dialog. Every path ends in a display routine that looks the number up and either shows its name
' or clears both boxes, and leaving a field runs that routine too. The dialogs exchange data only
' through shared global variables, and a run flag keeps a second copy from opening. Grid clicks
' and the go-to-end button rebuild a caption from the first five columns of the current row.
Partial Public Class MipIlboFrm
    Inherits System.Windows.Forms.Form

    Private Sub GotoEndCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoEndCmd.Click
        '마지막으로 이동
        Dim liRow As Long, liCol As Long
        ' With no rows there is no last row to move to, and foMaxRow - 1 would be -1.
        If foMaxRow = 0 Then Exit Sub

        liRow = DataGrid1.CurrentCell.RowNumber
        liCol = DataGrid1.CurrentCell.ColumnNumber
        DataGrid1.UnSelect(liRow)
        ' Rows are zero-based, so with foMaxRow of 25 the cursor lands on row 24, in the column it
        ' already had.
        liRow = foMaxRow - 1
        DataGrid1.CurrentCell = New DataGridCell(liRow, liCol)
        DataGrid1.Select(liRow)
        ftGridSeltTitle()
    End Sub

    Private Sub ChtPsnHelpCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtPsnHelpCmd.Click
        '--- 부서도움 Button
        ftPsnHelpRtn()
    End Sub

    Private Sub ftPsnHelpRtn()
        '--- 부서도움 Start
        GsPsnHelpStr = ""
        ' If GiRunPsnHelp is already nonzero, the dialog is not opened and GiPsnHelpFlg is forced
        ' to 0, so an old result is not applied below.
        If GiRunPsnHelp = 0 Then
            GiRunPsnHelp = 1
            PsnHelpFrm.ShowDialog()
        Else
            GiPsnHelpFlg = 0
        End If
        If GiPsnHelpFlg = 1 Then '--- 부서Help
            ' The chosen number goes through ftDisplayPsnName so it is reformatted and its name is
            ' filled in.
            ChtPsnNoTxt.Text = CStr(GcPsnHelpNos)
            ftDisplayPsnName()
            ChtPsnNoTxt.Focus()
        End If
    End Sub

    Private Sub ftDisplayPsnName()
        '--- 부서명 DISPLAY
        foSetPsnNo = GoStrToInteger6(ChtPsnNoTxt.Text)
        fcSetPsnKey = GcPSnoToPSkey(foSetPsnNo)
        ' A zero key means the number was not found; a blank or unknown entry empties both boxes
        ' and leaves foSetPsnNo and fcSetPsnKey at 0.
        If (fcSetPsnKey <> 0) Then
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
        '--- 부서 번호 조회
        GsKeyBoardStr = Trim(ChtPsnNoTxt.Text)
        If GiRunKeyBoard = 0 Then
            GiRunKeyBoard = 1
            Call KeyBoardFrm.ShowDialog()
        Else
            GiKeyBoardFlg = 0
        End If

        If GiKeyBoardFlg = 1 Then
            ' The returned text is cut to 30 characters before the lookup.
            ChtPsnNoTxt.Text = GsGetStringTrim(GsKeyBoardStr, 30)
            Call ftDisplayPsnName()
            ChtTrsNoTxt.Focus()
        Else
            ChtPsnNoTxt.Focus()
        End If
    End Sub

    Private Sub ChtPsnNoTxt_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtPsnNoTxt.GotFocus
        '---Text에 Focus 왔을 때
        fiSw = 0
        ChtPsnNoTxt.BackColor = Color.Yellow
    End Sub

    Private Sub ChtPsnNoTxt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChtPsnNoTxt.KeyDown
        '---Text에 Key Down
        ' fiSw is reset to 0 on GotFocus. The first key that maps to a digit, ".", "+" or "-"
        ' clears the field so the typed value replaces the old one. Every later key is added to
        ' the text.
        If fiSw = 0 Then
            If (e.KeyCode >= Keys.D0 And e.KeyCode <= Keys.D9 And Not e.Shift) Or (e.KeyCode >= Keys.NumPad0 And e.KeyCode <= Keys.NumPad9) _
               Or e.KeyCode = Keys.OemPeriod Or e.KeyCode = Keys.Decimal Or e.KeyCode = Keys.Add Or (e.KeyCode = Keys.Oemplus And e.Shift) _
               Or e.KeyCode = Keys.Subtract Or e.KeyCode = Keys.OemMinus Then
                ChtPsnNoTxt.Text = ""
            End If
            ' fiSw becomes 1 after the first key of any kind, so if that key is an arrow or Tab,
            ' later digits are appended instead of replacing the text.
            fiSw = 1
        End If
        If e.KeyCode = 27 Then  '-- ESC
            ChtCloseCmd.Focus()
        End If
        If e.KeyCode = 38 Then    '-- 위로 Cursor
            ChtPsnNoTxt.Focus()
        End If
        If e.KeyCode = 13 Then    '-- ENTER
            ' Moving focus raises LostFocus, which looks the number up before the next field is
            ' edited.
            ChtTrsNoTxt.Focus()
        End If
        If e.KeyCode = 40 Then    '-- 밑으로 Cursor
            ChtTrsNoTxt.Focus()
        End If
        '--- F1KEY (부서도움)
        If e.KeyCode = 112 Then
            ' F1 opens the same help as the button.
            ftPsnHelpRtn()
        End If
    End Sub

    Private Sub ChtPsnNoTxt_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtPsnNoTxt.LostFocus
        '---Text에서 Focus 네어질 때
        ChtPsnNoTxt.BackColor = Color.White
        ' Every exit from the field, by mouse or key, checks the number, and an unknown number is
        ' wiped.
        Call ftDisplayPsnName()
    End Sub


    Private Sub ChtTrsHelpCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtTrsHelpCmd.Click
        '--- 거래처도움 버튼
        ftTrsHelpRtn()
    End Sub

    Private Sub ftTrsHelpRtn()
        '--- 거래처명 도움 START
        GiTrsHelpSel = 1
        GiTrsHelpPsn = 0
        GcTrsHelpPsn = 0
        GsTrsHelpStr = ""
        ' Same run guard as the department help: a dialog already marked running is not opened
        ' again, and the result flag is zeroed.
        If GiRunTrsHelp = 0 Then
            GiRunTrsHelp = 1
            TrsHelpFrm.ShowDialog()
        Else
            GiTrsHelpFlg = 0
        End If
        If GiTrsHelpFlg = 1 Then '--- 거래처Help
            ChtTrsNoTxt.Text = CStr(GcTrsHelpNos)
            ftDisplayTrsName()
            ChtTrsNoTxt.Focus()
        End If
    End Sub

    Private Sub ftDisplayTrsName()
        '--- 거래처명 DISPLAY
        foSetTrsNo = GoStrToInteger6(ChtTrsNoTxt.Text)
        fcSetTrsKey = GcTSnoToTSkey(foSetTrsNo)
        If (fcSetTrsKey <> 0) Then
            ' A found number is written back through GsCstr, so the box shows the formatted form
            ' rather than what was typed.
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
        '--- 거래처 번호 조회
        GsKeyBoardStr = Trim(ChtTrsNoTxt.Text)
        If GiRunKeyBoard = 0 Then
            GiRunKeyBoard = 1
            Call KeyBoardFrm.ShowDialog()
        Else
            GiKeyBoardFlg = 0
        End If

        If GiKeyBoardFlg = 1 Then
            ChtTrsNoTxt.Text = GsGetStringTrim(GsKeyBoardStr, 30)
            Call ftDisplayTrsName()
            ' After a keyboard entry, focus goes to the close button because this is the last
            ' filter field.
            ChtCloseCmd.Focus()
        Else
            ChtTrsNoTxt.Focus()
        End If
    End Sub

    Private Sub ChtTrsNoTxt_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtTrsNoTxt.GotFocus
        '---Text에 Focus 왔을 때
        fiSw = 0
        ChtTrsNoTxt.BackColor = Color.Yellow
    End Sub

    Private Sub ChtTrsNoTxt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChtTrsNoTxt.KeyDown
        '---Text에 Key Down
        ' The first digit or sign typed after focus replaces the old text, the same as in the
        ' department field.
        If fiSw = 0 Then
            If (e.KeyCode >= Keys.D0 And e.KeyCode <= Keys.D9 And Not e.Shift) Or (e.KeyCode >= Keys.NumPad0 And e.KeyCode <= Keys.NumPad9) _
               Or e.KeyCode = Keys.OemPeriod Or e.KeyCode = Keys.Decimal Or e.KeyCode = Keys.Add Or (e.KeyCode = Keys.Oemplus And e.Shift) _
               Or e.KeyCode = Keys.Subtract Or e.KeyCode = Keys.OemMinus Then
                ChtTrsNoTxt.Text = ""
            End If
            ' Same fiSw rule: the first key of any kind ends replace mode.
            fiSw = 1
        End If

        If e.KeyCode = 27 Then  '-- ESC
            ChtCloseCmd.Focus()
        End If
        If e.KeyCode = 38 Then    '-- 위로 Cursor
            ' Up arrow returns to the department field, while Enter and Down go on to the close
            ' button.
            ChtPsnNoTxt.Focus()
        End If
        If e.KeyCode = 13 Then    '-- ENTER
            ChtCloseCmd.Focus()
        End If
        If e.KeyCode = 40 Then    '-- 밑으로 Cursor
            ChtCloseCmd.Focus()
        End If
        '--- F1KEY (거래처도움)
        If e.KeyCode = 112 Then
            ftTrsHelpRtn()
        End If
    End Sub

    Private Sub ChtTrsNoTxt_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtTrsNoTxt.LostFocus
        '---Text에서 Focus 네어질 때
        ChtTrsNoTxt.BackColor = Color.White
        Call ftDisplayTrsName()
    End Sub

    Private Sub DataGrid1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataGrid1.Click
        ' A click or double-click only refreshes the caption for the row now current.
        ftGridSeltTitle()
    End Sub

    Private Sub DataGrid1_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataGrid1.DoubleClick
        ftGridSeltTitle()
    End Sub

    Private Sub ChtTitleCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtTitleCmd.Click
        ' Hiding the caption frame hands focus back to the grid; ftGridSeltTitle shows the frame
        ' again.
        ChtTitleFme.Visible = False
        DataGrid1.Focus()
    End Sub

    Private Sub ftGridSeltTitle()
        Dim lsTitle As String
        lsTitle = ""
        If foMaxRow > 0 Then
            ' Val keeps only the leading number, so a cell "0012" gives "12"; columns 0 to 2 are
            ' joined with hyphens, as in "12-3-7".
            lsTitle = lsTitle & Val(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 0).ToString())
            lsTitle = lsTitle & "-" & Val(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 1).ToString())
            lsTitle = lsTitle & "-" & Val(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 2).ToString())
            lsTitle = lsTitle & " " & Trim(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 3).ToString())
            ' Column 4 is converted with GcStrToCurrency and formatted by GsCurToString140 before
            ' it is appended.
            lsTitle = lsTitle & " " & GsCurToString140(GcStrToCurrency(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 4).ToString()), 0)
            lsTitle = lsTitle & " "
        End If
        ' The frame is shown even when there are no rows, with an empty caption in that case.
        ChtTitleFme.Visible = True
        ' The trimmed caption is limited to 32 through GsGetDbLeftHan before it is placed on the
        ' button.
        ChtTitleCmd.Text = GsGetDbLeftHan(Trim(lsTitle), 32)
    End Sub

End Class
