' Keeps the chit's payment amounts on the shared Mip record in step with the form, and manages
' focus, highlighting and enabled states for the chit entry screen. Whenever the received or
' discount amount is committed, whether by leaving its box, by the keypad dialog or by the
' full-pay and clear routines, the outstanding amount Mip.GcMctMiji is recomputed as total minus
' received minus discount, and ftDisplayGumRtn rewrites all four amount boxes. The carry, now,
' total, outstanding and goods boxes snapshot their text on focus and put it back on leaving, so
' typing in them never sticks. ftChtButtonSets switches the whole screen among three modes held in
' fiChitInput, and ftDisplayMchChit fills the screen from values already loaded into form fields
' and Mip, ending with the goods list built by ftDisplayGdsText.
Partial Public Class MchChitFrm
    Inherits System.Windows.Forms.Form

    '전표

    '진열패턴 환경정보------------------------------------------------------------
    'Form 변수-----------------------------------------------------------------------------------------

    '전표변수------------------------------------------------------------------------------------------

    Private Sub ChtSugumTxt_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChtSugumTxt.KeyDown

        ' fsCc holds the key code as a character, but the replace-on-first-key test below compares
        ' the key codes directly, so both top-row and numpad digits count.
        fsCc = Chr(e.KeyCode)

        ' fiSw is a first-keystroke flag shared with the discount box, and ChtDcTxt_GotFocus
        ' resets it to 0. While it is 0, a digit, sign or decimal key wipes the shown amount so
        ' typing replaces it instead of appending. It becomes 1 after any first key, so later keys
        ' edit the text normally.
        If fiSw = 0 Then
            If (e.KeyCode >= Keys.D0 And e.KeyCode <= Keys.D9) Or (e.KeyCode >= Keys.NumPad0 And e.KeyCode <= Keys.NumPad9) _
                Or e.KeyCode = Keys.Decimal Or e.KeyCode = Keys.OemPeriod Or e.KeyCode = Keys.Add Or e.KeyCode = Keys.Oemplus _
                Or e.KeyCode = Keys.Subtract Or e.KeyCode = Keys.OemMinus Then
                ChtSugumTxt.Text = ""
            End If
            fiSw = 1
        End If

        ' Each of these moves takes focus out of the box, which fires ChtSugumTxt_LostFocus and
        ' commits the typed amount before the next control is reached.
        If e.KeyCode = Keys.Escape Then ChtCancelCmd.Focus()
        If e.KeyCode = Keys.Up Then ChtBnkNoTxt.Focus()
        If e.KeyCode = Keys.Enter Then ChtBigoTxt.Focus()
        If e.KeyCode = Keys.Down Then ChtBigoTxt.Focus()

        ' F1 and F4 are shortcuts for the full-payment and clear buttons, so the keyboard can
        ' reach the same routines as the mouse.
        If e.KeyCode = Keys.F2 Then ChtDcTxt.Focus()
        If e.KeyCode = Keys.F1 Then ftChtSugumTotalRtn()
        If e.KeyCode = Keys.F4 Then ftChtSugumClearRtn()

    End Sub

    Private Sub ChtSugumTxt_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtSugumTxt.LostFocus
        ChtSugumTxt.BackColor = System.Drawing.Color.White
        ftChtSugumTxtLostFocus()
    End Sub
    ''' <summary>
    ''' Commits the received box. For example, with a total of 50,000, a typed 30,000 and a discount
    ''' of 5,000, GcMctJikup becomes 30,000 and the outstanding amount 15,000. Nothing clamps the
    ''' result, so received plus discount above the total gives a negative outstanding amount.
    ''' </summary>
    Private Sub ftChtSugumTxtLostFocus(Optional ByVal iSel As Int32 = 0)
        '수금액은 현금,수표,카드,티켓,온라인
        Mip.GcMctJikup = basValue.GcStrToIntCurrency(ChtSugumTxt.Text)
        Mip.GcMctMiji = Mip.GcMctHab - Mip.GcMctJikup - Mip.GcMctDc

        ' Redisplaying from Mip also rewrites what was typed in the house number format.
        ftDisplayGumRtn()

    End Sub

    ''' <summary>
    ''' Opens the numeric on-screen keypad seeded with the current discount text through
    ''' GsKeyBoardStr. GiRunKeyBoard keeps a second keypad from opening while one is marked running,
    ''' and in that case GiKeyBoardFlg is forced to 0 so the click is treated as cancelled.
    ''' </summary>
    Private Sub ChtDcCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtDcCmd.Click
        GsKeyBoardStr = Trim(ChtDcTxt.Text)
        If GiRunKeyBoard = 0 Then
            GiRunKeyBoard = 1
            KeyBoardNumFrm.ShowDialog()
        Else
            GiKeyBoardFlg = 0
        End If

        If GiKeyBoardFlg = 1 Then
            ' The text was set in code and focus may never have been in the discount box, so
            ' ftChtDcTxtLostFocus is called directly to commit the value into Mip before moving
            ' on.
            ChtDcTxt.Text = basString.GsGetStringTrim(GsKeyBoardStr, 30)

            '포커스 잃으면-----------------------------------------------------------------
            ftChtDcTxtLostFocus()
            ChtBigoTxt.Focus()
        Else
            ChtDcTxt.Focus()
        End If
    End Sub

    Private Sub ChtDcTxt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtDcTxt.GotFocus
        ' Rearms the shared first-key flag, so the next number typed replaces the shown discount.
        fiSw = 0
        ChtDcTxt.BackColor = System.Drawing.Color.Yellow
    End Sub

    Private Sub ChtDcTxt_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChtDcTxt.KeyDown

        ' Here the first-key test compares the character from ftKeyChar, unlike the received box,
        ' which compares key codes.
        fsCc = ftKeyChar(e.KeyCode)

        If fiSw = 0 Then
            If (fsCc >= "0" And fsCc <= "9") Or fsCc = "." Or fsCc = "+" Or fsCc = "-" Then
                ChtDcTxt.Text = ""
            End If
            fiSw = 1
        End If

        If e.KeyCode = Keys.Escape Then ChtCancelCmd.Focus()
        If e.KeyCode = Keys.Up Then ChtSugumTxt.Focus()
        If e.KeyCode = Keys.Enter Then ChtBigoTxt.Focus()
        If e.KeyCode = Keys.Down Then ChtBigoTxt.Focus()

    End Sub

    Private Sub ChtDcTxt_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtDcTxt.LostFocus
        ChtDcTxt.BackColor = System.Drawing.Color.White

        '포커스 잃으면-----------------------------------------------------------------
        ftChtDcTxtLostFocus()

    End Sub
    Private Sub ftChtDcTxtLostFocus(Optional ByVal iSel As Int32 = 0)
        ' Same formula as the received box. For example, a total of 50,000, received 30,000 and a
        ' typed discount of 5,000 leave 15,000 outstanding.
        Mip.GcMctDc = basValue.GcStrToIntCurrency(ChtDcTxt.Text)
        Mip.GcMctMiji = Mip.GcMctHab - Mip.GcMctJikup - Mip.GcMctDc
        ftDisplayGumRtn()

    End Sub

    Private Sub ChtTotalCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtTotalCmd.Click
        ftChtSugumTotalRtn()
    End Sub
    Private Sub ftChtSugumTotalRtn()
        ' Full payment: the whole total counts as received, so a total of 50,000 gives received
        ' 50,000, discount 0 and outstanding 0.
        Mip.GcMctMiji = 0
        Mip.GcMctJikup = Mip.GcMctHab
        Mip.GcMctDc = 0
        ftDisplayGumRtn()
        ' Returns to the received box so the cashier can adjust the amount just filled in.
        ChtSugumTxt.Focus()
    End Sub

    Private Sub ChtClearTxt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtClearTxt.Click
        ftChtSugumClearRtn()
    End Sub
    Private Sub ftChtSugumClearRtn()
        ' Clear is the reverse of full payment: nothing is received or discounted, so the whole
        ' total stays outstanding.
        Mip.GcMctMiji = Mip.GcMctHab
        Mip.GcMctJikup = 0
        Mip.GcMctDc = 0
        ftDisplayGumRtn()
        ChtSugumTxt.Focus()
    End Sub

    Private Sub ChtBigoCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtBigoCmd.Click
        ' Same keypad pattern as the discount button, using the full text keyboard for the
        ' free-text remark. When it is accepted, the remark is committed to Mip and focus goes to
        ' the write button.
        GsKeyBoardStr = Trim(ChtBigoTxt.Text)
        If GiRunKeyBoard = 0 Then
            GiRunKeyBoard = 1
            KeyBoardFrm.ShowDialog()
        Else
            GiKeyBoardFlg = 0
        End If

        If GiKeyBoardFlg = 1 Then
            ChtBigoTxt.Text = basString.GsGetStringTrim(GsKeyBoardStr, 30)

            '포커스 잃으면-----------------------------------------------------------------
            ftChtBigoTxtLostFocus()
            ChtWriteCmd.Focus()
        Else
            ChtBigoTxt.Focus()
        End If


    End Sub

    Private Sub ChtBigoTxt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtBigoTxt.GotFocus
        ' No fiSw reset here, because the remark is free text and is never wiped on the first key.
        ChtBigoTxt.BackColor = System.Drawing.Color.Yellow
    End Sub

    Private Sub ChtBigoTxt_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChtBigoTxt.KeyDown
        ' Up skips the discount box and goes back to the received amount.
        If e.KeyCode = Keys.Escape Then ChtCancelCmd.Focus()
        If e.KeyCode = Keys.Up Then ChtSugumTxt.Focus()
        If e.KeyCode = Keys.Enter Then ChtWriteCmd.Focus()
        If e.KeyCode = Keys.Down Then ChtWriteCmd.Focus()

    End Sub

    Private Sub ChtBigoTxt_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtBigoTxt.LostFocus
        ChtBigoTxt.BackColor = System.Drawing.Color.White

        '포커스 잃으면-----------------------------------------------------------------
        ftChtBigoTxtLostFocus()

    End Sub
    Private Sub ftChtBigoTxtLostFocus(Optional ByVal iSel As Int32 = 0)
        ' The remark is stored cut to 30 by GsGetStringTrim, and ftDisplayMchChit later reads it
        ' back from Mip.GsMctBigo1.
        Mip.GsMctBigo1 = basString.GsGetStringTrim(ChtBigoTxt.Text, 30)
    End Sub

    Private Sub ChtCarryTxt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtCarryTxt.GotFocus
        ' The text is snapshotted on focus and restored on LostFocus, so anything typed in the
        ' carry box is discarded when the user leaves it.
        fsCarryBak = Trim(ChtCarryTxt.Text)
    End Sub

    Private Sub ChtCarryTxt_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtCarryTxt.LostFocus
        '포커스 잃으면-----------------------------------------------------------------
        ChtCarryTxt.Text = fsCarryBak
    End Sub

    Private Sub ChtNowTxt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtNowTxt.GotFocus
        ' Same snapshot-and-restore pair as the carry box.
        fsNowBak = Trim(ChtNowTxt.Text)
    End Sub

    Private Sub ChtNowTxt_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtNowTxt.LostFocus
        '포커스 잃으면-----------------------------------------------------------------
        ChtNowTxt.Text = fsNowBak
    End Sub

    Private Sub ChtHabTxt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtHabTxt.GotFocus
        ' Same pair for the total box, so the total can only change through Mip, never by typing
        ' here.
        fsHabBak = Trim(ChtHabTxt.Text)
    End Sub

    Private Sub ChtHabTxt_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtHabTxt.LostFocus
        '포커스 잃으면-----------------------------------------------------------------
        ChtHabTxt.Text = fsHabBak
    End Sub

    Private Sub ChtOisangTxt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtOisangTxt.GotFocus
        ' Same pair for the outstanding box, whose value is always recomputed from the other
        ' amounts.
        fsOisangBak = Trim(ChtOisangTxt.Text)
    End Sub

    Private Sub ChtOisangTxt_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtOisangTxt.LostFocus
        '포커스 잃으면-----------------------------------------------------------------
        ChtOisangTxt.Text = fsOisangBak
    End Sub

    Private Sub ChtGdsTextTxt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtGdsTextTxt.GotFocus
        ' The goods list box grows upward from top 136 and height 66 to top 70 and height 176
        ' while focused, to show more rows. The text is kept untrimmed so the multi-line list
        ' comes back exactly.
        ChtGdsTextTxt.Top = 70
        ChtGdsTextTxt.Height = 176
        fsTextBak = ChtGdsTextTxt.Text

    End Sub

    ''' <summary>
    ''' Shrinks the box back to its resting size and restores the snapshot, so edits to the list are
    ''' thrown away.
    ''' </summary>
    Private Sub ChtGdsTextTxt_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtGdsTextTxt.LostFocus
        '포커스 잃으면-----------------------------------------------------------------
        ChtGdsTextTxt.Top = 136
        ChtGdsTextTxt.Height = 66
        ChtGdsTextTxt.Text = fsTextBak
    End Sub

    Private Sub ftChtButtonSets()
        ' Mode 0 is the idle screen: only input, settings, date, exit and the chit-number button
        ' stay usable, every field is emptied and all editing controls are disabled.
        If fiChitInput = 0 Then
            ChtInputCmd.Enabled = True
            ChtCancelCmd.Enabled = False
            ChtDeltCmd.Enabled = False
            ChtSetsCmd.Enabled = True
            DateTimePicker1.Enabled = True
            ChtWriteCmd.Enabled = False
            ChtPrintCmd.Enabled = False
            ChtExitCmd.Enabled = True

            '상품Text 모두 비움 입력비활성화
            ChtNoCmd.Enabled = True
            ChtNoTxt.Enabled = False
            ftChtButtonChange(1)

            ChtNoTxt.Text = ""
            ChtPsnNoTxt.Text = ""
            ChtPsnNameTxt.Text = ""
            ChtTrsNoTxt.Text = ""
            ChtTrsNameTxt.Text = ""
            ChtTrsPsnTxt.Text = ""
            ChtBnkNoTxt.Text = ""
            ChtBnkNameTxt.Text = ""
            ChtCarryTxt.Text = ""
            ChtNowTxt.Text = ""
            ChtGdsTextTxt.Text = ""
            ChtHabTxt.Text = ""
            ChtOisangTxt.Text = ""
            ChtSugumTxt.Text = ""
            ChtDcTxt.Text = ""
            ChtBigoTxt.Text = ""
            ChtJumunChk.Enabled = False

        End If

        ' Mode 1 opens the editing controls and enables write, while delete and print stay off and
        ' the date is locked.
        If fiChitInput = 1 Then
            ChtInputCmd.Enabled = False
            ChtCancelCmd.Enabled = True
            ChtDeltCmd.Enabled = False
            ChtSetsCmd.Enabled = True
            DateTimePicker1.Enabled = False
            ChtWriteCmd.Enabled = True
            ChtPrintCmd.Enabled = False
            ChtExitCmd.Enabled = True
            ChtNoCmd.Enabled = False
            ChtNoTxt.Enabled = False
            ftChtButtonChange(0)

        End If

        ' Mode 2 is the same as mode 1 but also enables delete and print.
        If fiChitInput = 2 Then
            ChtInputCmd.Enabled = False
            ChtCancelCmd.Enabled = True
            ChtDeltCmd.Enabled = True
            ChtSetsCmd.Enabled = True
            DateTimePicker1.Enabled = False
            ChtWriteCmd.Enabled = True
            ChtPrintCmd.Enabled = True
            ChtExitCmd.Enabled = True
            ChtNoCmd.Enabled = False
            ChtNoTxt.Enabled = False

            ftChtButtonChange(0)

        End If

    End Sub

    ''' <summary>
    ''' An argument of 0 enables the whole set of lookup, amount, remark and order-check controls,
    ''' and any other value disables exactly the same set.
    ''' </summary>
    Private Sub ftChtButtonChange(ByVal iSel As Int32)
        '입력일때 버튼활성
        If iSel = 0 Then
            ChtPsnNoCmd.Enabled = True
            ChtPsnHelpCmd.Enabled = True
            PsnViewCmd.Enabled = True
            ChtPsnNoTxt.Enabled = True
            ChtTrsNoCmd.Enabled = True
            ChtTrsHelpCmd.Enabled = True
            TrsViewCmd.Enabled = True
            TrsWnjgCmd.Enabled = True
            ChtTrsNoTxt.Enabled = True
            ChtBnkNoCmd.Enabled = True
            ChtBnkHelpCmd.Enabled = True
            ChtBnkNoTxt.Enabled = True
            ChtCarryCmd.Enabled = True
            ChtCarryTxt.Enabled = True
            ChtNowCmd.Enabled = True
            ChtNowTxt.Enabled = True

            ChtGdsEditCmd.Enabled = True
            ChtGdsTextTxt.Enabled = True
            ChtHabCmd.Enabled = True
            ChtHabTxt.Enabled = True
            ChtOisangCmd.Enabled = True
            ChtOisangTxt.Enabled = True

            ChtTotalCmd.Enabled = True
            ChtClearTxt.Enabled = True
            ChtSugumCmd.Enabled = True
            ChtSugumTxt.Enabled = True
            ChtDcCmd.Enabled = True
            ChtDcTxt.Enabled = True
            ChtBigoCmd.Enabled = True
            ChtBigoTxt.Enabled = True
            ChtJumunChk.Enabled = True
        Else
            ChtPsnNoCmd.Enabled = False
            ChtPsnHelpCmd.Enabled = False
            PsnViewCmd.Enabled = False
            ChtPsnNoTxt.Enabled = False
            ChtTrsNoCmd.Enabled = False
            ChtTrsHelpCmd.Enabled = False
            TrsViewCmd.Enabled = False
            TrsWnjgCmd.Enabled = False
            ChtTrsNoTxt.Enabled = False
            ChtBnkNoCmd.Enabled = False
            ChtBnkHelpCmd.Enabled = False
            ChtBnkNoTxt.Enabled = False
            ChtCarryCmd.Enabled = False
            ChtCarryTxt.Enabled = False
            ChtNowCmd.Enabled = False
            ChtNowTxt.Enabled = False

            ChtGdsEditCmd.Enabled = False
            ChtGdsTextTxt.Enabled = False
            ChtHabCmd.Enabled = False
            ChtHabTxt.Enabled = False
            ChtOisangCmd.Enabled = False
            ChtOisangTxt.Enabled = False

            ChtTotalCmd.Enabled = False
            ChtClearTxt.Enabled = False
            ChtSugumCmd.Enabled = False
            ChtSugumTxt.Enabled = False
            ChtDcCmd.Enabled = False
            ChtDcTxt.Enabled = False
            ChtBigoCmd.Enabled = False
            ChtBigoTxt.Enabled = False
            ChtJumunChk.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Fills the bank and person numbers from foSetBnkNo and foSetPsnNo, then looks up their names
    ''' through the display routines.
    ''' </summary>
    Private Sub ftChtSetPsnBank()

        ChtBnkNoTxt.Text = basString.GsCstr(foSetBnkNo, 1)
        Call ftDisplayBnkName()

        ChtPsnNoTxt.Text = basString.GsCstr(foSetPsnNo, 1)
        Call ftDisplayPsnName()

    End Sub
    Private Sub ftDisplayMchChit()

        ' When GiMctSss1 is not 1, the lock label is shown and write and delete are turned off. A
        ' later ftChtButtonSets call would switch them back on, so this routine must run after the
        ' mode is set.
        If Mip.GiMctSss1 = 1 Then
            ChtNoLockLbl.Visible = False
        Else
            ChtNoLockLbl.Visible = True
            ChtWriteCmd.Enabled = False
            ChtDeltCmd.Enabled = False
        End If


        ChtPsnNoTxt.Text = basString.GsCstr(foPsnNo, 1)
        ChtPsnNameTxt.Text = fsPsnName

        ChtTrsNoTxt.Text = basString.GsCstr(foTrsNo, 1)
        ChtTrsNameTxt.Text = fsTrsName
        ChtTrsPsnTxt.Text = fsTrsPsn

        ChtBnkNoTxt.Text = basString.GsCstr(foBnkNo, 1)
        ChtBnkNameTxt.Text = fsBnkName


        ChtBigoTxt.Text = Mip.GsMctBigo1


        '주문접수유무
        If Mip.GiMctSss10 = 0 Then
            ChtJumunChk.Checked = False
        Else
            ChtJumunChk.Checked = True
        End If

        '미수금 Display
        Call ftDisplayTrsMisu()

        '담당자_book 틀리면 알림------------------------------------------------------
        ftDisplayDamCheck()
        '거래처_book 틀리면 알림------------------------------------------------------
        ftDisplayTrsCheck()

        ' The amounts and goods list are refreshed last, after the header fields are filled.
        ftDisplayGumRtn()

        ftDisplayGdsText()

    End Sub
    Private Sub ftDisplayDamCheck()
        '담당자--------------------------
        If foPsnNo = foTrsDam Then
            ChtPsnChkLbl.Visible = False
        Else
            ChtPsnChkLbl.Visible = True
        End If

    End Sub
    Private Sub ftDisplayTrsCheck()
        ' Only an fiTrsIO value of 1 hides the customer warning, and any other value shows it.
        If fiTrsIO = 1 Then
            ChtTrsChkLbl.Visible = False
        Else
            ChtTrsChkLbl.Visible = True
        End If
    End Sub

    Private Sub ftDisplayGumRtn()
        ChtHabTxt.Text = basValue.GsCurToString140(Mip.GcMctHab, 1)
        ChtOisangTxt.Text = basValue.GsCurToString140(Mip.GcMctMiji, 1)
        ChtSugumTxt.Text = basValue.GsCurToString140(Mip.GcMctJikup, 1)
        ChtDcTxt.Text = basValue.GsCurToString140(Mip.GcMctDc, 1)

    End Sub

    Private Sub ftDisplayGdsText()
        '상품목록-------------------------------------------------------------------------------------------------
        Dim iRow As Int32
        Dim sBarcode As String
        Dim sTax As String
        Dim sSp As String
        Dim sText As String

        sText = ""
        ' Scans the fixed rows 1 to 150 and skips rows whose GcMcgGdsKey is 0, so empty rows may
        ' sit between items. Each item adds a name line, an optional barcode line when ChtGds0Opt
        ' is checked, and a quantity, price and amount line.
        For iRow = 1 To 150
            If Mig(iRow).GcMcgGdsKey <> 0 Then
                sText = sText & basString.GsGetDbLeftHan(GcdName(iRow), 20) & "  "
                sText = sText & basString.GsGetDbLeftHan(GcdKyg(iRow), 10) & " "
                ' The box count is formatted with two decimals and an exact ".00" is removed, so
                ' 12 shows as "[12]" but 12.5 stays "[12.50]".
                sText = sText & "[" & Replace(basValue.GsCurToString122(GcdBoxSu(iRow), 1), ".00", "") & "]"
                sText = sText & vbCrLf
                If ChtGds0Opt.Checked = True Then
                    '바코드
                    sBarcode = GcdBarcode(iRow)
                    ' A non-empty TpsBarcode for the row takes priority over GcdBarcode.
                    If TpsBarcode(iRow) <> "" Then sBarcode = TpsBarcode(iRow)
                    sText = sText & basString.GsGetDbLeftHanSpace(sBarcode, 13) & " "
                    '면과세
                    sTax = "    "
                    ' GcdTax 1 marks the item "면세" when GcdZtax is 0 and "영세" otherwise. Any other
                    ' tax value keeps four spaces so the columns stay aligned.
                    If GcdTax(iRow) = 1 Then
                        If GcdZtax(iRow) = 0 Then
                            sTax = "면세"
                        Else
                            sTax = "영세"
                        End If
                    End If
                    sText = sText & sTax & " "

                    '박스,낱개
                    sText = sText & basPrintChit.GsSuToBoxEa10(Mig(iRow).GcMcgSu, GcdBoxSu(iRow))

                    sText = sText & vbCrLf
                End If

                '수량
                sSp = Replace(basValue.GsCurToString122(Mig(iRow).GcMcgSu, 0), ".00", "")
                '단가상승하락
                If TpsMech1(iRow) <> 0 Then
                    If basValue.GcAbs(TpsMech1(iRow)) = basValue.GcAbs(Mig(iRow).GcMcgDanga) Then
                        sSp = sSp & "●"
                    Else
                        If basValue.GcAbs(basValue.GcSub(basValue.GcAbs(TpsMech1(iRow)), basValue.GcAbs(Mig(iRow).GcMcgDanga), 2)) < 10 Then
                            sSp = sSp & "○"
                        Else
                            If basValue.GcAbs(Mig(iRow).GcMcgDanga) > basValue.GcAbs(TpsMech1(iRow)) Then
                                sSp = sSp & "▲"
                            Else
                                sSp = sSp & "▼"
                            End If
                        End If
                    End If

                End If
                ' The value is padded with nine spaces and passed to GsRight with a width of 9,
                ' keeping the quantity column a fixed width.
                sText = sText & basString.GsRight(Space(9) & sSp, 9)

                '단가
                sSp = Replace(basValue.GsCurToString122(Mig(iRow).GcMcgDanga, 0), ".00", "")
                '단가상승하락
                If Mig(iRow).GiMcgChaChk = 1 Then
                    sSp = sSp & "△"
                End If
                If Mig(iRow).GiMcgChaChk = 11 Then
                    sSp = sSp & "▲"
                End If
                If Mig(iRow).GiMcgChaChk = 2 Then
                    sSp = sSp & "▽"
                End If
                If Mig(iRow).GiMcgChaChk = 12 Then
                    sSp = sSp & "▼"
                End If
                sText = sText & basString.GsRight(Space(10) & sSp, 10)

                '금액
                sSp = basValue.GsCurToString140(Mig(iRow).GcMcgHab, 0)
                ' The amount gets ▼ when the unit price is below GcMcgPDanga.
                If Mig(iRow).GcMcgDanga < Mig(iRow).GcMcgPDanga Then
                    sSp = sSp & "▼"
                End If
                sText = sText & basString.GsRight(Space(11) & sSp, 11)
                sText = sText & vbCrLf
            End If
        Next iRow
        ' Replaces the whole box. Because the snapshot is taken on focus, leaving the box restores
        ' this generated text.
        ChtGdsTextTxt.Text = sText


    End Sub

End Class
