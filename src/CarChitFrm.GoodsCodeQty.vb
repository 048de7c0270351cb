' Handles entry of a goods code split across three text boxes (ChtGdsNo0Txt, ChtGdsNo1Txt,
' ChtGdsNo2Txt), and of a total quantity with its whole-box and remainder counts. A code part can
' be typed, entered through an on-screen keyboard dialog, resolved from a barcode of five or more
' characters via GcGetGdsBarcode, or handed to ftGdsHelpRtn as a search text; once a part changes,
' ftDisplayGdsName is called. The quantity fields share fcEcgSu, fcEcgBox, fcEcgEa and the box
' size fcGcdBoxSu: editing the total recomputes boxes and remainder, and editing boxes recomputes
' the total. All fields share fiSw to clear on the first key, and the fiBak* and fcBak* fields
' hold earlier values so that work runs only when a value changes.
Imports bbpdaapi.HFC
Imports bbpdaapi.CG
Partial Public Class CarChitFrm
    Inherits System.Windows.Forms.Form

#Region "Variable Define"

    '차량별 품목 입력 (고객별 거래단위 입력)    

#End Region

#Region "물품코드1"
    ''' <summary>
    ''' Resolves the keyboard dialog's text in the same order LostFocus uses: first a full code
    ''' parsed by GtGetStringToNum334, then a search text, then a barcode of five or more
    ''' characters. Text shorter than five characters is kept as typed.
    ''' </summary>
    Private Sub ChtGdsNo1Cmd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ChtGdsNo1Cmd.Click
        Dim lsGdsNo0Sp As String
        Dim lsGdsNo1Buff As String
        Dim lsGdsNo1Hold As String
        Dim lcGdsH2Key As Decimal

        ' Keeps the text from before the dialog so it can be put back when the entry turns out to
        ' be a search or an unknown barcode.
        lsGdsNo1Hold = Trim(ChtGdsNo1Txt.Text)

        GsKeyBoardStr = Trim(ChtGdsNo1Txt.Text)
        ' The dialog opens only when GiRunKeyBoard is 0. A click while it is already set is
        ' handled as a cancel, because GiKeyBoardFlg is forced to 0.
        If GiRunKeyBoard = 0 Then
            GiRunKeyBoard = 1
            KeyBoardFrm.ShowDialog()
        Else
            GiKeyBoardFlg = 0
        End If

        ' Only a flag value of 1 counts as confirmed input. Any other value leaves the field as it
        ' was and returns focus to it.
        If GiKeyBoardFlg <> 1 Then
            ChtGdsNo1Txt.Focus()
            GoTo EndChtGdsNo1Cmd_Click
        End If
        ' When the parse gives a nonzero first part, all three code boxes are overwritten from
        ' GiGetGdsNo0/1/2, so a full code typed into this one field fills the other two as well.
        Call GtGetStringToNum334(GsKeyBoardStr, 0)
        If GiGetGdsNo0 <> 0 Then
            ChtGdsNo0Txt.Text = GsCstr(GiGetGdsNo0, 1)
            ChtGdsNo1Txt.Text = GsCstr(GiGetGdsNo1, 1)
            ChtGdsNo2Txt.Text = GsCstr(GiGetGdsNo2, 1)

        Else
            ChtGdsNo1Txt.Text = GsGetStringTrim(GsKeyBoardStr, 30)
            ' A non-empty seek string sends the entry to the goods help as a search, and the field
            ' keeps its earlier text.
            lsGdsNo1Buff = GsTextToSeekString(ChtGdsNo1Txt.Text)
            If lsGdsNo1Buff <> "" Then
                ChtGdsNo1Txt.Text = lsGdsNo1Hold
                Call ftGdsHelpRtn(lsGdsNo1Buff)
                GoTo EndChtGdsNo1Cmd_Click
            End If
            If GoLen(ChtGdsNo1Txt.Text) >= 5 Then
                lcGdsH2Key = GcGetGdsBarcode(ChtGdsNo1Txt.Text)
                If lcGdsH2Key <> 0 Then
                    ' The key is formatted by GsNos10 and cut into characters 1–3, 4–6 and 7–10,
                    ' which feed the three code boxes. For example, "0120050003" gives 12, 5 and 3
                    ' after Val drops the leading zeros.
                    lsGdsNo0Sp = GsNos10(lcGdsH2Key, 0)
                    ChtGdsNo0Txt.Text = GsCstr(Val(GsMid(lsGdsNo0Sp, 1, 3)), 1)
                    ChtGdsNo1Txt.Text = GsCstr(Val(GsMid(lsGdsNo0Sp, 4, 3)), 1)
                    ChtGdsNo2Txt.Text = GsCstr(Val(GsMid(lsGdsNo0Sp, 7, 4)), 1)
                Else
                    lsGdsNo1Buff = ChtGdsNo1Txt.Text
                    ChtGdsNo1Txt.Text = lsGdsNo1Hold
                    ' An unknown entry of 13 or more characters only returns focus, with no help
                    ' search. Shorter entries open the help with that text.
                    If GoLen(lsGdsNo1Buff) < 13 Then
                        Call ftGdsHelpRtn(lsGdsNo1Buff)
                    Else
                        ChtGdsNo1Txt.Focus()
                    End If
                    GoTo EndChtGdsNo1Cmd_Click
                End If
            End If
        End If

        ' Disables the form and shows the wait cursor around ftDisplayGdsName, so the other
        ' controls take no input during the lookup.
        Me.Enabled = False
        Call GtMouseWait(1)
        Call GtDoEvents()
        Call ftDisplayGdsName()
        Call GtMouseWait(0)
        Me.Enabled = True

        ' A parsed full code, or a nonzero fcEcgGdsKey after the lookup, moves focus on to the
        ' quantity. Otherwise focus goes to the next code part.
        If GiGetGdsNo0 <> 0 Then
            ChtGdsSuTxt.Focus()
        ElseIf fcEcgGdsKey <> 0 Then
            ChtGdsSuTxt.Focus()
        Else
            ChtGdsNo2Txt.Focus()
        End If
EndChtGdsNo1Cmd_Click:
    End Sub

    ''' <summary>
    ''' Resets fiSw so the first key pressed in the field can replace its contents.
    ''' </summary>
    Private Sub ChtGdsNo1Txt_GotFocus(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ChtGdsNo1Txt.GotFocus
        fiSw = 0


        ChtGdsNo1Txt.BackColor = System.Drawing.Color.Yellow

        ' The value at focus time. LostFocus compares against it to decide whether the name lookup
        ' must run, and puts it back when a search is cancelled.
        fiBakGdsNo1 = GiStrToInteger3(ChtGdsNo1Txt.Text)

    End Sub

    ''' <summary>
    ''' Only the first key after focus can clear the field. Any first key sets fiSw to 1, arrows
    ''' included, so later digits are added to the text rather than replacing it.
    ''' </summary>
    Private Sub ChtGdsNo1Txt_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles ChtGdsNo1Txt.KeyDown

        If fiSw = 0 Then
            ' A digit, period, plus or minus as the first key empties the box, so typing
            ' overwrites the old value instead of appending to it.
            If (eventArgs.KeyCode >= Keys.D0 And eventArgs.KeyCode <= Keys.D9) Or (eventArgs.KeyCode >= Keys.NumPad0 And eventArgs.KeyCode <= Keys.NumPad9) Or (eventArgs.KeyCode = Keys.OemPeriod) Or (eventArgs.KeyCode = Keys.Decimal) Or (eventArgs.KeyCode = Keys.Oemplus) Or (eventArgs.KeyCode = Keys.Add) Or (eventArgs.KeyCode = Keys.OemMinus) Or (eventArgs.KeyCode = Keys.Subtract) Then ChtGdsNo1Txt.Text = ""
            fiSw = 1
        End If

        If eventArgs.KeyCode = Keys.Escape Then ChtGdsExitCmd.Focus()
        If eventArgs.KeyCode = Keys.Up Then ChtGdsNo0Txt.Focus()
        ' Moving focus here raises LostFocus, and LostFocus does the validation and lookup for
        ' this part.
        If eventArgs.KeyCode = Keys.Return Then ChtGdsNo2Txt.Focus()
        If eventArgs.KeyCode = Keys.Down Then ChtGdsSuTxt.Focus()

        If eventArgs.KeyCode = Keys.F1 Then
            Call ftGdsHelpRtn("")
        End If
    End Sub

    ''' <summary>
    ''' Validates the typed code part when focus leaves. A search text or an unknown short barcode
    ''' opens the help. A known barcode fills all three parts. Plain digits are normalized and
    ''' trigger the name lookup only if they differ from the value at focus time.
    ''' </summary>
    Private Sub ChtGdsNo1Txt_LostFocus(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ChtGdsNo1Txt.LostFocus
        Dim lsGdsNo0Sp As String
        Dim lsGdsNo1Hold As String
        Dim lcGdsNo1Num As Decimal
        Dim lcGdsH2Key As Decimal

        lsGdsNo1Hold = Trim(ChtGdsNo1Txt.Text)
        ChtGdsNo1Txt.Text = lsGdsNo1Hold

        ChtGdsNo1Txt.BackColor = System.Drawing.Color.White

        '거래처별 상품 마스타에 존재하는 경우 진행
        '거래처별 상품 마스타에 존재하지 않으면 상품명 물품도움 띄움.

        lsGdsNo0Sp = GsTextToSeekString(ChtGdsNo1Txt.Text)

        If lsGdsNo0Sp <> "" Then
            ChtGdsNo1Txt.Text = lsGdsNo1Hold
            ' The flag is cleared before the help opens, so a value of 1 afterwards can only mean
            ' a goods item was picked during this call.
            GiGdsHelpFlg = 0
            Call ftGdsHelpRtn(lsGdsNo0Sp)
            If GiGdsHelpFlg = 1 Then
                ChtGdsSuTxt.Focus()
                GoTo EndChtGdsNo1Txt_LostFocus
            End If
            ' No item was picked, so the part falls back to its value from focus time and focus
            ' stays in the field.
            ChtGdsNo1Txt.Text = GsCstr(fiBakGdsNo1, 1)
            ChtGdsNo1Txt.Focus()
            GoTo EndChtGdsNo1Txt_LostFocus
        ElseIf GoLen(lsGdsNo1Hold) >= 5 Then
            Me.Enabled = False
            Call GtMouseWait(1)
            Call GtDoEvents()
            lcGdsH2Key = GcGetGdsBarcode(lsGdsNo1Hold)
            Call GtMouseWait(0)
            Me.Enabled = True

            If lcGdsH2Key <> 0 Then
                lsGdsNo0Sp = GsNos10(lcGdsH2Key, 0)
                ChtGdsNo0Txt.Text = GsCstr(Val(GsMid(lsGdsNo0Sp, 1, 3)), 1)
                ChtGdsNo1Txt.Text = GsCstr(Val(GsMid(lsGdsNo0Sp, 4, 3)), 1)
                ChtGdsNo2Txt.Text = GsCstr(Val(GsMid(lsGdsNo0Sp, 7, 4)), 1)

                ' All three backups are refreshed after the barcode fills the parts. Later
                ' LostFocus events on the other parts then see no change and skip a second lookup.
                fiBakGdsNo0 = GiStrToInteger3(ChtGdsNo0Txt.Text)
                fiBakGdsNo1 = GiStrToInteger3(ChtGdsNo1Txt.Text)
                fiBakGdsNo2 = GiStrToInteger4(ChtGdsNo2Txt.Text)

                Me.Enabled = False
                Call GtMouseWait(1)
                Call GtDoEvents()
                Call ftDisplayGdsName()
                Call GtMouseWait(0)
                Me.Enabled = True
                ChtGdsSuTxt.Focus()
                Call GtDoEvents()
            Else
                ChtGdsNo1Txt.Text = lsGdsNo1Hold
                ' Same 13-character split as the click handler, except that a failed or cancelled
                ' help also puts back the focus-time value.
                If GoLen(lsGdsNo1Hold) < 13 Then
                    GiGdsHelpFlg = 0
                    Call ftGdsHelpRtn(lsGdsNo1Hold)
                    If GiGdsHelpFlg = 1 Then
                        ChtGdsSuTxt.Focus()
                        GoTo EndChtGdsNo1Txt_LostFocus
                    End If
                    ChtGdsNo1Txt.Text = GsCstr(fiBakGdsNo1, 1)
                    ChtGdsNo1Txt.Focus()
                    GoTo EndChtGdsNo1Txt_LostFocus
                Else
                    ChtGdsNo1Txt.Text = GsCstr(fiBakGdsNo1, 1)
                    ChtGdsNo1Txt.Focus()
                    GoTo EndChtGdsNo1Txt_LostFocus
                End If
            End If
        End If

        ' Converts the text with GiStrToInteger3 and writes back the resulting number, so the box
        ' shows exactly the value that is compared.
        lcGdsNo1Num = GiStrToInteger3(ChtGdsNo1Txt.Text)
        ChtGdsNo1Txt.Text = GsCstr(lcGdsNo1Num, 1)

        ' Unchanged values skip the lookup and leave focus where the user sent it.
        If fiBakGdsNo1 <> lcGdsNo1Num Then
            Me.Enabled = False
            Call GtMouseWait(1)
            Call GtDoEvents()
            Call ftDisplayGdsName()
            Call GtMouseWait(0)
            Me.Enabled = True

            If fcEcgGdsKey <> 0 Then
                ChtGdsSuTxt.Focus()
            Else
                ChtGdsNo2Txt.Focus()
            End If
            Call GtDoEvents()
        End If
EndChtGdsNo1Txt_LostFocus:
    End Sub


#End Region

#Region "물품코드2"
    ''' <summary>
    ''' Mirrors ChtGdsNo1Cmd_Click for the third code part. When the code is still unresolved after
    ''' the lookup, focus goes back to ChtGdsNo0Txt instead of moving forward.
    ''' </summary>
    Private Sub ChtGdsNo2Cmd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ChtGdsNo2Cmd.Click
        Dim lsGdsNo0Sp As String
        Dim lsGdsNo2Buff As String
        Dim lsGdsNo2Hold As String
        Dim lcGdsH2Key As Decimal

        lsGdsNo2Hold = Trim(ChtGdsNo2Txt.Text)

        GsKeyBoardStr = Trim(ChtGdsNo2Txt.Text)
        If GiRunKeyBoard = 0 Then
            GiRunKeyBoard = 1
            KeyBoardFrm.ShowDialog()
        Else
            GiKeyBoardFlg = 0
        End If

        If GiKeyBoardFlg <> 1 Then
            ChtGdsNo2Txt.Focus()
            GoTo EndChtGdsNo2Cmd_Click
        End If
        Call GtGetStringToNum334(GsKeyBoardStr, 0)
        If GiGetGdsNo0 <> 0 Then
            ChtGdsNo0Txt.Text = GsCstr(GiGetGdsNo0, 1)
            ChtGdsNo1Txt.Text = GsCstr(GiGetGdsNo1, 1)
            ChtGdsNo2Txt.Text = GsCstr(GiGetGdsNo2, 1)
        Else
            ChtGdsNo2Txt.Text = GsGetStringTrim(GsKeyBoardStr, 30)
            lsGdsNo2Buff = GsTextToSeekString(ChtGdsNo2Txt.Text)
            If lsGdsNo2Buff <> "" Then
                ChtGdsNo2Txt.Text = lsGdsNo2Hold
                Call ftGdsHelpRtn(lsGdsNo2Buff)
                GoTo EndChtGdsNo2Cmd_Click
            End If
            If GoLen(ChtGdsNo2Txt.Text) >= 5 Then
                lcGdsH2Key = GcGetGdsBarcode(ChtGdsNo2Txt.Text)
                If lcGdsH2Key <> 0 Then
                    lsGdsNo0Sp = GsNos10(lcGdsH2Key, 0)
                    ChtGdsNo0Txt.Text = GsCstr(Val(GsMid(lsGdsNo0Sp, 1, 3)), 1)
                    ChtGdsNo1Txt.Text = GsCstr(Val(GsMid(lsGdsNo0Sp, 4, 3)), 1)
                    ChtGdsNo2Txt.Text = GsCstr(Val(GsMid(lsGdsNo0Sp, 7, 4)), 1)
                Else
                    lsGdsNo2Buff = ChtGdsNo2Txt.Text
                    ChtGdsNo2Txt.Text = lsGdsNo2Hold
                    If GoLen(lsGdsNo2Buff) < 13 Then
                        Call ftGdsHelpRtn(lsGdsNo2Buff)
                    Else
                        ChtGdsNo2Txt.Focus()
                    End If
                    GoTo EndChtGdsNo2Cmd_Click
                End If
            End If
        End If

        Me.Enabled = False
        Call GtMouseWait(1)
        Call GtDoEvents()
        Call ftDisplayGdsName()
        Call GtMouseWait(0)
        Me.Enabled = True

        If GiGetGdsNo0 <> 0 Then
            ChtGdsSuTxt.Focus()
        ElseIf fcEcgGdsKey <> 0 Then
            ChtGdsSuTxt.Focus()
        Else
            ChtGdsNo0Txt.Focus()
        End If
EndChtGdsNo2Cmd_Click:
    End Sub

    Private Sub ChtGdsNo2Txt_GotFocus(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ChtGdsNo2Txt.GotFocus
        fiSw = 0


        ChtGdsNo2Txt.BackColor = System.Drawing.Color.Yellow

        ' This part is converted with GiStrToInteger4, to match its four-character slice
        ' (characters 7–10) of the barcode key. The other two parts use GiStrToInteger3.
        fiBakGdsNo2 = GiStrToInteger4(ChtGdsNo2Txt.Text)

    End Sub

    Private Sub ChtGdsNo2Txt_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles ChtGdsNo2Txt.KeyDown

        If fiSw = 0 Then
            If (eventArgs.KeyCode >= Keys.D0 And eventArgs.KeyCode <= Keys.D9) Or (eventArgs.KeyCode >= Keys.NumPad0 And eventArgs.KeyCode <= Keys.NumPad9) Or (eventArgs.KeyCode = Keys.OemPeriod) Or (eventArgs.KeyCode = Keys.Decimal) Or (eventArgs.KeyCode = Keys.Oemplus) Or (eventArgs.KeyCode = Keys.Add) Or (eventArgs.KeyCode = Keys.OemMinus) Or (eventArgs.KeyCode = Keys.Subtract) Then ChtGdsNo2Txt.Text = ""
            fiSw = 1
        End If

        If eventArgs.KeyCode = Keys.Escape Then ChtGdsExitCmd.Focus()
        If eventArgs.KeyCode = Keys.Up Then ChtGdsNo1Txt.Focus()
        ' Return and Down both go to the quantity, because this is the last code part.
        If eventArgs.KeyCode = Keys.Return Then ChtGdsSuTxt.Focus()
        If eventArgs.KeyCode = Keys.Down Then ChtGdsSuTxt.Focus()

        If eventArgs.KeyCode = Keys.F1 Then
            Call ftGdsHelpRtn("")
        End If
    End Sub

    ''' <summary>
    ''' Mirrors ChtGdsNo1Txt_LostFocus for the third part. An unresolved changed code sends focus
    ''' back to ChtGdsNo0Txt.
    ''' </summary>
    Private Sub ChtGdsNo2Txt_LostFocus(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ChtGdsNo2Txt.LostFocus

        Dim lsGdsNo0Sp As String
        Dim lsGdsNo2Hold As String
        Dim lcGdsNo2Num As Decimal
        Dim lcGdsH2Key As Decimal

        lsGdsNo2Hold = Trim(ChtGdsNo2Txt.Text)
        ChtGdsNo2Txt.Text = lsGdsNo2Hold

        ChtGdsNo2Txt.BackColor = System.Drawing.Color.White


        '거래처별 상품 마스타에 존재하는 경우 진행
        '거래처별 상품 마스타에 존재하지 않으면 상품명 물품도움 띄움.

        lsGdsNo0Sp = GsTextToSeekString(ChtGdsNo2Txt.Text)
        If lsGdsNo0Sp <> "" Then
            ChtGdsNo2Txt.Text = lsGdsNo2Hold
            GiGdsHelpFlg = 0
            Call ftGdsHelpRtn(lsGdsNo0Sp)
            If GiGdsHelpFlg = 1 Then
                ChtGdsSuTxt.Focus()
                GoTo EndChtGdsNo2Txt_LostFocus
            End If
            ChtGdsNo2Txt.Text = GsCstr(fiBakGdsNo2, 1)
            ChtGdsNo2Txt.Focus()
            GoTo EndChtGdsNo2Txt_LostFocus
        ElseIf GoLen(lsGdsNo2Hold) >= 5 Then

            Me.Enabled = False
            Call GtMouseWait(1)
            Call GtDoEvents()
            lcGdsH2Key = GcGetGdsBarcode(lsGdsNo2Hold)
            Call GtMouseWait(0)
            Me.Enabled = True

            If lcGdsH2Key <> 0 Then
                lsGdsNo0Sp = GsNos10(lcGdsH2Key, 0)
                ChtGdsNo0Txt.Text = GsCstr(Val(GsMid(lsGdsNo0Sp, 1, 3)), 1)
                ChtGdsNo1Txt.Text = GsCstr(Val(GsMid(lsGdsNo0Sp, 4, 3)), 1)
                ChtGdsNo2Txt.Text = GsCstr(Val(GsMid(lsGdsNo0Sp, 7, 4)), 1)

                fiBakGdsNo0 = GiStrToInteger3(ChtGdsNo0Txt.Text)
                fiBakGdsNo1 = GiStrToInteger3(ChtGdsNo1Txt.Text)
                ' Refreshing all three backups here keeps the LostFocus of the first and second
                ' parts from running the lookup again.
                fiBakGdsNo2 = GiStrToInteger4(ChtGdsNo2Txt.Text)

                Me.Enabled = False
                Call GtMouseWait(1)
                Call GtDoEvents()
                Call ftDisplayGdsName()
                Call GtMouseWait(0)
                Me.Enabled = True
                ChtGdsSuTxt.Focus()
                Call GtDoEvents()
            Else
                ChtGdsNo2Txt.Text = lsGdsNo2Hold
                If GoLen(lsGdsNo2Hold) < 13 Then
                    GiGdsHelpFlg = 0
                    Call ftGdsHelpRtn(lsGdsNo2Hold)
                    If GiGdsHelpFlg = 1 Then
                        ChtGdsSuTxt.Focus()
                        GoTo EndChtGdsNo2Txt_LostFocus
                    End If
                    ChtGdsNo2Txt.Text = GsCstr(fiBakGdsNo2, 1)
                    ChtGdsNo2Txt.Focus()
                    GoTo EndChtGdsNo2Txt_LostFocus
                Else
                    ChtGdsNo2Txt.Text = GsCstr(fiBakGdsNo2, 1)
                    ChtGdsNo2Txt.Focus()
                    GoTo EndChtGdsNo2Txt_LostFocus
                End If
            End If
        End If

        ' The normalized value is compared with fiBakGdsNo2, which GotFocus or a barcode fill set.
        lcGdsNo2Num = GiStrToInteger4(ChtGdsNo2Txt.Text)
        ChtGdsNo2Txt.Text = GsCstr(lcGdsNo2Num, 1)

        If fiBakGdsNo2 <> lcGdsNo2Num Then
            Me.Enabled = False
            Call GtMouseWait(1)
            Call GtDoEvents()
            Call ftDisplayGdsName()
            Call GtMouseWait(0)
            Me.Enabled = True

            If fcEcgGdsKey <> 0 Then
                ChtGdsSuTxt.Focus()
            Else
                ChtGdsNo0Txt.Focus()
            End If
            Call GtDoEvents()
        End If
EndChtGdsNo2Txt_LostFocus:
    End Sub


#End Region

#Region "출고수량"
    ''' <summary>
    ''' Takes the total quantity from the numeric keyboard dialog and then splits it into boxes and
    ''' remainder.
    ''' </summary>
    Private Sub ChtGdsSuCmd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ChtGdsSuCmd.Click
        GsKeyBoardStr = Trim(ChtGdsSuTxt.Text)
        If GiRunKeyBoard = 0 Then
            GiRunKeyBoard = 1
            KeyBoardNumFrm.ShowDialog()
        Else
            GiKeyBoardFlg = 0
        End If

        If GiKeyBoardFlg <> 1 Then
            ChtGdsSuTxt.Focus()
        Else
            ChtGdsSuTxt.Text = GsGetStringTrim(GsKeyBoardStr, 30)

            ' The old total must be saved before fcEcgSu is replaced. ftDisplayGdsSu(1) compares
            ' the two and recomputes boxes only when the total changed.
            fcBakEcgSu = fcEcgSu
            fcEcgSu = GcStrToCurrency(ChtGdsSuTxt.Text)
            Call ftDisplayGdsSu(1)
            ChtGdsEnterCmd.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Unlike the code fields, no backup is taken here. The backup is set at LostFocus time
    ''' instead.
    ''' </summary>
    Private Sub ChtGdsSuTxt_GotFocus(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ChtGdsSuTxt.GotFocus
        fiSw = 0

        ChtGdsSuTxt.BackColor = System.Drawing.Color.Yellow
    End Sub

    Private Sub ChtGdsSuTxt_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles ChtGdsSuTxt.KeyDown

        If fiSw = 0 Then
            If (eventArgs.KeyCode >= Keys.D0 And eventArgs.KeyCode <= Keys.D9) Or (eventArgs.KeyCode >= Keys.NumPad0 And eventArgs.KeyCode <= Keys.NumPad9) Or (eventArgs.KeyCode = Keys.OemPeriod) Or (eventArgs.KeyCode = Keys.Decimal) Or (eventArgs.KeyCode = Keys.Oemplus) Or (eventArgs.KeyCode = Keys.Add) Or (eventArgs.KeyCode = Keys.OemMinus) Or (eventArgs.KeyCode = Keys.Subtract) Then
                ChtGdsSuTxt.Text = ""
            End If
            fiSw = 1
        End If

        If eventArgs.KeyCode = Keys.Escape Then
            ChtGdsExitCmd.Focus()
        End If
        If eventArgs.KeyCode = Keys.Up Then
            ChtGdsNo0Txt.Focus()
        End If
        If eventArgs.KeyCode = Keys.Return Then
            ChtGdsEnterCmd.Focus()
        End If
        If eventArgs.KeyCode = Keys.Down Then
            ChtGdsEnterCmd.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Runs on every exit from the field. A new total re-splits boxes and remainder, and an
    ''' unchanged total only reformats the text.
    ''' </summary>
    Private Sub ChtGdsSuTxt_LostFocus(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ChtGdsSuTxt.LostFocus
        ChtGdsSuTxt.BackColor = System.Drawing.Color.White

        fcBakEcgSu = fcEcgSu
        fcEcgSu = GcStrToCurrency(ChtGdsSuTxt.Text)
        Call ftDisplayGdsSu(1)
    End Sub


    ''' <summary>
    ''' Redisplays fcEcgSu. The box and remainder split runs only when iSel is 1 and the total
    ''' differs from fcBakEcgSu. Callers that compute the total themselves pass 0, which stops the
    ''' box and total fields from recomputing each other in a loop.
    ''' </summary>
    Private Sub ftDisplayGdsSu(Optional ByVal iSel As Integer = 0)
        ChtGdsSuTxt.Text = GsCurToString122int(fcEcgSu, 1)
        If iSel = 1 Then
            If fcEcgSu <> fcBakEcgSu Then
                Call ftComputeBoxEaRtn(0)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Splits fcEcgSu into whole boxes of fcGcdBoxSu units and a remainder. For example, 25 units
    ''' with 12 per box gives 2 boxes and 1 unit left.
    ''' </summary>
    Private Sub ftComputeBoxEaRtn(Optional ByVal iDispNot As Integer = 0)
        ' A box size of 0 cannot be divided, so both counts are set to 0 instead.
        If fcGcdBoxSu = 0 Then
            fcEcgBox = 0
            fcEcgEa = 0
        Else
            ' The division works on absolute values, and the sign is put back afterwards. This way
            ' the box count and the remainder always carry the sign of the total.
            fcEcgBox = GcDiv(GcAbs(fcEcgSu), GcAbs(fcGcdBoxSu), 0)
            fcEcgEa = GcSub(GcAbs(fcEcgSu), GcMul(GcAbs(fcEcgBox), GcAbs(fcGcdBoxSu), 1), 1)

            ' For example, a total of -25 with 12 per box becomes -2 boxes and -1 unit.
            If fcEcgSu < 0 Then
                fcEcgBox = GcMul(fcEcgBox, -1, 1)
                fcEcgEa = GcMul(fcEcgEa, -1, 1)
            End If
        End If

        ' The box display is called with 0, so it only redisplays and does not trigger
        ' ftComputeSuRtn from the new box count.
        If iDispNot = 0 Then
            Call ftDisplayGdsBox(0)
            Call ftDisplayGdsEa(0)
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the total as boxes times box size plus remainder. The remainder is added as it is,
    ''' so it may exceed one box.
    ''' </summary>
    Private Sub ftComputeSuRtn(Optional ByVal iDispNot As Integer = 0)
        If fcGcdBoxSu = 0 Then
            fcEcgSu = 0
        Else
            ' For example, 3 boxes at 12 per box with 1 unit left gives a total of 37. With a box
            ' size of 0 the total is forced to 0 instead.
            fcEcgSu = GcAdd(GcMul(fcEcgBox, fcGcdBoxSu, 2), fcEcgEa, 2)
        End If

        If iDispNot = 0 Then
            ' Called with 0, so showing the new total does not split it back into boxes.
            Call ftDisplayGdsSu(0)
        End If
    End Sub


#End Region

#Region "박스수량"
    ''' <summary>
    ''' Takes the box count from the numeric keyboard dialog, recomputes the total from it, and then
    ''' moves on to the remainder field.
    ''' </summary>
    Private Sub ChtGdsBoxCmd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ChtGdsBoxCmd.Click
        GsKeyBoardStr = Trim(ChtGdsBoxTxt.Text)
        If GiRunKeyBoard = 0 Then
            GiRunKeyBoard = 1
            KeyBoardNumFrm.ShowDialog()
        Else
            GiKeyBoardFlg = 0
        End If

        If GiKeyBoardFlg <> 1 Then
            ChtGdsBoxTxt.Focus()
        Else
            ChtGdsBoxTxt.Text = GsGetStringTrim(GsKeyBoardStr, 30)

            ' Saves the old box count first so that ftDisplayGdsBox(1) can detect a change.
            fcBakEcgBox = fcEcgBox
            fcEcgBox = GcStrToCurrency(ChtGdsBoxTxt.Text)

            Call ftDisplayGdsBox(1)
            ChtGdsEaTxt.Focus()
        End If
    End Sub

    Private Sub ChtGdsBoxTxt_GotFocus(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ChtGdsBoxTxt.GotFocus
        fiSw = 0


        ChtGdsBoxTxt.BackColor = System.Drawing.Color.Yellow

    End Sub

    Private Sub ChtGdsBoxTxt_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles ChtGdsBoxTxt.KeyDown

        If fiSw = 0 Then
            If (eventArgs.KeyCode >= Keys.D0 And eventArgs.KeyCode <= Keys.D9) Or (eventArgs.KeyCode >= Keys.NumPad0 And eventArgs.KeyCode <= Keys.NumPad9) Or (eventArgs.KeyCode = Keys.OemPeriod) Or (eventArgs.KeyCode = Keys.Decimal) Or (eventArgs.KeyCode = Keys.Oemplus) Or (eventArgs.KeyCode = Keys.Add) Or (eventArgs.KeyCode = Keys.OemMinus) Or (eventArgs.KeyCode = Keys.Subtract) Then
                ChtGdsBoxTxt.Text = ""
            End If
            fiSw = 1
        End If

        If eventArgs.KeyCode = Keys.Escape Then
            ChtGdsExitCmd.Focus()
        End If
        If eventArgs.KeyCode = Keys.Up Then
            ChtGdsSuTxt.Focus()
        End If
        If eventArgs.KeyCode = Keys.Return Then
            ChtGdsEaTxt.Focus() ' 낱개수량
        End If
        If eventArgs.KeyCode = Keys.Down Then
            ChtGdsEnterCmd.Focus()
        End If
    End Sub

    ''' <summary>
    ''' On every exit the box text is read into fcEcgBox. The total is rebuilt only when that value
    ''' differs from the one before.
    ''' </summary>
    Private Sub ChtGdsBoxTxt_LostFocus(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ChtGdsBoxTxt.LostFocus
        ChtGdsBoxTxt.BackColor = System.Drawing.Color.White

        fcBakEcgBox = fcEcgBox
        fcEcgBox = GcStrToCurrency(ChtGdsBoxTxt.Text)

        Call ftDisplayGdsBox(1)
    End Sub

    ''' <summary>
    ''' Redisplays fcEcgBox. With iSel 1 and a changed count, the total is recomputed and shown. The
    ''' remainder is left as it is.
    ''' </summary>
    Private Sub ftDisplayGdsBox(Optional ByVal iSel As Integer = 0)
        ChtGdsBoxTxt.Text = GsCurToString122int(fcEcgBox, 1)
        If iSel = 1 Then
            If fcEcgBox <> fcBakEcgBox Then
                Call ftComputeSuRtn(0)
            End If
        End If
    End Sub

#End Region
End Class
