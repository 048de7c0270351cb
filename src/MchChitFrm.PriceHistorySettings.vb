' Handles entry of several amount and quantity values on this form, and loads and saves a set of
' user settings. Each input path follows the same order: copy the current value into its fcBak*
' field, parse the new text into the fc* field, then call a ftDisplay* routine with 1. That
' routine reformats the box and reruns a fixed chain of compute routines only when the new value
' differs from the copy. Preset buttons feed their own caption in as fcMcgDanga, and each ChtTpsSu
' button also sets fcMcgSu. ftReadSettingRtn maps global GiSet* integers onto option buttons and
' check boxes, and ftWriteSettingRtn maps five of them back and saves them through
' GiUpdateEnvironment.
Partial Public Class MchChitFrm
    Inherits System.Windows.Forms.Form


    '######################################################################################################################
    Private Sub ftDisplayGdsGum(Optional ByVal iSel As Integer = 0)

        ' The box is always reformatted from fcMcgEdtGum, even when the compute chain is skipped,
        ' so iSel = 0 only redraws the text.
        ChtGdsGumTxt.Text = GsCurToString140(fcMcgEdtGum, 1)

        If iSel = 1 Then                                                'iSel = 0:view Only  iSel = 1:계산처리 포함
            ' The change test relies on the caller setting fcBakMcgEdtGum before it overwrites
            ' fcMcgEdtGum. With 1000 and 1000 nothing is recomputed; with 1000 and 1200 all five
            ' steps run, in the order shown.
            If fcMcgEdtGum <> fcBakMcgEdtGum Then
                Call ftComputeGDangaRtn()                               '단가계산    
                Call ftComputeBugaRtn()                                 '부가세계산
                Call ftComputeTHabRtn()                                 '합계금액계산
                Call ftComputeDangaRtn(0)                               '단가계산
                Call ftComputeIikRtn(0)                                 '이익율계산
            End If
        End If
    End Sub

   
    ''' <summary>
    ''' Opens the numeric keypad, seeded with the trimmed box text through GsKeyBoardStr.
    ''' GiRunKeyBoard is set to 1 before the dialog opens. If it is already nonzero, the dialog is
    ''' not opened and GiKeyBoardFlg is cleared, so the branch below treats the entry as cancelled.
    ''' </summary>
    Private Sub ChtGdsBugaCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtGdsBugaCmd.Click
        GsKeyBoardStr = Trim(ChtGdsBugaTxt.Text)
        If GiRunKeyBoard = 0 Then
            GiRunKeyBoard = 1
            KeyBoardNumFrm.ShowDialog()
        Else
            GiKeyBoardFlg = 0
        End If
        ' Only a GiKeyBoardFlg of 1 takes the keypad result. Any other value leaves the amount
        ' untouched and returns focus to the text box.
        If GiKeyBoardFlg = 1 Then
            ChtGdsBugaTxt.Text = GsGetStringTrim(GsKeyBoardStr, 30)
            ' The copy must be taken before the new value is parsed. Otherwise ftDisplayGdsBuga
            ' would compare the value with itself and skip the recalculation.
            fcBakMcgBuga = fcMcgBuga
            fcMcgBuga = GcStrToIntCurrency(ChtGdsBugaTxt.Text)
            Call ftDisplayGdsBuga(1)
            '######################################################################################
            ChtGdsEnterCmd.Focus()
        Else
            ' On cancel the box keeps its old text, so its LostFocus handler later reparses that
            ' same text and finds no change.
            ChtGdsBugaTxt.Focus()
        End If

    End Sub


    ''' <summary>
    ''' Resetting fiSw arms the replace-on-first-key behaviour in the KeyDown handler for this visit
    ''' to the box.
    ''' </summary>
    Private Sub ChtGdsBugaTxt_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtGdsBugaTxt.GotFocus
        fiSw = 0
        ChtGdsBugaTxt.BackColor = Color.Yellow
    End Sub

    Private Sub ChtGdsBugaTxt_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChtGdsBugaTxt.KeyDown
        ' KeyDown fires before the character is inserted, so clearing here makes the first digit,
        ' period, plus or minus replace the old text instead of appending to it. fiSw becomes 1
        ' after any first key. For example, pressing Up or Left first means that later digits are
        ' appended.
        If fiSw = 0 Then
            If (e.KeyCode >= Keys.D0 And e.KeyCode <= Keys.D9) Or (e.KeyCode >= Keys.NumPad0 And e.KeyCode <= Keys.NumPad9) Or (e.KeyCode = Keys.OemPeriod) Or (e.KeyCode = Keys.Decimal) Or (e.KeyCode = Keys.Oemplus) Or (e.KeyCode = Keys.Add) Or (e.KeyCode = Keys.OemMinus) Or (e.KeyCode = Keys.Subtract) Then
                ChtGdsBugaTxt.Text = ""
            End If
            fiSw = 1
        End If
        ' Enter and Down both move focus to ChtGdsEnterCmd. That move raises LostFocus here, which
        ' commits the typed value.
        If e.KeyCode = Keys.Escape Then                 '종료
            ChtGdsExitCmd.Focus()
        End If
        If e.KeyCode = Keys.Up Then                     '위로
            ChtGdsGumTxt.Focus()
        End If
        If e.KeyCode = Keys.Enter Then                  '확인
            ChtGdsEnterCmd.Focus()
        End If
        If e.KeyCode = Keys.Down Then                   '아래로
            ChtGdsEnterCmd.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Every exit from the box commits its text, whichever way focus leaves. The copy, parse and
    ''' recompute happen in the same order as in the keypad path.
    ''' </summary>
    Private Sub ChtGdsBugaTxt_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtGdsBugaTxt.LostFocus
        ChtGdsBugaTxt.BackColor = Color.White
        fcBakMcgBuga = fcMcgBuga
        fcMcgBuga = GcStrToIntCurrency(ChtGdsBugaTxt.Text)
        Call ftDisplayGdsBuga(1)
    End Sub
    ''' <summary>
    ''' Works like ftDisplayGdsGum, but on a change it runs only the last three steps.
    ''' ftComputeGDangaRtn and ftComputeBugaRtn are not called here.
    ''' </summary>
    Private Sub ftDisplayGdsBuga(Optional ByVal iSel As Integer = 0)

        ChtGdsBugaTxt.Text = GsCurToString140(fcMcgBuga, 1)

        If iSel = 1 Then                                                    'iSel = 0:view Only  iSel = 1:계산처리 포함
            ' As with the Gum value, unchanged input (for example 500 replaced by 500) only
            ' redraws the box.
            If fcMcgBuga <> fcBakMcgBuga Then
                Call ftComputeTHabRtn()                                     '합계금액계산
                Call ftComputeDangaRtn(0)                                   '단가계산
                Call ftComputeIikRtn(0)                                     '이익율계산
            End If
        End If
    End Sub
   
    ''' <summary>
    ''' Each of these preset buttons uses its own caption as the new fcMcgDanga, parsed with
    ''' GcStrToCurrency. The copy is taken first so that ftDisplayGdsDanga(1) can see the change.
    ''' </summary>
    Private Sub ChtGdsMech1Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtGdsMech1Cmd.Click
        fcBakMcgDanga = fcMcgDanga
        fcMcgDanga = GcStrToCurrency(ChtGdsMech1Cmd.Text)
        Call ftDisplayGdsDanga(1)
    End Sub

   
    Private Sub ChtGdsMech2Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtGdsMech2Cmd.Click
        fcBakMcgDanga = fcMcgDanga
        fcMcgDanga = GcStrToCurrency(ChtGdsMech2Cmd.Text)
        Call ftDisplayGdsDanga(1)
    End Sub

   
    Private Sub ChtGdsMech3Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtGdsMech3Cmd.Click
        fcBakMcgDanga = fcMcgDanga
        fcMcgDanga = GcStrToCurrency(ChtGdsMech3Cmd.Text)
        Call ftDisplayGdsDanga(1)
    End Sub

    
    Private Sub ChtGdsSpmc1Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtGdsSpmc1Cmd.Click
        fcBakMcgDanga = fcMcgDanga
        fcMcgDanga = GcStrToCurrency(ChtGdsSpmc1Cmd.Text)
        Call ftDisplayGdsDanga(1)
    End Sub

    
    Private Sub ChtGdsSpmc2Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtGdsSpmc2Cmd.Click
        fcBakMcgDanga = fcMcgDanga
        fcMcgDanga = GcStrToCurrency(ChtGdsSpmc2Cmd.Text)
        Call ftDisplayGdsDanga(1)

    End Sub

    
    Private Sub ChtGdsSpmc3Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtGdsSpmc3Cmd.Click
        fcBakMcgDanga = fcMcgDanga
        fcMcgDanga = GcStrToCurrency(ChtGdsSpmc3Cmd.Text)
        Call ftDisplayGdsDanga(1)
    End Sub

    '##################################################################################################################
    Private Sub ChtGdsTsPrs1Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtGdsTsPrs1Cmd.Click
        ' Same pattern as the buttons above: caption to fcMcgDanga, copy taken first, then
        ' redisplay with recalculation.
        fcBakMcgDanga = fcMcgDanga
        fcMcgDanga = GcStrToCurrency(ChtGdsTsPrs1Cmd.Text)
        Call ftDisplayGdsDanga(1)
    End Sub

    
    Private Sub ChtGdsTsPrs2Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtGdsTsPrs2Cmd.Click
        fcBakMcgDanga = fcMcgDanga
        fcMcgDanga = GcStrToCurrency(ChtGdsTsPrs2Cmd.Text)
        Call ftDisplayGdsDanga(1)
    End Sub

   
    ''' <summary>
    ''' Same caption-to-fcMcgDanga pattern.
    ''' </summary>
    Private Sub ChtGdsLstDan1Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtGdsLstDan1Cmd.Click
        fcBakMcgDanga = fcMcgDanga
        fcMcgDanga = GcStrToCurrency(ChtGdsLstDan1Cmd.Text)
        Call ftDisplayGdsDanga(1)
    End Sub

    
    ''' <summary>
    ''' Same caption-to-fcMcgDanga pattern.
    ''' </summary>
    Private Sub ChtGdsSome1Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtGdsSome1Cmd.Click
        fcBakMcgDanga = fcMcgDanga
        fcMcgDanga = GcStrToCurrency(ChtGdsSome1Cmd.Text)
        Call ftDisplayGdsDanga(1)
    End Sub

    ''' <summary>
    ''' Sets two values from one click: fcMcgSu from this button's caption, then fcMcgDanga from the
    ''' caption of the paired ChtTpsDanga1Cmd. Each value keeps its own copy and display call, and
    ''' the quantity is applied before the price.
    ''' </summary>
    Private Sub ChtTpsSu1Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtTpsSu1Cmd.Click
        fcBakMcgSu = fcMcgSu
        fcMcgSu = GcStrToCurrency(ChtTpsSu1Cmd.Text)
        Call ftDisplayGdsSu(1)

        fcBakMcgDanga = fcMcgDanga
        fcMcgDanga = GcStrToCurrency(ChtTpsDanga1Cmd.Text)
        Call ftDisplayGdsDanga(1)
    End Sub

    ''' <summary>
    ''' Price-only counterpart of ChtTpsSu1Cmd. fcMcgSu is left unchanged.
    ''' </summary>
    Private Sub ChtTpsDanga1Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtTpsDanga1Cmd.Click
        fcBakMcgDanga = fcMcgDanga
        fcMcgDanga = GcStrToCurrency(ChtTpsDanga1Cmd.Text)
        Call ftDisplayGdsDanga(1)
    End Sub

    ''' <summary>
    ''' Same quantity-then-price pairing, using ChtTpsDanga2Cmd for the price.
    ''' </summary>
    Private Sub ChtTpsSu2Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtTpsSu2Cmd.Click
        fcBakMcgSu = fcMcgSu
        fcMcgSu = GcStrToCurrency(ChtTpsSu2Cmd.Text)
        Call ftDisplayGdsSu(1)

        fcBakMcgDanga = fcMcgDanga
        fcMcgDanga = GcStrToCurrency(ChtTpsDanga2Cmd.Text)
        Call ftDisplayGdsDanga(1)
    End Sub

    Private Sub ChtTpsDanga2Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtTpsDanga2Cmd.Click
        fcBakMcgDanga = fcMcgDanga
        fcMcgDanga = GcStrToCurrency(ChtTpsDanga2Cmd.Text)
        Call ftDisplayGdsDanga(1)
    End Sub

    ''' <summary>
    ''' Same quantity-then-price pairing, using ChtTpsDanga3Cmd.
    ''' </summary>
    Private Sub ChtTpsSu3Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtTpsSu3Cmd.Click
        fcBakMcgSu = fcMcgSu
        fcMcgSu = GcStrToCurrency(ChtTpsSu3Cmd.Text)
        Call ftDisplayGdsSu(1)

        fcBakMcgDanga = fcMcgDanga
        fcMcgDanga = GcStrToCurrency(ChtTpsDanga3Cmd.Text)
        Call ftDisplayGdsDanga(1)
    End Sub

    Private Sub ChtTpsDanga3Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtTpsDanga3Cmd.Click
        fcBakMcgDanga = fcMcgDanga
        fcMcgDanga = GcStrToCurrency(ChtTpsDanga3Cmd.Text)
        Call ftDisplayGdsDanga(1)
    End Sub

    ''' <summary>
    ''' Same quantity-then-price pairing, using ChtTpsDanga4Cmd.
    ''' </summary>
    Private Sub ChtTpsSu4Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtTpsSu4Cmd.Click
        fcBakMcgSu = fcMcgSu
        fcMcgSu = GcStrToCurrency(ChtTpsSu4Cmd.Text)
        Call ftDisplayGdsSu(1)

        fcBakMcgDanga = fcMcgDanga
        fcMcgDanga = GcStrToCurrency(ChtTpsDanga4Cmd.Text)
        Call ftDisplayGdsDanga(1)
    End Sub

    Private Sub ChtTpsDanga4Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtTpsDanga4Cmd.Click
        fcBakMcgDanga = fcMcgDanga
        fcMcgDanga = GcStrToCurrency(ChtTpsDanga4Cmd.Text)
        Call ftDisplayGdsDanga(1)
    End Sub

    ''' <summary>
    ''' Same quantity-then-price pairing, using ChtTpsDanga5Cmd.
    ''' </summary>
    Private Sub ChtTpsSu5Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtTpsSu5Cmd.Click
        fcBakMcgSu = fcMcgSu
        fcMcgSu = GcStrToCurrency(ChtTpsSu5Cmd.Text)
        Call ftDisplayGdsSu(1)

        fcBakMcgDanga = fcMcgDanga
        fcMcgDanga = GcStrToCurrency(ChtTpsDanga5Cmd.Text)
        Call ftDisplayGdsDanga(1)
    End Sub

    Private Sub ChtTpsDanga5Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtTpsDanga5Cmd.Click
        fcBakMcgDanga = fcMcgDanga
        fcMcgDanga = GcStrToCurrency(ChtTpsDanga5Cmd.Text)
        Call ftDisplayGdsDanga(1)
    End Sub

    ''' <summary>
    ''' Same quantity-then-price pairing, using ChtTpsDanga6Cmd.
    ''' </summary>
    Private Sub ChtTpsSu6Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtTpsSu6Cmd.Click
        fcBakMcgSu = fcMcgSu
        fcMcgSu = GcStrToCurrency(ChtTpsSu6Cmd.Text)
        Call ftDisplayGdsSu(1)

        fcBakMcgDanga = fcMcgDanga
        fcMcgDanga = GcStrToCurrency(ChtTpsDanga6Cmd.Text)
        Call ftDisplayGdsDanga(1)
    End Sub

    Private Sub ChtTpsDanga6Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtTpsDanga6Cmd.Click
        fcBakMcgDanga = fcMcgDanga
        fcMcgDanga = GcStrToCurrency(ChtTpsDanga6Cmd.Text)
        Call ftDisplayGdsDanga(1)
    End Sub

    ''' <summary>
    ''' ChtGdsSuDanCmd is shown exactly when ChtGdsSuChk is unchecked. Because this runs on every
    ''' state change, setting Checked in ftReadSettingRtn also updates the button.
    ''' </summary>
    Private Sub ChtGdsSuChk_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtGdsSuChk.CheckStateChanged
        If ChtGdsSuChk.Checked = True Then
            ChtGdsSuDanCmd.Visible = False
        Else
            ChtGdsSuDanCmd.Visible = True
        End If
    End Sub
    ''' <summary>
    ''' For each option pair, a stored 0 selects the first control and any other value selects the
    ''' second. A stored 7, for example, behaves like 1.
    ''' </summary>
    Private Sub ftReadSettingRtn()
        If GiSetMchChitMsuView = 0 Then
            ChtMsu0Opt.Checked = True
        Else
            ChtMsu1Opt.Checked = True
        End If
        If GiSetMchChitGdsText = 0 Then
            ChtGds0Opt.Checked = True
        Else
            ChtGds1Opt.Checked = True
        End If
        If GiSetMchChitChtPrint = 0 Then
            ChtPrt0Opt.Checked = True
        Else
            ChtPrt1Opt.Checked = True
        End If
        ' The mapping is inverted for the check boxes: a stored 0 means checked. ftWriteSettingRtn
        ' writes it back the same way.
        If GiSetMchChitGdsSu = 0 Then
            ChtGdsSuChk.Checked = True
        Else
            ChtGdsSuChk.Checked = False
        End If
        If GiSetMchChitPsnTrs = 0 Then
            ChtPsnTrsChk.Checked = True
        Else
            ChtPsnTrsChk.Checked = False
        End If
        ' A nonzero key from GcPSnoToPSkey means the stored number was accepted. The name is then
        ' read from GsCdeName, which this code reads straight after that call. Otherwise both
        ' boxes are cleared and foSetPsnNo becomes 0.
        If GcPSnoToPSkey(GoSetMchChitPsn) <> 0 Then              '환경설정 담당자 check
            ChtSetPsnNoTxt.Text = GoSetMchChitPsn
            ChtSetPsnNameTxt.Text = GsCdeName
            foSetPsnNo = GoSetMchChitPsn
        Else
            ChtSetPsnNoTxt.Text = ""
            ChtSetPsnNameTxt.Text = ""
            foSetPsnNo = 0
        End If
        ' Same check for the stored GoSetMchChitBank number, passing 107 to GcESnoToESkey. On
        ' success the name again comes from GsCdeName.
        If GcESnoToESkey(GoSetMchChitBank, 107) <> 0 Then                   '환경설정 거래처 check
            ChtSetBnkNoTxt.Text = GoSetMchChitBank
            ChtSetBnkNameTxt.Text = GsCdeName
            foSetBnkNo = GoSetMchChitBank
        Else
            ChtSetBnkNoTxt.Text = ""
            ChtSetBnkNameTxt.Text = ""
            foSetBnkNo = 0
        End If
        ' fiSetAuto copies the selection as 0 or 1, following the same zero-versus-nonzero rule as
        ' the option buttons.
        If GiSetMchChitCarAuto = 0 Then
            ChtSetAuto0Opt.Checked = True
            fiSetAuto = 0
        Else
            ChtSetAuto1Opt.Checked = True
            fiSetAuto = 1
        End If
        ' The three flags are copied and then clamped, so any value other than 0 or 1 becomes 0.
        ' For example, a stored 2 or -1 turns the feature off.
        fiDcIik = GiSetGdsDcDanIik
        fiYsIik = GiSetGdsYsIrtIik
        fiYsIik2 = GiSetPosCmakeIik2
        If fiDcIik <> 0 And fiDcIik <> 1 Then                    'DC 마진 적용여부
            fiDcIik = 0
        End If
        If fiYsIik <> 0 And fiYsIik <> 1 Then                    '유사 단가서 사용여부
            fiYsIik = 0
        End If
        If fiYsIik2 <> 0 And fiYsIik2 <> 1 Then                  '유사 영업구분2 여부
            fiYsIik2 = 0
        End If
    End Sub
    ''' <summary>
    ''' Writes back only the five option and check-box settings. The person, bank, auto and margin
    ''' values loaded in ftReadSettingRtn are not saved here.
    ''' </summary>
    Private Sub ftWriteSettingRtn()
        If ChtMsu0Opt.Checked = True Then
              GiSetMchChitMsuView = 0
        Else
              GiSetMchChitMsuView = 1
        End If
        If ChtGds0Opt.Checked = True Then
              GiSetMchChitGdsText = 0
        Else
              GiSetMchChitGdsText = 1
        End If
        If ChtPrt0Opt.Checked = True Then
              GiSetMchChitChtPrint = 0
        Else
              GiSetMchChitChtPrint = 1
        End If
        ' Inverse of the read mapping: checked is stored as 0 and unchecked as 1.
        If ChtGdsSuChk.Checked = True Then
              GiSetMchChitGdsSu = 0
        Else
              GiSetMchChitGdsSu = 1
        End If
        If ChtPsnTrsChk.Checked = True Then
              GiSetMchChitPsnTrs = 0
        Else
              GiSetMchChitPsnTrs = 1
        End If

        ' Each setting is saved under GsUserID with its own key name, and every call passes 1 as
        ' the last argument.
        Call GiUpdateEnvironment(GsUserID, "MchChitMsuView", GiSetMchChitMsuView, 1)          '사용자환경정보(진열사진표시여부)UPDATE
        Call GiUpdateEnvironment(GsUserID, "MchChitGdsText", GiSetMchChitGdsText, 1)          '사용자환경정보(제품내역표시방법)UPDATE
        Call GiUpdateEnvironment(GsUserID, "MchChitChtPrint", GiSetMchChitChtPrint, 1)        '사용자환경정보(이동납품서 용지범위)UPDATE
        Call GiUpdateEnvironment(GsUserID, "MchChitGdsSu", GiSetMchChitGdsSu, 1)              '사용자환경정보(수량디스플레이여부)UPDATE
        Call GiUpdateEnvironment(GsUserID, "MchChitPsnTrs", GiSetMchChitPsnTrs, 1)            '사용자환경정보(대상자리스트관리)UPDATE
    End Sub

End Class
