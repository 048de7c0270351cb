' Handles saving, printing and code lookups on a chit-entry form. Each code box works the same
' way: GotFocus resets the shared fiSw flag and turns the box yellow, the first numeric or sign
' key clears it, and arrow, Enter and Escape keys move focus. LostFocus then resolves the typed
' number to a key and shows the matching name. The keyboard, help and print dialogs are opened
' only while their GiRun* flag is 0; the flag is set first, and a busy flag counts as a cancel.
' The save path checks the resolved keys, then computes, writes, and either resets the form for
' the next chit or closes it.
Partial Public Class ExtChitFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' PrnConfig2Frm opens only when GiRunPrnConfig2 is 0, which is set to 1 first. Otherwise the
    ''' dialog is skipped and GiPrnConfig2Flg is forced to 0, so no result is taken. The button
    ''' stays disabled while the modal dialog is up.
    ''' </summary>
    Private Sub ChtChitCmd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtChitCmd.Click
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

    ''' <summary>
    ''' Hides the settings frame, and refreshes the goods text only while ChtGdsTextTxt is enabled.
    ''' </summary>
    Private Sub ChtCloseCmd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtCloseCmd.Click
        ChtSetsFme.Visible = False
        If ChtGdsTextTxt.Enabled Then ftDisplayGdsText()
    End Sub

    ''' <summary>
    ''' The trimmed text goes to the on-screen keyboard through GsKeyBoardStr and is read back from
    ''' it when GiKeyBoardFlg is 1. The result is cut by GsGetStringTrim(…, 30), resolved at once,
    ''' and focus moves to the bank box. On cancel, or when GiRunKeyBoard is already nonzero, focus
    ''' returns here unchanged.
    ''' </summary>
    Private Sub ChtSetPsnNoCmd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtSetPsnNoCmd.Click
        GsKeyBoardStr = Trim(ChtSetPsnNoTxt.Text)
        If GiRunKeyBoard = 0 Then
            GiRunKeyBoard = 1
            KeyBoardFrm.ShowDialog()
        Else
            GiKeyBoardFlg = 0
        End If
        If GiKeyBoardFlg = 1 Then
            ChtSetPsnNoTxt.Text = GsGetStringTrim(GsKeyBoardStr, 30)
            ftDisplaySetPsnNo()
            ChtSetBnkNoTxt.Focus()
        Else
            ChtSetPsnNoTxt.Focus()
        End If
    End Sub

    ''' <summary>
    ''' fiSw is one flag shared by every code box on the form; resetting it here arms the
    ''' clear-on-first-key rule for this box. LostFocus turns the box white again.
    ''' </summary>
    Private Sub ChtSetPsnNoTxt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtSetPsnNoTxt.GotFocus
        fiSw = 0
        ChtSetPsnNoTxt.BackColor = Color.Yellow
    End Sub
    Private Sub ChtSetPsnNoTxt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChtSetPsnNoTxt.KeyDown
        ' The test works on the key code, not on the typed character, and only
        ' the first key after focus can clear the box.
        If fiSw = 0 Then
            ' Digits from either key row, period or decimal, and plus or minus clear the old value
            ' so typing replaces it. Any other first key, such as an arrow, leaves the text but
            ' still sets fiSw to 1.
            If (e.KeyCode >= Keys.D0 And e.KeyCode <= Keys.D9) Or (e.KeyCode >= Keys.NumPad0 And e.KeyCode <= Keys.NumPad9) Or (e.KeyCode = Keys.OemPeriod) Or (e.KeyCode = Keys.Decimal) Or (e.KeyCode = Keys.Oemplus) Or (e.KeyCode = Keys.Add) Or (e.KeyCode = Keys.OemMinus) Or (e.KeyCode = Keys.Subtract) Then ChtSetPsnNoTxt.Text = ""
            fiSw = 1
        End If
        ' This is the first settings field, so Up stays here; Escape jumps to the close button,
        ' and Enter or Down go on to the bank box.
        If e.KeyCode = Keys.Escape Then ChtCloseCmd.Focus()
        If e.KeyCode = Keys.Up Then ChtSetPsnNoTxt.Focus()
        If e.KeyCode = Keys.Enter Then ChtSetBnkNoTxt.Focus()
        If e.KeyCode = Keys.Down Then ChtSetBnkNoTxt.Focus()
    End Sub
    ''' <summary>
    ''' Leaving the box always re-resolves it, so an unknown code is wiped rather than left on
    ''' screen.
    ''' </summary>
    Private Sub ChtSetPsnNoTxt_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtSetPsnNoTxt.LostFocus
        ChtSetPsnNoTxt.BackColor = Color.White
        ftDisplaySetPsnNo()
    End Sub
    ''' <summary>
    ''' The number from GoStrToInteger6 is turned into a key by GcPSnoToPSkey, and a nonzero key
    ''' means it was found; the name is then read from GsCdeName. The number is stored in the user's
    ''' environment under "ExtChitPsn" and copied to foSetPsnNo and GoSetExtChitPsn. Example: an
    ''' existing 12 stores 12 and shows its name; an unknown or blank entry gives key 0, so 0 is
    ''' stored and both boxes are emptied.
    ''' </summary>
    Private Sub ftDisplaySetPsnNo()
        Dim lRetv As Decimal, lVal As Long
        lVal = GoStrToInteger6(ChtSetPsnNoTxt.Text)
        lRetv = GcPSnoToPSkey(lVal)
        If lRetv <> 0 Then
            GiUpdateEnvironment(GsUserID, "ExtChitPsn", lVal, 1)
            ChtSetPsnNoTxt.Text = GsCstr(lVal, 1)
            ChtSetPsnNameTxt.Text = GsCdeName
            foSetPsnNo = lVal
        Else
            GiUpdateEnvironment(GsUserID, "ExtChitPsn", 0, 1)
            ChtSetPsnNoTxt.Text = ""
            ChtSetPsnNameTxt.Text = ""
            foSetPsnNo = 0
        End If
        GoSetExtChitPsn = foSetPsnNo
    End Sub
    ''' <summary>
    ''' Same keyboard flow as the person button, but an accepted entry sends focus to the close
    ''' button because the bank is the last settings field.
    ''' </summary>
    Private Sub ChtSetBnkNoCmd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtSetBnkNoCmd.Click
        GsKeyBoardStr = Trim(ChtSetBnkNoTxt.Text)
        If GiRunKeyBoard = 0 Then
            GiRunKeyBoard = 1
            KeyBoardFrm.ShowDialog()
        Else
            GiKeyBoardFlg = 0
        End If
        If GiKeyBoardFlg = 1 Then
            ChtSetBnkNoTxt.Text = GsGetStringTrim(GsKeyBoardStr, 30)
            ftDisplaySetBnkNo()
            ChtCloseCmd.Focus()
        Else
            ChtSetBnkNoTxt.Focus()
        End If
    End Sub

    Private Sub ChtSetBnkNoTxt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtSetBnkNoTxt.GotFocus
        fiSw = 0
        ChtSetBnkNoTxt.BackColor = Color.Yellow
    End Sub
    Private Sub ChtSetBnkNoTxt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChtSetBnkNoTxt.KeyDown
        If fiSw = 0 Then
            If (e.KeyCode >= Keys.D0 And e.KeyCode <= Keys.D9) Or (e.KeyCode >= Keys.NumPad0 And e.KeyCode <= Keys.NumPad9) Or (e.KeyCode = Keys.OemPeriod) Or (e.KeyCode = Keys.Decimal) Or (e.KeyCode = Keys.Oemplus) Or (e.KeyCode = Keys.Add) Or (e.KeyCode = Keys.OemMinus) Or (e.KeyCode = Keys.Subtract) Then ChtSetBnkNoTxt.Text = ""
            fiSw = 1
        End If
        ' Up goes back to the person box above; Escape, Enter and Down all lead to the close
        ' button.
        If e.KeyCode = Keys.Escape Then ChtCloseCmd.Focus()
        If e.KeyCode = Keys.Up Then ChtSetPsnNoTxt.Focus()
        If e.KeyCode = Keys.Enter Then ChtCloseCmd.Focus()
        If e.KeyCode = Keys.Down Then ChtCloseCmd.Focus()
    End Sub
    Private Sub ChtSetBnkNoTxt_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtSetBnkNoTxt.LostFocus
        ChtSetBnkNoTxt.BackColor = Color.White
        ftDisplaySetBnkNo()
    End Sub
    ''' <summary>
    ''' Works like ftDisplaySetPsnNo, but looks up through GcESnoToESkey with selector 107, the same
    ''' value ftBnkHelpRtn gives the help dialog. The result is stored under "ExtChitBank" and
    ''' copied to foSetBnkNo and GoSetExtChitBank, or 0 when the code is not found.
    ''' </summary>
    Private Sub ftDisplaySetBnkNo()
        Dim lRetv As Decimal, lVal As Long
        lVal = GoStrToInteger6(ChtSetBnkNoTxt.Text)
        lRetv = GcESnoToESkey(lVal, 107)
        If lRetv <> 0 Then
            GiUpdateEnvironment(GsUserID, "ExtChitBank", lVal, 1)
            ChtSetBnkNoTxt.Text = GsCstr(lVal, 1)
            ChtSetBnkNameTxt.Text = GsCdeName
            foSetBnkNo = lVal
        Else
            GiUpdateEnvironment(GsUserID, "ExtChitBank", 0, 1)
            ChtSetBnkNoTxt.Text = ""
            ChtSetBnkNameTxt.Text = ""
            foSetBnkNo = 0
        End If
        GoSetExtChitBank = foSetBnkNo
    End Sub


    ''' <summary>
    ''' Checks run in order: person key, bank key, then the second bank, which must be set when
    ''' fiExtChitIO is 2 and must be empty otherwise. Each failure shows a message, focuses the box
    ''' to fix and exits before anything is written. The keys are filled by the LostFocus resolvers,
    ''' so a typed code that did not resolve counts as missing.
    ''' </summary>
    Private Sub ChtWriteCmd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtWriteCmd.Click
        Dim strChtNo As String
        strChtNo = ""
        If Eip.GcEctPsnKey = 0 Then
            MsgBox("* 담당자를 입력 하세요 !")
            ChtPsnNoTxt.Focus()
            Exit Sub
        End If
        If Eip.GcEctBankKey = 0 Then
            MsgBox("* 창고를 입력 하세요 !")
            ChtBnkNoTxt.Focus()
            Exit Sub
        End If
        If fiExtChitIO = 2 Then
            If Eip.GcEctBank2Key = 0 Then
                MsgBox("* 창고2를 입력 하세요 !")
                ChtBnkNo2Txt.Focus()
                Exit Sub
            End If
        Else
            If Eip.GcEctBank2Key <> 0 Then
                MsgBox("* 창고2를 입력하지 마세요 !")
                ChtBnkNo2Txt.Focus()
                Exit Sub
            End If
        End If

        ' The form is disabled and the wait cursor shown during the write, with GtDoEvents letting
        ' the screen update first. Both are restored right after the write, before any error
        ' message appears.
        Me.Enabled = False
        GtMouseWait(1)
        GtDoEvents()

        ' Totals are computed and moved before the write. fiChitInput 1 inserts and 2 updates; any
        ' other value writes nothing and leaves strChtNo empty.
        ftComputeChitRtn()
        ftMoveEipToEct()

        If fiChitInput = 1 Then
            strChtNo = GtExtChitInsert()
        End If
        If fiChitInput = 2 Then
            strChtNo = GtExtChitUpdate()
        End If

        GtMouseWait(0)
        Me.Enabled = True


        ' A non-empty GsWrtChtErr stops here: nothing is printed or reset, and the entered chit
        ' stays on screen for another try.
        If GsWrtChtErr <> "" Then
            MsgBox("* 저장오류발생 " & GsWrtChtErr & " !")
            Exit Sub
        End If

        ' After a successful save, the person and bank just used become the preset values for the
        ' next chit.
        foSetPsnNo = foPsnNo
        foSetBnkNo = foBnkNo

        ' Printing after the save happens only when ChtPrt1Opt is checked. ftLinePrint1Chit takes
        ' the chit number from ChtNoTxt.
        If ChtPrt1Opt.Checked Then
            ftLinePrint1Chit()
        End If

        ' When foExtChitChtNo is 0 the form stays open. After an insert it is reset for a new
        ' chit: the next number is fetched for the current date and fiExtChitIO, and the preset
        ' person and bank are filled in. After an update it goes back to idle (fiChitInput 0) with
        ' focus on the input button. A nonzero foExtChitChtNo closes the form once saved.
        If foExtChitChtNo = 0 Then
            If fiChitInput = 1 Then
                Me.Enabled = False
                GtMouseWait(1)
                GtDoEvents()
                fiChitInput = 1
                ftChtButtonSets()
                ChtNoTxt.Text = "자동"
                ChtNoTxt.Text = GoGetExtChitLast(GsDate8(fiYear, fiMon, fiDay, 0, 0), fiExtChitIO)
                ftExtChitClear()
                ftDisplayExtChit()
                ftChtSetPsnBank()
                GtMouseWait(0)
                Me.Enabled = True

                ChtPsnNoTxt.Focus()
            Else
                fiChitInput = 0
                ftChtButtonSets()
                ChtInputCmd.Focus()
            End If

        Else
            Me.Close()
        End If

    End Sub
    ''' <summary>
    ''' Every print-config title, range and option string is blanked before PrnConfigFrm opens,
    ''' since these are globals shared with other forms; only the form key "ExtChit" and the first
    ''' title are set. Printing runs only when the dialog returns GiPrnConfigFlg 1 and
    ''' GiPrnConfigTitle 0.
    ''' </summary>
    Private Sub ChtPrintCmd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtPrintCmd.Click
        ChtPrintCmd.Enabled = False
        GsPrnConfigForm = "ExtChit"
        GsPrnConfigTitle0 = "기타전표"
        GsPrnConfigTitle1 = ""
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
        If GiRunPrnConfig = 0 Then
            GiRunPrnConfig = 1
            PrnConfigFrm.ShowDialog()
        Else
            GiPrnConfigFlg = 0
        End If
        ChtPrintCmd.Enabled = True
        If GiPrnConfigFlg = 1 Then
            ChtPrintCmd.Enabled = False
            GtMouseWait(1)
            GtDoEvents()
            If GiPrnConfigTitle = 0 Then
                ftLinePrint1Chit()
            End If
            GtMouseWait(0)
            ChtPrintCmd.Enabled = True
        End If

    End Sub
    ''' <summary>
    ''' Val reads the leading number of ChtNoTxt, so a blank or non-numeric box gives 0 and nothing
    ''' prints; GiPrtYes(0) must also be 1. The chit is picked by fiExtChitIO, the date built from
    ''' fiYear, fiMon and fiDay, and the number.
    ''' </summary>
    Private Sub ftLinePrint1Chit()
        Dim lChtNo As Long
        lChtNo = Val(ChtNoTxt.Text)

        If lChtNo <> 0 Then
            If GiPrtYes(0) = 1 Then
                basPrintChit.GtPrintEchtRtn(fiExtChitIO, GsDate8(fiYear, fiMon, fiDay, 0, 0), lChtNo)
            End If
        End If
    End Sub

    Private Sub ChtExitCmd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtExitCmd.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Keeps fiYear, fiMon and fiDay in step with the picker; they supply the date for printing and
    ''' for fetching the next chit number. Val drops leading zeros, so a month part "07" becomes 7.
    ''' </summary>
    Private Sub DateTimePicker1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DateTimePicker1.ValueChanged
        Dim sDate As String
        ' The year, month and day are cut from fixed positions of the date, formatted as
        ' yyyy-MM-dd so that characters 1-4 give the year, 6-7 the month and 9-10 the day.
        sDate = Format(DateTimePicker1.Value, "yyyy-MM-dd")
        fiYear = Val(GsMid(sDate, 1, 4))
        fiMon = Val(GsMid(sDate, 6, 2))
        fiDay = Val(GsMid(sDate, 9, 2))

    End Sub

    Private Sub ChtJumunChk_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtJumunChk.CheckStateChanged
    End Sub

    ''' <summary>
    ''' The keyboard result goes through ftChtPsnNoTxtLostFocus(1), which may open the person help
    ''' instead of resolving the text as a number.
    ''' </summary>
    Private Sub ChtPsnNoCmd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtPsnNoCmd.Click
        GsKeyBoardStr = Trim(ChtPsnNoTxt.Text)
        If GiRunKeyBoard = 0 Then
            GiRunKeyBoard = 1
            KeyBoardFrm.ShowDialog()
        Else
            GiKeyBoardFlg = 0
        End If
        If GiKeyBoardFlg = 1 Then
            ChtPsnNoTxt.Text = GsGetStringTrim(GsKeyBoardStr, 30)
            ftChtPsnNoTxtLostFocus(1)
        Else
            ChtPsnNoTxt.Focus()
        End If
    End Sub


    Private Sub ChtPsnHelpCmd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtPsnHelpCmd.Click
        ftPsnHelpRtn("")
    End Sub
    ''' <summary>
    ''' sStr becomes the help's starting search text through GsPsnHelpStr. On accept, the chosen
    ''' GcPsnHelpNos is placed in the box, resolved, and focus moves to ChtTrsNoTxt; on cancel,
    ''' focus returns to the person box.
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
            ftDisplayPsnName()
            ChtTrsNoTxt.Focus()
        Else
            ChtPsnNoTxt.Focus()
        End If
    End Sub

    Private Sub PsnViewCmd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PsnViewCmd.Click
        ftDisplayPsnView()
    End Sub
    ''' <summary>
    ''' Opens the person record for foPsnNo through the main window; does nothing while no person is
    ''' resolved (0).
    ''' </summary>
    Private Sub ftDisplayPsnView()
        If foPsnNo <> 0 Then
            GcPsnCodeNos = foPsnNo
            mdiMain.GtRunPsnCode(0)
        End If
    End Sub

    Private Sub ChtPsnNoTxt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtPsnNoTxt.GotFocus
        fiSw = 0
        ChtPsnNoTxt.BackColor = Color.Yellow
    End Sub

    Private Sub ChtPsnNoTxt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChtPsnNoTxt.KeyDown
        If fiSw = 0 Then
            If (e.KeyCode >= Keys.D0 And e.KeyCode <= Keys.D9) Or (e.KeyCode >= Keys.NumPad0 And e.KeyCode <= Keys.NumPad9) Or (e.KeyCode = Keys.OemPeriod) Or (e.KeyCode = Keys.Decimal) Or (e.KeyCode = Keys.Oemplus) Or (e.KeyCode = Keys.Add) Or (e.KeyCode = Keys.OemMinus) Or (e.KeyCode = Keys.Subtract) Then ChtPsnNoTxt.Text = ""
            fiSw = 1
        End If
        ' Escape goes to the cancel button, and Enter or Down to ChtTrsNoTxt. F1 first rewrites
        ' the box through GcStrToCurrency and GsCstr, then opens the help with an empty search
        ' string.
        If e.KeyCode = Keys.Escape Then ChtCancelCmd.Focus()
        If e.KeyCode = Keys.Up Then ChtPsnNoTxt.Focus()
        If e.KeyCode = Keys.Enter Then ChtTrsNoTxt.Focus()
        If e.KeyCode = Keys.Down Then ChtTrsNoTxt.Focus()
        If e.KeyCode = Keys.F1 Then
            ChtPsnNoTxt.Text = GsCstr(GcStrToCurrency(ChtPsnNoTxt.Text), 1)
            ftPsnHelpRtn("")
        End If
    End Sub
    Private Sub ChtPsnNoTxt_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtPsnNoTxt.LostFocus
        ChtPsnNoTxt.BackColor = Color.White
        ftChtPsnNoTxtLostFocus()
    End Sub
    ''' <summary>
    ''' iSel 0, used on focus loss, resolves the text as a number. iSel 1, used after the keyboard,
    ''' passes the text through GsTextToSeekString. A non-empty result clears the box and opens the
    ''' help with it as the search; an empty result resolves the number and moves focus to
    ''' ChtTrsNoTxt.
    ''' </summary>
    Private Sub ftChtPsnNoTxtLostFocus(Optional ByVal iSel As Integer = 0)
        Dim strSS As String
        If iSel = 0 Then
            ftDisplayPsnName()
        Else
            strSS = GsTextToSeekString(ChtPsnNoTxt.Text)
            If strSS <> "" Then
                ChtPsnNoTxt.Text = ""
                ftPsnHelpRtn(strSS)
            Else
                ftDisplayPsnName()
                ChtTrsNoTxt.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' foPsnNo and Eip.GcEctPsnKey are set together, and the save checks the key, so an unresolved
    ''' number puts 0 in both and clears the name. Unlike the settings resolver, nothing is stored
    ''' in the environment.
    ''' </summary>
    Private Sub ftDisplayPsnName()
        foPsnNo = GoStrToInteger6(ChtPsnNoTxt.Text)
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

    Private Sub ChtTrsNoCmd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtTrsNoCmd.Click
        GsKeyBoardStr = Trim(ChtTrsNoTxt.Text)
        If GiRunKeyBoard = 0 Then
            GiRunKeyBoard = 1
            KeyBoardFrm.ShowDialog()
        Else
            GiKeyBoardFlg = 0
        End If
        If GiKeyBoardFlg = 1 Then
            ChtTrsNoTxt.Text = GsGetStringTrim(GsKeyBoardStr, 30)
            ftChtTrsNoTxtLostFocus(1)
        Else
            ChtTrsNoTxt.Focus()
        End If
    End Sub


    Private Sub ChtTrsHelpCmd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtTrsHelpCmd.Click
        ftTrsHelpRtn("")
    End Sub
    ''' <summary>
    ''' Opens the help with GiTrsHelpSel 2, GiTrsHelpPsn 0, and the person key resolved earlier in
    ''' GcTrsHelpPsn, which is 0 while no person is set. An accepted GcTrsHelpNos is resolved, and
    ''' focus moves to the bank box.
    ''' </summary>
    Private Sub ftTrsHelpRtn(ByVal sStr As String)
        GiTrsHelpSel = 2
        GcTrsHelpPsn = Eip.GcEctPsnKey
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
            ftDisplayTrsName()
            ChtBnkNoTxt.Focus()
        Else
            ChtTrsNoTxt.Focus()
        End If
    End Sub

    Private Sub TrsViewCmd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TrsViewCmd.Click
        ftDisplayTrsView()
    End Sub
    ''' <summary>
    ''' Opens the record for foTrsNo through the main window, only while it is nonzero.
    ''' </summary>
    Private Sub ftDisplayTrsView()
        If foTrsNo <> 0 Then
            GcTrsCodeNos = foTrsNo
            mdiMain.GtRunTrsCode(0)
        End If
    End Sub

    Private Sub ChtTrsNoTxt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtTrsNoTxt.GotFocus
        fiSw = 0
        ChtTrsNoTxt.BackColor = Color.Yellow
    End Sub

    Private Sub ChtTrsNoTxt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChtTrsNoTxt.KeyDown
        If fiSw = 0 Then
            If (e.KeyCode >= Keys.D0 And e.KeyCode <= Keys.D9) Or (e.KeyCode >= Keys.NumPad0 And e.KeyCode <= Keys.NumPad9) Or (e.KeyCode = Keys.OemPeriod) Or (e.KeyCode = Keys.Decimal) Or (e.KeyCode = Keys.Oemplus) Or (e.KeyCode = Keys.Add) Or (e.KeyCode = Keys.OemMinus) Or (e.KeyCode = Keys.Subtract) Then ChtTrsNoTxt.Text = ""
            fiSw = 1
        End If
        ' Up returns to the person box; Enter or Down go on to the bank box.
        If e.KeyCode = Keys.Escape Then ChtCancelCmd.Focus()
        If e.KeyCode = Keys.Up Then ChtPsnNoTxt.Focus()
        If e.KeyCode = Keys.Enter Then ChtBnkNoTxt.Focus()
        If e.KeyCode = Keys.Down Then ChtBnkNoTxt.Focus()
        If e.KeyCode = Keys.F1 Then
            ChtTrsNoTxt.Text = GsCstr(GcStrToCurrency(ChtTrsNoTxt.Text), 1)
            ftTrsHelpRtn("")
        End If
    End Sub
    Private Sub ChtTrsNoTxt_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtTrsNoTxt.LostFocus
        ChtTrsNoTxt.BackColor = Color.White
        ftChtTrsNoTxtLostFocus()
    End Sub
    ''' <summary>
    ''' Same two paths as the person version, except a plain number moves focus on to ChtBnkNoTxt.
    ''' </summary>
    Private Sub ftChtTrsNoTxtLostFocus(Optional ByVal iSel As Integer = 0)
        Dim strSS As String
        If iSel = 0 Then
            ftDisplayTrsName()
        Else
            strSS = GsTextToSeekString(ChtTrsNoTxt.Text)
            If strSS <> "" Then
                ChtTrsNoTxt.Text = ""
                ftTrsHelpRtn(strSS)
            Else
                ftDisplayTrsName()
                ChtBnkNoTxt.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Besides the name, the lookup supplies GsCdePsn, shown in ChtTrsPsnTxt; all three are cleared
    ''' when the key is 0. The save does not check Eip.GcEctTrsKey, so a blank here does not block
    ''' it.
    ''' </summary>
    Private Sub ftDisplayTrsName()
        foTrsNo = basValue.GoStrToInteger6(ChtTrsNoTxt.Text)
        Eip.GcEctTrsKey = GcTSnoToTSkey(foTrsNo)
        If Eip.GcEctTrsKey <> 0 Then
            fsTrsName = GsCdeName
            fsTrsPsn = GsCdePsn
        Else
            foTrsNo = 0
            fsTrsName = ""
            fsTrsPsn = ""
        End If
        ChtTrsNoTxt.Text = GsCstr(foTrsNo, 1)
        ChtTrsNameTxt.Text = fsTrsName
        ChtTrsPsnTxt.Text = fsTrsPsn
    End Sub


    ''' <summary>
    ''' Keyboard entry for the chit's own bank, routed through ftChtBnkNoTxtLostFocus(1) so that
    ''' search text can open the help.
    ''' </summary>
    Private Sub ChtBnkNoCmd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtBnkNoCmd.Click
        GsKeyBoardStr = Trim(ChtBnkNoTxt.Text)
        If GiRunKeyBoard = 0 Then
            GiRunKeyBoard = 1
            KeyBoardFrm.ShowDialog()
        Else
            GiKeyBoardFlg = 0
        End If
        If GiKeyBoardFlg = 1 Then
            ChtBnkNoTxt.Text = GsGetStringTrim(GsKeyBoardStr, 30)
            ftChtBnkNoTxtLostFocus(1)
        Else
            ChtBnkNoTxt.Focus()
        End If
    End Sub


    Private Sub ChtBnkHelpCmd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtBnkHelpCmd.Click
        ftBnkHelpRtn("")
    End Sub
    ''' <summary>
    ''' Uses the shared code help with GiExtHelpSel 107, the same selector as the settings bank
    ''' lookup. An accepted GcExtHelpNos is resolved by ftDisplayBnkName, and focus moves to the
    ''' second bank box.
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
            ftDisplayBnkName()
            ChtBnkNo2Txt.Focus()
        Else
            ChtBnkNoTxt.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Arms the same clear-on-first-key rule as the other code boxes and turns this box yellow.
    ''' </summary>
    Private Sub ChtBnkNoTxt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtBnkNoTxt.GotFocus
        fiSw = 0
        ChtBnkNoTxt.BackColor = Color.Yellow
    End Sub

End Class
