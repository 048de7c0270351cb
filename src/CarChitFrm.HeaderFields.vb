' Handles the header fields of a chit form: the Psn and Bnk code boxes, the Bigo note, the goods
' summary box and the button states. A typed number is resolved by ftDisplayPsnName or
' ftDisplayBnkName into a key on Eip plus a name field, and typed search text is sent to a modal
' help form instead. Help and keyboard forms return their results through shared globals, guarded
' by run flags. ftExtChitClear, ftReadCarChit and ftComputeChitRtn reset, load and stamp the
' shared Eip header and Eig rows. ftDisplayCarChit and ftDisplayGdsText then copy that state back
' onto the controls.
Imports System.Data.SqlServerCe
Partial Public Class CarChitFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Opens the Psn help dialog with sStr as its search text and uses the chosen number if
    ''' GiPsnHelpFlg comes back as 1. If GiRunPsnHelp is already nonzero, the dialog is not opened
    ''' again and the flag is forced to 0, so the call acts as a cancel and focus returns to the
    ''' number box.
    ''' </summary>
    Private Sub ftPsnHelpRtn(ByVal sStr As String)

        GsPsnHelpStr = sStr

        If GiRunPsnHelp = 0 Then

            GiRunPsnHelp = 1
            PsnHelpFrm.ShowDialog()
        Else
            GiPsnHelpFlg = 0
        End If

        If GiPsnHelpFlg = 1 Then
            ChtPsnNoTxt.Text = GcPsnHelpNos
            Call ftDisplayPsnName()
            ChtBnkNoTxt.Focus()

        Else
            ChtPsnNoTxt.Focus()
        End If

    End Sub

    Private Sub PsnViewCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PsnViewCmd.Click

        Call ftDisplayPsnView()
    End Sub
    ''' <summary>
    ''' Opens the Psn view through mdiMain only when a number is resolved; foPsnNo is 0 when the box
    ''' is empty or unknown, and then nothing happens.
    ''' </summary>
    Private Sub ftDisplayPsnView()
        If foPsnNo = 0 Then
        Else
            GcPsnCodeNos = foPsnNo
            mdiMain.GtRunPsnCode(0)

        End If

    End Sub

    Private Sub ChtPsnNoTxt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtPsnNoTxt.GotFocus

        ' Resetting fiSw makes the next key press in this box count as the first one, which
        ' KeyDown uses to decide whether to replace the old value.
        fiSw = 0
        ChtPsnNoTxt.BackColor = System.Drawing.Color.Yellow
    End Sub
    Private Sub ChtPsnNoTxt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChtPsnNoTxt.KeyDown

        ' On the first key after focus, a digit, period, plus or minus key wipes the box, so
        ' typing replaces the shown number instead of appending to it. Any first key, including
        ' arrows, sets fiSw to 1, so later keys append.
        If fiSw = 0 Then
            If (e.KeyCode >= Windows.Forms.Keys.D0 And e.KeyCode <= Windows.Forms.Keys.D9) Or (e.KeyCode >= Windows.Forms.Keys.NumPad0 And e.KeyCode <= Windows.Forms.Keys.NumPad9) _
                Or e.KeyCode = Windows.Forms.Keys.OemPeriod Or e.KeyCode = Windows.Forms.Keys.Decimal Or (e.KeyCode = Windows.Forms.Keys.Oemplus And e.Shift) _
                Or e.KeyCode = Windows.Forms.Keys.Add Or e.KeyCode = Windows.Forms.Keys.OemMinus Or e.KeyCode = Windows.Forms.Keys.Subtract Then
                ChtPsnNoTxt.Text = ""
            End If
            fiSw = 1
        End If

        If e.KeyCode = Windows.Forms.Keys.Escape Then

            ChtCancelCmd.Focus()

            Exit Sub
        End If
        ' Up leaves focus on this box because it is the first field in the up/down order.
        If e.KeyCode = Windows.Forms.Keys.Up Then

            ChtPsnNoTxt.Focus()
            Exit Sub
        End If
        If e.KeyCode = Windows.Forms.Keys.Enter Then

            ChtBnkNoTxt.Focus()

            Exit Sub
        End If
        If e.KeyCode = Windows.Forms.Keys.Down Then

            ChtBnkNoTxt.Focus()

            Exit Sub
        End If
        If e.KeyCode = Windows.Forms.Keys.F1 Then

            ' F1 first normalises the text through GcStrToCurrency and GsCstr, then opens help
            ' with an empty search string.
            ChtPsnNoTxt.Text = GsCstr(GcStrToCurrency(ChtPsnNoTxt.Text), 1)
            Call ftPsnHelpRtn("")
            Exit Sub
        End If

    End Sub

    Private Sub ChtPsnNoTxt_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtPsnNoTxt.LostFocus
        ChtPsnNoTxt.BackColor = System.Drawing.Color.White
        Call ftChtPsnNoTxtLostFocus(0)

    End Sub
    ''' <summary>
    ''' iSel 0 only re-resolves the number. iSel 1 treats the text as a search: if
    ''' GsTextToSeekString returns anything, the box is cleared and help opens with that text. If it
    ''' returns an empty string, the number is resolved and focus moves on to the Bnk box.
    ''' </summary>
    Private Sub ftChtPsnNoTxtLostFocus(Optional ByVal iSel As Integer = 0)
        If iSel = 0 Then
            Call ftDisplayPsnName()
        Else
            Dim sSaup = GsTextToSeekString(ChtPsnNoTxt.Text)

            If sSaup = "" Then


            Else
                ChtPsnNoTxt.Text = ""
                Call ftPsnHelpRtn(sSaup)
                Exit Sub
            End If
            Call ftDisplayPsnName()
            ChtBnkNoTxt.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Parses the box to a number and asks GcPSnoToPSkey for its key; GsCdeName is read immediately
    ''' after, as the lookup's name result. An unknown or empty number gives key 0, so the number
    ''' and name are zeroed. The box is rewritten in formatted form either way, so free text that
    ''' does not parse ends up showing the formatted zero.
    ''' </summary>
    Private Sub ftDisplayPsnName()
        foPsnNo = GoStrToInteger6(ChtPsnNoTxt.Text)
        ' The key is written straight to Eip, which is where ftComputeChitRtn leaves it for the
        ' saved header, since that routine does not set the Psn key itself.
        Eip.GcEctPsnKey = GcPSnoToPSkey(foPsnNo)

        If Eip.GcEctPsnKey <> 0 Then
            fsPsnName = GsCdeName
        Else
            foPsnNo = 0
            fsPsnName = ""
        End If
        ChtPsnNoTxt.Text = GsCstr(foPsnNo, 1)
        ChtPsnNameTxt.Text = fsPsnName
    End Sub
    Private Sub ChtBnkNoCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtBnkNoCmd.Click

        ' Runs the on-screen keyboard over the trimmed box text, with the same re-entry guard as
        ' the help dialogs; a nonzero GiRunKeyBoard counts as a cancel.
        GsKeyBoardStr = Trim(ChtBnkNoTxt.Text)

        If GiRunKeyBoard = 0 Then

            GiRunKeyBoard = 1
            KeyBoardFrm.ShowDialog()
        Else
            GiKeyBoardFlg = 0
        End If


        If GiKeyBoardFlg = 1 Then
            ' The returned text is cut to 30 by GsGetStringTrim and then handled as a search (iSel
            ' 1), so entered letters open the Bnk help and digits that seek to nothing resolve as
            ' a number.
            ChtBnkNoTxt.Text = GsGetStringTrim(GsKeyBoardStr, 30)
            Call ftChtBnkNoTxtLostFocus(1)

        Else
            ChtBnkNoTxt.Focus()
        End If


    End Sub

    Private Sub ChtBnkHelpCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtBnkHelpCmd.Click
        Call ftBnkHelpRtn("")

    End Sub

    ''' <summary>
    ''' Same flow as ftPsnHelpRtn, but it uses the shared ExtHelp form; GiExtHelpSel is set to 107
    ''' first so the form is driven by that value, the same one ftDisplayBnkName passes to its
    ''' lookup.
    ''' </summary>
    Private Sub ftBnkHelpRtn(ByVal sStr As String)

        GiExtHelpSel = 107
        GsExtHelpStr = sStr

        If GiRunExtHelp = 0 Then

            GiRunExtHelp = 1
            ExtHelpFrm.ShowDialog()
        Else
            GiExtHelpFlg = 0
        End If

        If GiExtHelpFlg = 1 Then
            ChtBnkNoTxt.Text = GcExtHelpNos
            Call ftDisplayBnkName()
            ChtBigoTxt.Focus()

        Else
            ChtBnkNoTxt.Focus()
        End If

    End Sub

    Private Sub ChtBnkNoTxt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtBnkNoTxt.GotFocus

        fiSw = 0
        ChtBnkNoTxt.BackColor = System.Drawing.Color.Yellow
    End Sub

    ''' <summary>
    ''' Same first-key replace logic as the Psn box, driven by the same shared fiSw, which each
    ''' box's GotFocus resets.
    ''' </summary>
    Private Sub ChtBnkNoTxt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChtBnkNoTxt.KeyDown
        If fiSw = 0 Then
            If (e.KeyCode >= Windows.Forms.Keys.D0 And e.KeyCode <= Windows.Forms.Keys.D9) Or (e.KeyCode >= Windows.Forms.Keys.NumPad0 And e.KeyCode <= Windows.Forms.Keys.NumPad9) _
                Or e.KeyCode = Windows.Forms.Keys.OemPeriod Or e.KeyCode = Windows.Forms.Keys.Decimal Or (e.KeyCode = Windows.Forms.Keys.Oemplus And e.Shift) _
                Or e.KeyCode = Windows.Forms.Keys.Add Or e.KeyCode = Windows.Forms.Keys.OemMinus Or e.KeyCode = Windows.Forms.Keys.Subtract Then
                ChtBnkNoTxt.Text = ""
            End If
            fiSw = 1
        End If
        If e.KeyCode = Windows.Forms.Keys.Escape Then

            ChtCancelCmd.Focus()

            Exit Sub
        End If
        If e.KeyCode = Windows.Forms.Keys.Up Then

            ChtPsnNoTxt.Focus()
            Exit Sub
        End If
        If e.KeyCode = Windows.Forms.Keys.Enter Then

            ChtBigoTxt.Focus()

            Exit Sub
        End If
        If e.KeyCode = Windows.Forms.Keys.Down Then

            ChtBigoTxt.Focus()

            Exit Sub
        End If
        If e.KeyCode = Windows.Forms.Keys.F1 Then

            ChtBnkNoTxt.Text = GsCstr(GcStrToCurrency(ChtBnkNoTxt.Text), 1)
            Call ftBnkHelpRtn("")
            Exit Sub
        End If

    End Sub

    Private Sub ChtBnkNoTxt_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtBnkNoTxt.LostFocus
        ChtBnkNoTxt.BackColor = System.Drawing.Color.White
        Call ftChtBnkNoTxtLostFocus(0)

    End Sub
    ''' <summary>
    ''' Mirrors ftChtPsnNoTxtLostFocus. A nonempty search string opens Bnk help. Otherwise the
    ''' number is resolved and focus moves to the Bigo box.
    ''' </summary>
    Private Sub ftChtBnkNoTxtLostFocus(Optional ByVal iSel As Integer = 0)
        If iSel = 0 Then
            Call ftDisplayBnkName()
        Else
            Dim sSaup = GsTextToSeekString(ChtBnkNoTxt.Text)

            If sSaup = "" Then


            Else
                ChtBnkNoTxt.Text = ""
                Call ftBnkHelpRtn(sSaup)
                Exit Sub
            End If
            Call ftDisplayBnkName()
            ChtBigoTxt.Focus()
        End If

    End Sub
    ''' <summary>
    ''' Resolves the Bnk number through GcESnoToESkey with 107 and reads GsCdeName right after. A
    ''' key of 0 zeroes both the number and the name before the box is rewritten.
    ''' </summary>
    Private Sub ftDisplayBnkName()
        foBnkNo = GoStrToInteger6(ChtBnkNoTxt.Text)
        Eip.GcEctBankKey = GcESnoToESkey(foBnkNo, 107)

        If Eip.GcEctBankKey <> 0 Then
            fsBnkName = GsCdeName
        Else
            foBnkNo = 0
            fsBnkName = ""
        End If
        ChtBnkNoTxt.Text = GsCstr(foBnkNo, 1)
        ChtBnkNameTxt.Text = fsBnkName
    End Sub
    Private Sub ChtBigoCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtBigoCmd.Click
        ' Keyboard entry for the Bigo note. On success the text is stored into Eip by
        ' ftChtBigoTxtLostFocus and focus jumps to the write button.
        GsKeyBoardStr = Trim(ChtBigoTxt.Text)

        If GiRunKeyBoard = 0 Then

            GiRunKeyBoard = 1
            KeyBoardFrm.ShowDialog()
        Else
            GiKeyBoardFlg = 0
        End If


        If GiKeyBoardFlg = 1 Then
            ChtBigoTxt.Text = GsGetStringTrim(GsKeyBoardStr, 30)
            Call ftChtBigoTxtLostFocus(0)
            ChtWriteCmd.Focus()

        Else
            ChtBigoTxt.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Unlike the code boxes, this GotFocus does not reset fiSw, and the Bigo KeyDown never clears
    ''' the text, so typing always edits the existing note.
    ''' </summary>
    Private Sub ChtBigoTxt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtBigoTxt.GotFocus

        ChtBigoTxt.BackColor = System.Drawing.Color.Yellow
    End Sub

    Private Sub ChtBigoTxt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChtBigoTxt.KeyDown

        If e.KeyCode = Windows.Forms.Keys.Escape Then

            ChtCancelCmd.Focus()

            Exit Sub
        End If
        If e.KeyCode = Windows.Forms.Keys.Up Then

            ChtBnkNoTxt.Focus()
            Exit Sub
        End If
        If e.KeyCode = Windows.Forms.Keys.Enter Then

            ChtWriteCmd.Focus()

            Exit Sub
        End If
        If e.KeyCode = Windows.Forms.Keys.Down Then

            ChtWriteCmd.Focus()

            Exit Sub
        End If

    End Sub

    Private Sub ChtBigoTxt_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtBigoTxt.LostFocus
        ChtBigoTxt.BackColor = System.Drawing.Color.White
        Call ftChtBigoTxtLostFocus(0)

    End Sub
    ''' <summary>
    ''' Stores at most 30 characters of the note on Eip; this is the only place shown that sets
    ''' GsEctBigo1 from the screen.
    ''' </summary>
    Private Sub ftChtBigoTxtLostFocus(Optional ByVal iSel As Integer = 0)
        Eip.GsEctBigo1 = GsGetStringTrim(ChtBigoTxt.Text, 30)
    End Sub

    Private Sub ChtGdsTextTxt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtGdsTextTxt.GotFocus

        ' While focused, the box grows upward: Top 70 with Height 176 and Top 92 with Height 154
        ' both end at 246, so the bottom edge stays fixed.
        ChtGdsTextTxt.Top = 70
        ChtGdsTextTxt.Height = 176
        fsTextBak = ChtGdsTextTxt.Text
    End Sub

    Private Sub ChtGdsTextTxt_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtGdsTextTxt.LostFocus

        ChtGdsTextTxt.Top = 92
        ChtGdsTextTxt.Height = 154
        ChtGdsTextTxt.Text = fsTextBak

    End Sub

    ''' <summary>
    ''' Sets control states from fiChitInput. In mode 0 the entry fields are disabled and cleared,
    ''' and only the chit number button and date picker are live. Mode 1 enables entry and write but
    ''' not delete or print. Mode 2 also enables delete and print. Any other value changes nothing.
    ''' </summary>
    Private Sub ftChtButtonSets()

        If fiChitInput = 0 Then

            ChtInputCmd.Enabled = True
            ChtCancelCmd.Enabled = False
            ChtDeltCmd.Enabled = False
            ChtSetsCmd.Enabled = True
            DateTimePicker1.Enabled = True
            ChtWriteCmd.Enabled = False
            ChtPrintCmd.Enabled = False
            ChtExitCmd.Enabled = True

            ChtNoCmd.Enabled = True
            ChtNoTxt.Enabled = False
            ftChtButtonChange(1)
            ChtNoTxt.Text = ""
            ChtPsnNoTxt.Text = ""
            ChtPsnNameTxt.Text = ""
            ChtBnkNoTxt.Text = ""
            ChtBnkNameTxt.Text = ""

            ChtGdsTextTxt.Text = ""

            ChtBigoTxt.Text = ""

        End If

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
    ''' iSel 0 enables and any other value disables the same set of entry controls; ftChtButtonSets
    ''' passes 1 only for mode 0.
    ''' </summary>
    Private Sub ftChtButtonChange(ByVal iSel As Integer)
        If iSel = 0 Then

            ChtPsnNoCmd.Enabled = True
            ChtPsnHelpCmd.Enabled = True
            PsnViewCmd.Enabled = True
            ChtPsnNoTxt.Enabled = True
            ChtBnkNoCmd.Enabled = True
            ChtBnkHelpCmd.Enabled = True
            ChtBnkNoTxt.Enabled = True

            ChtGdsEditCmd.Enabled = True
            ChtGdsTextTxt.Enabled = True


            ChtBigoCmd.Enabled = True
            ChtBigoTxt.Enabled = True

            ChtJumunChk.Enabled = True


        Else
            ChtPsnNoCmd.Enabled = False
            ChtPsnHelpCmd.Enabled = False
            PsnViewCmd.Enabled = False
            ChtPsnNoTxt.Enabled = False
            ChtBnkNoCmd.Enabled = False
            ChtBnkHelpCmd.Enabled = False
            ChtBnkNoTxt.Enabled = False
            ChtGdsEditCmd.Enabled = False
            ChtGdsTextTxt.Enabled = False

            ChtBigoCmd.Enabled = False
            ChtBigoTxt.Enabled = False
            ChtJumunChk.Enabled = False

        End If

    End Sub

    ''' <summary>
    ''' Shows the preset Bnk and Psn numbers and resolves each one. This also writes their keys onto
    ''' Eip and may reset an unknown preset to 0.
    ''' </summary>
    Private Sub ftChtSetPsnBank()

        ChtBnkNoTxt.Text = GsCstr(foSetBnkNo, 1)
        Call ftDisplayBnkName()
        ChtPsnNoTxt.Text = GsCstr(foSetPsnNo, 1)
        Call ftDisplayPsnName()

    End Sub
    Private Sub ftDisplayCarChit()


        ' An Sss1 other than 1 shows the lock label and disables write and delete. If
        ' ftChtButtonSets runs after this, those buttons are enabled again for modes 1 and 2.
        ' ftExtChitClear and ftComputeChitRtn both set Sss1 to 1.
        If Eip.GiEctSss1 = 1 Then
            ChtNoLockLbl.Visible = False
        Else
            ChtNoLockLbl.Visible = True
            ChtWriteCmd.Enabled = False
            ChtDeltCmd.Enabled = False
        End If

        ' Uses the number and name fields filled by ftReadCarChit rather than re-resolving the
        ' boxes.
        ChtPsnNoTxt.Text = GsCstr(foPsnNo, 1)
        ChtPsnNameTxt.Text = fsPsnName
        ChtBnkNoTxt.Text = GsCstr(foBnkNo, 1)
        ChtBnkNameTxt.Text = fsBnkName

        ChtBigoTxt.Text = Eip.GsEctBigo1

        If Eip.GiEctSangha = 0 Then
            ChtJumunChk.Checked = False
        Else
            ChtJumunChk.Checked = True
        End If

        Call ftDisplayGdsText()
    End Sub

    ''' <summary>
    ''' Builds the read-only goods summary from the 150 Eig rows, skipping rows whose goods key is
    ''' 0. Each kept row gives a line with name (20) and Kyg (10), then the box count in brackets.
    ''' When ChtGds0Opt is checked, a barcode line follows. Last comes a line with the quantity and
    ''' its box split.
    ''' </summary>
    Private Sub ftDisplayGdsText()
        Dim iI As Integer
        Dim sGds As String
        Dim sStr As String = ""

        For iI = 1 To 150
            If Eig(iI).GcEcgGdsKey <> 0 Then

                sStr = sStr & GsGetDbLeftHan(GcdName(iI), 20) & "  "
                sStr = sStr & GsGetDbLeftHan(GcdKyg(iI), 10) & " "


                ' Stripping ".00" turns a whole count such as "12.00" into "[12]". Other decimals
                ' stay as formatted.
                sStr = sStr & "[" & Replace(GsCurToString122(GcdBoxSu(iI), 1), ".00", "") & "]"
                sStr = sStr & Chr(13) & Chr(10)
                If ChtGds0Opt.Checked = True Then
                    sGds = GcdBarcode(iI)
                    sStr = sStr & GsGetDbLeftHanSpace(sGds, 13) & " "
                    ' The tag defaults to four spaces and is replaced only when GcdTax is 1, with
                    ' one of two fixed labels chosen by whether GcdZtax is 0.
                    sGds = "    "
                    If GcdTax(iI) = 1 Then
                        If GcdZtax(iI) = 0 Then
                            sGds = "면세"
                        Else
                            sGds = "영세"
                        End If
                    End If
                    sStr = sStr & sGds

                    sStr = sStr & Chr(13) & Chr(10)
                End If
                ' Right-aligns the quantity in 9 columns. For example, "24.00" becomes "24", and
                ' GsRight(Space(9) & "24", 9) gives seven spaces then 24.
                sStr = sStr & GsRight(Space(9) & Replace(GsCurToString122(Eig(iI).GcEcgSu, 0), ".00", ""), 9) & " "
                sStr = sStr & GsSuToBoxEa10(Eig(iI).GcEcgSu, GcdBoxSu(iI))

                sStr = sStr & Chr(13) & Chr(10)
            End If
        Next
        ChtGdsTextTxt.Text = sStr
    End Sub
    ''' <summary>
    ''' Reads the chit chosen by the current date fields and ChtNoTxt through GtReadCarChit, then
    ''' copies the EctRead header into Eip and each EcgRead row and GcdRead* item into the working
    ''' arrays. Val turns a non-numeric chit number into 0.
    ''' </summary>
    Private Sub ftReadCarChit()
        Call GtReadCarChit(fiYear, fiMon, fiDay, CLng(Val(ChtNoTxt.Text)), 0)

        Eip.GiEctYear = EctRead.GiEctYear
        Eip.GiEctMon = EctRead.GiEctMon
        Eip.GiEctDay = EctRead.GiEctDay
        Eip.GsEctDate = EctRead.GsEctDate
        Eip.GiEctIO = EctRead.GiEctIO
        Eip.GoEctChtNo = EctRead.GoEctChtNo
        Eip.GiEctSangha = EctRead.GiEctSangha
        Eip.GcEctPsnKey = EctRead.GcEctPsnKey
        Eip.GcEctTrsKey = EctRead.GcEctTrsKey
        Eip.GcEctBankKey = EctRead.GcEctBankKey
        Eip.GcEctBank2Key = EctRead.GcEctBank2Key

        Eip.GsEctBigo1 = EctRead.GsEctBigo1
        Eip.GsEctBigo2 = EctRead.GsEctBigo2
        Eip.GsEctWrtDate = EctRead.GsEctWrtDate
        Eip.GsEctWrtTime = EctRead.GsEctWrtTime
        Eip.GiEctSss1 = EctRead.GiEctSss1
        Eip.GiEctSss2 = EctRead.GiEctSss2
        Eip.GiEctSss3 = EctRead.GiEctSss3
        Eip.GiEctSss4 = EctRead.GiEctSss4
        Eip.GiEctSss5 = EctRead.GiEctSss5
        Eip.GiEctSss6 = EctRead.GiEctSss6
        Eip.GiEctSss7 = EctRead.GiEctSss7
        Eip.GiEctSss8 = EctRead.GiEctSss8
        Eip.GiEctSss9 = EctRead.GiEctSss9
        Eip.GiEctSss10 = EctRead.GiEctSss10

        ' Numbers come from reverse key lookups. Each name is set from GsCdeName only when the
        ' number is nonzero, so for a zero number the name field keeps whatever value it held
        ' before the call.
        foPsnNo = CLng(GcPSkeyToPSno(Eip.GcEctPsnKey))
        If foPsnNo <> 0 Then
            fsPsnName = GsCdeName
        End If
        foTrsNo = 0
        fsTrsName = ""
        fsTrsPsn = ""
        foBnkNo = CLng(GcESkeyToESno(Eip.GcEctBankKey, 107))
        If foBnkNo <> 0 Then
            fsBnkName = GsCdeName
        End If

        foBnkNo2 = CLng(GcESkeyToESno(Eip.GcEctBank2Key, 107))
        If foBnkNo2 <> 0 Then
            fsBnkName2 = GsCdeName
        End If

        foBnkNo2 = 0
        fsBnkName2 = ""

        ' Copies all 150 slots, including empty ones, so rows from a previously shown chit are
        ' overwritten instead of left behind.
        For iI As Integer = 1 To 150

            Eig(iI).GiEcgYear = EcgRead(iI).GiEcgYear
            Eig(iI).GiEcgMon = EcgRead(iI).GiEcgMon
            Eig(iI).GiEcgDay = EcgRead(iI).GiEcgDay
            Eig(iI).GsEcgDate = EcgRead(iI).GsEcgDate
            Eig(iI).GiEcgIO = EcgRead(iI).GiEcgIO
            Eig(iI).GoEcgChtNo = EcgRead(iI).GoEcgChtNo
            Eig(iI).GoEcgSeq = EcgRead(iI).GoEcgSeq
            Eig(iI).GcEcgGdsKey = EcgRead(iI).GcEcgGdsKey

            Eig(iI).GcEcgSu = EcgRead(iI).GcEcgSu
            Eig(iI).GcEcgSu2 = EcgRead(iI).GcEcgSu2
            Eig(iI).GiEcgSss1 = EcgRead(iI).GiEcgSss1
            Eig(iI).GiEcgSss2 = EcgRead(iI).GiEcgSss2
            Eig(iI).GiEcgSss3 = EcgRead(iI).GiEcgSss3
            Eig(iI).GiEcgSss4 = EcgRead(iI).GiEcgSss4
            Eig(iI).GiEcgSss5 = EcgRead(iI).GiEcgSss5

            GcdNo(iI) = GcdReadNo(iI)
            GcdName(iI) = GcdReadName(iI)
            GcdKyg(iI) = GcdReadKyg(iI)
            GcdBarcode(iI) = GcdReadBarcode(iI)
            GcdTax(iI) = GcdReadTax(iI)
            GcdZtax(iI) = GcdReadZtax(iI)
            GcdBoxSu(iI) = GcdReadBoxSu(iI)

        Next

    End Sub

    ''' <summary>
    ''' Returns the header, the name fields and all 150 row and item slots to empty values. Sss1 is
    ''' set to 1, so a cleared chit displays as unlocked.
    ''' </summary>
    Private Sub ftExtChitClear()

        Eip.GiEctYear = 0
        Eip.GiEctMon = 0
        Eip.GiEctDay = 0
        Eip.GsEctDate = ""
        Eip.GiEctIO = 0
        Eip.GoEctChtNo = 0
        Eip.GiEctSangha = 0
        Eip.GcEctPsnKey = 0
        Eip.GcEctTrsKey = 0
        Eip.GcEctBankKey = 0
        Eip.GcEctBank2Key = 0


        Eip.GsEctBigo1 = ""
        Eip.GsEctBigo2 = ""
        Eip.GsEctWrtDate = ""
        Eip.GsEctWrtTime = ""
        Eip.GiEctSss1 = 1
        Eip.GiEctSss2 = 0
        Eip.GiEctSss3 = 0
        Eip.GiEctSss4 = 0
        Eip.GiEctSss5 = 0
        Eip.GiEctSss6 = 0
        Eip.GiEctSss7 = 0
        Eip.GiEctSss8 = 0
        Eip.GiEctSss9 = 0
        Eip.GiEctSss10 = 0


        foPsnNo = 0
        fsPsnName = ""
        foTrsNo = 0
        fsTrsName = ""
        fsTrsPsn = ""
        foBnkNo = 0
        fsBnkName = ""
        foBnkNo2 = 0
        fsBnkName2 = ""


        For iI As Integer = 1 To 150

            Eig(iI).GiEcgYear = 0
            Eig(iI).GiEcgMon = 0
            Eig(iI).GiEcgDay = 0
            Eig(iI).GsEcgDate = ""
            Eig(iI).GiEcgIO = 0
            Eig(iI).GoEcgChtNo = 0
            Eig(iI).GoEcgSeq = 0
            Eig(iI).GcEcgGdsKey = 0
            Eig(iI).GcEcgSu = 0
            Eig(iI).GcEcgSu2 = 0
            Eig(iI).GiEcgSss1 = 0
            Eig(iI).GiEcgSss2 = 0
            Eig(iI).GiEcgSss3 = 0
            Eig(iI).GiEcgSss4 = 0
            Eig(iI).GiEcgSss5 = 0

            GcdNo(iI) = 0
            GcdName(iI) = ""
            GcdKyg(iI) = ""
            GcdBarcode(iI) = ""
            GcdTax(iI) = 0
            GcdZtax(iI) = 0
            GcdBoxSu(iI) = 0

        Next

    End Sub

    ''' <summary>
    ''' Stamps the header and every row with the form's date, IO 1 and the chit number from
    ''' ChtNoTxt, plus the current write date and time. It does not touch the Psn and Bnk keys or
    ''' the Bigo note, which the field handlers have already written to Eip.
    ''' </summary>
    Private Sub ftComputeChitRtn()

        Eip.GiEctYear = fiYear
        Eip.GiEctMon = fiMon
        Eip.GiEctDay = fiDay
        Eip.GsEctDate = GsDate8(fiYear, fiMon, fiDay, 0, 0)

        Eip.GiEctIO = 1
        Eip.GoEctChtNo = CLng(Val(ChtNoTxt.Text))

        If ChtJumunChk.Checked = False Then
            Eip.GiEctSangha = 0
        Else
            Eip.GiEctSangha = 1
        End If

        Eip.GsEctWrtDate = GsNowDate8(0)
        Eip.GsEctWrtTime = GsNowTime6(0)


        Eip.GiEctSss1 = 1


        ' Every one of the 150 slots gets the stamp, including rows with goods key 0, and its Seq
        ' is set to its index, so row 3 gets Seq 3.
        For iI As Integer = 1 To 150

            Eig(iI).GiEcgYear = fiYear
            Eig(iI).GiEcgMon = fiMon
            Eig(iI).GiEcgDay = fiDay
            Eig(iI).GsEcgDate = GsDate8(fiYear, fiMon, fiDay, 0, 0)

            Eig(iI).GiEcgIO = 1
            Eig(iI).GoEcgChtNo = CLng(Val(ChtNoTxt.Text))
            Eig(iI).GoEcgSeq = iI
        Next

    End Sub

End Class
