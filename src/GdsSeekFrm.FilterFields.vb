' Handles the filter fields of a search form: a person number, a transaction number and a
' three-part goods number, each with a text box and an on-screen keyboard button, plus a caption
' that summarises the current grid row. Each box follows one cycle: GotFocus highlights it and
' clears the shared fiSw so that the first digit-like key replaces the old text. KeyDown moves
' focus with Enter, Up, Down and Escape and opens a help list on F1. LostFocus resolves the entry
' through a ftDisplay routine, which stores the number and key in form fields and shows the
' matching name. The modal keyboard and help forms are guarded by shared GiRun flags and report
' back through shared Gi…Flg values and result globals, so the text each form needs is put into
' those globals before it opens. Clicking the grid shows the row caption in a button that hides
' itself again when clicked.
Partial Public Class GdsSeekFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Passes the trimmed text to the keyboard form through GsKeyBoardStr. If GiRunKeyBoard is
    ''' already nonzero the form is not opened and GiKeyBoardFlg is forced to 0, so the box keeps
    ''' its text and takes focus back. A flag of 1 counts as acceptance: the returned string, cut by
    ''' GsGetStringTrim to 30, replaces the text and is resolved at once before focus moves to the
    ''' transaction number.
    ''' </summary>
    Private Sub ChtPsnNoCmd_Click(sender As Object, e As EventArgs) Handles ChtPsnNoCmd.Click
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

    ''' <summary>
    ''' fiSw is shared by every box, so each GotFocus must clear it again to re-arm
    ''' replace-on-first-key. The yellow background stays until LostFocus restores white.
    ''' </summary>
    Private Sub ChtPsnNoTxt_GotFocus(sender As Object, e As EventArgs) Handles ChtPsnNoTxt.GotFocus
        fiSw = 0
        ChtPsnNoTxt.BackColor = Color.Yellow
    End Sub

    Private Sub ChtPsnNoTxt_KeyDown(sender As Object, e As KeyEventArgs) Handles ChtPsnNoTxt.KeyDown
        ' The key code itself is compared with the digit, point, plus and minus keys (top row and
        ' keypad). Other keys never clear the field.
        If fiSw = 0 Then
            If (e.KeyCode >= Keys.D0 And e.KeyCode <= Keys.D9) Or (e.KeyCode >= Keys.NumPad0 And e.KeyCode <= Keys.NumPad9) Or (e.KeyCode = Keys.OemPeriod) Or (e.KeyCode = Keys.Decimal) Or (e.KeyCode = Keys.Oemplus) Or (e.KeyCode = Keys.Add) Or (e.KeyCode = Keys.OemMinus) Or (e.KeyCode = Keys.Subtract) Then
                ChtPsnNoTxt.Text = ""
            End If
            ' Any first key sets fiSw, even one that did not clear the box. Pressing Left and then
            ' 5, for example, inserts the 5 into the old text instead of replacing it.
            fiSw = 1
        End If
        ' 27, 38, 13 and 112 are the Escape, Up, Enter and F1 key codes. Up on this first field
        ' keeps focus here, and Enter steps to the transaction number.
        If e.KeyCode = 27 Then
            ChtCloseCmd.Focus()
        End If
        If e.KeyCode = 38 Then
            ChtPsnNoTxt.Focus()
        End If
        If e.KeyCode = 13 Then
            ChtTrsNoTxt.Focus()
        End If
        If e.KeyCode = Keys.Down Then
            ChtCloseCmd.Focus()
        End If
        If e.KeyCode = 112 Then
            ftPsnHelpRtn()
        End If
    End Sub


    ''' <summary>
    ''' The number is resolved on every exit, including when focus leaves by mouse click, so typed
    ''' text is checked even without Enter.
    ''' </summary>
    Private Sub ChtPsnNoTxt_LostFocus(sender As Object, e As EventArgs) Handles ChtPsnNoTxt.LostFocus
        ChtPsnNoTxt.BackColor = Color.White
        ftDisplayPsnName()
    End Sub

    Private Sub ChtTrsHelpCmd_Click(sender As Object, e As EventArgs) Handles ChtTrsHelpCmd.Click
        ftTrsHelpRtn()
    End Sub

    ''' <summary>
    ''' Zeroes GiTrsHelpPsn and GcTrsHelpPsn, empties GsTrsHelpStr and sets GiTrsHelpSel to 1 before
    ''' opening the list, under the same kind of run guard as the keyboard. On acceptance,
    ''' GcTrsHelpNos is written to the box and resolved at once, so a number the lookup cannot map
    ''' is cleared again.
    ''' </summary>
    Private Sub ftTrsHelpRtn()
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

    ''' <summary>
    ''' Parses the text with GoStrToInteger6 and maps it with GcTSnoToTSkey; a key of 0 means no
    ''' match. On a match the box is rewritten from the parsed number, and the name comes from the
    ''' shared GsCdeName as it stands right after the lookup. On a miss the number, the key and both
    ''' boxes are reset, so foSetTrsNo and fcSetTrsKey are either a matched pair or both 0.
    ''' </summary>
    Private Sub ftDisplayTrsName()
        foSetTrsNo = GoStrToInteger6(ChtTrsNoTxt.Text)
        fcSetTrsKey = GcTSnoToTSkey(foSetTrsNo)
        If fcSetTrsKey <> 0 Then
            ChtTrsNoTxt.Text = GsCstr((foSetTrsNo), 1)
            ChtTrsNameTxt.Text = GsCdeName
        Else
            foSetTrsNo = 0
            fcSetTrsKey = 0
            ChtTrsNoTxt.Text = ""
            ChtTrsNameTxt.Text = ""
        End If
    End Sub


    ''' <summary>
    ''' Uses the same keyboard cycle as the person field. On acceptance, focus advances to the first
    ''' goods part; otherwise it returns here.
    ''' </summary>
    Private Sub ChtTrsNoCmd_Click(sender As Object, e As EventArgs) Handles ChtTrsNoCmd.Click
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
            ChtGdsNo0Txt.Focus()
        Else
            ChtTrsNoTxt.Focus()
        End If
    End Sub

    Private Sub ChtTrsNoTxt_GotFocus(sender As Object, e As EventArgs) Handles ChtTrsNoTxt.GotFocus
        fiSw = 0
        ChtTrsNoTxt.BackColor = Color.Yellow
    End Sub

    Private Sub ChtTrsNoTxt_KeyDown(sender As Object, e As KeyEventArgs) Handles ChtTrsNoTxt.KeyDown
        If fiSw = 0 Then
            If (e.KeyCode >= Keys.D0 And e.KeyCode <= Keys.D9) Or (e.KeyCode >= Keys.NumPad0 And e.KeyCode <= Keys.NumPad9) Or (e.KeyCode = Keys.OemPeriod) Or (e.KeyCode = Keys.Decimal) Or (e.KeyCode = Keys.Oemplus) Or (e.KeyCode = Keys.Add) Or (e.KeyCode = Keys.OemMinus) Or (e.KeyCode = Keys.Subtract) Then
                ChtTrsNoTxt.Text = ""
            End If
            fiSw = 1
        End If
        ' Up goes back to the person number and Enter goes on to the first goods part. Escape and
        ' Down go to the close button, and F1 opens the transaction list.
        If e.KeyCode = 27 Then
            ChtCloseCmd.Focus()
        End If
        If e.KeyCode = 38 Then
            ChtPsnNoTxt.Focus()
        End If
        If e.KeyCode = 13 Then
            ChtGdsNo0Txt.Focus()
        End If
        If e.KeyCode = Keys.Down Then
            ChtCloseCmd.Focus()
        End If
        If e.KeyCode = 112 Then
            ftTrsHelpRtn()
        End If
    End Sub


    Private Sub ChtTrsNoTxt_LostFocus(sender As Object, e As EventArgs) Handles ChtTrsNoTxt.LostFocus
        ChtTrsNoTxt.BackColor = Color.White
        ftDisplayTrsName()
    End Sub

    Private Sub ChtGdsHelpCmd_Click(sender As Object, e As EventArgs) Handles ChtGdsHelpCmd.Click
        ftGdsHelpRtn()
    End Sub

    ''' <summary>
    ''' Rebuilds the goods number straight from the three boxes rather than using fcSetGdsNos. Val
    ''' turns the GsNos3t text into a Decimal and yields 0 when that text does not start with a
    ''' number.
    ''' </summary>
    Private Sub ChtGdsViewCmd_Click(sender As Object, e As EventArgs) Handles ChtGdsViewCmd.Click
        Dim Vi0, Vi1, Vi2 As Integer
        Dim Vc As Decimal
        Vi0 = GiStrToInteger3(ChtGdsNo0Txt.Text)
        Vi1 = GiStrToInteger3(ChtGdsNo1Txt.Text)
        Vi2 = GiStrToInteger4(ChtGdsNo2Txt.Text)
        Vc = Val(GsNos3t(Vi0, Vi1, Vi2, 0))
        ' A goods number needs all three parts. With parts 12, 0 and 7, for example, Vc is forced
        ' to 0 and nothing opens.
        If Vi0 = 0 Or Vi1 = 0 Or Vi2 = 0 Then Vc = 0
        If Vc <> 0 Then
            ' The number is handed over in the shared GcGdsCodeNos, so it must be set before the
            ' main window's GtRunGdsCode is called.
            GcGdsCodeNos = Vc
            mdiMain.GtRunGdsCode(0)
        End If
    End Sub

    ''' <summary>
    ''' Zeroes GiGdsHelpTrs and GiTrsHelpPsn and empties GsGdsHelpStr before opening the goods list
    ''' under the GiRunGdsHelp guard. On acceptance, the three returned parts are written to the
    ''' boxes and resolved together.
    ''' </summary>
    Private Sub ftGdsHelpRtn()
        GiGdsHelpTrs = 0
        GiTrsHelpPsn = 0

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
    ''' Parses all three boxes and writes them back in GsCstr form before the lookup, so the part
    ''' boxes are rewritten whether or not the code is found. A zero part is not rejected here: the
    ''' combined number still goes to GcGSnoToGSkey. A key of 0 clears the name and GsCdeKyg boxes
    ''' and resets fcSetGdsNos and fcSetGdsKey together. Every part's LostFocus runs this, so
    ''' leaving one part looks the code up with the other parts as they currently stand.
    ''' </summary>
    Private Sub ftDisplayGdsName()
        Dim Vi0, Vi1, Vi2 As Integer

        Vi0 = GiStrToInteger3(ChtGdsNo0Txt.Text)
        Vi1 = GiStrToInteger3(ChtGdsNo1Txt.Text)
        Vi2 = GiStrToInteger4(ChtGdsNo2Txt.Text)

        fcSetGdsNos = Val(GsNos3t(Vi0, Vi1, Vi2, 0))
        ChtGdsNo0Txt.Text = GsCstr(Vi0, 1)
        ChtGdsNo1Txt.Text = GsCstr(Vi1, 1)
        ChtGdsNo2Txt.Text = GsCstr(Vi2, 1)
        fcSetGdsKey = GcGSnoToGSkey(fcSetGdsNos)
        If fcSetGdsKey <> 0 Then
            ChtGdsNameTxt.Text = GsCdeName
            ChtGdsKygTxt.Text = GsCdeKyg
        Else
            fcSetGdsNos = 0
            fcSetGdsKey = 0
            ChtGdsNameTxt.Text = ""
            ChtGdsKygTxt.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' The typed string is first offered to GtGetStringToNum334, which leaves its parts in
    ''' GiGetGdsNo0, GiGetGdsNo1 and GiGetGdsNo2. A nonzero first part is taken as a whole code: all
    ''' three boxes are filled and focus jumps to the close button. Otherwise the string is read as
    ''' this part alone and focus moves on to the next part.
    ''' </summary>
    Private Sub ChtGdsNo0Cmd_Click(sender As Object, e As EventArgs) Handles ChtGdsNo0Cmd.Click
        GsKeyBoardStr = Trim(ChtGdsNo0Txt.Text)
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
                ChtGdsNo0Txt.Text = GsCstr(GiStrToInteger3(GsKeyBoardStr), 1)
                ftDisplayGdsName()
                ChtGdsNo1Txt.Focus()
            End If
        Else
            ChtGdsNo0Txt.Focus()
        End If
    End Sub

    Private Sub ChtGdsNo0Txt_GotFocus(sender As Object, e As EventArgs) Handles ChtGdsNo0Txt.GotFocus
        fiSw = 0
        ChtGdsNo0Txt.BackColor = Color.Yellow
    End Sub

    Private Sub ChtGdsNo0Txt_KeyDown(sender As Object, e As KeyEventArgs) Handles ChtGdsNo0Txt.KeyDown
        If fiSw = 0 Then
            If (e.KeyCode >= Keys.D0 And e.KeyCode <= Keys.D9) Or (e.KeyCode >= Keys.NumPad0 And e.KeyCode <= Keys.NumPad9) Or (e.KeyCode = Keys.OemPeriod) Or (e.KeyCode = Keys.Decimal) Or (e.KeyCode = Keys.Oemplus) Or (e.KeyCode = Keys.Add) Or (e.KeyCode = Keys.OemMinus) Or (e.KeyCode = Keys.Subtract) Then
                ChtGdsNo0Txt.Text = ""
            End If
            fiSw = 1
        End If
        If e.KeyCode = 27 Then
            ChtCloseCmd.Focus()
        End If
        ' Up and Enter walk back and forth along the chain: person, transaction, then goods parts
        ' 0, 1 and 2.
        If e.KeyCode = 38 Then
            ChtTrsNoTxt.Focus()
        End If
        If e.KeyCode = 13 Then
            ChtGdsNo1Txt.Focus()
        End If
        If e.KeyCode = Keys.Down Then
            ChtCloseCmd.Focus()
        End If
        If e.KeyCode = 112 Then
            ftGdsHelpRtn()
        End If
    End Sub

    Private Sub ChtGdsNo0Txt_LostFocus(sender As Object, e As EventArgs) Handles ChtGdsNo0Txt.LostFocus
        ChtGdsNo0Txt.BackColor = Color.White
        ftDisplayGdsName()
    End Sub

    ''' <summary>
    ''' Works like the first-part button, except that a single value lands in the middle box and
    ''' focus then moves to the third part.
    ''' </summary>
    Private Sub ChtGdsNo1Cmd_Click(sender As Object, e As EventArgs) Handles ChtGdsNo1Cmd.Click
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

    Private Sub ChtGdsNo1Txt_GotFocus(sender As Object, e As EventArgs) Handles ChtGdsNo1Txt.GotFocus
        fiSw = 0
        ChtGdsNo1Txt.BackColor = Color.Yellow
    End Sub

    Private Sub ChtGdsNo1Txt_KeyDown(sender As Object, e As KeyEventArgs) Handles ChtGdsNo1Txt.KeyDown
        If fiSw = 0 Then
            If (e.KeyCode >= Keys.D0 And e.KeyCode <= Keys.D9) Or (e.KeyCode >= Keys.NumPad0 And e.KeyCode <= Keys.NumPad9) Or (e.KeyCode = Keys.OemPeriod) Or (e.KeyCode = Keys.Decimal) Or (e.KeyCode = Keys.Oemplus) Or (e.KeyCode = Keys.Add) Or (e.KeyCode = Keys.OemMinus) Or (e.KeyCode = Keys.Subtract) Then
                ChtGdsNo1Txt.Text = ""
            End If
            fiSw = 1
        End If
        If e.KeyCode = 27 Then
            ChtCloseCmd.Focus()
        End If
        If e.KeyCode = 38 Then
            ChtGdsNo0Txt.Focus()
        End If
        If e.KeyCode = 13 Then
            ChtGdsNo2Txt.Focus()
        End If
        If e.KeyCode = Keys.Down Then
            ChtCloseCmd.Focus()
        End If
        If e.KeyCode = 112 Then
            ftGdsHelpRtn()
        End If
    End Sub

    Private Sub ChtGdsNo1Txt_LostFocus(sender As Object, e As EventArgs) Handles ChtGdsNo1Txt.LostFocus
        ChtGdsNo1Txt.BackColor = Color.White
        ftDisplayGdsName()
    End Sub

    Private Sub ChtGdsNo2Cmd_Click(sender As Object, e As EventArgs) Handles ChtGdsNo2Cmd.Click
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
                ' The last part is parsed with GiStrToInteger4, as the third box is elsewhere, and
                ' focus goes to the close button in both branches.
                ChtGdsNo2Txt.Text = GsCstr(GiStrToInteger4(GsKeyBoardStr), 1)
                ftDisplayGdsName()
                ChtCloseCmd.Focus()
            End If
        Else
            ChtGdsNo2Txt.Focus()
        End If

    End Sub

    Private Sub ChtGdsNo2Txt_GotFocus(sender As Object, e As EventArgs) Handles ChtGdsNo2Txt.GotFocus
        fiSw = 0
        ChtGdsNo2Txt.BackColor = Color.Yellow
    End Sub

    Private Sub ChtGdsNo2Txt_KeyDown(sender As Object, e As KeyEventArgs) Handles ChtGdsNo2Txt.KeyDown
        If fiSw = 0 Then
            If (e.KeyCode >= Keys.D0 And e.KeyCode <= Keys.D9) Or (e.KeyCode >= Keys.NumPad0 And e.KeyCode <= Keys.NumPad9) Or (e.KeyCode = Keys.OemPeriod) Or (e.KeyCode = Keys.Decimal) Or (e.KeyCode = Keys.Oemplus) Or (e.KeyCode = Keys.Add) Or (e.KeyCode = Keys.OemMinus) Or (e.KeyCode = Keys.Subtract) Then
                ChtGdsNo2Txt.Text = ""
            End If
            fiSw = 1
        End If
        If e.KeyCode = 27 Then
            ChtCloseCmd.Focus()
        End If
        If e.KeyCode = 38 Then
            ChtGdsNo1Txt.Focus()
        End If
        ' Enter on the last part leaves the field chain for the close button.
        If e.KeyCode = 13 Then
            ChtCloseCmd.Focus()
        End If
        If e.KeyCode = Keys.Down Then
            ChtCloseCmd.Focus()
        End If
        If e.KeyCode = 112 Then
            ftGdsHelpRtn()
        End If
    End Sub

    Private Sub ChtGdsNo2Txt_LostFocus(sender As Object, e As EventArgs) Handles ChtGdsNo2Txt.LostFocus
        ChtGdsNo2Txt.BackColor = Color.White
        ftDisplayGdsName()
    End Sub

    ''' <summary>
    ''' A single click and a double click both rebuild the caption for whichever row is current.
    ''' </summary>
    Private Sub DataGrid1_Click(sender As Object, e As EventArgs) Handles DataGrid1.Click
        ftGridSeltTitle()
    End Sub

    Private Sub DataGrid1_DoubleClick(sender As Object, e As EventArgs) Handles DataGrid1.DoubleClick
        ftGridSeltTitle()
    End Sub

    ''' <summary>
    ''' Hides the caption and returns focus to the grid, so the next row click can show a fresh
    ''' caption.
    ''' </summary>
    Private Sub ChtTitleCmd_Click(sender As Object, e As EventArgs) Handles ChtTitleCmd.Click
        ChtTitleFme.Visible = False
        DataGrid1.Focus()
    End Sub
    ''' <summary>
    ''' Builds a one-line summary of the current row. Columns 0, 1 and 2 are joined by dashes;
    ''' columns 3 and 4 follow with no separator; then come the column-5 number and the texts of
    ''' columns 17, 11 and 12, each followed by a space. The caption is shown even when foMaxRow is
    ''' 0, and in that case its text is empty.
    ''' </summary>
    Private Sub ftGridSeltTitle()
        Dim Vs, Vs1 As String
        Dim Vl As Long
        Vs = ""
        If foMaxRow > 0 Then
            Vs = Vs & GsRight(Val(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 0).ToString()), 2)
            Vs = Vs & "-"
            ' Val drops leading zeros, so a column-1 value of 007 adds 7.
            Vs = Vs & Val(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 1).ToString())
            Vs = Vs & "-"
            Vs = Vs & Val(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 2).ToString())
            Vs = Vs & " "
            Vs1 = Trim(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 3).ToString())
            If Vs1 <> "" Then Vs = Vs & Vs1
            Vs1 = Trim(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 4).ToString())
            ' The four status words are shortened to their first character, and any other value is
            ' appended unchanged directly after the column-3 text.
            If Vs1 = "상차" Then Vs1 = "상"
            If Vs1 = "하차" Then Vs1 = "하"
            If Vs1 = "발생" Then Vs1 = "발"
            If Vs1 = "완결" Then Vs1 = "완"
            If Vs1 <> "" Then Vs = Vs & Vs1
            ' A zero or non-numeric column-5 value is left out entirely, trailing space included.
            Vl = Val(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 5).ToString())
            If Vl <> 0 Then
                Vs = Vs & Vl
                Vs = Vs & " "
            End If
            ' Inner spaces are removed before GsGetDbLeftHanTrim cuts the text to 8, so the limit
            ' applies to the packed text. An empty result adds nothing, not even a space.
            Vs1 = GsGetDbLeftHanTrim(Replace(Trim(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 17).ToString()), " ", ""), 8)
            If Vs1 <> "" Then
                Vs = Vs & Vs1
                Vs = Vs & " "
            End If
            Vs1 = GsGetDbLeftHanTrim(Replace(Trim(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 11).ToString()), " ", ""), 8)
            If Vs1 <> "" Then
                Vs = Vs & Vs1
                Vs = Vs & " "
            End If
            ' Column 12 gets a tighter limit of 6.
            Vs1 = GsGetDbLeftHanTrim(Replace(Trim(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 12).ToString()), " ", ""), 6)
            If Vs1 <> "" Then
                Vs = Vs & Vs1
                Vs = Vs & " "
            End If
        End If
        ' Assigning 1 converts to True. Trim drops the final trailing space, and GsGetDbLeftHan
        ' caps the whole caption at 36.
        ChtTitleFme.Visible = 1
        ChtTitleCmd.Text = GsGetDbLeftHan(Trim(Vs), 36)
    End Sub
End Class
