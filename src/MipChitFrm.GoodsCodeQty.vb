' Handles focus, key and button events for three code-part text boxes (ChtGdsNo0Txt, ChtGdsNo1Txt,
' ChtGdsNo2Txt) and the ChtGdsSuTxt box. When a part box loses focus, its text is first tried as a
' search string through GsTextToSeekString and ftGdsHelpRtn. Text of five or more characters then
' goes to GcGetGdsBarcode, and a nonzero result is split to fill all three boxes. Any other text
' is parsed as an integer, and ftDisplayGdsName runs only when it differs from the backup value in
' fiBakGdsNo0, fiBakGdsNo1 or fiBakGdsNo2. The button handlers follow the same path for text
' entered on a modal on-screen keyboard form. The GotFocus and KeyDown handlers share fiSw, and
' fcMcgSu with fcBakMcgSu lets ftDisplayGdsSu rerun the compute routines only when the value has
' changed.
Option Strict Off
Option Explicit On

Partial Public Class MipChitFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Leaving the first part box resolves its text in one of three ways: a search through the help
    ''' routine, a barcode lookup that fills all three parts, or a plain number compared against
    ''' fiBakGdsNo0. Every early exit either moves focus on or restores the backup value and keeps
    ''' focus here.
    ''' </summary>
    Private Sub ChtGdsNo0Txt_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtGdsNo0Txt.LostFocus
        Dim k As Decimal, iNum As Decimal, sNum As String
        Dim sNum0 As String

        ' The trimmed text is written back so that the length checks and the integer parse below
        ' all see the same string the user sees.
        sNum0 = Trim(ChtGdsNo0Txt.Text)
        ChtGdsNo0Txt.Text = sNum0
        ChtGdsNo0Txt.BackColor = Color.White
        ' A non-empty result from GsTextToSeekString sends the text to ftGdsHelpRtn as a search.
        ' GiGdsHelpFlg is cleared first, so a value of 1 afterwards can only come from this call.
        ' On 1 focus moves to ChtGdsSuTxt; otherwise the box reverts to fiBakGdsNo0 and keeps
        ' focus.
        sNum = GsTextToSeekString(ChtGdsNo0Txt.Text)
        If sNum <> "" Then
            ChtGdsNo0Txt.Text = sNum0
            GiGdsHelpFlg = 0
            ftGdsHelpRtn(sNum)
            If GiGdsHelpFlg = 1 Then
                ChtGdsSuTxt.Focus()
            Else
                ChtGdsNo0Txt.Text = GsCstr(fiBakGdsNo0, 1)
                ChtGdsNo0Txt.Focus()
            End If
            Exit Sub
        End If
        ' Text of five or more characters is tried as a barcode. The form is disabled and a wait
        ' cursor is shown during the lookup, and GtDoEvents lets the screen repaint first. The
        ' form is re-enabled before the branch, so it is enabled again on both outcomes.
        If GoLen(sNum0) >= 5 Then
            Me.Enabled = False
            GtMouseWait(1)
            GtDoEvents()
            iNum = GcGetGdsBarcode(sNum0)
            GtMouseWait(0)
            Me.Enabled = True

            If iNum <> 0 Then
                ' The converted number is cut into characters 1-3, 4-6 and 7-10, and Val drops
                ' leading zeros. For example, if sNum were "0120340005", the boxes would get 12,
                ' 34 and 5.
                sNum = GsNos10(iNum, 0)
                ChtGdsNo0Txt.Text = GsCstr(Val(GsMid(sNum, 1, 3)), 1)
                ChtGdsNo1Txt.Text = GsCstr(Val(GsMid(sNum, 4, 3)), 1)
                ChtGdsNo2Txt.Text = GsCstr(Val(GsMid(sNum, 7, 4)), 1)
                ' The backups take the new values, so a later LostFocus on any of the three boxes
                ' sees no change and does not rerun ftDisplayGdsName.
                fiBakGdsNo0 = GiStrToInteger3(ChtGdsNo0Txt.Text)
                fiBakGdsNo1 = GiStrToInteger3(ChtGdsNo1Txt.Text)
                fiBakGdsNo2 = GiStrToInteger4(ChtGdsNo2Txt.Text)
                Me.Enabled = False
                GtMouseWait(1)
                GtDoEvents()
                ftDisplayGdsName()
                GtMouseWait(0)
                Me.Enabled = True
                ChtGdsSuTxt.Focus()
                GtDoEvents()
                Exit Sub
            Else
                ' No barcode match was found. Text shorter than 13 characters gets a second try as
                ' a help search. Text of 13 or more characters is rejected outright, and the box
                ' reverts to its backup.
                ChtGdsNo0Txt.Text = sNum0
                If GoLen(sNum0) < 13 Then
                    GiGdsHelpFlg = 0
                    ftGdsHelpRtn(sNum0)
                    If GiGdsHelpFlg = 1 Then
                        ChtGdsSuTxt.Focus()
                        Exit Sub
                    End If
                    ChtGdsNo0Txt.Text = GsCstr(fiBakGdsNo0, 1)
                    ChtGdsNo0Txt.Focus()
                    Exit Sub
                Else
                    ChtGdsNo0Txt.Text = GsCstr(fiBakGdsNo0, 1)
                    ChtGdsNo0Txt.Focus()
                    Exit Sub
                End If
            End If
        End If
        ' Plain-number path. The text is parsed and written back in normalized form, so input such
        ' as "007" is shown as 7.
        k = GiStrToInteger3(ChtGdsNo0Txt.Text)
        ChtGdsNo0Txt.Text = GsCstr(k, 1)
        With ChtGdsNo0Txt
            ' The lookup runs only if the number differs from the value captured on entry, so
            ' tabbing through unchanged leaves focus wherever the user sent it. After the lookup,
            ' a nonzero fcMcgGdsKey skips straight to ChtGdsSuTxt; otherwise focus goes to the
            ' next part box.
            If fiBakGdsNo0 <> k Then
                Me.Enabled = False
                GtMouseWait(1)
                GtDoEvents()
                ftDisplayGdsName()
                GtMouseWait(0)
                Me.Enabled = True
                If fcMcgGdsKey <> 0 Then
                    ChtGdsSuTxt.Focus()
                Else
                    ChtGdsNo1Txt.Focus()
                End If
                GtDoEvents()
            End If
        End With
    End Sub

    ''' <summary>
    ''' GiRunKeyBoard is set to 1 before KeyBoardFrm opens, so the dialog opens only while it reads
    ''' 0. If it is already 1, GiKeyBoardFlg is forced to 0 and the click is treated as cancelled.
    ''' </summary>
    Private Sub ChtGdsNo1Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtGdsNo1Cmd.Click
        Dim iNum As Decimal, sNum As String
        Dim sNo3 As String

        ' sNo3 keeps the text from before the dialog, so it can be put back when a search or
        ' barcode lookup takes over or fails.
        sNo3 = Trim(ChtGdsNo1Txt.Text)
        GsKeyBoardStr = Trim(ChtGdsNo1Txt.Text)
        If GiRunKeyBoard = 0 Then
            GiRunKeyBoard = 1
            KeyBoardFrm.ShowDialog()
        Else
            GiKeyBoardFlg = 0
        End If

        If GiKeyBoardFlg = 1 Then
            ' GtGetStringToNum334 parses the entered string. A nonzero GiGetGdsNo0 afterwards
            ' means all three parts came back, and they are written straight into the boxes.
            GtGetStringToNum334(GsKeyBoardStr, 0)
            If GiGetGdsNo0 <> 0 Then
                ChtGdsNo0Txt.Text = GsCstr(GiGetGdsNo0, 1)
                ChtGdsNo1Txt.Text = GsCstr(GiGetGdsNo1, 1)
                ChtGdsNo2Txt.Text = GsCstr(GiGetGdsNo2, 1)
            Else
                ' Otherwise the text is cut to 30 characters and goes through the same
                ' search-then-barcode sequence as LostFocus. Unlike LostFocus, GiGdsHelpFlg is
                ' neither cleared nor checked here.
                ChtGdsNo1Txt.Text = GsGetStringTrim(GsKeyBoardStr, 30)
                sNum = GsTextToSeekString(ChtGdsNo1Txt.Text)
                If sNum <> "" Then
                    ChtGdsNo1Txt.Text = sNo3
                    ftGdsHelpRtn(sNum)
                    Exit Sub
                End If
                If GoLen(ChtGdsNo1Txt.Text) >= 5 Then
                    iNum = GcGetGdsBarcode(ChtGdsNo1Txt.Text)
                    If iNum <> 0 Then
                        sNum = GsNos10(iNum, 0)
                        ChtGdsNo0Txt.Text = GsCstr(Val(GsMid(sNum, 1, 3)), 1)
                        ChtGdsNo1Txt.Text = GsCstr(Val(GsMid(sNum, 4, 3)), 1)
                        ChtGdsNo2Txt.Text = GsCstr(Val(GsMid(sNum, 7, 4)), 1)
                    Else
                        ' After a failed barcode lookup the original text is restored. Input under
                        ' 13 characters is passed on to the help search, and longer input just
                        ' returns focus to this box.
                        Dim sx As String = ChtGdsNo1Txt.Text
                        ChtGdsNo1Txt.Text = sNo3
                        If GoLen(sx) < 13 Then
                            ftGdsHelpRtn(sx)
                            Exit Sub
                        End If
                        ChtGdsNo1Txt.Focus()
                        Exit Sub
                    End If
                End If
            End If
            ' This is reached when the parts were filled, or when the text is under five
            ' characters and stays as typed. ftDisplayGdsName runs with no comparison against the
            ' backup.
            Me.Enabled = False
            GtMouseWait(1)
            GtDoEvents()
            ftDisplayGdsName()
            GtMouseWait(0)
            Me.Enabled = True

            ' Focus goes to ChtGdsSuTxt if all three parts came from the keyboard string or if
            ' fcMcgGdsKey is nonzero; otherwise it goes to the next part box.
            If GiGetGdsNo0 <> 0 Then
                ChtGdsSuTxt.Focus()
            ElseIf fcMcgGdsKey <> 0 Then
                ChtGdsSuTxt.Focus()
            Else
                ChtGdsNo2Txt.Focus()
            End If
        Else
            ChtGdsNo1Txt.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Clearing fiSw lets the first digit typed replace the field. The value captured here is the
    ''' backup that LostFocus compares against to decide whether to look up again.
    ''' </summary>
    Private Sub ChtGdsNo1Txt_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtGdsNo1Txt.GotFocus
        fiSw = 0
        ChtGdsNo1Txt.BackColor = Color.Yellow
        fiBakGdsNo1 = GiStrToInteger3(ChtGdsNo1Txt.Text)
    End Sub

    Private Sub ChtGdsNo1Txt_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChtGdsNo1Txt.KeyDown
        ' Digit, point and sign keys are matched by key code, main row or keypad.
        ' The first qualifying key after the field gains focus clears it, so typing replaces the
        ' shown value rather than appending to it. Later keys edit normally until the next
        ' GotFocus.
        If fiSw = 0 Then
            If (e.KeyCode >= Keys.D0 And e.KeyCode <= Keys.D9 And Not e.Shift) Or (e.KeyCode >= Keys.NumPad0 And e.KeyCode <= Keys.NumPad9) _
               Or e.KeyCode = Keys.OemPeriod Or e.KeyCode = Keys.Decimal Or e.KeyCode = Keys.Add Or (e.KeyCode = Keys.Oemplus And e.Shift) _
               Or e.KeyCode = Keys.Subtract Or e.KeyCode = Keys.OemMinus Then
                ChtGdsNo1Txt.Text = ""
            End If
            fiSw = 1
        End If

        ' Escape jumps to the exit button. Up, Enter and Down only move focus; the focus change
        ' fires LostFocus, which does the real validation.
        If e.KeyCode = Keys.Escape Then
            ChtGdsExitCmd.Focus()
        End If
        If e.KeyCode = Keys.Up Then
            ChtGdsNo0Txt.Focus()
        End If
        If e.KeyCode = Keys.Enter Then
            ChtGdsNo2Txt.Focus()
        End If
        If e.KeyCode = Keys.Down Then
            ChtGdsSuTxt.Focus()
        End If
        ' F1 opens the help routine with an empty search string.
        If e.KeyCode = Keys.F1 Then
            ftGdsHelpRtn("")
        End If
    End Sub

    ''' <summary>
    ''' Same logic as the first part box, but it uses fiBakGdsNo1 and moves on to ChtGdsNo2Txt when
    ''' fcMcgGdsKey is zero.
    ''' </summary>
    Private Sub ChtGdsNo1Txt_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtGdsNo1Txt.LostFocus
        Dim k As Decimal, iNum As Decimal, sNum As String
        Dim sNum0 As String

        sNum0 = Trim(ChtGdsNo1Txt.Text)
        ChtGdsNo1Txt.Text = sNum0
        ChtGdsNo1Txt.BackColor = Color.White
        sNum = GsTextToSeekString(ChtGdsNo1Txt.Text)
        If sNum <> "" Then
            ChtGdsNo1Txt.Text = sNum0
            GiGdsHelpFlg = 0
            ftGdsHelpRtn(sNum)
            If GiGdsHelpFlg = 1 Then
                ChtGdsSuTxt.Focus()
            Else
                ChtGdsNo1Txt.Text = GsCstr(fiBakGdsNo1, 1)
                ChtGdsNo1Txt.Focus()
            End If
            Exit Sub
        End If

        If GoLen(sNum0) >= 5 Then
            Me.Enabled = False
            GtMouseWait(1)
            GtDoEvents()
            iNum = GcGetGdsBarcode(sNum0)
            GtMouseWait(0)
            Me.Enabled = True

            If iNum <> 0 Then
                sNum = GsNos10(iNum, 0)
                ChtGdsNo0Txt.Text = GsCstr(Val(GsMid(sNum, 1, 3)), 1)
                ChtGdsNo1Txt.Text = GsCstr(Val(GsMid(sNum, 4, 3)), 1)
                ChtGdsNo2Txt.Text = GsCstr(Val(GsMid(sNum, 7, 4)), 1)
                fiBakGdsNo0 = GiStrToInteger3(ChtGdsNo0Txt.Text)
                fiBakGdsNo1 = GiStrToInteger3(ChtGdsNo1Txt.Text)
                fiBakGdsNo2 = GiStrToInteger4(ChtGdsNo2Txt.Text)
                Me.Enabled = False
                GtMouseWait(1)
                GtDoEvents()
                ftDisplayGdsName()
                GtMouseWait(0)
                Me.Enabled = True
                ChtGdsSuTxt.Focus()
                GtDoEvents()
                Exit Sub
            Else
                ChtGdsNo1Txt.Text = sNum0
                If GoLen(sNum0) < 13 Then
                    GiGdsHelpFlg = 0
                    ftGdsHelpRtn(sNum0)
                    If GiGdsHelpFlg = 1 Then
                        ChtGdsSuTxt.Focus()
                        Exit Sub
                    End If
                    ChtGdsNo1Txt.Text = GsCstr(fiBakGdsNo1, 1)
                    ChtGdsNo1Txt.Focus()
                    Exit Sub
                Else
                    ChtGdsNo1Txt.Text = GsCstr(fiBakGdsNo1, 1)
                    ChtGdsNo1Txt.Focus()
                    Exit Sub
                End If
            End If
        End If
        k = GiStrToInteger3(ChtGdsNo1Txt.Text)
        ChtGdsNo1Txt.Text = GsCstr(k, 1)
        With ChtGdsNo1Txt
            If fiBakGdsNo1 <> k Then
                Me.Enabled = False
                GtMouseWait(1)
                GtDoEvents()
                ftDisplayGdsName()
                GtMouseWait(0)
                Me.Enabled = True
                If fcMcgGdsKey <> 0 Then
                    ChtGdsSuTxt.Focus()
                Else
                    ChtGdsNo2Txt.Focus()
                End If
                GtDoEvents()
            End If
        End With
    End Sub

    ''' <summary>
    ''' Same flow as the second part's button. When fcMcgGdsKey is zero and no full code was parsed,
    ''' focus wraps back to ChtGdsNo0Txt.
    ''' </summary>
    Private Sub ChtGdsNo2Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtGdsNo2Cmd.Click
        Dim iNum As Decimal, sNum As String
        Dim sNo3 As String

        sNo3 = Trim(ChtGdsNo2Txt.Text)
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
            Else
                ChtGdsNo2Txt.Text = GsGetStringTrim(GsKeyBoardStr, 30)
                sNum = GsTextToSeekString(ChtGdsNo2Txt.Text)
                If sNum <> "" Then
                    ChtGdsNo2Txt.Text = sNo3
                    ftGdsHelpRtn(sNum)
                    Exit Sub
                End If
                If GoLen(ChtGdsNo2Txt.Text) >= 5 Then
                    iNum = GcGetGdsBarcode(ChtGdsNo2Txt.Text)
                    If iNum <> 0 Then
                        sNum = GsNos10(iNum, 0)
                        ChtGdsNo0Txt.Text = GsCstr(Val(GsMid(sNum, 1, 3)), 1)
                        ChtGdsNo1Txt.Text = GsCstr(Val(GsMid(sNum, 4, 3)), 1)
                        ChtGdsNo2Txt.Text = GsCstr(Val(GsMid(sNum, 7, 4)), 1)
                    Else
                        Dim sx As String = ChtGdsNo2Txt.Text
                        ChtGdsNo2Txt.Text = sNo3
                        If GoLen(sx) < 13 Then
                            ftGdsHelpRtn(sx)
                            Exit Sub
                        End If
                        ChtGdsNo2Txt.Focus()
                        Exit Sub
                    End If
                End If
            End If
            Me.Enabled = False
            GtMouseWait(1)
            GtDoEvents()
            ftDisplayGdsName()
            GtMouseWait(0)
            Me.Enabled = True
            If GiGetGdsNo0 <> 0 Then
                ChtGdsSuTxt.Focus()
            ElseIf fcMcgGdsKey <> 0 Then
                ChtGdsSuTxt.Focus()
            Else
                ChtGdsNo0Txt.Focus()
            End If
        Else
            ChtGdsNo2Txt.Focus()
        End If
    End Sub

    ''' <summary>
    ''' The third part is parsed with GiStrToInteger4, while the other two use GiStrToInteger3,
    ''' matching the four-character slice used when a barcode is split.
    ''' </summary>
    Private Sub ChtGdsNo2Txt_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtGdsNo2Txt.GotFocus
        fiSw = 0
        ChtGdsNo2Txt.BackColor = Color.Yellow
        fiBakGdsNo2 = GiStrToInteger4(ChtGdsNo2Txt.Text)
    End Sub

    Private Sub ChtGdsNo2Txt_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChtGdsNo2Txt.KeyDown
        If fiSw = 0 Then
            If (e.KeyCode >= Keys.D0 And e.KeyCode <= Keys.D9 And Not e.Shift) Or (e.KeyCode >= Keys.NumPad0 And e.KeyCode <= Keys.NumPad9) _
               Or e.KeyCode = Keys.OemPeriod Or e.KeyCode = Keys.Decimal Or e.KeyCode = Keys.Add Or (e.KeyCode = Keys.Oemplus And e.Shift) _
               Or e.KeyCode = Keys.Subtract Or e.KeyCode = Keys.OemMinus Then
                ChtGdsNo2Txt.Text = ""
            End If
            fiSw = 1
        End If

        If e.KeyCode = Keys.Escape Then
            ChtGdsExitCmd.Focus()
        End If
        If e.KeyCode = Keys.Up Then
            ChtGdsNo1Txt.Focus()
        End If
        ' In the last part box, Enter and Down both move on to ChtGdsSuTxt, and Up goes back to
        ' the second part.
        If e.KeyCode = Keys.Enter Then
            ChtGdsSuTxt.Focus()
        End If
        If e.KeyCode = Keys.Down Then
            ChtGdsSuTxt.Focus()
        End If
        If e.KeyCode = Keys.F1 Then
            ftGdsHelpRtn("")
        End If
    End Sub

    ''' <summary>
    ''' Same logic as the other part boxes, applied to the third part with fiBakGdsNo2 and
    ''' GiStrToInteger4.
    ''' </summary>
    Private Sub ChtGdsNo2Txt_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtGdsNo2Txt.LostFocus
        Dim k As Decimal, iNum As Decimal, sNum As String
        Dim sNum0 As String

        sNum0 = Trim(ChtGdsNo2Txt.Text)
        ChtGdsNo2Txt.Text = sNum0
        ChtGdsNo2Txt.BackColor = Color.White
        sNum = GsTextToSeekString(ChtGdsNo2Txt.Text)
        If sNum <> "" Then
            ChtGdsNo2Txt.Text = sNum0
            GiGdsHelpFlg = 0
            ftGdsHelpRtn(sNum)
            If GiGdsHelpFlg = 1 Then
                ChtGdsSuTxt.Focus()
            Else
                ChtGdsNo2Txt.Text = GsCstr(fiBakGdsNo2, 1)
                ChtGdsNo2Txt.Focus()
            End If
            Exit Sub
        End If

        If GoLen(sNum0) >= 5 Then
            Me.Enabled = False
            GtMouseWait(1)
            GtDoEvents()
            iNum = GcGetGdsBarcode(sNum0)
            GtMouseWait(0)
            Me.Enabled = True

            If iNum <> 0 Then
                sNum = GsNos10(iNum, 0)
                ChtGdsNo0Txt.Text = GsCstr(Val(GsMid(sNum, 1, 3)), 1)
                ChtGdsNo1Txt.Text = GsCstr(Val(GsMid(sNum, 4, 3)), 1)
                ChtGdsNo2Txt.Text = GsCstr(Val(GsMid(sNum, 7, 4)), 1)
                fiBakGdsNo0 = GiStrToInteger3(ChtGdsNo0Txt.Text)
                fiBakGdsNo1 = GiStrToInteger3(ChtGdsNo1Txt.Text)
                fiBakGdsNo2 = GiStrToInteger4(ChtGdsNo2Txt.Text)
                Me.Enabled = False
                GtMouseWait(1)
                GtDoEvents()
                ftDisplayGdsName()
                GtMouseWait(0)
                Me.Enabled = True
                ChtGdsSuTxt.Focus()
                GtDoEvents()
                Exit Sub
            Else
                ChtGdsNo2Txt.Text = sNum0
                If GoLen(sNum0) < 13 Then
                    GiGdsHelpFlg = 0
                    ftGdsHelpRtn(sNum0)
                    If GiGdsHelpFlg = 1 Then
                        ChtGdsSuTxt.Focus()
                        Exit Sub
                    End If
                    ChtGdsNo2Txt.Text = GsCstr(fiBakGdsNo2, 1)
                    ChtGdsNo2Txt.Focus()
                    Exit Sub
                Else
                    ChtGdsNo2Txt.Text = GsCstr(fiBakGdsNo2, 1)
                    ChtGdsNo2Txt.Focus()
                    Exit Sub
                End If
            End If
        End If
        ' The parse must use GiStrToInteger4, like GotFocus does, so an unchanged value compares
        ' equal to fiBakGdsNo2 and skips the lookup.
        k = GiStrToInteger4(ChtGdsNo2Txt.Text)
        ChtGdsNo2Txt.Text = GsCstr(k, 1)
        With ChtGdsNo2Txt
            If fiBakGdsNo2 <> k Then
                Me.Enabled = False
                GtMouseWait(1)
                GtDoEvents()
                ftDisplayGdsName()
                GtMouseWait(0)
                Me.Enabled = True
                If fcMcgGdsKey <> 0 Then
                    ChtGdsSuTxt.Focus()
                Else
                    ' With no fcMcgGdsKey, focus wraps back to the first part box so the code can
                    ' be corrected.
                    ChtGdsNo0Txt.Focus()
                End If
                GtDoEvents()
            End If
        End With
    End Sub

    ''' <summary>
    ''' Uses the numeric keyboard form with the same GiRunKeyBoard guard. On accept, the old fcMcgSu
    ''' is saved to fcBakMcgSu before the new text is parsed, so ftDisplayGdsSu(1) can tell whether
    ''' the value changed.
    ''' </summary>
    Private Sub ChtGdsSuCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtGdsSuCmd.Click
        GsKeyBoardStr = Trim(ChtGdsSuTxt.Text)
        If GiRunKeyBoard = 0 Then
            GiRunKeyBoard = 1
            KeyBoardNumFrm.ShowDialog()
        Else
            GiKeyBoardFlg = 0
        End If

        If GiKeyBoardFlg = 1 Then
            ChtGdsSuTxt.Text = GsGetStringTrim(GsKeyBoardStr, 30)
            fcBakMcgSu = fcMcgSu
            fcMcgSu = GcStrToCurrency(ChtGdsSuTxt.Text)
            ftDisplayGdsSu(1)
            ChtGdsDangaTxt.Focus()
        Else
            ChtGdsSuTxt.Focus()
        End If
    End Sub

    ''' <summary>
    ''' No backup is taken here. ChtGdsSuTxt_LostFocus copies fcMcgSu into fcBakMcgSu right before
    ''' parsing instead.
    ''' </summary>
    Private Sub ChtGdsSuTxt_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtGdsSuTxt.GotFocus
        fiSw = 0
        ChtGdsSuTxt.BackColor = Color.Yellow
    End Sub

    Private Sub ChtGdsSuTxt_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChtGdsSuTxt.KeyDown
        If fiSw = 0 Then
            If (e.KeyCode >= Keys.D0 And e.KeyCode <= Keys.D9 And Not e.Shift) Or (e.KeyCode >= Keys.NumPad0 And e.KeyCode <= Keys.NumPad9) _
               Or e.KeyCode = Keys.OemPeriod Or e.KeyCode = Keys.Decimal Or e.KeyCode = Keys.Add Or (e.KeyCode = Keys.Oemplus And e.Shift) _
               Or e.KeyCode = Keys.Subtract Or e.KeyCode = Keys.OemMinus Then
                ChtGdsSuTxt.Text = ""
            End If
            fiSw = 1
        End If

        If e.KeyCode = Keys.Escape Then
            ChtGdsExitCmd.Focus()
        End If
        ' Up returns to the first part box rather than the third. Enter and Down both move to
        ' ChtGdsDangaTxt.
        If e.KeyCode = Keys.Up Then
            ChtGdsNo0Txt.Focus()
        End If
        If e.KeyCode = Keys.Enter Then
            ChtGdsDangaTxt.Focus()
        End If
        If e.KeyCode = Keys.Down Then
            ChtGdsDangaTxt.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Every exit from the box re-parses its text. The previous value is saved first, so the change
    ''' test in ftDisplayGdsSu compares the old value with the new one.
    ''' </summary>
    Private Sub ChtGdsSuTxt_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtGdsSuTxt.LostFocus
        ChtGdsSuTxt.BackColor = Color.White
        fcBakMcgSu = fcMcgSu
        fcMcgSu = GcStrToCurrency(ChtGdsSuTxt.Text)
        ftDisplayGdsSu(1)
    End Sub

    ''' <summary>
    ''' The box is always reformatted from fcMcgSu. Only with iSel = 1, and only when the value
    ''' differs from fcBakMcgSu, do the four compute routines run, in order. For example, retyping 5
    ''' over 5 just reformats the text, while changing it to 6 recomputes all four.
    ''' </summary>
    Private Sub ftDisplayGdsSu(Optional ByVal iSel As Int32 = 0)
        ChtGdsSuTxt.Text = GsCurToString122int(fcMcgSu, 1)
        If iSel = 1 Then
            If fcMcgSu <> fcBakMcgSu Then
                ftComputeBoxEaRtn(0)
                ftComputeHabRtn(0)
                ftComputeGtaxRtn(0)
                ftComputeIikRtn(0)
            End If
        End If
    End Sub

End Class
