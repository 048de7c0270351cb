' Runs the save and print actions of a chit entry form, and resolves the Psn, Trs and Bnk code
' boxes that feed the chit held in Mip. Each code box follows the same cycle. GotFocus resets fiSw
' and highlights the box, and the first digit-like key replaces the old text. Enter or Down moves
' focus forward, and F1 or a help button opens a modal help dialog. LostFocus turns the typed
' number into a key on Mip and shows its name. Modal dialogs talk to this form only through
' globals: a GiRun* guard is set before ShowDialog, and a Gi*Flg result is read afterwards. The
' date fields fiYear, fiMon and fiDay feed every date-based call through GsDate8.
Imports System.Data.SqlServerCe
Imports bbpdaapi.clsDb

Partial Public Class MchChitFrm
    Inherits System.Windows.Forms.Form



    ''' <summary>
    ''' Handled only for ChtSetAuto1Opt, but both options are read, so the stored value follows
    ''' whichever option is checked after the change.
    ''' </summary>
    Private Sub ChtSetAuto1Opt_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtSetAuto1Opt.CheckedChanged

        Dim iValue As Int32

        ' Starts at 0, so if neither option is checked the setting is stored as 0.
        iValue = 0
        If ChtSetAuto0Opt.Checked = True Then
            iValue = 0
        End If
        If ChtSetAuto1Opt.Checked = True Then
            iValue = 1
        End If

        ' Saved under the current user's "MchChitCarAuto" entry, then mirrored into the form field
        ' and the global so later code sees the same value without reading it back.
        GiUpdateEnvironment(GsUserID, "MchChitCarAuto", iValue, 1)
        fiSetAuto = iValue
        GiSetMchChitCarAuto = fiSetAuto

    End Sub


    Private Sub ChtWriteCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtWriteCmd.Click

        Dim sSmgs As String

        sSmgs = ""

        ' The Psn key is checked before the Trs key, so a chit missing both reports the Psn box
        ' first, and focus is sent to the box that failed.
        If Mip.GcMctPsnKey = 0 Then
            MsgBox("* 매출자를 입력 하세요 !")
            ChtPsnNoTxt.Focus()
            Exit Sub
        End If
        If Mip.GcMctTrsKey = 0 Then
            MsgBox("* 매출처를 입력 하세요 !")
            ChtTrsNoTxt.Focus()
            Exit Sub
        End If

        ' The form is disabled and shows a wait cursor while the chit is computed and written;
        ' GtDoEvents lets the cursor and disabled state paint before the work starts.
        Me.Enabled = False
        GtMouseWait(1)
        GtDoEvents()
        ' The compute step must run before ftMoveMipToMct, so that the values copied out of Mip
        ' are the recomputed totals.
        ftComputeChitRtn()
        ftMoveMipToMct()
        ' fiChitInput 1 inserts a new chit and 2 updates the loaded one; any other value writes
        ' nothing but still goes on to the error check and printing.
        If fiChitInput = 1 Then
            sSmgs = GtMipChitInsert()
        End If
        If fiChitInput = 2 Then
            sSmgs = GtMipChitUpdate()
        End If
        GtMouseWait(0)
        Me.Enabled = True

        ' Write failures are reported through the global GsWrtChtErr, not a return value. On error
        ' the form stays open and nothing is printed or reset.
        If GsWrtChtErr <> "" Then
            MsgBox("* 저장오류발생 " & GsWrtChtErr & " !")
            Exit Sub
        End If

        ' After a successful write the current Psn and Bnk numbers are kept in foSetPsnNo and
        ' foSetBnkNo.
        foSetPsnNo = foPsnNo
        foSetBnkNo = foBnkNo

        ' Printing uses the number in ChtNoTxt, so it happens only after the write and only when
        ' ChtPrt1Opt is checked.
        If ChtPrt1Opt.Checked = True Then
            ftLinePrint1Chit()
        End If

        ' With foMchChitChtNo zero the form stays open. In insert mode it resets for the next
        ' chit: ChtNoTxt gets the last chit number for the current date, Mip is cleared and
        ' redisplayed, and focus returns to the Psn box. In update mode the form returns to idle
        ' mode 0. A nonzero foMchChitChtNo closes the form after saving.
        If foMchChitChtNo = 0 Then
            If fiChitInput = 1 Then
                Me.Enabled = False
                GtMouseWait(1)
                GtDoEvents()
                fiChitInput = 1
                ftChtButtonSets()
                ChtNoTxt.Text = "자동"
                ChtNoTxt.Text = GoGetMchChitLast(GsDate8(fiYear, fiMon, fiDay, 0, 0))
                ftMipChitClear()
                ftDisplayMchChit()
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
    ''' The button stays disabled while the print setup dialog is open, so a second click cannot
    ''' start another print.
    ''' </summary>
    Private Sub ChtPrintCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtPrintCmd.Click

        ChtPrintCmd.Enabled = False
        ' PrnConfigFrm is set up through globals: form key "MchChit", two choices in titles 0 and
        ' 1, and every other title and option blank.
        GsPrnConfigForm = "MchChit"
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

        ' The dialog is shown only when GiRunPrnConfig is 0. If it is already flagged as running,
        ' the result flag is forced to 0 and nothing prints.
        If GiRunPrnConfig = 0 Then
            GiRunPrnConfig = 1
            PrnConfigFrm.ShowDialog()
        Else
            GiPrnConfigFlg = 0
        End If
        ChtPrintCmd.Enabled = True
        ' A result flag of 1 means the user confirmed. GiPrnConfigTitle 0 prints the chit and 1
        ' prints the barcode; any other value prints nothing.
        If GiPrnConfigFlg = 1 Then
            ChtPrintCmd.Enabled = False
            GtMouseWait(1)
            GtDoEvents()
            If GiPrnConfigTitle = 0 Then
                ftLinePrint1Chit()
            End If
            If GiPrnConfigTitle = 1 Then
                ftLinePrint2CBar()
            End If
            GtMouseWait(0)
            ChtPrintCmd.Enabled = True
        End If

    End Sub


    ''' <summary>
    ''' The chit number comes from Val on ChtNoTxt, so text such as "" gives 0 and nothing is
    ''' printed. Printing also needs GiPrtYes(0) to be 1.
    ''' </summary>
    Private Sub ftLinePrint1Chit()

        Dim ln As Int64

        ln = Val(ChtNoTxt.Text)
        If ln <> 0 Then
            If GiPrtYes(0) = 1 Then
                GtPrintChitRtn(2, GsDate8(fiYear, fiMon, fiDay, 0, 0), ln)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Uses the same guards as ftLinePrint1Chit, on the same chit number and date, but calls the
    ''' barcode print routine.
    ''' </summary>
    Private Sub ftLinePrint2CBar()

        Dim ln As Int64

        ln = Val(ChtNoTxt.Text)
        If ln <> 0 Then
            If GiPrtYes(0) = 1 Then
                GtPrintCBarRtn(2, GsDate8(fiYear, fiMon, fiDay, 0, 0), ln)
            End If
        End If

    End Sub

    Private Sub ChtExitCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtExitCmd.Click

        Me.Close()

    End Sub


    Private Sub DateTimePicker1_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateTimePicker1.ValueChanged

        Dim sDate As String

        ' The date is formatted as yyyy-MM-dd, so year is read at positions 1-4, month at 6-7,
        ' day at 9-10.
        sDate = Format(DateTimePicker1.Value, "yyyy-MM-dd")
        ' Val turns a two-digit part such as "03" into 3. This handler only updates the fields and
        ' does not refresh any balance or count display.
        fiYear = Val(GsMid(sDate, 1, 4))
        fiMon = Val(GsMid(sDate, 6, 2))
        fiDay = Val(GsMid(sDate, 9, 2))

    End Sub


    ''' <summary>
    ''' Re-runs the balance display, which blanks both balance boxes while ChtJumunChk is checked.
    ''' </summary>
    Private Sub ChtJumunChk_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtJumunChk.CheckStateChanged

        ftDisplayTrsMisu()

    End Sub


    ''' <summary>
    ''' Opens the on-screen keyboard with the trimmed box text. A confirmed result is limited by
    ''' GsGetStringTrim to 30 and resolved with mode 1, which allows a text search instead of a
    ''' number.
    ''' </summary>
    Private Sub ChtPsnNoCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtPsnNoCmd.Click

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


    Private Sub ChtPsnHelpCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtPsnHelpCmd.Click

        ftPsnHelpRtn("")

    End Sub

    ''' <summary>
    ''' The help dialog gets its starting search text through GsPsnHelpStr. On a pick, the number
    ''' from GcPsnHelpNos is resolved and focus moves on to the Trs box; on cancel, focus returns to
    ''' the Psn box.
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

    Private Sub PsnViewCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PsnViewCmd.Click

        ftDisplayPsnView()

    End Sub

    ''' <summary>
    ''' Opens the Psn code screen in the main window, and only once a Psn number has been resolved.
    ''' </summary>
    Private Sub ftDisplayPsnView()

        If foPsnNo <> 0 Then
            GcPsnCodeNos = foPsnNo
            mdiMain.GtRunPsnCode(0)
        End If

    End Sub

    Private Sub ChtPsnNoTxt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtPsnNoTxt.GotFocus

        ' Resetting fiSw arms the one-time clearing in KeyDown. The same field is shared by every
        ' code box and reset by each GotFocus.
        fiSw = 0
        ChtPsnNoTxt.BackColor = Color.Yellow

    End Sub


    Private Sub ChtPsnNoTxt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChtPsnNoTxt.KeyDown


        ' On the first key after focus, a digit, period, plus or minus key clears the old text
        ' before the character is inserted, so typing replaces the value instead of appending to
        ' it. Any first key sets fiSw to 1, so later keys never clear.
        If fiSw = 0 Then
            If (e.KeyCode >= Keys.D0 And e.KeyCode <= Keys.D9) Or (e.KeyCode >= Keys.NumPad0 And e.KeyCode <= Keys.NumPad9) Or (e.KeyCode = Keys.OemPeriod) Or (e.KeyCode = Keys.Decimal) Or (e.KeyCode = Keys.Oemplus) Or (e.KeyCode = Keys.Add) Or (e.KeyCode = Keys.OemMinus) Or (e.KeyCode = Keys.Subtract) Then
                ChtPsnNoTxt.Text = ""
            End If
            fiSw = 1
        End If

        If e.KeyCode = Keys.Escape Then
            ChtCancelCmd.Focus()
        End If

        ' The Psn box is the first field, so Up keeps focus here.
        If e.KeyCode = Keys.Up Then
            ChtPsnNoTxt.Focus()
        End If

        If e.KeyCode = Keys.Enter Then
            ChtTrsNoTxt.Focus()
        End If

        If e.KeyCode = Keys.Down Then
            ChtTrsNoTxt.Focus()
        End If

        ' F1 normalises the box text through GcStrToCurrency and GsCstr, then opens help with an
        ' empty search string rather than the typed text.
        If e.KeyCode = Keys.F1 Then
            ChtPsnNoTxt.Text = GsCstr(GcStrToCurrency(ChtPsnNoTxt.Text), 1)
            ftPsnHelpRtn("")
        End If

    End Sub

    Private Sub ChtPsnNoTxt_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtPsnNoTxt.LostFocus

        ChtPsnNoTxt.BackColor = Color.White
        ' Leaving the box always resolves the text as a number (mode 0); the search path is taken
        ' only after the on-screen keyboard.
        ftChtPsnNoTxtLostFocus(0)

    End Sub

    ''' <summary>
    ''' Mode 1 sends non-empty text from GsTextToSeekString into the help dialog, clearing the box
    ''' first; otherwise, as in mode 0, the text is resolved as a number.
    ''' </summary>
    Private Sub ftChtPsnNoTxtLostFocus(Optional ByVal iSel As Integer = 0)

        Dim sStr As String

        If iSel = 0 Then
            ftDisplayPsnName()
        Else
            sStr = GsTextToSeekString(ChtPsnNoTxt.Text)
            If sStr <> "" Then
                ChtPsnNoTxt.Text = ""
                ftPsnHelpRtn(sStr)
            Else
                ftDisplayPsnName()
                ChtTrsNoTxt.Focus()
            End If
        End If

    End Sub


    Private Sub ftDisplayPsnName()

        ' A nonzero key means the number was found; its name and GiCdeSangcha are read from
        ' globals right after the lookup. An unknown number resets foPsnNo to 0, which is written
        ' back into the box through GsCstr.
        foPsnNo = GoStrToInteger6(ChtPsnNoTxt.Text)
        Mip.GcMctPsnKey = GcPSnoToPSkey(foPsnNo)
        If Mip.GcMctPsnKey <> 0 Then
            fsPsnName = GsCdeName
            fiPsnSangcha = GiCdeSangcha
        Else
            foPsnNo = 0
            fsPsnName = ""
            fiPsnSangcha = 0
        End If

        ChtPsnNoTxt.Text = GsCstr(foPsnNo, 1)
        ChtPsnNameTxt.Text = fsPsnName
        ' The dam and Trs checks are refreshed because they depend on the Psn key that just
        ' changed.
        ftDisplayDamCheck()
        ftDisplayTrsCheck()

        ' With auto mode on, a Psn whose GiCdeSangcha is 1 fills the Bnk box from ChtSetPsnNoTxt;
        ' any other Psn clears it. In both cases the Bnk code is then resolved again.
        If ChtSetAuto1Opt.Checked = True Then
            If fiPsnSangcha = 1 Then
                ChtBnkNoTxt.Text = Trim(ChtSetPsnNoTxt.Text)
            Else
                ChtBnkNoTxt.Text = ""
            End If
            ftDisplayBnkName()
        End If


    End Sub


    Private Sub ChtTrsNoCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtTrsNoCmd.Click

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

    Private Sub ChtTrsHelpCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtTrsHelpCmd.Click

        ftTrsHelpRtn("")

    End Sub

    Private Sub ftTrsHelpRtn(ByVal sStr As String)

        ' GiTrsHelpSel is set to 2, and the current Psn key is passed to the dialog. GiTrsHelpPsn
        ' tells it whether ChtPsnTrsChk is checked.
        GiTrsHelpSel = 2
        GcTrsHelpPsn = Mip.GcMctPsnKey
        GiTrsHelpPsn = 1
        If ChtPsnTrsChk.Checked = False Then
            GiTrsHelpPsn = 0
        End If
        GsTrsHelpStr = sStr
        If GiRunTrsHelp = 0 Then
            GiRunTrsHelp = 1
            TrsHelpFrm.ShowDialog()
        Else
            GiTrsHelpFlg = 0
        End If

        If GiTrsHelpFlg = 1 Then
            ChtTrsNoTxt.Text = GcTrsHelpNos
            ' Resolving a Trs also reads balances and chit counts, so the form is disabled with a
            ' wait cursor around it.
            Me.Enabled = False
            GtMouseWait(1)
            GtDoEvents()
            ftDisplayTrsName()
            GtMouseWait(0)
            Me.Enabled = True
            ChtBnkNoTxt.Focus()
        Else
            ChtTrsNoTxt.Focus()
        End If

    End Sub

    Private Sub TrsViewCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TrsViewCmd.Click

        ftDisplayTrsView()

    End Sub

    Private Sub ftDisplayTrsView()

        If foTrsNo <> 0 Then
            GcTrsCodeNos = foTrsNo
            mdiMain.GtRunTrsCode(0)
        End If

    End Sub

    Private Sub TrsWnjgCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TrsWnjgCmd.Click

        GoMchWnjgNos = foTrsNo
        ' The range runs from day 1 of the selected month to the selected day. For example, fiMon
        ' 5 and fiDay 20 give day 1 to day 20 of month 5.
        GsMchWnjgStDate = GsDate8(fiYear, fiMon, 1, 0, 0)
        GsMchWnjgEdDate = GsDate8(fiYear, fiMon, fiDay, 0, 0)
        mdiMain.GtRunMchWnjg(0)

    End Sub

    Private Sub ChtTrsNoTxt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtTrsNoTxt.GotFocus

        fiSw = 0
        ChtTrsNoTxt.BackColor = Color.Yellow

    End Sub


    Private Sub ChtTrsNoTxt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChtTrsNoTxt.KeyDown


        If fiSw = 0 Then
            If (e.KeyCode >= Keys.D0 And e.KeyCode <= Keys.D9) Or (e.KeyCode >= Keys.NumPad0 And e.KeyCode <= Keys.NumPad9) Or (e.KeyCode = Keys.OemPeriod) Or (e.KeyCode = Keys.Decimal) Or (e.KeyCode = Keys.Oemplus) Or (e.KeyCode = Keys.Add) Or (e.KeyCode = Keys.OemMinus) Or (e.KeyCode = Keys.Subtract) Then
                ChtTrsNoTxt.Text = ""
            End If
            fiSw = 1
        End If

        If e.KeyCode = Keys.Escape Then
            ChtCancelCmd.Focus()
        End If

        ' Up goes back to the Psn box, while Enter and Down go on to the Bnk box.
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
            ftTrsHelpRtn("")
        End If

    End Sub

    Private Sub ChtTrsNoTxt_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtTrsNoTxt.LostFocus

        ChtTrsNoTxt.BackColor = Color.White
        ftChtTrsNoTxtLostFocus(0)

    End Sub

    ''' <summary>
    ''' Same modes as the Psn version, but each resolution is wrapped in the disabled form and wait
    ''' cursor.
    ''' </summary>
    Private Sub ftChtTrsNoTxtLostFocus(Optional ByVal iSel As Integer = 0)

        Dim sStr As String

        If iSel = 0 Then
            Me.Enabled = False
            GtMouseWait(1)
            GtDoEvents()
            ftDisplayTrsName()
            GtMouseWait(0)
            Me.Enabled = True
        Else
            sStr = GsTextToSeekString(ChtTrsNoTxt.Text)
            If sStr <> "" Then
                ChtTrsNoTxt.Text = ""
                ftTrsHelpRtn(sStr)
            Else
                Me.Enabled = False
                GtMouseWait(1)
                GtDoEvents()
                ftDisplayTrsName()
                GtMouseWait(0)
                Me.Enabled = True
                ChtBnkNoTxt.Focus()
            End If
        End If

    End Sub

    Private Sub ftDisplayTrsName()

        Dim lp As Decimal

        foTrsNo = GoStrToInteger6(ChtTrsNoTxt.Text)
        lp = GcTSnoToTSkey(foTrsNo)
        ' If the key is unchanged, nothing is refreshed. This avoids repeated balance queries, but
        ' the box text is also left as typed instead of being reformatted.
        If Mip.GcMctTrsKey = lp Then
            Exit Sub
        End If
        Mip.GcMctTrsKey = lp
        If Mip.GcMctTrsKey <> 0 Then
            fsTrsName = GsCdeName
            fsTrsPsn = GsCdePsn
            fiTrsIO = GiTrsIO
            foTrsDam = GcCdeDamNo
        Else
            foTrsNo = 0
            fsTrsName = ""
            fsTrsPsn = ""
            fiTrsIO = 1
            foTrsDam = 0
        End If

        ChtTrsNoTxt.Text = GsCstr(foTrsNo, 1)
        ChtTrsNameTxt.Text = fsTrsName
        ChtTrsPsnTxt.Text = fsTrsPsn
        ftDisplayTrsMisu()
        ftDisplayDamCheck()
        ftDisplayTrsCheck()

    End Sub


    Private Sub ftDisplayTrsMisu()

        Dim lp As Int64
        Dim lc As Decimal

        ' While ChtJumunChk is checked, no balance is shown and the count label goes back to "w".
        If ChtJumunChk.Checked = True Then
            ChtCarryTxt.Text = ""
            ChtNowTxt.Text = ""
            TrsWnjgCmd.Text = "w"
            Exit Sub
        End If

        If Mip.GcMctTrsKey <> 0 Then
            ' With ChtMsu0Opt checked, GcGetMchChit fills the global balance fields. The
            ' carry-over is shown from GcChtYmiji, and GcChtNmiji is kept in fcChtNmiji for the
            ' current-balance sum. Otherwise all balance globals are zeroed.
            If ChtMsu0Opt.Checked = True Then
                lc = GcGetMchChit(Mip.GcMctTrsKey, GsDate8(fiYear, fiMon, fiDay, 0, 0), Mip.GoMctChtNo, 1)
                ChtCarryTxt.Text = GsCurToString140(GcChtYmiji, 0)
                fcChtNmiji = GcChtNmiji
                ftDisplayTrsMisuSub()
            Else
                GcChtYmiji = 0
                GcChtMeip = 0
                GcChtDc = 0
                GcChtJikup = 0
                GcChtNmiji = 0
                fcChtNmiji = 0
                ChtCarryTxt.Text = ""
                ChtNowTxt.Text = ""
            End If
            ' Counts chits for this Trs on the selected date; the label shows the count, or "w"
            ' when it is zero.
            lp = GoGetTrsMchChitCount(Val(ChtNoTxt.Text), Mip.GcMctTrsKey, GsDate8(fiYear, fiMon, fiDay, 0, 0))
            If lp = 0 Then
                TrsWnjgCmd.Text = "w"
            Else
                TrsWnjgCmd.Text = lp
            End If
        Else
            GcChtYmiji = 0
            GcChtMeip = 0
            GcChtDc = 0
            GcChtJikup = 0
            GcChtNmiji = 0
            fcChtNmiji = 0
            ChtCarryTxt.Text = ""
            ChtNowTxt.Text = ""
            lp = 0
            TrsWnjgCmd.Text = "w"
        End If

    End Sub

    Private Sub ftDisplayTrsMisuSub()

        Dim lm As Decimal

        If ChtJumunChk.Checked = False Then
            ' Current balance is kept balance plus total, minus discount, minus Jikup: 100000 +
            ' 50000 - 2000 - 30000 = 118000.
            lm = fcChtNmiji + Mip.GcMctHab - Mip.GcMctDc - Mip.GcMctJikup
            ChtNowTxt.Text = GsCurToString140(lm, 0)
        End If

    End Sub

    ''' <summary>
    ''' Same keyboard flow as the Psn box; mode 1 then either searches through the Bnk help dialog
    ''' or resolves the number.
    ''' </summary>
    Private Sub ChtBnkNoCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtBnkNoCmd.Click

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

    Private Sub ChtBnkHelpCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtBnkHelpCmd.Click

        ftBnkHelpRtn("")

    End Sub

    Private Sub ftBnkHelpRtn(ByVal sStr As String)

        ' Help category 107 is the same code passed to GcESnoToESkey in ftDisplayBnkName, so a
        ' picked number resolves in the same list.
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
            ChtSugumTxt.Focus()
        Else
            ChtBnkNoTxt.Focus()
        End If

    End Sub
    Private Sub ChtBnkNoTxt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtBnkNoTxt.GotFocus

        fiSw = 0
        ChtBnkNoTxt.BackColor = Color.Yellow

    End Sub


    Private Sub ChtBnkNoTxt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChtBnkNoTxt.KeyDown


        If fiSw = 0 Then
            If (e.KeyCode >= Keys.D0 And e.KeyCode <= Keys.D9) Or (e.KeyCode >= Keys.NumPad0 And e.KeyCode <= Keys.NumPad9) Or (e.KeyCode = Keys.OemPeriod) Or (e.KeyCode = Keys.Decimal) Or (e.KeyCode = Keys.Oemplus) Or (e.KeyCode = Keys.Add) Or (e.KeyCode = Keys.OemMinus) Or (e.KeyCode = Keys.Subtract) Then
                ChtBnkNoTxt.Text = ""
            End If
            fiSw = 1
        End If

        If e.KeyCode = Keys.Escape Then
            ChtCancelCmd.Focus()
        End If

        ' Up goes back to the Trs box, while Enter and Down go on to the Sugum amount box.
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
            ftBnkHelpRtn("")
        End If

    End Sub

    Private Sub ChtBnkNoTxt_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtBnkNoTxt.LostFocus

        ChtBnkNoTxt.BackColor = Color.White
        ftChtBnkNoTxtLostFocus(0)

    End Sub

    Private Sub ftChtBnkNoTxtLostFocus(Optional ByVal iSel As Integer = 0)

        Dim sStr As String

        If iSel = 0 Then
            ftDisplayBnkName()
        Else
            sStr = GsTextToSeekString(ChtBnkNoTxt.Text)
            If sStr <> "" Then
                ChtBnkNoTxt.Text = ""
                ftBnkHelpRtn(sStr)
            Else
                ftDisplayBnkName()
                ChtSugumTxt.Focus()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Unlike ftDisplayTrsName, this lookup always runs and rewrites the box. An unknown number
    ''' becomes 0 with an empty name.
    ''' </summary>
    Private Sub ftDisplayBnkName()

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

    ''' <summary>
    ''' Uses the numeric on-screen keyboard. A confirmed value is processed with mode 0 and focus
    ''' then moves to ChtBigoTxt.
    ''' </summary>
    Private Sub ChtSugumCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtSugumCmd.Click

        GsKeyBoardStr = Trim(ChtSugumTxt.Text)
        If GiRunKeyBoard = 0 Then
            GiRunKeyBoard = 1
            KeyBoardNumFrm.ShowDialog()
        Else
            GiKeyBoardFlg = 0
        End If

        If GiKeyBoardFlg = 1 Then
            ChtSugumTxt.Text = GsGetStringTrim(GsKeyBoardStr, 30)
            ftChtSugumTxtLostFocus(0)
            ChtBigoTxt.Focus()
        Else
            ChtSugumTxt.Focus()
        End If

    End Sub


    Private Sub ChtSugumTxt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtSugumTxt.GotFocus

        ' Arms the same one-time replace-on-first-key behaviour used by the code boxes.
        fiSw = 0
        ChtSugumTxt.BackColor = Color.Yellow

    End Sub

End Class
