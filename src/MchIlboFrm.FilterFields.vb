' Drives a form's grid navigation, two number-entry fields and a title strip that summarizes the
' current grid row. Each entry field can be filled by typing, by a help dialog or by an on-screen
' keyboard dialog, and every path ends in a display routine that resolves the number to a key and
' name or clears the field. Dialogs exchange inputs and results through shared global strings and
' flags. A run flag set before ShowDialog means that, while it stays nonzero, the dialog is not
' shown and its result flag is forced to 0. The flag fiSw, reset on focus, lets the first numeric
' keystroke replace the field's old text.
Partial Public Class MchIlboFrm
    Inherits System.Windows.Forms.Form

#Region "Grid Move"
    ''' <summary>
    ''' Moves down ten rows in the same column, clamped to the last row: with foMaxRow 25 and
    ''' current row 20, row 30 clamps to 24. The zero-row guard keeps CurrentCell from being read on
    ''' an empty grid.
    ''' </summary>
    Private Sub GotoPgDnCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoPgDnCmd.Click
        If foMaxRow = 0 Then
            Exit Sub
        End If

        Dim CurRowNo As Long
        Dim CurColNo As Long
        CurRowNo = DataGrid1.CurrentCell.RowNumber
        CurColNo = DataGrid1.CurrentCell.ColumnNumber

        ' Unselecting the old row first leaves only the new row highlighted.
        DataGrid1.UnSelect(CurRowNo)
        CurRowNo = CurRowNo + 10
        If CurRowNo > foMaxRow - 1 Then CurRowNo = foMaxRow - 1
        DataGrid1.CurrentCell = New DataGridCell(CurRowNo, CurColNo)
        DataGrid1.Select(CurRowNo)

        ftGridSeltTitle()
    End Sub
    Private Sub GotoEndCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoEndCmd.Click
        If foMaxRow = 0 Then
            Exit Sub
        End If

        Dim CurRowNo As Long
        Dim CurColNo As Long
        CurRowNo = DataGrid1.CurrentCell.RowNumber
        CurColNo = DataGrid1.CurrentCell.ColumnNumber

        DataGrid1.UnSelect(CurRowNo)
        ' The last row index is foMaxRow - 1, since rows count from zero.
        CurRowNo = foMaxRow - 1
        DataGrid1.CurrentCell = New DataGridCell(CurRowNo, CurColNo)
        DataGrid1.Select(CurRowNo)

        ftGridSeltTitle()
    End Sub
#End Region

#Region "입력항목:사원, 거래처"

    Private Sub ChtPsnHelpCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtPsnHelpCmd.Click
        ftPsnHelpRtn()
    End Sub

    Private Sub ftPsnHelpRtn()
        ' Clears the search string the help dialog reads.
        GsPsnHelpStr = ""
        If GiRunPsnHelp = 0 Then
            GiRunPsnHelp = 1
            PsnHelpFrm.ShowDialog()
        Else
            ' A help dialog that is already running counts as cancelled, so the field is left
            ' unchanged.
            GiPsnHelpFlg = 0
        End If

        If GiPsnHelpFlg = 1 Then
            ChtPsnNoTxt.Text = GcPsnHelpNos
            ftDisplayPsnName()

            ChtPsnNoTxt.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Parses the text with GoStrToInteger6 and maps the number to a key with GcPSnoToPSkey. A
    ''' nonzero key means found: the number is rewritten in normalized form and the name is read
    ''' from the shared GsCdeName. A zero key clears the number, the key and both boxes, so an
    ''' unknown entry leaves the field empty.
    ''' </summary>
    Private Sub ftDisplayPsnName()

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
        ' Hands the trimmed current text to the keyboard dialog as its starting value.
        GsKeyBoardStr = Trim(ChtPsnNoTxt.Text)
        If GiRunKeyBoard = 0 Then
            GiRunKeyBoard = 1
            KeyBoardFrm.ShowDialog()
        Else
            GiKeyBoardFlg = 0
        End If

        If GiKeyBoardFlg = 1 Then
            ' On accept, the returned string is passed through GsGetStringTrim with a limit of 30,
            ' resolved, and focus moves on to the next field. On cancel, focus stays here.
            ChtPsnNoTxt.Text = GsGetStringTrim(GsKeyBoardStr, 30)
            ftDisplayPsnName()
            ChtTrsNoTxt.Focus()
        Else
            ChtPsnNoTxt.Focus()
        End If
    End Sub

    Private Sub ChtPsnNoTxt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtPsnNoTxt.GotFocus
        ' Resetting fiSw makes the next keystroke count as the first one again.
        fiSw = 0
        ChtPsnNoTxt.BackColor = Color.Yellow
    End Sub

    Private Sub ChtPsnNoTxt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChtPsnNoTxt.KeyDown
        ' The first-key test below checks the key code, so main-row and keypad keys both count.

        If fiSw = 0 Then
            ' Only digits, period, plus and minus clear the old text. Any first key, qualifying or
            ' not, sets fiSw to 1, so later keys edit normally.
            If (e.KeyCode >= Keys.D0 And e.KeyCode <= Keys.D9) Or (e.KeyCode >= Keys.NumPad0 And e.KeyCode <= Keys.NumPad9) Or (e.KeyCode = Keys.OemPeriod) Or (e.KeyCode = Keys.Decimal) Or (e.KeyCode = Keys.Oemplus) Or (e.KeyCode = Keys.Add) Or (e.KeyCode = Keys.OemMinus) Or (e.KeyCode = Keys.Subtract) Then
                ChtPsnNoTxt.Text = ""
            End If
            fiSw = 1
        End If

        ' Escape and Down jump to the close button, Up stays in this field, Enter moves to the
        ' second field, and F1 opens help.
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

        ' Leaving the field always validates it, so a typed value ends up either resolved or
        ' blank.
        ftDisplayPsnName()
    End Sub


    Private Sub ChtTrsHelpCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtTrsHelpCmd.Click
        ftTrsHelpRtn()
    End Sub

    Private Sub ftTrsHelpRtn()

        ' Sets the shared inputs the help dialog reads before it opens: GiTrsHelpSel to 1 and the
        ' person-related values to zero.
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
            ftDisplayTrsName()

            ChtTrsNoTxt.Focus()
        End If

    End Sub

    Private Sub ftDisplayTrsName()

        foSetTrsNo = GoStrToInteger6(ChtTrsNoTxt.Text)
        ' Works like the person lookup, but uses GcTSnoToTSkey to find the key.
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
        If GiRunKeyBoard = 0 Then
            GiRunKeyBoard = 1
            KeyBoardFrm.ShowDialog()
        Else
            GiKeyBoardFlg = 0
        End If

        If GiKeyBoardFlg = 1 Then
            ChtTrsNoTxt.Text = GsGetStringTrim(GsKeyBoardStr, 30)
            ftDisplayTrsName()
            ' This is the last entry field, so an accepted value sends focus to the close button.
            ChtCloseCmd.Focus()
        Else
            ChtTrsNoTxt.Focus()
        End If
    End Sub

    Private Sub ChtTrsNoTxt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtTrsNoTxt.GotFocus
        fiSw = 0
        ChtTrsNoTxt.BackColor = Color.Yellow
    End Sub

    Private Sub ChtTrsNoTxt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) _
                       Handles ChtTrsNoTxt.KeyDown
        If fiSw = 0 Then
            If (e.KeyCode >= Keys.D0 And e.KeyCode <= Keys.D9) Or (e.KeyCode >= Keys.NumPad0 And e.KeyCode <= Keys.NumPad9) Or (e.KeyCode = Keys.OemPeriod) Or (e.KeyCode = Keys.Decimal) Or (e.KeyCode = Keys.Oemplus) Or (e.KeyCode = Keys.Add) Or (e.KeyCode = Keys.OemMinus) Or (e.KeyCode = Keys.Subtract) Then
                ChtTrsNoTxt.Text = ""
            End If
            fiSw = 1
        End If

        If e.KeyCode = Keys.Escape Then
            ChtCloseCmd.Focus()
        End If
        If e.KeyCode = Keys.Up Then
            ' Up returns to the person field, the previous field.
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

#End Region


    Private Sub DataGrid1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGrid1.Click
        ftGridSeltTitle()
    End Sub

    Private Sub DataGrid1_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataGrid1.DoubleClick
        ftGridSeltTitle()
    End Sub

    Private Sub ChtTitleCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtTitleCmd.Click
        ' Hiding the title strip hands focus back to the grid.
        ChtTitleFme.Visible = False
        DataGrid1.Focus()
    End Sub

    ''' <summary>
    ''' Builds a one-line summary of the current row. Columns 0 to 2 are run through Val and joined
    ''' by dashes, then come the trimmed text of column 3 and the amount in column 4, formatted. For
    ''' example, values "007", "15", "2", "Item" give "7-15-2 Item " followed by the formatted
    ''' amount. Val turns text that is not numeric into 0.
    ''' </summary>
    Private Sub ftGridSeltTitle()

        Dim LsTitleStr As String

        LsTitleStr = ""
        If foMaxRow > 0 Then
            LsTitleStr = LsTitleStr & Val(DataGrid1(DataGrid1.CurrentCell.RowNumber, 0).ToString)
            LsTitleStr = LsTitleStr & "-"
            LsTitleStr = LsTitleStr & Val(DataGrid1(DataGrid1.CurrentCell.RowNumber, 1).ToString)
            LsTitleStr = LsTitleStr & "-"
            LsTitleStr = LsTitleStr & Val(DataGrid1(DataGrid1.CurrentCell.RowNumber, 2).ToString)
            LsTitleStr = LsTitleStr & " "
            LsTitleStr = LsTitleStr & Trim(DataGrid1(DataGrid1.CurrentCell.RowNumber, 3).ToString)
            LsTitleStr = LsTitleStr & " "
            LsTitleStr = LsTitleStr & GsCurToString140(GcStrToCurrency(DataGrid1(DataGrid1.CurrentCell.RowNumber, 4).ToString), 0)
            LsTitleStr = LsTitleStr & " "
        End If

        ' The strip is shown even when the grid is empty, and then its text is blank.
        ChtTitleFme.Visible = True
        ' The text is trimmed and cut by GsGetDbLeftHan to a limit of 32.
        ChtTitleCmd.Text = GsGetDbLeftHan(Trim(LsTitleStr), 32)

    End Sub

End Class
