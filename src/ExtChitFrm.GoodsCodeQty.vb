' Handles entry of an item identified by three numeric part boxes plus a quantity box. Each part
' accepts a typed number, a search text, or a code of five or more characters that GcGetGdsBarcode
' resolves into all three parts. Each part's LostFocus handler compares the cleaned value with a
' saved fiBak number, so ftDisplayGdsName runs only on a real change and a failed lookup can put
' the old number back. The button handlers send input through an on-screen keyboard form and then
' follow the same lookup path. The quantity box is parsed into fcEcgSu, with the prior value kept
' in fcBakEcgSu so that ftDisplayGdsSu(1) recomputes only when the amount differs, while fiSw is
' shared by every box so that the first qualifying keystroke after focus replaces the text.
Imports bbpdaapi.basCommon
Imports bbpdaapi.basCommon2
Imports bbpdaapi.basString
Imports bbpdaapi.basValue

Partial Public Class ExtChitFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Resolves what was left in the first part box in three tiers: a non-empty seek string opens
    ''' the help search, then text of five or more characters is tried as a barcode, and only
    ''' otherwise is the text read as a plain number; the first two tiers exit once they have set
    ''' focus.
    ''' </summary>
    Private Sub ChtGdsNo0Txt_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtGdsNo0Txt.LostFocus
        Dim iFm0 As Decimal
        Dim sSs As String
        Dim sTxt As String

        ' The trimmed text is written back so that the length checks and the help search work on
        ' the same value shown in the box.
        sTxt = Trim(ChtGdsNo0Txt.Text)
        ChtGdsNo0Txt.Text = sTxt
        ChtGdsNo0Txt.BackColor = Color.White

        ' When GsTextToSeekString yields a non-empty string, that string, not the box text, is
        ' what ftGdsHelpRtn receives.
        sSs = GsTextToSeekString(ChtGdsNo0Txt.Text)
        If sSs <> "" Then
            ChtGdsNo0Txt.Text = sTxt
            ' The flag is cleared just before the help call, so a value of 1 afterwards comes from
            ' this call; 1 moves on to quantity, and anything else puts back the number in
            ' fiBakGdsNo0 and keeps focus here.
            GiGdsHelpFlg = 0
            ftGdsHelpRtn(sSs)
            If GiGdsHelpFlg = 1 Then
                ChtGdsSuTxt.Focus()
            Else
                ChtGdsNo0Txt.Text = GsCstr(fiBakGdsNo0, 1)
                ChtGdsNo0Txt.Focus()
            End If
            Exit Sub
        End If
        ' Five characters is the threshold for a barcode attempt; shorter text drops to the
        ' plain-number path below.
        If GoLen(sTxt) >= 5 Then
            ' The form is disabled during the lookup so that no other control reacts to input
            ' until GcGetGdsBarcode returns, and it is re-enabled right after, whatever the
            ' result.
            Me.Enabled = False
            GtMouseWait(1)
            GtDoEvents()
            '----- 바코드
            iFm0 = GcGetGdsBarcode(sTxt)
            GtMouseWait(0)
            Me.Enabled = True
            If iFm0 <> 0 Then
                ' A non-zero result is formatted by GsNos10 and sliced into 3, 3 and 4 characters
                ' starting at positions 1, 4 and 7; for a string such as "0120030045" the parts
                ' become Val("012")=12, Val("003")=3 and Val("0045")=45, so leading zeros drop.
                sSs = GsNos10(iFm0, 0)
                ChtGdsNo0Txt.Text = GsCstr(Val(GsMid(sSs, 1, 3)), 1)
                ChtGdsNo1Txt.Text = GsCstr(Val(GsMid(sSs, 4, 3)), 1)
                ChtGdsNo2Txt.Text = GsCstr(Val(GsMid(sSs, 7, 4)), 1)

                ' All three backups are refreshed from the new parts, so a later LostFocus on any
                ' part box compares against the barcode result rather than the earlier values.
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
            Else
                ' On a failed barcode lookup, text under 13 characters is offered to the help
                ' search as typed, while text of 13 or more characters is discarded and the saved
                ' number restored, with focus kept here.
                ChtGdsNo0Txt.Text = sTxt
                If GoLen(sTxt) < 13 Then
                    GiGdsHelpFlg = 0
                    ftGdsHelpRtn(sTxt)
                    If GiGdsHelpFlg = 1 Then
                        ChtGdsSuTxt.Focus()
                    Else
                        ChtGdsNo0Txt.Text = GsCstr(fiBakGdsNo0, 1)
                        ChtGdsNo0Txt.Focus()
                    End If
                Else
                    ChtGdsNo0Txt.Text = GsCstr(fiBakGdsNo0, 1)
                    ChtGdsNo0Txt.Focus()
                End If
                Exit Sub
            End If
        End If
        Dim iSs As Decimal
        ' Plain-number path, reached only for text under five characters with no seek string: the
        ' text is converted with GiStrToInteger3 and written back in formatted form before the
        ' comparison.
        iSs = GiStrToInteger3(ChtGdsNo0Txt.Text)
        ChtGdsNo0Txt.Text = GsCstr(iSs, 1)
        ' Only a value that differs from the backup triggers ftDisplayGdsName, so tabbing through
        ' an unchanged box causes no lookup.
        If fiBakGdsNo0 <> iSs Then
            Me.Enabled = False
            GtMouseWait(1)
            GtDoEvents()
            ftDisplayGdsName()

            GtMouseWait(0)
            Me.Enabled = True
            ' fcEcgGdsKey is read after ftDisplayGdsName returns; non-zero jumps straight to the
            ' quantity box, and zero moves to the next part box.
            If fcEcgGdsKey <> 0 Then
                ChtGdsSuTxt.Focus()
            Else
                ChtGdsNo1Txt.Focus()
            End If
            GtDoEvents()
        End If
    End Sub

    ''' <summary>
    ''' Opens KeyBoardFrm for the second part and, when the entry is accepted, takes a full
    ''' three-part number, runs the help search or tries the text as a barcode, then refreshes the
    ''' name; sTxt keeps the pre-dialog text so that failed paths can put it back.
    ''' </summary>
    Private Sub ChtGdsNo1Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtGdsNo1Cmd.Click
        Dim iFm0 As Decimal
        Dim sSs As String
        Dim sTxt As String

        sTxt = Trim(ChtGdsNo1Txt.Text)
        GsKeyBoardStr = Trim(ChtGdsNo1Txt.Text)
        ' The dialog opens only while GiRunKeyBoard is 0, and this handler sets it to 1; when it
        ' is already non-zero, GiKeyBoardFlg is forced to 0, so the click falls to the else branch
        ' and just refocuses the box.
        If GiRunKeyBoard = 0 Then
            GiRunKeyBoard = 1
            KeyBoardFrm.ShowDialog()
        Else
            GiKeyBoardFlg = 0
        End If
        If GiKeyBoardFlg = 1 Then
            GtGetStringToNum334(GsKeyBoardStr, 0)
            ' After GtGetStringToNum334, a non-zero GiGetGdsNo0 is treated as a complete
            ' three-part entry, and all three boxes are overwritten from GiGetGdsNo0, GiGetGdsNo1
            ' and GiGetGdsNo2.
            If GiGetGdsNo0 <> 0 Then
                ChtGdsNo0Txt.Text = GsCstr(GiGetGdsNo0, 1)
                ChtGdsNo1Txt.Text = GsCstr(GiGetGdsNo1, 1)
                ChtGdsNo2Txt.Text = GsCstr(GiGetGdsNo2, 1)
            Else
                ' Otherwise the keyboard text is passed through GsGetStringTrim with 30 before
                ' going through the same seek-string and barcode checks as the LostFocus handler.
                ChtGdsNo1Txt.Text = GsGetStringTrim(GsKeyBoardStr, 30)

                sSs = GsTextToSeekString(ChtGdsNo1Txt.Text)
                If sSs <> "" Then
                    ChtGdsNo1Txt.Text = sTxt
                    ftGdsHelpRtn(sSs)
                    Exit Sub
                End If
                If GoLen(ChtGdsNo1Txt.Text) >= 5 Then
                    iFm0 = GcGetGdsBarcode(ChtGdsNo1Txt.Text)
                    If iFm0 <> 0 Then
                        sSs = GsNos10(iFm0, 0)
                        ChtGdsNo0Txt.Text = GsCstr(Val(GsMid(sSs, 1, 3)), 1)
                        ChtGdsNo1Txt.Text = GsCstr(Val(GsMid(sSs, 4, 3)), 1)
                        ChtGdsNo2Txt.Text = GsCstr(Val(GsMid(sSs, 7, 4)), 1)
                    Else
                        Dim sBar As String
                        sBar = ChtGdsNo1Txt.Text
                        ChtGdsNo1Txt.Text = sTxt
                        ' A failed barcode restores the pre-dialog text; text under 13 characters
                        ' still goes to the help search, and longer text just returns focus to
                        ' this box.
                        If GoLen(sBar) < 13 Then
                            ftGdsHelpRtn(sBar)
                            Exit Sub
                        Else
                            ChtGdsNo1Txt.Focus()
                            Exit Sub
                        End If
                    End If
                End If
            End If
            ' Reached after a three-part entry, a successful barcode, or text shorter than five
            ' characters, and each of these refreshes the name.
            Me.Enabled = False
            GtMouseWait(1)
            GtDoEvents()
            ftDisplayGdsName()
            GtMouseWait(0)
            Me.Enabled = True
            ' A non-zero GiGetGdsNo0 or a non-zero fcEcgGdsKey goes to quantity; otherwise focus
            ' advances to the third part box.
            If GiGetGdsNo0 <> 0 Then
                ChtGdsSuTxt.Focus()
            ElseIf fcEcgGdsKey <> 0 Then
                ChtGdsSuTxt.Focus()
            Else
                ChtGdsNo2Txt.Focus()
            End If
        Else
            ChtGdsNo1Txt.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Resetting fiSw arms the first-keystroke replacement in KeyDown, and the backup captured here
    ''' is what LostFocus compares against to decide whether ftDisplayGdsName must run.
    ''' </summary>
    Private Sub ChtGdsNo1Txt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtGdsNo1Txt.GotFocus
        fiSw = 0

        ChtGdsNo1Txt.BackColor = Color.Yellow
        fiBakGdsNo1 = GiStrToInteger3(ChtGdsNo1Txt.Text)
    End Sub
    Private Sub ChtGdsNo1Txt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChtGdsNo1Txt.KeyDown
        If fiSw = 0 Then
            ' Only the first key after focus is examined: a digit, period, plus or minus from the
            ' main row or the numeric pad clears the box so that typing replaces the old number,
            ' while other keys leave it; fiSw becomes 1 either way, so later keys append normally.
            If (e.KeyCode >= Keys.D0 And e.KeyCode <= Keys.D9) Or (e.KeyCode >= Keys.NumPad0 And e.KeyCode <= Keys.NumPad9) Or (e.KeyCode = Keys.OemPeriod) Or (e.KeyCode = Keys.Decimal) Or (e.KeyCode = Keys.Oemplus) Or (e.KeyCode = Keys.Add) Or (e.KeyCode = Keys.OemMinus) Or (e.KeyCode = Keys.Subtract) Then
                ChtGdsNo1Txt.Text = ""
            End If
            fiSw = 1
        End If
        ' Enter and Down skip ahead to the third part and to quantity, Up returns to the first
        ' part, and F1 opens help with an empty search.
        If e.KeyCode = Keys.Escape Then
            ChtGdsExitCmd.Focus()
            Exit Sub
        End If
        If e.KeyCode = Keys.Up Then
            ChtGdsNo0Txt.Focus()
            Exit Sub
        End If
        If e.KeyCode = Keys.Enter Then
            ChtGdsNo2Txt.Focus()
            Exit Sub
        End If
        If e.KeyCode = Keys.Down Then
            ChtGdsSuTxt.Focus()
            Exit Sub
        End If
        If e.KeyCode = Keys.F1 Then
            ftGdsHelpRtn("")
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Same three-tier resolution as the first part box; it restores fiBakGdsNo1 on failure and
    ''' advances to the third part when the number changed and fcEcgGdsKey is zero.
    ''' </summary>
    Private Sub ChtGdsNo1Txt_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtGdsNo1Txt.LostFocus
        Dim iFm0 As Decimal
        Dim sSs As String
        Dim sTxt As String

        sTxt = Trim(ChtGdsNo1Txt.Text)
        ChtGdsNo1Txt.Text = sTxt
        ChtGdsNo1Txt.BackColor = Color.White

        sSs = GsTextToSeekString(ChtGdsNo1Txt.Text)
        If sSs <> "" Then
            ChtGdsNo1Txt.Text = sTxt
            GiGdsHelpFlg = 0
            ftGdsHelpRtn(sSs)
            If GiGdsHelpFlg = 1 Then
                ChtGdsSuTxt.Focus()
            Else
                ChtGdsNo1Txt.Text = GsCstr(fiBakGdsNo1, 1)
                ChtGdsNo1Txt.Focus()
            End If
            Exit Sub
        End If
        If GoLen(sTxt) >= 5 Then
            Me.Enabled = False
            GtMouseWait(1)
            GtDoEvents()
            '----- 바코드
            iFm0 = GcGetGdsBarcode(sTxt)
            GtMouseWait(0)
            Me.Enabled = True
            If iFm0 <> 0 Then
                sSs = GsNos10(iFm0, 0)
                ChtGdsNo0Txt.Text = GsCstr(Val(GsMid(sSs, 1, 3)), 1)
                ChtGdsNo1Txt.Text = GsCstr(Val(GsMid(sSs, 4, 3)), 1)
                ChtGdsNo2Txt.Text = GsCstr(Val(GsMid(sSs, 7, 4)), 1)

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
            Else
                ChtGdsNo1Txt.Text = sTxt
                If GoLen(sTxt) < 13 Then
                    GiGdsHelpFlg = 0
                    ftGdsHelpRtn(sTxt)
                    If GiGdsHelpFlg = 1 Then
                        ChtGdsSuTxt.Focus()
                    Else
                        ChtGdsNo1Txt.Text = GsCstr(fiBakGdsNo1, 1)
                        ChtGdsNo1Txt.Focus()
                    End If
                Else
                    ChtGdsNo1Txt.Text = GsCstr(fiBakGdsNo1, 1)
                    ChtGdsNo1Txt.Focus()
                End If
                Exit Sub
            End If
        End If
        Dim iSs As Decimal
        iSs = GiStrToInteger3(ChtGdsNo1Txt.Text)
        ChtGdsNo1Txt.Text = GsCstr(iSs, 1)
        If fiBakGdsNo1 <> iSs Then
            Me.Enabled = False
            GtMouseWait(1)
            GtDoEvents()
            ftDisplayGdsName()
            GtMouseWait(0)
            Me.Enabled = True
            If fcEcgGdsKey <> 0 Then
                ChtGdsSuTxt.Focus()
            Else
                ChtGdsNo2Txt.Focus()
            End If
            GtDoEvents()
        End If
    End Sub

    ''' <summary>
    ''' Same flow as ChtGdsNo1Cmd_Click, but a not-found entry goes back to the first part.
    ''' </summary>
    Private Sub ChtGdsNo2Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtGdsNo2Cmd.Click
        Dim iFm0 As Decimal
        Dim sSs As String
        Dim sTxt As String

        sTxt = Trim(ChtGdsNo2Txt.Text)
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

                sSs = GsTextToSeekString(ChtGdsNo2Txt.Text)
                If sSs <> "" Then
                    ChtGdsNo2Txt.Text = sTxt
                    ftGdsHelpRtn(sSs)
                    Exit Sub
                End If
                If GoLen(ChtGdsNo2Txt.Text) >= 5 Then
                    iFm0 = GcGetGdsBarcode(ChtGdsNo2Txt.Text)
                    If iFm0 <> 0 Then
                        sSs = GsNos10(iFm0, 0)
                        ChtGdsNo0Txt.Text = GsCstr(Val(GsMid(sSs, 1, 3)), 1)
                        ChtGdsNo1Txt.Text = GsCstr(Val(GsMid(sSs, 4, 3)), 1)
                        ChtGdsNo2Txt.Text = GsCstr(Val(GsMid(sSs, 7, 4)), 1)
                    Else
                        Dim sBar As String
                        sBar = ChtGdsNo2Txt.Text
                        ChtGdsNo2Txt.Text = sTxt
                        If GoLen(sBar) < 13 Then
                            ftGdsHelpRtn(sBar)
                            Exit Sub
                        Else
                            ChtGdsNo2Txt.Focus()
                            Exit Sub
                        End If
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
            ElseIf fcEcgGdsKey <> 0 Then
                ChtGdsSuTxt.Focus()
            Else
                ChtGdsNo0Txt.Focus()
            End If
        Else
            ChtGdsNo2Txt.Focus()
        End If
    End Sub
    Private Sub ChtGdsNo2Txt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtGdsNo2Txt.GotFocus
        fiSw = 0

        ChtGdsNo2Txt.BackColor = Color.Yellow
        ' The third part is converted with GiStrToInteger4, pairing with its four-character slice
        ' in the barcode split, whereas the first two parts use GiStrToInteger3.
        fiBakGdsNo2 = GiStrToInteger4(ChtGdsNo2Txt.Text)
    End Sub
    Private Sub ChtGdsNo2Txt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChtGdsNo2Txt.KeyDown
        If fiSw = 0 Then
            If (e.KeyCode >= Keys.D0 And e.KeyCode <= Keys.D9) Or (e.KeyCode >= Keys.NumPad0 And e.KeyCode <= Keys.NumPad9) Or (e.KeyCode = Keys.OemPeriod) Or (e.KeyCode = Keys.Decimal) Or (e.KeyCode = Keys.Oemplus) Or (e.KeyCode = Keys.Add) Or (e.KeyCode = Keys.OemMinus) Or (e.KeyCode = Keys.Subtract) Then
                ChtGdsNo2Txt.Text = ""
            End If
            fiSw = 1
        End If
        If e.KeyCode = Keys.Escape Then
            ChtGdsExitCmd.Focus()
            Exit Sub
        End If
        If e.KeyCode = Keys.Up Then
            ChtGdsNo1Txt.Focus()
            Exit Sub
        End If
        ' Enter and Down both go to quantity because this is the last part box; Up steps back to
        ' the second part.
        If e.KeyCode = Keys.Enter Then
            ChtGdsSuTxt.Focus()
            Exit Sub
        End If
        If e.KeyCode = Keys.Down Then
            ChtGdsSuTxt.Focus()
            Exit Sub
        End If
        If e.KeyCode = Keys.F1 Then
            ftGdsHelpRtn("")
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Mirrors the other part handlers using fiBakGdsNo2; a changed number with zero fcEcgGdsKey
    ''' wraps focus back to the first part box.
    ''' </summary>
    Private Sub ChtGdsNo2Txt_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtGdsNo2Txt.LostFocus
        Dim iFm0 As Decimal
        Dim sSs As String
        Dim sTxt As String

        sTxt = Trim(ChtGdsNo2Txt.Text)
        ChtGdsNo2Txt.Text = sTxt
        ChtGdsNo2Txt.BackColor = Color.White

        sSs = GsTextToSeekString(ChtGdsNo2Txt.Text)
        If sSs <> "" Then
            ChtGdsNo2Txt.Text = sTxt
            GiGdsHelpFlg = 0
            ftGdsHelpRtn(sSs)
            If GiGdsHelpFlg = 1 Then
                ChtGdsSuTxt.Focus()
            Else
                ChtGdsNo2Txt.Text = GsCstr(fiBakGdsNo2, 1)
                ChtGdsNo2Txt.Focus()
            End If
            Exit Sub
        End If
        If GoLen(sTxt) >= 5 Then
            Me.Enabled = False
            GtMouseWait(1)
            GtDoEvents()
            '----- 바코드
            iFm0 = GcGetGdsBarcode(sTxt)
            GtMouseWait(0)
            Me.Enabled = True
            If iFm0 <> 0 Then
                sSs = GsNos10(iFm0, 0)
                ChtGdsNo0Txt.Text = GsCstr(Val(GsMid(sSs, 1, 3)), 1)
                ChtGdsNo1Txt.Text = GsCstr(Val(GsMid(sSs, 4, 3)), 1)
                ChtGdsNo2Txt.Text = GsCstr(Val(GsMid(sSs, 7, 4)), 1)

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
            Else
                ChtGdsNo2Txt.Text = sTxt
                If GoLen(sTxt) < 13 Then
                    GiGdsHelpFlg = 0
                    ftGdsHelpRtn(sTxt)
                    If GiGdsHelpFlg = 1 Then
                        ChtGdsSuTxt.Focus()
                    Else
                        ChtGdsNo2Txt.Text = GsCstr(fiBakGdsNo2, 1)
                        ChtGdsNo2Txt.Focus()
                    End If
                Else
                    ChtGdsNo2Txt.Text = GsCstr(fiBakGdsNo2, 1)
                    ChtGdsNo2Txt.Focus()
                End If
                Exit Sub
            End If
        End If
        Dim iSs As Decimal
        iSs = GiStrToInteger4(ChtGdsNo2Txt.Text)
        ChtGdsNo2Txt.Text = GsCstr(iSs, 1)
        If fiBakGdsNo2 <> iSs Then
            Me.Enabled = False
            GtMouseWait(1)
            GtDoEvents()
            ftDisplayGdsName()
            GtMouseWait(0)
            Me.Enabled = True
            If fcEcgGdsKey <> 0 Then
                ChtGdsSuTxt.Focus()
            Else
                ChtGdsNo0Txt.Focus()
            End If
            GtDoEvents()
        End If
    End Sub
    ''' <summary>
    ''' Uses the numeric keyboard form for the quantity; an accepted entry is parsed with the old
    ''' amount saved in fcBakEcgSu, and ftDisplayGdsSu(1) reformats and recomputes if the amount
    ''' changed before focus moves to the enter button.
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
            fcBakEcgSu = fcEcgSu
            fcEcgSu = GcStrToCurrency(ChtGdsSuTxt.Text)
            ftDisplayGdsSu(1)
            ChtGdsEnterCmd.Focus()
        Else
            ChtGdsSuTxt.Focus()
        End If
    End Sub
    Private Sub ChtGdsSuTxt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtGdsSuTxt.GotFocus
        fiSw = 0

        ChtGdsSuTxt.BackColor = Color.Yellow
    End Sub
    ''' <summary>
    ''' Same first-key replacement as the part boxes; Up returns to the first part box, Enter and
    ''' Down both move to the enter button, and F1 has no effect here.
    ''' </summary>
    Private Sub ChtGdsSuTxt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChtGdsSuTxt.KeyDown
        If fiSw = 0 Then
            If (e.KeyCode >= Keys.D0 And e.KeyCode <= Keys.D9) Or (e.KeyCode >= Keys.NumPad0 And e.KeyCode <= Keys.NumPad9) Or (e.KeyCode = Keys.OemPeriod) Or (e.KeyCode = Keys.Decimal) Or (e.KeyCode = Keys.Oemplus) Or (e.KeyCode = Keys.Add) Or (e.KeyCode = Keys.OemMinus) Or (e.KeyCode = Keys.Subtract) Then
                ChtGdsSuTxt.Text = ""
            End If
            fiSw = 1
        End If
        If e.KeyCode = Keys.Escape Then
            ChtGdsExitCmd.Focus()
            Exit Sub
        End If
        If e.KeyCode = Keys.Up Then
            ChtGdsNo0Txt.Focus()
            Exit Sub
        End If
        If e.KeyCode = Keys.Enter Then
            ChtGdsEnterCmd.Focus()
            Exit Sub
        End If
        If e.KeyCode = Keys.Down Then
            ChtGdsEnterCmd.Focus()
            Exit Sub
        End If
    End Sub
    Private Sub ChtGdsSuTxt_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtGdsSuTxt.LostFocus
        ChtGdsSuTxt.BackColor = Color.White

        ' The current amount becomes the backup before re-parsing, so leaving the box without
        ' editing gives equal values and skips the recompute; for example, 5 left as 5 does
        ' nothing, while 5 changed to 6 calls ftComputeBoxEaRtn(0).
        fcBakEcgSu = fcEcgSu
        fcEcgSu = GcStrToCurrency(ChtGdsSuTxt.Text)
        ftDisplayGdsSu(1)
    End Sub
    ''' <summary>
    ''' Always rewrites the quantity box from fcEcgSu through GsCurToString122int, so typed text is
    ''' replaced by its formatted form; the default iSel of 0 only reformats, and 1 also calls
    ''' ftComputeBoxEaRtn(0) when fcEcgSu differs from fcBakEcgSu.
    ''' </summary>
    Private Sub ftDisplayGdsSu(Optional ByVal iSel As Integer = 0)
        ChtGdsSuTxt.Text = GsCurToString122int(fcEcgSu, 1)
        If iSel = 1 Then
            If fcEcgSu <> fcBakEcgSu Then
                ftComputeBoxEaRtn(0)
            End If
        End If
    End Sub

End Class
