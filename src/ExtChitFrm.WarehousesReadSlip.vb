' Handles the second bank code box, the remark box, the goods text area, button enabling for each
' input mode, and loading or clearing one slip. ftReadExtChit copies the read buffers (EctRead,
' EcgRead, GcdRead arrays) into the working record Eip, the 150-row Eig array and the Gcd arrays,
' and turns stored keys into numbers and names. ftDisplayExtChit then pushes those values into the
' controls. Typed bank numbers go the other way: lost-focus routines turn them into keys of code
' kind 107 and store them in Eip. fiSw is shared by the number boxes and is reset on focus so that
' the first key replaces the old value.
Imports bbpdaapi.basDbDeclare
Imports bbpdaapi.basCommon
Imports bbpdaapi.basValue
Imports bbpdaapi.basString
Imports bbpdaapi.basDbFunction
Imports bbpdaapi.basChitRead
Imports bbpdaapi.basChitWrite
Imports bbpdaapi.basPrintChit

Partial Public Class ExtChitFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Escape, Up, Enter and Down each move focus and leave at once. F1 is the only key here that
    ''' goes on to open a dialog.
    ''' </summary>
    Private Sub ChtBnkNoTxt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChtBnkNoTxt.KeyDown
        ' The first-key check tests the key code, so digit, point and sign keys count from both the
        ' top row and the number pad.
        ' fiSw is 0 only for the first key after the box gains focus. A leading digit, '.', '+' or
        ' '-' empties the box so typing replaces the old number, and any first key sets fiSw to 1
        ' so later keys append.
        If fiSw = 0 Then
            If (e.KeyCode >= Keys.D0 And e.KeyCode <= Keys.D9) Or (e.KeyCode >= Keys.NumPad0 And e.KeyCode <= Keys.NumPad9) _
                Or e.KeyCode = Keys.OemPeriod Or e.KeyCode = Keys.Decimal Or (e.KeyCode = Keys.Oemplus And e.Shift) _
                Or e.KeyCode = Keys.Add Or e.KeyCode = Keys.OemMinus Or e.KeyCode = Keys.Subtract Then
                ChtBnkNoTxt.Text = ""
            End If
            fiSw = 1
        End If
        If e.KeyCode = Keys.Escape Then
            ChtCancelCmd.Focus() : Exit Sub
        End If
        If e.KeyCode = Keys.Up Then
            ChtTrsNoTxt.Focus() : Exit Sub
        End If
        If e.KeyCode = Keys.Enter Then
            ChtBnkNo2Txt.Focus() : Exit Sub
        End If
        If e.KeyCode = Keys.Down Then
            ChtBnkNo2Txt.Focus() : Exit Sub
        End If
        If e.KeyCode = Keys.F1 Then
            ' Round-trips the text through GcStrToCurrency and GsCstr so the box holds the parsed
            ' number before the help dialog opens with an empty search string.
            ChtBnkNoTxt.Text = GsCstr(GcStrToCurrency(ChtBnkNoTxt.Text), 1)
            ftBnkHelpRtn("")
        End If
    End Sub

    ''' <summary>
    ''' Passes iSel 0, so losing focus only resolves the name. It never starts a search and never
    ''' moves focus.
    ''' </summary>
    Private Sub ChtBnkNoTxt_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtBnkNoTxt.LostFocus
        ChtBnkNoTxt.BackColor = System.Drawing.Color.White
        ftChtBnkNoTxtLostFocus()
    End Sub

    ''' <summary>
    ''' iSel 0 only redisplays the name. A nonzero iSel comes from the keyboard path: text that
    ''' GsTextToSeekString turns into a search string is cleared from the box and handed to the help
    ''' dialog. Otherwise the number is resolved and focus moves to the second bank box.
    ''' </summary>
    Private Sub ftChtBnkNoTxtLostFocus(Optional ByVal iSel As Integer = 0)
        If iSel = 0 Then
            ftDisplayBnkName() : Exit Sub
        End If
        Dim sSeek As String = GsTextToSeekString(ChtBnkNoTxt.Text)
        If sSeek <> "" Then
            ChtBnkNoTxt.Text = ""
            ftBnkHelpRtn(sSeek) : Exit Sub
        End If
        ftDisplayBnkName()
        ChtBnkNo2Txt.Focus()
    End Sub

    ''' <summary>
    ''' The typed number becomes a key of code kind 107, and Eip keeps the key, not the number.
    ''' GsCdeName is read straight after the lookup, so nothing may run between the two. A key of 0
    ''' counts as not found.
    ''' </summary>
    Private Sub ftDisplayBnkName()
        foBnkNo = GoStrToInteger6(ChtBnkNoTxt.Text)
        Eip.GcEctBankKey = GcESnoToESkey(foBnkNo, 107)
        If Eip.GcEctBankKey <> 0 Then
            fsBnkName = GsCdeName : GoTo A_10
        End If
        ' Not found: for example, typing 999 with no matching code gives key 0, so the number and
        ' name are reset and the box is rewritten as 0.
        foBnkNo = 0 : fsBnkName = ""
A_10:
        ChtBnkNoTxt.Text = GsCstr(foBnkNo, 1) : ChtBnkNameTxt.Text = fsBnkName
    End Sub

    ''' <summary>
    ''' GiRunKeyBoard stops a second keyboard dialog from opening; when one is already running,
    ''' GiKeyBoardFlg is forced to 0 and treated as a cancel. Only a flag of 1 accepts the result,
    ''' which is cut to 30 characters and sent down the search path with iSel 1.
    ''' </summary>
    Private Sub ChtBnkNo2Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtBnkNo2Cmd.Click
        GsKeyBoardStr = Trim(ChtBnkNo2Txt.Text)
        If GiRunKeyBoard = 0 Then
            GiRunKeyBoard = 1 : KeyBoardFrm.ShowDialog()
        Else
            GiKeyBoardFlg = 0
        End If
        If GiKeyBoardFlg <> 1 Then
            ChtBnkNo2Txt.Focus() : Exit Sub
        End If
        ChtBnkNo2Txt.Text = GsGetStringTrim(GsKeyBoardStr, 30)
        ftChtBnkNo2TxtLostFocus(1)
    End Sub

    Private Sub ChtBnkHelp2Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtBnkHelp2Cmd.Click
        ftBnkHelp2Rtn("")
    End Sub

    ''' <summary>
    ''' GiExtHelpSel 107 is the same code kind the lookups use, and sStr seeds the dialog's search.
    ''' The GiRunExtHelp guard works like the keyboard one. On acceptance the chosen number in
    ''' GcExtHelpNos is resolved and focus jumps to the remark box.
    ''' </summary>
    Private Sub ftBnkHelp2Rtn(ByVal sStr As String)
        GiExtHelpSel = 107 : GsExtHelpStr = sStr
        If GiRunExtHelp = 0 Then
            GiRunExtHelp = 1 : ExtHelpFrm.ShowDialog()
        Else
            GiExtHelpFlg = 0
        End If
        If GiExtHelpFlg <> 1 Then
            ChtBnkNo2Txt.Focus() : Exit Sub
        End If
        ChtBnkNo2Txt.Text = GcExtHelpNos
        ftDisplayBnkName2()
        ChtBigoTxt.Focus()
    End Sub

    ''' <summary>
    ''' Resetting fiSw makes the next key the first one, so a leading digit or sign replaces the old
    ''' number instead of appending.
    ''' </summary>
    Private Sub ChtBnkNo2Txt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtBnkNo2Txt.GotFocus
        fiSw = 0
        ChtBnkNo2Txt.BackColor = System.Drawing.Color.Yellow
    End Sub

    ''' <summary>
    ''' Same first-key and routing rules as the first bank box. Up goes back to that box, and Enter
    ''' or Down goes on to the remark box.
    ''' </summary>
    Private Sub ChtBnkNo2Txt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChtBnkNo2Txt.KeyDown
        If fiSw = 0 Then
            If (e.KeyCode >= Keys.D0 And e.KeyCode <= Keys.D9) Or (e.KeyCode >= Keys.NumPad0 And e.KeyCode <= Keys.NumPad9) _
                Or e.KeyCode = Keys.OemPeriod Or e.KeyCode = Keys.Decimal Or (e.KeyCode = Keys.Oemplus And e.Shift) _
                Or e.KeyCode = Keys.Add Or e.KeyCode = Keys.OemMinus Or e.KeyCode = Keys.Subtract Then
                ChtBnkNo2Txt.Text = ""
            End If
            fiSw = 1
        End If
        If e.KeyCode = Keys.Escape Then
            ChtCancelCmd.Focus() : Exit Sub
        End If
        If e.KeyCode = Keys.Up Then
            ChtBnkNoTxt.Focus() : Exit Sub
        End If
        If e.KeyCode = Keys.Enter Then
            ChtBigoTxt.Focus() : Exit Sub
        End If
        If e.KeyCode = Keys.Down Then
            ChtBigoTxt.Focus() : Exit Sub
        End If
        If e.KeyCode = Keys.F1 Then
            ChtBnkNo2Txt.Text = GsCstr(GcStrToCurrency(ChtBnkNo2Txt.Text), 1)
            ftBnkHelp2Rtn("")
        End If
    End Sub

    Private Sub ChtBnkNo2Txt_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtBnkNo2Txt.LostFocus
        ChtBnkNo2Txt.BackColor = System.Drawing.Color.White
        ftChtBnkNo2TxtLostFocus()
    End Sub

    ''' <summary>
    ''' Same split as the first bank box's routine: iSel 0 only resolves the name. Otherwise a
    ''' search string opens help, or the number is resolved and focus moves to the remark box.
    ''' </summary>
    Private Sub ftChtBnkNo2TxtLostFocus(Optional ByVal iSel As Integer = 0)
        If iSel = 0 Then
            ftDisplayBnkName2() : Exit Sub
        End If
        Dim sSeek As String = GsTextToSeekString(ChtBnkNo2Txt.Text)
        If sSeek <> "" Then
            ChtBnkNo2Txt.Text = ""
            ftBnkHelp2Rtn(sSeek) : Exit Sub
        End If
        ftDisplayBnkName2() : ChtBigoTxt.Focus()
    End Sub

    ''' <summary>
    ''' Same lookup as the first bank box, storing the key in Eip.GcEctBank2Key. A number with no
    ''' matching key is shown as 0 with a blank name.
    ''' </summary>
    Private Sub ftDisplayBnkName2()
        foBnkNo2 = GoStrToInteger6(ChtBnkNo2Txt.Text)
        Eip.GcEctBank2Key = GcESnoToESkey(foBnkNo2, 107)
        If Eip.GcEctBank2Key <> 0 Then
            fsBnkName2 = GsCdeName : GoTo A_10
        End If
        foBnkNo2 = 0 : fsBnkName2 = ""
A_10:
        ChtBnkNo2Txt.Text = GsCstr(foBnkNo2, 1) : ChtBnkName2Txt.Text = fsBnkName2
    End Sub

    ''' <summary>
    ''' Uses the same keyboard guard and 30-character cut. The remark routine is called directly
    ''' because focus may be on the button rather than the box, so no lost-focus event would store
    ''' the text in Eip.
    ''' </summary>
    Private Sub ChtBigoCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtBigoCmd.Click
        GsKeyBoardStr = Trim(ChtBigoTxt.Text)
        If GiRunKeyBoard = 0 Then
            GiRunKeyBoard = 1 : KeyBoardFrm.ShowDialog()
        Else
            GiKeyBoardFlg = 0
        End If
        If GiKeyBoardFlg <> 1 Then
            ChtBigoTxt.Focus() : Exit Sub
        End If
        ChtBigoTxt.Text = GsGetStringTrim(GsKeyBoardStr, 30)
        ftChtBigoTxtLostFocus() : ChtWriteCmd.Focus()
    End Sub

    Private Sub ChtBigoTxt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtBigoTxt.GotFocus
        ChtBigoTxt.BackColor = System.Drawing.Color.Yellow
    End Sub

    ''' <summary>
    ''' No fiSw handling here, so typing in the remark always appends to the existing text.
    ''' </summary>
    Private Sub ChtBigoTxt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChtBigoTxt.KeyDown
        If e.KeyCode = Keys.Escape Then
            ChtCancelCmd.Focus() : Exit Sub
        End If
        If e.KeyCode = Keys.Up Then
            ChtBnkNo2Txt.Focus() : Exit Sub
        End If
        If e.KeyCode = Keys.Enter Then
            ChtWriteCmd.Focus() : Exit Sub
        End If
        If e.KeyCode = Keys.Down Then
            ChtWriteCmd.Focus()
        End If
    End Sub

    Private Sub ChtBigoTxt_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtBigoTxt.LostFocus
        ChtBigoTxt.BackColor = System.Drawing.Color.White
        ftChtBigoTxtLostFocus()
    End Sub

    ''' <summary>
    ''' Whether the text is typed or entered through the keyboard dialog, Eip.GsEctBigo1 ends up
    ''' holding at most 30 characters, matching the keyboard limit.
    ''' </summary>
    Private Sub ftChtBigoTxtLostFocus(Optional ByVal iSel As Integer = 0)
        Eip.GsEctBigo1 = GsGetStringTrim(ChtBigoTxt.Text, 30)
    End Sub

    ''' <summary>
    ''' The box grows upward while its bottom edge stays put: 70 + 176 and 136 + 110 both equal 246.
    ''' The text is saved so the lost-focus handler can put it back.
    ''' </summary>
    Private Sub ChtGdsTextTxt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtGdsTextTxt.GotFocus
        ChtGdsTextTxt.Top = 70
        ChtGdsTextTxt.Height = 176
        fsTextBak = ChtGdsTextTxt.Text
    End Sub

    ''' <summary>
    ''' Restoring fsTextBak replaces anything typed while the box had focus, so the displayed goods
    ''' list is always the one built by ftDisplayGdsText.
    ''' </summary>
    Private Sub ChtGdsTextTxt_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtGdsTextTxt.LostFocus
        ChtGdsTextTxt.Top = 136
        ChtGdsTextTxt.Height = 110
        ChtGdsTextTxt.Text = fsTextBak
    End Sub

    '*****************************
    Private Sub ftChtButtonSets()
        '*****************************
        If fiChitInput = 0 Then         'input
            ' Mode 0 enables starting a slip, the date and the number button. It passes 1 to
            ' ftChtButtonChange, which disables the entry controls, and blanks every field.
            ChtInputCmd.Enabled = true
            ChtCancelCmd.Enabled = false
            ChtDeltCmd.Enabled = false
            ChtSetsCmd.Enabled = true
            DateTimePicker1.Enabled = True
            ChtWriteCmd.Enabled = false
            ChtPrintCmd.Enabled = false
            ChtExitCmd.Enabled = True
            ChtNoCmd.Enabled = True
            ChtNoTxt.Enabled = false
            ftChtButtonChange(1)
            ChtSetIOFme.Enabled = true
            ChtNoTxt.Text = ""
            ChtPsnNoTxt.Text = ""
            ChtPsnNameTxt.Text = ""
            ChtTrsNoTxt.Text = ""
            ChtTrsNameTxt.Text = ""
            ChtTrsPsnTxt.Text = ""
            ChtBnkNoTxt.Text = ""
            ChtBnkNameTxt.Text = ""
            ChtBnkNo2Txt.Text = ""
            ChtBnkName2Txt.Text = ""
            ChtGdsTextTxt.Text = ""
            ChtBigoTxt.Text = "" : Exit Sub
        End If
        ' Mode 1 locks the date and number controls and passes 0 to ftChtButtonChange, which
        ' enables the entry controls. Write and cancel are on; print and delete stay off.
        If fiChitInput = 1 Then
            ChtInputCmd.Enabled = False
            ChtCancelCmd.Enabled = True
            ChtDeltCmd.Enabled = false
            ChtSetsCmd.Enabled = true
            DateTimePicker1.Enabled = false
            ChtWriteCmd.Enabled = True
            ChtPrintCmd.Enabled = False
            ChtExitCmd.Enabled = true
            ChtNoCmd.Enabled = false
            ChtNoTxt.Enabled = false
            ftChtButtonChange(0)
            ChtSetIOFme.Enabled = false : Exit Sub
        End If
        ' Mode 2 is mode 1 plus delete and print. Any fiChitInput value other than 0, 1 or 2
        ' leaves every control unchanged.
        If fiChitInput = 2 Then
            ChtInputCmd.Enabled = false
            ChtCancelCmd.Enabled = True
            ChtDeltCmd.Enabled = True
            ChtSetsCmd.Enabled = true
            DateTimePicker1.Enabled = false
            ChtWriteCmd.Enabled = True
            ChtPrintCmd.Enabled = True
            ChtExitCmd.Enabled = true
            ChtNoCmd.Enabled = false
            ChtNoTxt.Enabled = false
            ftChtButtonChange(0)
            ChtSetIOFme.Enabled = false
        End If
    End Sub

    ''' <summary>
    ''' A nonzero iSel disables, and 0 enables, the Psn, Trs, both bank, goods and remark groups and
    ''' ChtJumunChk. Each group repeats the same iSel test and jumps past the other branch.
    ''' </summary>
    Private Sub ftChtButtonChange(ByVal iSel As Integer)
        If iSel <> 0 Then
            GoTo A_70
        End If
        ChtPsnNoCmd.Enabled = True
        ChtPsnHelpCmd.Enabled = True
        PsnViewCmd.Enabled = True
        ChtPsnNoTxt.Enabled = True
        GoTo A_90
A_70:
        ChtPsnNoCmd.Enabled = False
        ChtPsnHelpCmd.Enabled = False
        PsnViewCmd.Enabled = False
        ChtPsnNoTxt.Enabled = False
A_90:
        If iSel <> 0 Then
            GoTo A_110
        End If
        ChtTrsNoCmd.Enabled = True
        ChtTrsHelpCmd.Enabled = True
        TrsViewCmd.Enabled = True
        ChtTrsNoTxt.Enabled = True
        GoTo A_130
A_110:
        ChtTrsNoCmd.Enabled = False
        ChtTrsHelpCmd.Enabled = False
        TrsViewCmd.Enabled = False
        ChtTrsNoTxt.Enabled = False
A_130:
        If iSel <> 0 Then
            GoTo A_150
        End If
        ChtBnkNoCmd.Enabled = True
        ChtBnkHelpCmd.Enabled = True
        ChtBnkNoTxt.Enabled = True
        ChtBnkNo2Cmd.Enabled = True
        ChtBnkHelp2Cmd.Enabled = True
        ChtBnkNo2Txt.Enabled = True
        GoTo A_170
A_150:
        ChtBnkNoCmd.Enabled = False
        ChtBnkHelpCmd.Enabled = False
        ChtBnkNoTxt.Enabled = False
        ChtBnkNo2Cmd.Enabled = False
        ChtBnkHelp2Cmd.Enabled = False
        ChtBnkNo2Txt.Enabled = False
A_170:
        If iSel <> 0 Then
            GoTo A_190
        End If
        ChtGdsEditCmd.Enabled = True
        ChtGdsTextTxt.Enabled = True
        GoTo A_210
A_190:
        ChtGdsEditCmd.Enabled = False
        ChtGdsTextTxt.Enabled = False
A_210:
        If iSel <> 0 Then
            GoTo A_230
        End If
        ChtBigoCmd.Enabled = True
        ChtBigoTxt.Enabled = True
        GoTo A_250
A_230:
        ChtBigoCmd.Enabled = False
        ChtBigoTxt.Enabled = False
A_250:
        If iSel <> 0 Then
            GoTo A_270
        End If
        ChtJumunChk.Enabled = True : Exit Sub
A_270:
        ChtJumunChk.Enabled = False
    End Sub
    ''****************************
    Private Sub ftChtSetPsnBank()
        '****************************
        ChtBnkNoTxt.Text = GsCstr(foSetBnkNo, 1)
        ' Fills the preset bank and person numbers and resolves them; ftDisplayBnkName turns a
        ' bank number with no matching key into 0.
        ftDisplayBnkName() : ChtPsnNoTxt.Text = GsCstr(foSetPsnNo, 1)
        ftDisplayPsnName()
    End Sub
    ''***************************
    Private Sub ftDisplayExtChit()
        '***************************
        If Eip.GiEctSss1 = 1 Then
            ' A GiEctSss1 value other than 1 shows the lock label and disables write and delete. A
            ' later call to ftChtButtonSets with mode 2 would enable them again, so this must run
            ' after it.
            ChtNoLockLbl.Visible = False
        Else
            ChtNoLockLbl.Visible = True
            ChtWriteCmd.Enabled = False
            ChtDeltCmd.Enabled = False
        End If

        ' These values come from ftReadExtChit's key-to-number lookups or from ftExtChitClear.
        ChtPsnNoTxt.Text = GsCstr(foPsnNo, 1)
        ChtPsnNameTxt.Text = fsPsnName
        ChtTrsNoTxt.Text = GsCstr(foTrsNo, 1)
        ChtTrsNameTxt.Text = fsTrsName
        ChtTrsPsnTxt.Text = fsTrsPsn
        ChtBnkNoTxt.Text = GsCstr(foBnkNo, 1)
        ChtBnkNameTxt.Text = fsBnkName
        ChtBnkNo2Txt.Text = GsCstr(foBnkNo2, 1)
        ChtBnkName2Txt.Text = fsBnkName2
        ChtBigoTxt.Text = Eip.GsEctBigo1
        ' Any nonzero GiEctSangha ticks the check box.
        If Eip.GiEctSangha = 0 Then
            ChtJumunChk.Checked = false
        Else
            ChtJumunChk.Checked = true
        End If
        ftDisplayGdsText()
    End Sub

    ''' <summary>
    ''' Builds one text block for rows 1 to 150. Each row shows name (20 wide), Kyg (10 wide) and
    ''' box size in brackets. An optional barcode line follows, then the quantity right-aligned in 9
    ''' characters with its box and piece split.
    ''' </summary>
    Private Sub ftDisplayGdsText()
        Dim lMok As Integer
        Dim sGds As String = "", sGcd As String

        For lMok = 1 To 150
            ' Rows with key 0 are skipped wherever they fall, so gaps in the array leave no blank
            ' lines.
            If Eig(lMok).GcEcgGdsKey = 0 Then Continue For

            sGds = sGds & GsGetDbLeftHan(GcdName(lMok), 20) & "  "

            sGds = sGds & GsGetDbLeftHan(GcdKyg(lMok), 10) & " "

            ' Only a literal ".00" is removed: 12.00 shows as [12], but 12.50 keeps its decimals.
            sGds = sGds & "[" & Replace(GsCurToString122(GcdBoxSu(lMok), 1), ".00", "") & "]"

            sGds = sGds & vbCrLf
            If ChtGds0Opt.Checked Then
                sGcd = GcdBarcode(lMok)
                sGds = sGds & GsGetDbLeftHanSpace(sGcd, 13) & " "
                sGcd = "    "
                ' GcdTax 1 with GcdZtax 0 prints "면세", and GcdTax 1 with any other GcdZtax prints
                ' "영세". Any other GcdTax keeps four spaces so the column width stays the same.
                If GcdTax(lMok) = 1 Then
                    If GcdZtax(lMok) = 0 Then
                        sGcd = "면세"
                    Else
                        sGcd = "영세"
                    End If
                End If
                sGds = sGds & sGcd

                sGds = sGds & vbCrLf
            End If
            ' Padding with 9 spaces and keeping the right 9 characters right-aligns the number:
            ' "12" becomes seven spaces then "12".
            sGds = sGds & GsRight(Space(9) & Replace(GsCurToString122(Eig(lMok).GcEcgSu, 0), ".00", ""), 9) & " "

            sGds = sGds & GsSuToBoxEa10(Eig(lMok).GcEcgSu, GcdBoxSu(lMok))
            sGds = sGds & vbCrLf
        Next lMok
        ChtGdsTextTxt.Text = sGds
    End Sub

    '***************************
    Private Sub ftReadExtChit()
        '***************************

        GtReadExtChit(fiYear, fiMon, fiDay, CLng(Val(ChtNoTxt.Text)), fiExtChitIO, 0)

        ' GtReadExtChit has just filled EctRead, EcgRead and the GcdRead arrays for the date in
        ' fiYear, fiMon and fiDay. The slip number comes from ChtNoTxt through Val, so non-numeric
        ' text gives 0. Every header field is copied into Eip one by one.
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

        ' Each key becomes a number, and names come from GsCdeName only on a hit. A miss gives
        ' number 0 but leaves the name field as it was; ftExtChitClear is what blanks these
        ' fields.
        foPsnNo = GcPSkeyToPSno(Eip.GcEctPsnKey)

        If foPsnNo <> 0 Then
            fsPsnName = GsCdeName
        End If
        foTrsNo = GcTSkeyToTSno(Eip.GcEctTrsKey)
        If foTrsNo <> 0 Then
            fsTrsName = GsCdeName : fsTrsPsn = GsCdePsn
        End If
        foBnkNo = GcESkeyToESno(Eip.GcEctBankKey, 107)
        If foBnkNo <> 0 Then
            fsBnkName = GsCdeName
        End If
        foBnkNo2 = GcESkeyToESno(Eip.GcEctBank2Key, 107)
        If foBnkNo2 <> 0 Then
            fsBnkName2 = GsCdeName
        End If
        Dim lMok As Integer
        ' Copies all 150 goods rows together with their Gcd code details, so each Eig row and the
        ' Gcd entry at the same index stay paired.
        For lMok = 1 To 150
            Eig(lMok).GiEcgYear = EcgRead(lMok).GiEcgYear
            Eig(lMok).GiEcgMon = EcgRead(lMok).GiEcgMon
            Eig(lMok).GiEcgDay = EcgRead(lMok).GiEcgDay
            Eig(lMok).GsEcgDate = EcgRead(lMok).GsEcgDate
            Eig(lMok).GiEcgIO = EcgRead(lMok).GiEcgIO
            Eig(lMok).GoEcgChtNo = EcgRead(lMok).GoEcgChtNo
            Eig(lMok).GoEcgSeq = EcgRead(lMok).GoEcgSeq
            Eig(lMok).GcEcgGdsKey = EcgRead(lMok).GcEcgGdsKey
            Eig(lMok).GcEcgSu = EcgRead(lMok).GcEcgSu
            Eig(lMok).GcEcgSu2 = EcgRead(lMok).GcEcgSu2
            Eig(lMok).GiEcgSss1 = EcgRead(lMok).GiEcgSss1
            Eig(lMok).GiEcgSss2 = EcgRead(lMok).GiEcgSss2
            Eig(lMok).GiEcgSss3 = EcgRead(lMok).GiEcgSss3
            Eig(lMok).GiEcgSss4 = EcgRead(lMok).GiEcgSss4
            Eig(lMok).GiEcgSss5 = EcgRead(lMok).GiEcgSss5

            GcdNo(lMok) = GcdReadNo(lMok)
            GcdName(lMok) = GcdReadName(lMok)
            GcdKyg(lMok) = GcdReadKyg(lMok)
            GcdBarcode(lMok) = GcdReadBarcode(lMok)
            GcdTax(lMok) = GcdReadTax(lMok)
            GcdZtax(lMok) = GcdReadZtax(lMok)
            GcdBoxSu(lMok) = GcdReadBoxSu(lMok)
        Next lMok
    End Sub
    ''********************************
    Private Sub ftExtChitClear()
        '********************************
        Eip.GiEctYear = 0 : Eip.GiEctMon = 0 : Eip.GiEctDay = 0
        ' Resets the working slip to empty. GiEctSss1 is set to 1 rather than 0, which
        ' ftDisplayExtChit treats as unlocked.
        Eip.GsEctDate = ""
        Eip.GiEctIO = 0 : Eip.GoEctChtNo = 0 : Eip.GiEctSangha = 0
        Eip.GcEctPsnKey = 0 : Eip.GcEctTrsKey = 0 : Eip.GcEctBankKey = 0
        Eip.GcEctBank2Key = 0
        Eip.GsEctBigo1 = "" : Eip.GsEctBigo2 = "" : Eip.GsEctWrtDate = "" : Eip.GsEctWrtTime = ""
        Eip.GiEctSss1 = 1 : Eip.GiEctSss2 = 0 : Eip.GiEctSss3 = 0 : Eip.GiEctSss4 = 0 : Eip.GiEctSss5 = 0
        Eip.GiEctSss6 = 0 : Eip.GiEctSss7 = 0 : Eip.GiEctSss8 = 0 : Eip.GiEctSss9 = 0 : Eip.GiEctSss10 = 0
        foPsnNo = 0 : fsPsnName = ""
        foTrsNo = 0 : fsTrsName = "" : fsTrsPsn = "" : foBnkNo = 0
        fsBnkName = ""
        foBnkNo2 = 0 : fsBnkName2 = ""

        Dim lMok As Integer
        ' Zeroing every goods key makes ftDisplayGdsText skip all rows and produce an empty text
        ' block.
        For lMok = 1 To 150
            Eig(lMok).GiEcgYear = 0
            Eig(lMok).GiEcgMon = 0
            Eig(lMok).GiEcgDay = 0
            Eig(lMok).GsEcgDate = ""
            Eig(lMok).GiEcgIO = 0
            Eig(lMok).GoEcgChtNo = 0
            Eig(lMok).GoEcgSeq = 0
            Eig(lMok).GcEcgGdsKey = 0
            Eig(lMok).GcEcgSu = 0
            Eig(lMok).GcEcgSu2 = 0
            Eig(lMok).GiEcgSss1 = 0
            Eig(lMok).GiEcgSss2 = 0
            Eig(lMok).GiEcgSss3 = 0
            Eig(lMok).GiEcgSss4 = 0
            Eig(lMok).GiEcgSss5 = 0
            GcdNo(lMok) = 0
            GcdName(lMok) = ""
            GcdKyg(lMok) = ""
            GcdBarcode(lMok) = ""
            GcdTax(lMok) = 0
            GcdZtax(lMok) = 0
            GcdBoxSu(lMok) = 0
        Next lMok
    End Sub
End Class
