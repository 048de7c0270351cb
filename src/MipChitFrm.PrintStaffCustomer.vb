' Runs the chit screen's print button, date picker and entry fields for employee, customer, bank,
' collection and discount, moving focus through them in a fixed chain. Each code field follows one
' pattern: GotFocus resets fiSw and highlights the box, the first number-like key clears the old
' text, and LostFocus resolves the typed number to a key with a lookup helper, stores the key in a
' Mip field and refreshes names and dependent displays. Keyboard, help and print-setup dialogs are
' driven through shared globals: inputs are set before ShowDialog, and a flag plus a result global
' are read afterwards. The date held in fiYear, fiMon and fiDay goes through GsDate8 to printing,
' the balance lookup and the unpaid-base screen, while the Mip amount fields feed the balance and
' remainder figures.
Partial Public Class MipChitFrm
    Inherits System.Windows.Forms.Form

    '************************************************************************************************
    '
    '   출력설정
    '
    '************************************************************************************************
    Private Sub ChtPrintCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtPrintCmd.Click
        ' The button stays disabled while the setup dialog is open, is re-enabled afterwards, and
        ' is disabled again for the length of a print, so a second click cannot start another run.
        ChtPrintCmd.Enabled = False

        ' These globals are the input for PrnConfigFrm. Only the first two titles are filled and
        ' the other four are cleared. The range and option globals are blanked so values left by
        ' another form do not carry over.
        GsPrnConfigForm = "MipChit"
        GsPrnConfigTitle0 = "거래명세"
        GsPrnConfigTitle1 = "바코드"
        GsPrnConfigTitle2 = ""
        GsPrnConfigTitle3 = ""
        GsPrnConfigTitle4 = ""
        GsPrnConfigTitle5 = ""

        GsPrnConfigStNo = ""
        GsPrnConfigEdNo = ""
        GsPrnConfigOpt10 = ""
        GsPrnConfigOpt11 = ""
        GsPrnConfigOpt12 = ""
        GsPrnConfigOpt20 = ""
        GsPrnConfigOpt21 = ""
        GsPrnConfigOpt22 = ""
        GsPrnConfigOpt30 = ""
        GsPrnConfigOpt31 = ""
        GsPrnConfigOpt32 = ""

        GsPsnHelpStr = ""

        ' The dialog opens only when GiRunPrnConfig is 0. Otherwise GiPrnConfigFlg is forced to 0,
        ' so the run counts as cancelled and nothing prints. The keyboard and help dialogs below
        ' use the same guard.
        If GiRunPrnConfig = 0 Then
            GiRunPrnConfig = 1
            PrnConfigFrm.ShowDialog()
        Else
            GiPrnConfigFlg = 0
        End If
        ChtPrintCmd.Enabled = True

        ' A flag of 1 means the setup was confirmed. GiPrnConfigTitle then chooses the routine: 0
        ' prints the chit and 1 prints the barcode. Any other value prints nothing, although the
        ' wait cursor is still shown and then cleared.
        If GiPrnConfigFlg = 1 Then
            ChtPrintCmd.Enabled = False
            GtMouseWait(1)
            GtDoEvents()

            If GiPrnConfigTitle = 0 Then ftLinePrint1Chit()
            If GiPrnConfigTitle = 1 Then ftLinePrint2CBar()

            GtMouseWait(0)
            ChtPrintCmd.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Prints the chit whose number is in ChtNoTxt, dated from the picker fields. Val gives 0 for
    ''' empty or non-numeric text, so in that case nothing is printed. Printing also needs
    ''' GiPrtYes(0) to be 1.
    ''' </summary>
    Private Sub ftLinePrint1Chit()
        Dim liChitNo As Long
        liChitNo = Val(ChtNoTxt.Text)

        If liChitNo <> 0 Then
            If GiPrtYes(0) = 1 Then
                Call GtPrintChitRtn(1, GsDate8(fiYear, fiMon, fiDay, 0, 0), liChitNo)
            End If
        End If
    End Sub
    ''' <summary>
    ''' The barcode counterpart of ftLinePrint1Chit, with the same number, date and GiPrtYes(0)
    ''' guards.
    ''' </summary>
    Private Sub ftLinePrint2CBar()
        Dim liChitNo As Long
        liChitNo = Val(ChtNoTxt.Text)

        If liChitNo <> 0 Then
            If GiPrtYes(0) = 1 Then
                Call GtPrintCBarRtn(1, GsDate8(fiYear, fiMon, fiDay, 0, 0), liChitNo)
            End If
        End If
    End Sub

    '************************************************************************************************
    '
    '   거래명세화면 닫기
    '
    '************************************************************************************************
    Private Sub ChtExitCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtExitCmd.Click
        Me.Close()
    End Sub

    '************************************************************************************************
    '
    '   달력에서 거래일자 선택
    '
    '************************************************************************************************
    Private Sub DateTimePicker1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DateTimePicker1.ValueChanged
        Dim lsDt As String

        ' The date is formatted as yyyy-MM-dd and cut at fixed positions (four characters from 1,
        ' two from 6, two from 9).
        lsDt = Format(DateTimePicker1.Value, "yyyy-MM-dd")
        ' Val drops a leading zero, so a two-character part such as "03" is stored as 3.
        fiYear = Val(GsMid(lsDt, 1, 4))
        fiMon = Val(GsMid(lsDt, 6, 2))
        fiDay = Val(GsMid(lsDt, 9, 2))
    End Sub

    '************************************************************************************************
    '
    '   직원찾기키보드에서 직원번호인식
    '
    '************************************************************************************************
    Private Sub ChtPsnNoCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtPsnNoCmd.Click
        ' The trimmed field text is handed to the keyboard dialog in GsKeyBoardStr. On confirm,
        ' the returned string is cut by GsGetStringTrim with limit 30 and passed to the lost-focus
        ' routine in mode 1, which treats it as possible search text.
        GsKeyBoardStr = Trim(ChtPsnNoTxt.Text)
        If GiRunKeyBoard = 0 Then
            GiRunKeyBoard = 1
            KeyBoardFrm.ShowDialog()
        Else
            GiKeyBoardFlg = 0
        End If

        If GiKeyBoardFlg = 1 Then
            ChtPsnNoTxt.Text = GsGetStringTrim(GsKeyBoardStr, 30)
            Call ftChtPsnNoTxtLostFocus(1)
        Else
            ' On cancel, or when the dialog was not opened, focus simply returns to the field and
            ' its text is left unchanged.
            ChtPsnNoTxt.Focus()
        End If
    End Sub

    '************************************************************************************************
    '
    '   직원찾기화면을 통해 직원번호인식
    '
    '************************************************************************************************
    Private Sub ChtPsnHelpCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtPsnHelpCmd.Click
        Call ftPsnHelpRtn("")
    End Sub
    ''' <summary>
    ''' Opens the employee help with sStr as a preset search string. It is reached from the help
    ''' button, from F1 and from the keyboard path when GsTextToSeekString returns a non-empty
    ''' string. On confirm, the picked number from GcPsnHelpNos is written back and resolved, and
    ''' focus moves on to the customer field.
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
            ChtTrsNoTxt.Focus()
        Else
            ChtPsnNoTxt.Focus()
        End If
    End Sub

    '************************************************************************************************
    '
    '   직원정보화면 표시
    '
    '************************************************************************************************
    Private Sub PsnViewCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PsnViewCmd.Click
        Call ftDisplayPsnView()
    End Sub
    Private Sub ftDisplayPsnView()
        ' The view opens only for an employee that has been resolved. foPsnNo is 0 after a failed
        ' lookup, and the number reaches the view through GcPsnCodeNos.
        If foPsnNo <> 0 Then
            GcPsnCodeNos = foPsnNo
            mdiMain.GtRunPsnCode(0)
        End If
    End Sub

    ''' <summary>
    ''' Resetting fiSw makes the next KeyDown count as the first key typed in this field. The yellow
    ''' marks the active field and is set back to white on LostFocus.
    ''' </summary>
    Private Sub ChtPsnNoTxt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtPsnNoTxt.GotFocus
        fiSw = 0
        ChtPsnNoTxt.BackColor = System.Drawing.Color.Yellow
    End Sub
    Private Sub ChtPsnNoTxt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChtPsnNoTxt.KeyDown
        ' The key code is tested against the replace set (digit, point and sign keys, main row or
        ' keypad). Only the first key after focus is tested.
        If fiSw = 0 Then
            If (e.KeyCode >= Keys.D0 And e.KeyCode <= Keys.D9 And Not e.Shift) Or (e.KeyCode >= Keys.NumPad0 And e.KeyCode <= Keys.NumPad9) _
               Or e.KeyCode = Keys.OemPeriod Or e.KeyCode = Keys.Decimal Or e.KeyCode = Keys.Add Or (e.KeyCode = Keys.Oemplus And e.Shift) _
               Or e.KeyCode = Keys.Subtract Or e.KeyCode = Keys.OemMinus Then
                ' KeyDown fires before the character is inserted, so the typed key becomes the
                ' first character of a fresh value instead of being appended to the old one.
                ChtPsnNoTxt.Text = ""
            End If
            ' fiSw is set to 1 whatever the first key is, so an arrow or F-key pressed first also
            ' leaves the text in place for the rest of the edit.
            fiSw = 1
        End If

        ' Escape goes to the cancel button, Up stays here, and Enter or Down moves to the customer
        ' field. Moving focus fires LostFocus, which resolves the number.
        If e.KeyCode = Keys.Escape Then
            ChtCancelCmd.Focus()
        End If
        If e.KeyCode = Keys.Up Then
            ChtPsnNoTxt.Focus()
        End If
        If e.KeyCode = Keys.Enter Then
            ChtTrsNoTxt.Focus()
        End If
        If e.KeyCode = Keys.Down Then
            ChtTrsNoTxt.Focus()
        End If

        If e.KeyCode = Keys.F1 Then
            ' The text is normalised through GcStrToCurrency and GsCstr before the help opens. The
            ' help itself is given an empty search string.
            ChtPsnNoTxt.Text = GsCstr(GcStrToCurrency(ChtPsnNoTxt.Text), 1)
            Call ftPsnHelpRtn("")
        End If
    End Sub
    Private Sub ChtPsnNoTxt_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtPsnNoTxt.LostFocus
        ChtPsnNoTxt.BackColor = System.Drawing.Color.White
        Call ftChtPsnNoTxtLostFocus(0)
    End Sub
    ''' <summary>
    ''' Mode 0, from a plain LostFocus, just resolves the number. Mode 1, after the keyboard dialog,
    ''' sends any non-empty result of GsTextToSeekString to the help dialog as a search and clears
    ''' the field; otherwise it resolves the number and advances focus.
    ''' </summary>
    Private Sub ftChtPsnNoTxtLostFocus(Optional ByVal iSel As Integer = 0)
        Dim lsPsnNos As String

        If iSel = 0 Then
            Call ftDisplayPsnName()
        Else
            lsPsnNos = GsTextToSeekString(ChtPsnNoTxt.Text)
            If lsPsnNos <> "" Then
                ChtPsnNoTxt.Text = ""
                Call ftPsnHelpRtn(lsPsnNos)
            Else
                Call ftDisplayPsnName()
                ChtTrsNoTxt.Focus()
            End If
        End If
    End Sub
    Private Sub ftDisplayPsnName()
        ' The number is parsed with GoStrToInteger6 and mapped to a key by GcPSnoToPSkey. A key of
        ' 0 means no match.
        foPsnNo = GoStrToInteger6(ChtPsnNoTxt.Text)
        Mip.GcMctPsnKey = GcPSnoToPSkey(foPsnNo)

        If Mip.GcMctPsnKey <> 0 Then
            ' The name is read from GsCdeName directly after the lookup call that returned a
            ' nonzero key.
            fsPsnName = GsCdeName
        Else
            foPsnNo = 0
            fsPsnName = ""
        End If

        ' The field is rewritten from the resolved number, so unknown input is replaced by the
        ' formatted 0.
        ChtPsnNoTxt.Text = GsCstr(foPsnNo, 1)
        ChtPsnNameTxt.Text = fsPsnName

        ' Both checks run again after every employee resolution, including a failed one.
        Call ftDisplayDamCheck()
        Call ftDisplayTrsCheck()
    End Sub

    '************************************************************************************************
    '
    '   거래처찾기키보드에서 거래처번호인식
    '
    '************************************************************************************************
    Private Sub ChtTrsNoCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtTrsNoCmd.Click
        ' Same keyboard flow as the employee field, ending in the customer lost-focus routine in
        ' mode 1.
        GsKeyBoardStr = Trim(ChtTrsNoTxt.Text)
        If GiRunKeyBoard = 0 Then
            GiRunKeyBoard = 1
            KeyBoardFrm.ShowDialog()
        Else
            GiKeyBoardFlg = 0
        End If

        If GiKeyBoardFlg = 1 Then
            ChtTrsNoTxt.Text = GsGetStringTrim(GsKeyBoardStr, 30)
            Call ftChtTrsNoTxtLostFocus(1)
        Else
            ChtTrsNoTxt.Focus()
        End If
    End Sub

    '************************************************************************************************
    '
    '   거래처찾기화면을 통해 거래처번호로 거래처인식
    '
    '************************************************************************************************
    Private Sub ChtTrsHelpCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtTrsHelpCmd.Click
        Call ftTrsHelpRtn("")
    End Sub
    Private Sub ftTrsHelpRtn(ByVal sStr As String)
        ' The customer help is given selector 1 and the current employee key in GcTrsHelpPsn. It
        ' is set here so the help always sees the latest employee resolved by ftDisplayPsnName.
        GiTrsHelpSel = 1
        GcTrsHelpPsn = Mip.GcMctPsnKey
        GiTrsHelpPsn = 0

        GsTrsHelpStr = sStr
        If GiRunTrsHelp = 0 Then
            GiRunTrsHelp = 1
            TrsHelpFrm.ShowDialog()
        Else
            GiTrsHelpFlg = 0
        End If

        If GiTrsHelpFlg = 1 Then
            ChtTrsNoTxt.Text = GcTrsHelpNos
            ' The form is disabled and the wait cursor shown while ftDisplayTrsName runs, because
            ' it can trigger the balance lookup. Input is blocked until the form is enabled again.
            Me.Enabled = False
            GtMouseWait(1)
            GtDoEvents()
            Call ftDisplayTrsName()
            GtMouseWait(0)
            Me.Enabled = True
            ChtBnkNoTxt.Focus()
        Else
            ChtTrsNoTxt.Focus()
        End If
    End Sub

    '************************************************************************************************
    '
    '   거래처정보화면 표시
    '
    '************************************************************************************************
    Private Sub TrsViewCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TrsViewCmd.Click
        Call ftDisplayTrsView()
    End Sub
    Private Sub ftDisplayTrsView()
        If foTrsNo <> 0 Then
            GcTrsCodeNos = foTrsNo
            mdiMain.GtRunTrsCode(0)
        End If
    End Sub

    '************************************************************************************************
    '
    '   미입금기초등록 화면 표시
    '
    '************************************************************************************************
    Private Sub TrsWnjgCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TrsWnjgCmd.Click
        ' Opens the unpaid-base screen for the current customer, covering the 1st of the selected
        ' month through the selected day. For example, with fiDay = 17 the range is
        ' GsDate8(fiYear, fiMon, 1) to GsDate8(fiYear, fiMon, 17).
        GoMipWnjgNos = foTrsNo

        GsMipWnjgStDate = GsDate8(fiYear, fiMon, 1, 0, 0)
        GsMipWnjgEdDate = GsDate8(fiYear, fiMon, fiDay, 0, 0)

        mdiMain.GtRunMipWnjg(0)
    End Sub

    Private Sub ChtTrsNoTxt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtTrsNoTxt.GotFocus
        fiSw = 0
        ChtTrsNoTxt.BackColor = System.Drawing.Color.Yellow
    End Sub
    Private Sub ChtTrsNoTxt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChtTrsNoTxt.KeyDown
        If fiSw = 0 Then
            If (e.KeyCode >= Keys.D0 And e.KeyCode <= Keys.D9 And Not e.Shift) Or (e.KeyCode >= Keys.NumPad0 And e.KeyCode <= Keys.NumPad9) _
               Or e.KeyCode = Keys.OemPeriod Or e.KeyCode = Keys.Decimal Or e.KeyCode = Keys.Add Or (e.KeyCode = Keys.Oemplus And e.Shift) _
               Or e.KeyCode = Keys.Subtract Or e.KeyCode = Keys.OemMinus Then
                ChtTrsNoTxt.Text = ""
            End If
            fiSw = 1
        End If

        ' Up goes back to the employee field, and Enter or Down moves to the bank field.
        If e.KeyCode = Keys.Escape Then
            ChtCancelCmd.Focus()
        End If
        If e.KeyCode = Keys.Up Then
            ChtPsnNoTxt.Focus()
        End If
        If e.KeyCode = Keys.Enter Then
            ChtBnkNoTxt.Focus()
        End If
        If e.KeyCode = Keys.Down Then
            ChtBnkNoTxt.Focus()
        End If

        If e.KeyCode = Keys.F1 Then
            ChtTrsNoTxt.Text = GsCstr(GcStrToCurrency(ChtTrsNoTxt.Text), 1)
            Call ftTrsHelpRtn("")
        End If
    End Sub
    Private Sub ChtTrsNoTxt_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtTrsNoTxt.LostFocus
        ChtTrsNoTxt.BackColor = System.Drawing.Color.White
        Call ftChtTrsNoTxtLostFocus(0)
    End Sub
    ''' <summary>
    ''' Same two modes as the employee version. The direct resolution is wrapped in a disabled form
    ''' with a wait cursor because ftDisplayTrsName can query balances.
    ''' </summary>
    Private Sub ftChtTrsNoTxtLostFocus(Optional ByVal iSel As Integer = 0)
        Dim lsTrsNos As String

        If iSel = 0 Then
            Me.Enabled = False
            GtMouseWait(1)
            GtDoEvents()
            Call ftDisplayTrsName()
            GtMouseWait(0)
            Me.Enabled = True
        Else
            lsTrsNos = GsTextToSeekString(ChtTrsNoTxt.Text)
            If lsTrsNos <> "" Then
                ChtTrsNoTxt.Text = ""
                Call ftTrsHelpRtn(lsTrsNos)
            Else
                Me.Enabled = False
                GtMouseWait(1)
                GtDoEvents()
                Call ftDisplayTrsName()
                GtMouseWait(0)
                Me.Enabled = True
                ChtBnkNoTxt.Focus()
            End If
        End If
    End Sub
    Private Sub ftDisplayTrsName()
        Dim lcTSkey As Decimal

        ' A failed lookup sets the number and text to 0 before the comparison, so the box is
        ' corrected even when the early exit is taken.
        foTrsNo = GoStrToInteger6(ChtTrsNoTxt.Text)
        lcTSkey = GcTSnoToTSkey(foTrsNo)
        If lcTSkey = 0 Then
            foTrsNo = 0
            ChtTrsNoTxt.Text = GsCstr(foTrsNo, 1)
        End If
        ' If the key equals the stored one, the routine returns early. Leaving the field without
        ' changing it then does not re-query the balance or clear the amounts.
        If Mip.GcMctTrsKey = lcTSkey Then
            Exit Sub
        End If

        Mip.GcMctTrsKey = lcTSkey
        If Mip.GcMctTrsKey <> 0 Then
            ' Name, person, IO flag and the number in foTrsDam are copied from the globals that
            ' GcTSnoToTSkey left behind. For a zero key they are all reset.
            fsTrsName = GsCdeName
            fsTrsPsn = GsCdePsn
            fiTrsIO = GiTrsIO
            foTrsDam = GcCdeDamNo
        Else
            foTrsNo = 0
            fsTrsName = ""
            fsTrsPsn = ""
            fiTrsIO = 0
            foTrsDam = 0
        End If

        ChtTrsNoTxt.Text = GsCstr(foTrsNo, 1)
        ChtTrsNameTxt.Text = fsTrsName
        ChtTrsPsnTxt.Text = fsTrsPsn

        ' The balance is refreshed first, then the same two checks that the employee change
        ' triggers.
        Call ftDisplayTrsMisu()
        Call ftDisplayDamCheck()
        Call ftDisplayTrsCheck()
    End Sub
    Private Sub ftDisplayTrsMisu()
        Dim liWnjgCount As Long
        Dim lcMipChit As Decimal

        If Mip.GcMctTrsKey <> 0 Then
            ' With ChtMsu0Opt checked, GcGetMipChit is called with the customer key, the picked
            ' date and Mip.GoMctChtNo. The carry-over shown comes from GcChtYmiji, and GcChtNmiji
            ' is kept in fcChtNmiji as the base for ftDisplayTrsMisuSub.
            If ChtMsu0Opt.Checked = True Then
                lcMipChit = GcGetMipChit(Mip.GcMctTrsKey, GsDate8(fiYear, fiMon, fiDay, 0, 0), Mip.GoMctChtNo, 1)
                ChtCarryTxt.Text = GsCurToString140(GcChtYmiji, 0)
                fcChtNmiji = GcChtNmiji
                Call ftDisplayTrsMisuSub()
            Else
                ' With the option off, every balance global is zeroed and both boxes are blanked.
                GcChtYmiji = 0
                GcChtMeip = 0
                GcChtDc = 0
                GcChtJikup = 0
                GcChtNmiji = 0
                fcChtNmiji = 0
                ChtCarryTxt.Text = ""
                ChtNowTxt.Text = ""
            End If

            ' The count is shown as the unpaid-base button caption, and a count of 0 shows "w".
            ' The Long is converted to text implicitly.
            liWnjgCount = GoGetTrsMipChitCount(Val(ChtNoTxt.Text), Mip.GcMctTrsKey, GsDate8(fiYear, fiMon, fiDay, 0, 0))
            If liWnjgCount = 0 Then
                TrsWnjgCmd.Text = "w"
            Else
                TrsWnjgCmd.Text = liWnjgCount
            End If
        Else
            ' With no customer, the same globals are zeroed and the caption is reset, whatever the
            ' option setting.
            GcChtYmiji = 0
            GcChtMeip = 0
            GcChtDc = 0
            GcChtJikup = 0
            GcChtNmiji = 0
            fcChtNmiji = 0
            ChtCarryTxt.Text = ""
            ChtNowTxt.Text = ""
            liWnjgCount = 0
            TrsWnjgCmd.Text = "w"
        End If
    End Sub
    Private Sub ftDisplayTrsMisuSub()
        Dim lcChtNmiji As Decimal

        ' Current balance = fcChtNmiji + GcMctHab − GcMctDc − GcMctJikup. For example, 100000 +
        ' 50000 − 5000 − 30000 gives 115000.
        lcChtNmiji = fcChtNmiji + Mip.GcMctHab - Mip.GcMctDc - Mip.GcMctJikup
        ChtNowTxt.Text = GsCurToString140(lcChtNmiji, 0)
    End Sub

    '************************************************************************************************
    '
    '   결제은행찾기 표시
    '
    '************************************************************************************************
    Private Sub ChtBnkNoCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtBnkNoCmd.Click
        ' Same keyboard flow, ending in the bank lost-focus routine in mode 1.
        GsKeyBoardStr = Trim(ChtBnkNoTxt.Text)
        If GiRunKeyBoard = 0 Then
            GiRunKeyBoard = 1
            KeyBoardFrm.ShowDialog()
        Else
            GiKeyBoardFlg = 0
        End If

        If GiKeyBoardFlg = 1 Then
            ChtBnkNoTxt.Text = GsGetStringTrim(GsKeyBoardStr, 30)
            Call ftChtBnkNoTxtLostFocus(1)
        Else
            ChtBnkNoTxt.Focus()
        End If
    End Sub
    Private Sub ChtBnkHelpCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtBnkHelpCmd.Click
        Call ftBnkHelpRtn("")
    End Sub
    Private Sub ftBnkHelpRtn(ByVal sStr As String)
        ' ExtHelpFrm serves several lists, and 107 selects the bank list. ftDisplayBnkName passes
        ' the same 107 to GcESnoToESkey, so a picked number is resolved with the same selector.
        GiExtHelpSel = 107
        GsExtHelpStr = sStr
        If GiRunExtHelp = 0 Then
            GiRunExtHelp = 1
            ExtHelpFrm.ShowDialog()
        Else
            GiExtHelpFlg = 0
        End If

        If GiExtHelpFlg = 1 Then
            ' On confirm the bank is resolved and focus moves to the collection amount. On cancel
            ' focus stays in the bank field.
            ChtBnkNoTxt.Text = GcExtHelpNos
            Call ftDisplayBnkName()
            ChtSugumTxt.Focus()
        Else
            ChtBnkNoTxt.Focus()
        End If
    End Sub

    Private Sub ChtBnkNoTxt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtBnkNoTxt.GotFocus
        ' Same focus arming and highlight as the other code fields.
        fiSw = 0
        ChtBnkNoTxt.BackColor = System.Drawing.Color.Yellow
    End Sub
    Private Sub ChtBnkNoTxt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChtBnkNoTxt.KeyDown
        If fiSw = 0 Then
            If (e.KeyCode >= Keys.D0 And e.KeyCode <= Keys.D9 And Not e.Shift) Or (e.KeyCode >= Keys.NumPad0 And e.KeyCode <= Keys.NumPad9) _
               Or e.KeyCode = Keys.OemPeriod Or e.KeyCode = Keys.Decimal Or e.KeyCode = Keys.Add Or (e.KeyCode = Keys.Oemplus And e.Shift) _
               Or e.KeyCode = Keys.Subtract Or e.KeyCode = Keys.OemMinus Then
                ChtBnkNoTxt.Text = ""
            End If
            fiSw = 1
        End If

        If e.KeyCode = Keys.Escape Then
            ChtCancelCmd.Focus()
        End If
        ' Up goes to the customer field, and Enter or Down moves to the collection amount.
        If e.KeyCode = Keys.Up Then
            ChtTrsNoTxt.Focus()
        End If
        If e.KeyCode = Keys.Enter Then
            ChtSugumTxt.Focus()
        End If
        If e.KeyCode = Keys.Down Then
            ChtSugumTxt.Focus()
        End If

        If e.KeyCode = Keys.F1 Then
            ChtBnkNoTxt.Text = GsCstr(GcStrToCurrency(ChtBnkNoTxt.Text), 1)
            Call ftBnkHelpRtn("")
        End If
    End Sub

    Private Sub ChtBnkNoTxt_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtBnkNoTxt.LostFocus
        ChtBnkNoTxt.BackColor = System.Drawing.Color.White
        Call ftChtBnkNoTxtLostFocus(0)
    End Sub
    ''' <summary>
    ''' Same two modes as the employee version, except that success advances focus to the collection
    ''' amount.
    ''' </summary>
    Private Sub ftChtBnkNoTxtLostFocus(Optional ByVal iSel As Integer = 0)
        Dim lsBnkNos As String

        If iSel = 0 Then
            Call ftDisplayBnkName()
        Else
            lsBnkNos = GsTextToSeekString(ChtBnkNoTxt.Text)
            If lsBnkNos <> "" Then
                ChtBnkNoTxt.Text = ""
                Call ftBnkHelpRtn(lsBnkNos)
            Else
                Call ftDisplayBnkName()
                ChtSugumTxt.Focus()
            End If
        End If
    End Sub
    Private Sub ftDisplayBnkName()
        ' A number with no bank key is reset to 0 and the name is cleared, so the box never keeps
        ' an unknown code.
        foBnkNo = GoStrToInteger6(ChtBnkNoTxt.Text)
        Mip.GcMctBankKey = GcESnoToESkey(foBnkNo, 107)

        If Mip.GcMctBankKey <> 0 Then
            fsBnkName = GsCdeName
        Else
            foBnkNo = 0
            fsBnkName = ""
        End If

        ChtBnkNoTxt.Text = GsCstr(foBnkNo, 1)
        ChtBnkNameTxt.Text = fsBnkName
    End Sub

    '************************************************************************************************
    '
    '   수금금액 키보드
    '
    '************************************************************************************************
    Private Sub ChtSugumCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtSugumCmd.Click
        ' The numeric keyboard is used here. On confirm, the amount is recalculated by calling the
        ' lost-focus routine directly, and focus jumps to the remarks field.
        GsKeyBoardStr = Trim(ChtSugumTxt.Text)
        If GiRunKeyBoard = 0 Then
            GiRunKeyBoard = 1
            KeyBoardNumFrm.ShowDialog()
        Else
            GiKeyBoardFlg = 0
        End If

        If GiKeyBoardFlg = 1 Then
            ChtSugumTxt.Text = GsGetStringTrim(GsKeyBoardStr, 30)
            Call ftChtSugumTxtLostFocus(0)
            ChtBigoTxt.Focus()
        Else
            ChtSugumTxt.Focus()
        End If
    End Sub

    Private Sub ChtSugumTxt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtSugumTxt.GotFocus
        ' Same focus arming and highlight as the code fields.
        fiSw = 0
        ChtSugumTxt.BackColor = System.Drawing.Color.Yellow
    End Sub
    Private Sub ChtSugumTxt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChtSugumTxt.KeyDown
        If fiSw = 0 Then
            If (e.KeyCode >= Keys.D0 And e.KeyCode <= Keys.D9 And Not e.Shift) Or (e.KeyCode >= Keys.NumPad0 And e.KeyCode <= Keys.NumPad9) _
               Or e.KeyCode = Keys.OemPeriod Or e.KeyCode = Keys.Decimal Or e.KeyCode = Keys.Add Or (e.KeyCode = Keys.Oemplus And e.Shift) _
               Or e.KeyCode = Keys.Subtract Or e.KeyCode = Keys.OemMinus Then
                ChtSugumTxt.Text = ""
            End If
            fiSw = 1
        End If

        ' Escape goes to cancel, Up goes back to the bank field, and Enter or Down goes to the
        ' remarks field. F2 jumps to the discount field, and F1 and F4 call the total and clear
        ' routines.
        If e.KeyCode = Keys.Escape Then
            ChtCancelCmd.Focus()
        End If
        If e.KeyCode = Keys.Up Then
            ChtBnkNoTxt.Focus()
        End If
        If e.KeyCode = Keys.Enter Then
            ChtBigoTxt.Focus()
        End If
        If e.KeyCode = Keys.Down Then
            ChtBigoTxt.Focus()
        End If

        If e.KeyCode = Keys.F2 Then
            ChtDcTxt.Focus()
        End If

        If e.KeyCode = Keys.F1 Then
            Call ftChtSugumTotalRtn()
        End If
        If e.KeyCode = Keys.F4 Then
            Call ftChtSugumClearRtn()
        End If
    End Sub
    Private Sub ChtSugumTxt_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtSugumTxt.LostFocus
        ChtSugumTxt.BackColor = System.Drawing.Color.White
        Call ftChtSugumTxtLostFocus(0)
    End Sub
    Private Sub ftChtSugumTxtLostFocus(Optional ByVal iSel As Integer = 0)
        ' The collection is parsed with GcStrToIntCurrency, and the remainder is the total less
        ' collection and discount. For example, a total of 120000, a collection of 100000 and a
        ' discount of 2000 give 18000.
        Mip.GcMctJikup = GcStrToIntCurrency(ChtSugumTxt.Text)
        Mip.GcMctMiji = Mip.GcMctHab - Mip.GcMctJikup - Mip.GcMctDc
        ' The amount display is refreshed from the updated Mip fields after every change to the
        ' collection.
        Call ftDisplayGumRtn()
    End Sub

    '************************************************************************************************
    '
    '   할인금액 키보드
    '
    '************************************************************************************************
    Private Sub ChtDcCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtDcCmd.Click
        ' Same numeric keyboard flow for the discount. After confirmation focus also moves to the
        ' remarks field.
        GsKeyBoardStr = Trim(ChtDcTxt.Text)
        If GiRunKeyBoard = 0 Then
            GiRunKeyBoard = 1
            KeyBoardNumFrm.ShowDialog()
        Else
            GiKeyBoardFlg = 0
        End If
        If GiKeyBoardFlg = 1 Then
            ChtDcTxt.Text = GsGetStringTrim(GsKeyBoardStr, 30)
            Call ftChtDcTxtLostFocus(0)
            ChtBigoTxt.Focus()
        Else
            ChtDcTxt.Focus()
        End If
    End Sub

    Private Sub ChtDcTxt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtDcTxt.GotFocus
        ' Same focus arming and highlight as the other fields.
        fiSw = 0
        ChtDcTxt.BackColor = System.Drawing.Color.Yellow
    End Sub

End Class
