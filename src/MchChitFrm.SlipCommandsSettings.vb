' Edits one chit for a given date, either starting blank on the global date or opening the chit
' number that the caller left in GoMchChitChtNo and GsMchChitDate. The mode flag fiChitInput is 0
' when no chit is open, 1 when a new chit number is being entered, and 2 when an existing chit has
' been read, and every change of mode is followed by ftChtButtonSets. The command buttons move
' between these modes through keypad dialogs and can delete the current chit. A settings frame
' holds a default person number, a default bank number and an auto option, and each setting is
' validated, written to the per-user environment store and copied into globals. The text boxes
' share fiSw so that the first number typed after focus replaces the old contents.
Partial Public Class MchChitFrm
    Inherits System.Windows.Forms.Form

    Private Sub MchChitFrm_Load(ByVal sender As System.Object, _
                                ByVal e As System.EventArgs) Handles MyBase.Load

        ' GtMouseWait(1) and GtMouseWait(0) bracket every slow step in this form, so this call
        ' starts the load from the normal state.
        GtMouseWait(0)
        ' Marks the form as running, and the Closed handler clears the flag again.
        GiRunMchChit = 1

        fiGdsHelpRun = 0
        ' Settings are read before the frame is positioned and before any chit is loaded, because
        ' the later steps use the stored defaults.
        ftReadSettingRtn()

        ChtSetsFme.Left = 12
        ChtSetsFme.Top = 56


        ' Keeps clicks out until loading is complete and the date picker holds the chit's date.
        Me.Enabled = False

        ' A zero number means the caller passed no chit, so the form opens idle (mode 0) on the
        ' global year, month and day.
        If GoMchChitChtNo = 0 Then
            foMchChitChtNo = 0
            fiYear = GiYear
            fiMon = GiMon
            fiDay = GiDay
            fiChitInput = 0

            Call ftChtButtonSets()
            Call ftMipChitClear()


        Else
            Call GtMouseWait(1)
            Call GtDoEvents()
            foMchChitChtNo = GoMchChitChtNo

            ' GsMchChitDate is read by position: characters 1 to 4 give the year, 5 to 6 the month
            ' and 7 to 8 the day.
            fiYear = Val(GsMid(GsMchChitDate, 1, 4))
            fiMon = Val(GsMid(GsMchChitDate, 5, 2))
            fiDay = Val(GsMid(GsMchChitDate, 7, 2))
            fiChitInput = 2

            Call ftChtButtonSets()

            ChtNoTxt.Text = GsCstr(foMchChitChtNo, 0)
            Call ftReadMchChit()
            Call ftDisplayMchChit()

            Call GtMouseWait(0)

            ' When the read leaves Mip.GoMctChtNo at 0, the requested number is treated as a new
            ' chit in mode 1 and the default person and bank are filled in.
            If Mip.GoMctChtNo = 0 Then
                fiChitInput = 1
                Call ftChtButtonSets()
                Call ftChtSetPsnBank()
            End If


        End If

        'transfer mctdate --> DatePicker1
        DateTimePicker1.Value = CDate("#" & fiYear & "/" & fiMon & "/" & fiDay & "#")


        Me.Enabled = True

    End Sub

    Private Sub MchChitFrm_Closed(ByVal sender As Object, _
                                ByVal e As System.EventArgs) Handles Me.Closed

        ' Settings are saved on close, and resetting GiRunMchChit lets the form be opened again.
        Call ftWriteSettingRtn()

        GiRunMchChit = 0


    End Sub


    Private Sub ChtInputCmd_Click(ByVal sender As System.Object, _
                                    ByVal e As System.EventArgs) Handles ChtInputCmd.Click
        Me.Enabled = False
        Call GtMouseWait(1)
        Call GtDoEvents()

        ' Starts a new chit, taking its number from GoGetMchChitLast for the current date key.
        ' ftMipChitClear runs before the display so that no old values remain, and ftChtSetPsnBank
        ' runs after it so the defaults are not wiped.
        fiChitInput = 1
        Call ftChtButtonSets()
        ChtNoTxt.Text = "자동"
        ChtNoTxt.Text = GoGetMchChitLast(GsDate8(fiYear, fiMon, fiDay, 0, 0))
        Call ftMipChitClear()
        Call ftDisplayMchChit()
        Call ftChtSetPsnBank()

        Call GtMouseWait(0)
        Me.Enabled = True

        Call ChtPsnNoTxt.Focus()

    End Sub

    Private Sub ChtNoCmd_Click(ByVal sender As System.Object, _
                               ByVal e As System.EventArgs) Handles ChtNoCmd.Click

        ' Cleared so that a cancelled keypad does not leave an earlier string to be parsed.
        GsKeyBoardStr = ""

        ' The keypad opens only when no other keypad is running; otherwise the result flag is
        ' forced to 0 and the click is treated as cancelled.
        If GiRunKeyBoard = 0 Then
            GiRunKeyBoard = 1
            KeyBoardNumFrm.ShowDialog()
        Else
            GiKeyBoardFlg = 0
        End If

        If GiKeyBoardFlg = 1 Then
            Dim hbChitNo As Long
            Dim hbInput As Long

            ' The keypad text is trimmed to 30 characters before conversion, and a result of 0 or
            ' less is ignored.
            hbChitNo = GoStrToInteger6(GsGetStringTrim(GsKeyBoardStr, 30))
            If hbChitNo > 0 Then
                ChtNoTxt.Text = GsCstr(hbChitNo, 0)
                ' If the number does not exist on this date it starts as a new chit (mode 1); if
                ' it does exist it is read and shown in mode 2.
                hbInput = GoGetMchChitExist(hbChitNo, GsDate8(fiYear, fiMon, fiDay, 0, 0))
                If hbInput = 0 Then
                    Me.Enabled = False
                    Call GtMouseWait(1)
                    Call GtDoEvents()

                    fiChitInput = 1
                    Call ftChtButtonSets()
                    Call ftMipChitClear()
                    Call ftDisplayMchChit()
                    Call ftChtSetPsnBank()

                    Call GtMouseWait(0)
                    Me.Enabled = True

                    Call ChtPsnNoTxt.Focus()
                Else

                    Me.Enabled = False
                    Call GtMouseWait(1)
                    Call GtDoEvents()

                    fiChitInput = 2
                    Call ftChtButtonSets()
                    Call ftReadMchChit()
                    Call ftDisplayMchChit()

                    Call GtMouseWait(0)
                    Me.Enabled = True

                    Call ChtPsnNoTxt.Focus()

                End If
            End If
        End If

    End Sub

    Private Sub ChtCancelCmd_Click(ByVal sender As System.Object, _
                                   ByVal e As System.EventArgs) Handles ChtCancelCmd.Click

        ' A form opened without a chit returns to idle on cancel, while a form opened for a
        ' specific chit closes.
        If foMchChitChtNo = 0 Then
            fiChitInput = 0
            Call ftChtButtonSets()
        Else
            Me.Close()
        End If

    End Sub

    Private Sub ChtDeltCmd_Click(ByVal sender As System.Object, _
                                     ByVal e As System.EventArgs) Handles ChtDeltCmd.Click

        Dim fsResult As String

        fsResult = ""

        ' Nothing is changed unless GiDelChtYes(0) returns 1.
        If GiDelChtYes(0) = 1 Then
            Me.Enabled = False
            Call GtMouseWait(1)
            Call GtDoEvents()

            ' The totals are computed and the Mip values are moved to Mct before GtMipChitDelete,
            ' so the deletion works on the chit as it is currently shown.
            Call ftComputeChitRtn()

            Call ftMoveMipToMct()

            fsResult = GtMipChitDelete()
            Call GtMouseWait(0)
            Me.Enabled = True

            ' If GsWrtChtErr is not empty, the error is shown and the form stays in its current
            ' mode; if it is empty, the form goes idle or closes by the same rule as Cancel.
            If GsWrtChtErr <> "" Then
                MsgBox("삭제오류발생 " & GsWrtChtErr & " !")
            Else
                If foMchChitChtNo = 0 Then
                    fiChitInput = 0
                    Call ftChtButtonSets()
                Else
                    Me.Close()
                End If
            End If
        End If

    End Sub

    Private Sub ChtSetsCmd_Click(ByVal sender As System.Object, _
                                 ByVal e As System.EventArgs) Handles ChtSetsCmd.Click

        ' This button toggles the settings frame, and hiding the frame redraws the goods text when
        ' that box is enabled.
        If ChtSetsFme.Visible = False Then
            ChtSetsFme.Visible = True
        Else
            ChtSetsFme.Visible = False
            If ChtGdsTextTxt.Enabled = True Then
                Call ftDisplayGdsText()
            End If
        End If

    End Sub

    Private Sub ChtChitCmd_Click(ByVal sender As System.Object, _
                                 ByVal e As System.EventArgs) Handles ChtChitCmd.Click

        ' The button is disabled while the printer dialog is open so that a second click cannot
        ' open it again.
        ChtChitCmd.Enabled = False
        If GiRunPrnConfig2 = 0 Then
            GiRunPrnConfig2 = 1
            PrnConfig2Frm.ShowDialog()
        Else
            GiPrnConfig2Flg = 0
        End If
        ChtChitCmd.Enabled = True

        If GiPrnConfig2Flg = 1 Then
        End If

    End Sub


    Private Sub ChtCloseCmd_Click(ByVal sender As System.Object, _
                                  ByVal e As System.EventArgs) Handles ChtCloseCmd.Click

        ChtSetsFme.Visible = False
        If ChtGdsTextTxt.Enabled = True Then
            Call ftDisplayGdsText()
        End If

    End Sub


    Private Sub ChtSetPsnNoCmd_Click(ByVal sender As System.Object, _
                             ByVal e As System.EventArgs) Handles ChtSetPsnNoCmd.Click

        ' The keypad starts with the current value so the user can edit it.
        GsKeyBoardStr = Trim(ChtSetPsnNoTxt.Text)

        If GiRunKeyBoard = 0 Then
            GiRunKeyBoard = 1
            KeyBoardFrm.ShowDialog()
        Else
            GiKeyBoardFlg = 0
        End If

        If GiKeyBoardFlg = 1 Then
            ChtSetPsnNoTxt.Text = GsGetStringTrim(GsKeyBoardStr, 30)
            Call ftDisplaySetPsnNo()
            Call ChtSetBnkNoTxt.Focus()

        Else
            Call ChtSetPsnNoTxt.Focus()

        End If

    End Sub

    Private Sub ChtSetPsnNoTxt_GotFocus(ByVal sender As Object, _
                                        ByVal e As System.EventArgs) Handles ChtSetPsnNoTxt.GotFocus

        ' Resetting fiSw makes the next key press the first one since focus.
        fiSw = 0
        ChtSetPsnNoTxt.BackColor = Color.Yellow

    End Sub

    Private Sub ChtSetPsnNoTxt_KeyDown(ByVal sender As Object, _
                               ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChtSetPsnNoTxt.KeyDown

        fsCc = ftKeyChar(e.KeyCode)

        If fiSw = 0 Then


            ' A first key that is a digit, ".", "+" or "-" clears the box so the new number
            ' replaces the old one. Any first key sets fiSw, so later keys add to the text.
            If (fsCc >= "0" And fsCc <= "9") Or (fsCc = ".") Or (fsCc = "+") Or (fsCc = "-") Then
                ChtSetPsnNoTxt.Text = ""
            End If
            fiSw = 1
        End If


        ' Escape, Up, Enter and Down move focus within the settings frame: from here Escape goes
        ' to Close, Up stays on this box, and Enter or Down goes to the bank box.
        If e.KeyCode = Keys.Escape Then
            Call ChtCloseCmd.Focus()
        End If
        If e.KeyCode = Keys.Up Then
            Call ChtSetPsnNoTxt.Focus()
        End If
        If e.KeyCode = Keys.Enter Then
            Call ChtSetBnkNoTxt.Focus()
        End If
        If e.KeyCode = Keys.Down Then
            Call ChtSetBnkNoTxt.Focus()
        End If

    End Sub

    Private Sub ChtSetPsnNoTxt_LostFocus(ByVal sender As Object, _
                                         ByVal e As System.EventArgs) Handles ChtSetPsnNoTxt.LostFocus

        ChtSetPsnNoTxt.BackColor = Color.White
        ' Validating on LostFocus means a number that cannot be resolved is cleared as soon as the
        ' user leaves the box.
        Call ftDisplaySetPsnNo()

    End Sub


    Private Sub ftDisplaySetPsnNo()

        Dim hbPsNo As Long
        Dim hcPSkey As Decimal

        hbPsNo = GoStrToInteger6(ChtSetPsnNoTxt.Text)

        ' A nonzero key means the person number was found, and the matching name is then read from
        ' GsCdeName.
        hcPSkey = GcPSnoToPSkey(hbPsNo)

        If hcPSkey <> 0 Then
            ' The valid number is stored per user under "MchChitPsn", and a miss stores 0. Either
            ' way the text, the field and GoSetMchChitPsn stay in step.
            Call GiUpdateEnvironment(GsUserID, "MchChitPsn", hbPsNo, 1)
            ChtSetPsnNoTxt.Text = GsCstr(hbPsNo, 1)
            ChtSetPsnNameTxt.Text = GsCdeName
            foSetPsnNo = hbPsNo
        Else
            Call GiUpdateEnvironment(GsUserID, "MchChitPsn", 0, 1)
            ChtSetPsnNoTxt.Text = ""
            ChtSetPsnNameTxt.Text = ""
            foSetPsnNo = 0
        End If

        GoSetMchChitPsn = foSetPsnNo

    End Sub

    Private Sub ChtSetBnkNoCmd_Click(ByVal sender As System.Object, _
                             ByVal e As System.EventArgs) Handles ChtSetBnkNoCmd.Click

        GsKeyBoardStr = Trim(ChtSetBnkNoTxt.Text)

        If GiRunKeyBoard = 0 Then
            GiRunKeyBoard = 1
            KeyBoardFrm.ShowDialog()
        Else
            GiKeyBoardFlg = 0
        End If

        If GiKeyBoardFlg = 1 Then
            ChtSetBnkNoTxt.Text = GsGetStringTrim(GsKeyBoardStr, 30)
            Call ftDisplaySetBnkNo()
            Call ChtCloseCmd.Focus()

        Else
            Call ChtSetBnkNoTxt.Focus()

        End If

    End Sub

    Private Sub ChtSetBnkNoTxt_GotFocus(ByVal sender As Object, _
                                        ByVal e As System.EventArgs) Handles ChtSetBnkNoTxt.GotFocus

        fiSw = 0
        ChtSetBnkNoTxt.BackColor = Color.Yellow

    End Sub

    Private Sub ChtSetBnkNoTxt_KeyDown(ByVal sender As Object, _
                               ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChtSetBnkNoTxt.KeyDown

        fsCc = ftKeyChar(e.KeyCode)

        If fiSw = 0 Then
            If (fsCc >= "0" And fsCc <= "9") Or (fsCc = ".") Or (fsCc = "+") Or (fsCc = "-") Then
                ChtSetBnkNoTxt.Text = ""
            End If
            fiSw = 1
        End If

        ' Escape, Enter and Down go to Close, and Up goes back to the person box.
        If e.KeyCode = Keys.Escape Then
            Call ChtCloseCmd.Focus()
        End If
        If e.KeyCode = Keys.Up Then
            Call ChtSetPsnNoTxt.Focus()
        End If
        If e.KeyCode = Keys.Enter Then
            Call ChtCloseCmd.Focus()
        End If
        If e.KeyCode = Keys.Down Then
            Call ChtCloseCmd.Focus()
        End If

    End Sub

    Private Sub ChtSetBnkNoTxt_LostFocus(ByVal sender As Object, _
                                         ByVal e As System.EventArgs) Handles ChtSetBnkNoTxt.LostFocus

        ChtSetBnkNoTxt.BackColor = Color.White
        ' Uses the same validate-on-leave rule as the person box.
        Call ftDisplaySetBnkNo()

    End Sub


    Private Sub ftDisplaySetBnkNo()

        Dim hbBnNo As Long
        Dim hcESkey As Decimal

        hbBnNo = GoStrToInteger6(ChtSetBnkNoTxt.Text)

        ' This follows the same pattern as the person setting, except that the lookup is
        ' GcESnoToESkey and the value is stored under "MchChitBank" and GoSetMchChitBank.
        hcESkey = GcESnoToESkey(hbBnNo, 107)

        If hcESkey <> 0 Then
            Call GiUpdateEnvironment(GsUserID, "MchChitBank", hbBnNo, 1)
            ChtSetBnkNoTxt.Text = GsCstr(hbBnNo, 1)
            ChtSetBnkNameTxt.Text = GsCdeName
            foSetBnkNo = hbBnNo
        Else
            Call GiUpdateEnvironment(GsUserID, "MchChitBank", 0, 1)
            ChtSetBnkNoTxt.Text = ""
            ChtSetBnkNameTxt.Text = ""
            foSetBnkNo = 0
        End If

        GoSetMchChitBank = foSetBnkNo

    End Sub

    ' The character a key types for the first-key tests: a digit from either row, ".", "+" or
    ' "-"; "" for any other key (Delete and Insert have the codes of "." and "-").
    Private Function ftKeyChar(ByVal hkKey As Keys) As String
        ' The key codes D0 to D9 are 48 to 57, so Chr gives the digit directly.
        Select Case hkKey
            Case Keys.D0 To Keys.D9
                Return Chr(CInt(hkKey))
            Case Keys.NumPad0 To Keys.NumPad9
                ' Numpad keys are shifted onto "0" to "9". For example, NumPad7 is 103, and 103 −
                ' 96 + 48 = 55, which is "7".
                Return Chr(CInt(hkKey) - CInt(Keys.NumPad0) + 48)
            Case Keys.OemMinus, Keys.Subtract
                Return "-"
            Case Keys.OemPeriod, Keys.Decimal
                Return "."
            Case Keys.Oemplus, Keys.Add
                Return "+"
        End Select
        Return ""
    End Function

    Private Sub ChtSetAuto0Opt_CheckedChanged(ByVal sender As System.Object, _
                                              ByVal e As System.EventArgs) Handles ChtSetAuto0Opt.CheckedChanged
        Dim hiAuto As Integer

        hiAuto = 0

        ' This runs only on changes to Auto0, but it reads both buttons: the value is 1 only when
        ' Auto1 is checked and 0 otherwise, including when neither is checked.
        If ChtSetAuto0Opt.Checked = True Then
            hiAuto = 0
        End If

        If ChtSetAuto1Opt.Checked = True Then
            hiAuto = 1
        End If

        ' The choice is stored per user and mirrored into fiSetAuto and GiSetMchChitCarAuto.
        Call GiUpdateEnvironment(GsUserID, "MchChitCarAuto", hiAuto, 1)
        fiSetAuto = hiAuto
        GiSetMchChitCarAuto = fiSetAuto

    End Sub

End Class
