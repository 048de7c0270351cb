' Handles edits and preset-button picks for the Gum, Buga, Danga and Su values on the chit form,
' and loads and saves the form's settings. Every edit follows one pattern: copy the current value
' into its fcBak field, parse the new value, then call the matching ftDisplay routine with 1. That
' routine rewrites the text box in formatted form and runs the dependent ftCompute routines only
' when the new value differs from its backup. The ChtGdsBugaTxt handlers share the fiSw flag,
' which decides whether the first key typed replaces the old text. ftReadSettingRtn fills the
' option controls from global settings, and ftWriteSettingRtn writes four of them back per user.
Partial Public Class MipChitFrm
    Inherits System.Windows.Forms.Form


    Private Sub ftDisplayGdsGum(Optional ByVal iSel As Integer = 0)

        ' The text is always rewritten from the numeric value, so the box shows the
        ' GsCurToString140 form even when nothing is recomputed.
        ChtGdsGumTxt.Text = GsCurToString140(fcMcgEdtGum, 1)

        ' An iSel of 0 only refreshes the text. An iSel of 1 also recomputes, but only if the
        ' value moved away from its backup, so re-entering the same amount costs no recalculation.
        If iSel = 1 Then
            If fcMcgEdtGum <> fcBakMcgEdtGum Then
                ' Gum also recomputes GDanga and Buga first. The last three calls (THab, Danga,
                ' Iik) are the same sequence that ftDisplayGdsBuga runs.
                Call ftComputeGDangaRtn()
                Call ftComputeBugaRtn()
                Call ftComputeTHabRtn()
                Call ftComputeDangaRtn(0)
                Call ftComputeIikRtn(0)

            End If
        End If


    End Sub
    Private Sub ChtGdsBugaCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtGdsBugaCmd.Click

        ' The current text seeds the on-screen keypad, so the user edits the existing value rather
        ' than starting from blank.
        GsKeyBoardStr = Trim$(ChtGdsBugaTxt.Text)

        ' GiRunKeyBoard keeps the keypad from being opened a second time while it is marked as
        ' running. In that case GiKeyBoardFlg is forced to 0, so the branch below discards the
        ' input.
        If GiRunKeyBoard = 0 Then
            GiRunKeyBoard = 1
            KeyBoardNumFrm.ShowDialog()
        Else
            GiKeyBoardFlg = 0
        End If


        ' A GiKeyBoardFlg of 1 means the keypad result should be applied. Any other value leaves
        ' fcMcgBuga untouched and puts focus back in the box.
        If GiKeyBoardFlg = 1 Then

            ' The keypad string is trimmed through GsGetStringTrim with 30 before parsing.
            ChtGdsBugaTxt.Text = GsGetStringTrim(GsKeyBoardStr, 30)

            ' The backup must be taken before fcMcgBuga is overwritten. Otherwise the change test
            ' in ftDisplayGdsBuga would compare the new value with itself and skip the recompute.
            fcBakMcgBuga = fcMcgBuga
            fcMcgBuga = GcStrToIntCurrency(ChtGdsBugaTxt.Text)

            Call ftDisplayGdsBuga(1)

            ChtGdsEnterCmd.Focus()
        Else

            ChtGdsBugaTxt.Focus()
        End If

    End Sub

    Private Sub ChtGdsBugaTxt_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtGdsBugaTxt.GotFocus

        ' Resetting fiSw arms replace-on-first-key for this focus session. KeyDown then clears the
        ' box if the first key is numeric.
        fiSw = 0
        ChtGdsBugaTxt.BackColor = Color.Yellow

    End Sub

    Private Sub ChtGdsBugaTxt_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChtGdsBugaTxt.KeyDown


        ' The first key after focus decides the edit mode. If it is a digit key or
        ' one of . + -, the old text is cleared so typing replaces it. KeyDown runs before the
        ' character is inserted. Whatever the key, fiSw becomes 1, so later keys edit normally.
        If fiSw = 0 Then
            If (e.KeyCode >= Keys.D0 And e.KeyCode <= Keys.D9) Or (e.KeyCode >= Keys.NumPad0 And e.KeyCode <= Keys.NumPad9) Or (e.KeyCode = Keys.OemPeriod) Or (e.KeyCode = Keys.Decimal) Or (e.KeyCode = Keys.Oemplus) Or (e.KeyCode = Keys.Add) Or (e.KeyCode = Keys.OemMinus) Or (e.KeyCode = Keys.Subtract) Then
                ChtGdsBugaTxt.Text = ""
            End If
            fiSw = 1
        End If


        ' 27 is Escape, which jumps to the exit button. 38 is Up, which moves back to the Gum box.
        ' 13 (Enter) and 40 (Down) both move on to the enter button.
        If e.KeyCode = 27 Then ChtGdsExitCmd.Focus()
        If e.KeyCode = 38 Then
            ChtGdsGumTxt.Focus()

        End If

        If e.KeyCode = 13 Then
            ChtGdsEnterCmd.Focus()

        End If
        If e.KeyCode = 40 Then
            ChtGdsEnterCmd.Focus()

        End If

    End Sub

    ''' <summary>
    ''' Leaving the box commits whatever was typed, on the same backup-then-parse path as the
    ''' keypad. The box is parsed with GcStrToIntCurrency, unlike the preset buttons, which use
    ''' GcStrToCurrency.
    ''' </summary>
    Private Sub ChtGdsBugaTxt_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtGdsBugaTxt.LostFocus

        ChtGdsBugaTxt.BackColor = Color.White
        fcBakMcgBuga = fcMcgBuga
        fcMcgBuga = GcStrToIntCurrency(ChtGdsBugaTxt.Text)
        ' If the reformatted text parses back to the same amount, a later focus loss finds no
        ' change and recomputes nothing.
        Call ftDisplayGdsBuga(1)


    End Sub


    ''' <summary>
    ''' Works like ftDisplayGdsGum but recomputes only THab, Danga and Iik.
    ''' </summary>
    Private Sub ftDisplayGdsBuga(Optional ByVal iSel As Integer = 0)

        ChtGdsBugaTxt.Text = GsCurToString140(fcMcgBuga, 1)

        If iSel = 1 Then
            If fcMcgBuga <> fcBakMcgBuga Then
                Call ftComputeTHabRtn()
                Call ftComputeDangaRtn(0)
                Call ftComputeIikRtn(0)

            End If
        End If

    End Sub

    ''' <summary>
    ''' Each Danga preset button uses its own caption as the new value. This is the same backup,
    ''' parse and display sequence that the other Danga, Mech, TsPrs, LstDan and Some buttons
    ''' repeat.
    ''' </summary>
    Private Sub ChtGdsDanga1Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtGdsDanga1Cmd.Click

        fcBakMcgDanga = fcMcgDanga
        fcMcgDanga = GcStrToCurrency(ChtGdsDanga1Cmd.Text)
        Call ftDisplayGdsDanga(1)
    End Sub
    Private Sub ChtGdsDanga2Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtGdsDanga2Cmd.Click

        fcBakMcgDanga = fcMcgDanga
        fcMcgDanga = GcStrToCurrency(ChtGdsDanga2Cmd.Text)
        Call ftDisplayGdsDanga(1)
    End Sub

    Private Sub ChtGdsDanga3Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtGdsDanga3Cmd.Click

        fcBakMcgDanga = fcMcgDanga
        fcMcgDanga = GcStrToCurrency(ChtGdsDanga3Cmd.Text)
        Call ftDisplayGdsDanga(1)
    End Sub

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

    Private Sub ChtGdsTsPrs1Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtGdsTsPrs1Cmd.Click

        fcBakMcgDanga = fcMcgDanga
        fcMcgDanga = GcStrToCurrency(ChtGdsTsPrs1Cmd.Text)
        Call ftDisplayGdsDanga(1)
    End Sub

    Private Sub ChtGdsTsPrs2Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtGdsTsPrs2Cmd.Click

        fcBakMcgDanga = fcMcgDanga
        fcMcgDanga = GcStrToCurrency(ChtGdsTsPrs2Cmd.Text)
        Call ftDisplayGdsDanga(1)
    End Sub

    Private Sub ChtGdsLstDan1Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtGdsLstDan1Cmd.Click

        fcBakMcgDanga = fcMcgDanga
        fcMcgDanga = GcStrToCurrency(ChtGdsLstDan1Cmd.Text)
        Call ftDisplayGdsDanga(1)
    End Sub


    Private Sub ChtGdsSome1Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtGdsSome1Cmd.Click

        fcBakMcgDanga = fcMcgDanga
        fcMcgDanga = GcStrToCurrency(ChtGdsSome1Cmd.Text)
        Call ftDisplayGdsDanga(1)
    End Sub


    ''' <summary>
    ''' A Tps Su button sets two values: Su from its own caption, then Danga from the caption of the
    ''' paired ChtTpsDanga button with the same number. Each display call makes its own change
    ''' check, so either value can trigger recomputation on its own.
    ''' </summary>
    Private Sub ChtTpsSu1Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtTpsSu1Cmd.Click

        fcBakMcgSu = fcMcgSu
        fcMcgSu = GcStrToCurrency(ChtTpsSu1Cmd.Text)
        Call ftDisplayGdsSu(1)


        ' Danga is taken from ChtTpsDanga1Cmd, not from this button, so changing that caption
        ' changes what this button applies.
        fcBakMcgDanga = fcMcgDanga
        fcMcgDanga = GcStrToCurrency(ChtTpsDanga1Cmd.Text)
        Call ftDisplayGdsDanga(1)


    End Sub

    Private Sub ChtTpsDanga1Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtTpsDanga1Cmd.Click

        fcBakMcgDanga = fcMcgDanga
        fcMcgDanga = GcStrToCurrency(ChtTpsDanga1Cmd.Text)
        Call ftDisplayGdsDanga(1)
    End Sub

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

    Private Sub ChtGdsSuChk_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtGdsSuChk.CheckStateChanged

        ' A checked box hides the ChtGdsSuDanCmd button. An unchecked box shows it again.
        If ChtGdsSuChk.Checked = True Then
            ChtGdsSuDanCmd.Visible = False
        Else
            ChtGdsSuDanCmd.Visible = True
        End If

    End Sub

    Private Sub ftReadSettingRtn()

        ' Each stored setting maps 0 to the "0" option and any other number to the "1" option. For
        ' example, a stored 2 selects ChtMsu1Opt.
        If GiSetMipChitMsuView = 0 Then
            ChtMsu0Opt.Checked = True
        Else
            ChtMsu1Opt.Checked = True
        End If

        If GiSetMipChitGdsText = 0 Then
            ChtGds0Opt.Checked = True
        Else
            ChtGds1Opt.Checked = True
        End If

        If GiSetMipChitChtPrint = 0 Then
            ChtPrt0Opt.Checked = True
        Else
            ChtPrt1Opt.Checked = True
        End If

        ' This mapping is inverted: a stored 0 checks ChtGdsSuChk. ftWriteSettingRtn uses the same
        ' inversion, so a value survives a read and write unchanged.
        If GiSetMipChitGdsSu = 0 Then
            ChtGdsSuChk.Checked = True
        Else
            ChtGdsSuChk.Checked = False
        End If
        '// 사용자
        If GcPSnoToPSkey(GoSetMipChitPsn) <> 0 Then
            ChtSetPsnNoTxt.Text = GoSetMipChitPsn
            ChtSetPsnNameTxt.Text = GsCdeName
            foSetPsnNo = GoSetMipChitPsn
        Else
            ChtSetPsnNoTxt.Text = ""
            ChtSetPsnNameTxt.Text = ""
            foSetPsnNo = 0

        End If
        '// 은행
        If GcESnoToESkey(GoSetMipChitBank, 107) <> 0 Then
            ChtSetBnkNoTxt.Text = GoSetMipChitBank
            ChtSetBnkNameTxt.Text = GsCdeName
            foSetBnkNo = GoSetMipChitBank
        Else
            ChtSetBnkNoTxt.Text = ""
            ChtSetBnkNameTxt.Text = ""
            foSetBnkNo = 0
        End If

        fiDcIik = GiSetGdsDcDanIik
        fiYsIik = GiSetGdsYsIrtIik
        fiYsIik2 = GiSetPosCmakeIik2


        ' Each flag is clamped to 0 or 1. Any other stored value, such as 2 or -1, becomes 0.
        If fiDcIik <> 0 And fiDcIik <> 1 Then fiDcIik = 0
        If fiYsIik <> 0 And fiYsIik <> 1 Then fiYsIik = 0
        If fiYsIik2 <> 0 And fiYsIik2 <> 1 Then fiYsIik2 = 0

    End Sub


    ''' <summary>
    ''' Rebuilds the four option settings from the controls, using the same mappings as
    ''' ftReadSettingRtn in reverse. It then saves them under the current user ID. The person, bank
    ''' and Iik flags loaded by ftReadSettingRtn are not written here.
    ''' </summary>
    Private Sub ftWriteSettingRtn()
        Dim iRc As Integer

        If ChtMsu0Opt.Checked = True Then
            GiSetMipChitMsuView = 0
        Else
            GiSetMipChitMsuView = 1
        End If
        If ChtGds0Opt.Checked = True Then
            GiSetMipChitGdsText = 0
        Else
            GiSetMipChitGdsText = 1
        End If
        If ChtPrt0Opt.Checked = True Then
            GiSetMipChitChtPrint = 0
        Else
            GiSetMipChitChtPrint = 1
        End If

        If ChtGdsSuChk.Checked = True Then
            GiSetMipChitGdsSu = 0
        Else
            GiSetMipChitGdsSu = 1
        End If

        ' Each GiUpdateEnvironment call receives the key name, the new value and 1. Its return
        ' value replaces iRc each time.
        iRc = GiUpdateEnvironment(GsUserID, "MipChitMsuView", GiSetMipChitMsuView, 1)
        iRc = GiUpdateEnvironment(GsUserID, "MipChitGdsText", GiSetMipChitGdsText, 1)
        iRc = GiUpdateEnvironment(GsUserID, "MipChitChtPrint", GiSetMipChitChtPrint, 1)
        iRc = GiUpdateEnvironment(GsUserID, "MipChitGdsSu", GiSetMipChitGdsSu, 1)

    End Sub

End Class
