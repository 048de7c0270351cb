' Manages the payment part of a chit form and loads a chit's records into the form's working
' state. ftReadMipChit copies a chit header and its 150 item slots from the read buffers (MctRead,
' McgRead and the Gcd/Tps read arrays) into Mip, Mig and the display arrays, and resolves the
' person, trader and bank keys to numbers and names. ftDisplayMipChit must run after it, because
' it writes those resolved fields to the controls and draws the amounts and item list. Later edits
' change Mip amount fields directly, and ftDisplayGumRtn rewrites the four amount boxes from Mip
' each time. ftChtButtonSets and ftChtButtonChange switch the controls between three input modes
' held in fiChitInput.
Imports System.Data.SqlClient
Imports System.Data.SqlServerCe


Partial Public Class MipChitFrm
    Inherits System.Windows.Forms.Form

    Private Sub ChtDcTxt_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChtDcTxt.KeyDown
        ' Digit, point and sign keys count, main row or keypad. The first key of an entry (fiSw
        ' = 0) clears the box so the new amount replaces the formatted one instead of being
        ' appended to it. fiSw is set to 1 after any first key, so only that one key can clear.
        If fiSw = 0 Then
            ' A shifted main-row digit is a symbol key, so it is excluded. Oemplus counts only
            ' with Shift, which gives the plus sign on the main row.
            If (e.KeyCode >= Keys.D0 And e.KeyCode <= Keys.D9 And Not e.Shift) Or (e.KeyCode >= Keys.NumPad0 And e.KeyCode <= Keys.NumPad9) _
               Or e.KeyCode = Keys.OemPeriod Or e.KeyCode = Keys.Decimal Or e.KeyCode = Keys.Add Or (e.KeyCode = Keys.Oemplus And e.Shift) _
               Or e.KeyCode = Keys.Subtract Or e.KeyCode = Keys.OemMinus Then
                ChtDcTxt.Text = ""
            End If
            fiSw = 1
        End If
        ' Keyboard navigation: Escape goes to the cancel button, Up goes back to ChtSugumTxt, and
        ' both Return and Down go on to the remarks box.
        If e.KeyCode = Keys.Escape Then
            ChtCancelCmd.Focus()
        End If

        If e.KeyCode = Keys.Up Then
            ChtSugumTxt.Focus()
        End If
        If e.KeyCode = Keys.Return Then
            ChtBigoTxt.Focus()
        End If
        If e.KeyCode = Keys.Down Then
            ChtBigoTxt.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Leaving the discount box recalculates right away, so the outstanding amount is current
    ''' before focus reaches the next field.
    ''' </summary>
    Private Sub ChtDcTxt_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtDcTxt.LostFocus
        ChtDcTxt.BackColor = System.Drawing.Color.White
        ftChtDcTxtLostFocus()
    End Sub

    ''' <summary>
    ''' Parses the typed discount into Mip.GcMctDc and makes GcMctMiji whatever GcMctHab has left
    ''' after GcMctJikup and the discount. Example: Hab 100000, Jikup 60000, discount 5000 gives
    ''' Miji 35000. Nothing clamps the result, so Jikup plus a discount above Hab gives a negative
    ''' Miji. ftDisplayGumRtn then reformats all four boxes, including the one just typed into.
    ''' </summary>
    Private Sub ftChtDcTxtLostFocus(Optional ByVal iSel As Integer = 0)
        Mip.GcMctDc = GcStrToIntCurrency(ChtDcTxt.Text)         '할인
        Mip.GcMctMiji = Mip.GcMctHab - Mip.GcMctJikup - Mip.GcMctDc         '미수
        ftDisplayGumRtn()
    End Sub

    Private Sub ChtTotalCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtTotalCmd.Click
        ftChtSugumTotalRtn()

    End Sub

    ''' <summary>
    ''' Marks the chit as fully paid: GcMctJikup takes all of GcMctHab and the discount and
    ''' GcMctMiji go to zero. Example: Hab 250000 gives Jikup 250000 and Miji 0. Hab = Jikup + Dc +
    ''' Miji still holds.
    ''' </summary>
    Private Sub ftChtSugumTotalRtn()
        Mip.GcMctMiji = 0                               '미수
        Mip.GcMctJikup = Mip.GcMctHab                       '직급
        Mip.GcMctDc = 0                                 '할인
        ftDisplayGumRtn()
        ' Focus returns to ChtSugumTxt so the user can adjust the filled-in amount.
        ChtSugumTxt.Focus()
    End Sub
    Private Sub ChtClearTxt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtClearTxt.Click
        ftChtSugumClearRtn()

    End Sub

    ''' <summary>
    ''' The reverse of ftChtSugumTotalRtn: the whole GcMctHab becomes GcMctMiji, and both GcMctJikup
    ''' and the discount are cleared.
    ''' </summary>
    Private Sub ftChtSugumClearRtn()
        Mip.GcMctMiji = Mip.GcMctHab                        '미수
        Mip.GcMctJikup = 0                              '직급
        Mip.GcMctDc = 0                                 '할인
        ftDisplayGumRtn()
        ChtSugumTxt.Focus()

    End Sub

    ''' <summary>
    ''' Edits the remarks through the on-screen keyboard form. The shared GsKeyBoardStr carries the
    ''' current text in and the edited text out, and GiKeyBoardFlg = 1 marks an accepted edit.
    ''' </summary>
    Private Sub ChtBigoCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtBigoCmd.Click

        GsKeyBoardStr = Trim(ChtBigoTxt.Text)
        ' The dialog opens only while GiRunKeyBoard is 0, and opening it sets the guard to 1. If
        ' the guard is already set, the flag is forced to 0 so no earlier result is taken as a new
        ' one.
        If GiRunKeyBoard = 0 Then
            GiRunKeyBoard = 1
            KeyBoardFrm.ShowDialog()
        Else
            GiKeyBoardFlg = 0
        End If
        ' An accepted edit is cut to 30 characters and stored into Mip.GsMctBigo1 at once, then
        ' focus moves to the write button. A cancelled edit returns focus to the remarks box.
        If GiKeyBoardFlg = 1 Then
            ChtBigoTxt.Text = GsGetStringTrim(GsKeyBoardStr, 30)
            ftChtBigoTxtLostFocus()
            ChtWriteCmd.Focus()
        Else
            ChtBigoTxt.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Yellow marks the box being edited, and its LostFocus handler turns it back to white.
    ''' </summary>
    Private Sub ChtBigoTxt_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtBigoTxt.GotFocus
        ChtBigoTxt.BackColor = System.Drawing.Color.Yellow
    End Sub

    ''' <summary>
    ''' Escape goes to cancel, Up goes back to ChtSugumTxt, and Return or Down moves on to the write
    ''' button.
    ''' </summary>
    Private Sub ChtBigoTxt_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChtBigoTxt.KeyDown
        If e.KeyCode = Keys.Escape Then
            ChtCancelCmd.Focus()
        End If

        If e.KeyCode = Keys.Up Then
            ChtSugumTxt.Focus()
        End If
        If e.KeyCode = Keys.Return Then
            ChtWriteCmd.Focus()
        End If
        If e.KeyCode = Keys.Down Then
            ChtWriteCmd.Focus()
        End If
    End Sub


    Private Sub ChtBigoTxt_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtBigoTxt.LostFocus
        ChtBigoTxt.BackColor = System.Drawing.Color.White
        ftChtBigoTxtLostFocus()
    End Sub

    ''' <summary>
    ''' Uses the same 30-character limit as the keyboard path, so typed and keyboard-entered remarks
    ''' are stored the same way.
    ''' </summary>
    Private Sub ftChtBigoTxtLostFocus(Optional ByVal iSel As Integer = 0)
        Mip.GsMctBigo1 = GsGetStringTrim(ChtBigoTxt.Text, 30)
    End Sub


    ''' <summary>
    ''' The carry, now, total and outstanding boxes save their text on entry and put it back on
    ''' exit. Anything typed into them is discarded, so they can take focus but act as read-only.
    ''' </summary>
    Private Sub ChtCarryTxt_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtCarryTxt.GotFocus
        fsCarryBak = Trim(ChtCarryTxt.Text)
    End Sub
    Private Sub ChtCarryTxt_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtCarryTxt.LostFocus
        ChtCarryTxt.Text = fsCarryBak
    End Sub

    Private Sub ChtNowTxt_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtNowTxt.GotFocus
        fsNowBak = Trim(ChtNowTxt.Text)
    End Sub
    Private Sub ChtNowTxt_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtNowTxt.LostFocus
        ChtNowTxt.Text = fsNowBak
    End Sub

    Private Sub ChtHabTxt_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtHabTxt.GotFocus
        fsHabBak = Trim(ChtHabTxt.Text)
    End Sub
    Private Sub ChtHabTxt_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtHabTxt.LostFocus
        ' ChtHabTxt and ChtOisangTxt are filled by ftDisplayGumRtn. Restoring the saved text keeps
        ' the shown amounts matching Mip.
        ChtHabTxt.Text = fsHabBak
    End Sub

    Private Sub ChtOisangTxt_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtOisangTxt.GotFocus
        fsOisangBak = Trim(ChtOisangTxt.Text)
    End Sub
    Private Sub ChtOisangTxt_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtOisangTxt.LostFocus
        ChtOisangTxt.Text = fsOisangBak
    End Sub


    ''' <summary>
    ''' While focused, the item list box grows upward and taller (top 70, height 176) to show more
    ''' lines. It shrinks back to top 136, height 66 on exit.
    ''' </summary>
    Private Sub ChtGdsTextTxt_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtGdsTextTxt.GotFocus
        ChtGdsTextTxt.Top = 70
        ChtGdsTextTxt.Height = 176
        fsTextBak = ChtGdsTextTxt.Text
    End Sub

    Private Sub ChtGdsTextTxt_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtGdsTextTxt.LostFocus
        ChtGdsTextTxt.Top = 136
        ChtGdsTextTxt.Height = 66
        ' The saved text is restored on exit, so edits to the item list never stick. The list only
        ' changes through ftDisplayGdsText.
        ChtGdsTextTxt.Text = fsTextBak

    End Sub


    ''' <summary>
    ''' Sets the controls for the mode in fiChitInput. Mode 0 is idle: the date picker and number
    ''' button work, every field is emptied and disabled, and write and print are off. Mode 1
    ''' enables the fields and write but not delete or print. Mode 2 also enables delete and print.
    ''' Any other value changes nothing. ChtNoTxt is disabled in all three modes.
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
            ' Fields are disabled before being emptied. The clearing happens only in mode 0, so
            ' modes 1 and 2 keep whatever was loaded.
            Call ftChtButtonChange(1)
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
            Call ftChtButtonChange(0)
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
            Call ftChtButtonChange(0)
        End If

    End Sub

    ''' <summary>
    ''' An iSel of 0 enables every entry field and its helper buttons, and any other value disables
    ''' the same set. The two lists must stay in step when a control is added.
    ''' </summary>
    Private Sub ftChtButtonChange(ByVal iSel As Integer)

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

        End If

    End Sub


    ''' <summary>
    ''' Fills in the default bank and person numbers from foSetBnkNo and foSetPsnNo, and refreshes
    ''' each name right after its number is set.
    ''' </summary>
    Private Sub ftChtSetPsnBank()

        ChtBnkNoTxt.Text = GsCstr(foSetBnkNo, 1)
        ftDisplayBnkName()
        ChtPsnNoTxt.Text = GsCstr(foSetPsnNo, 1)
        ftDisplayPsnName()

    End Sub

    ''' <summary>
    ''' A chit whose GiMctSss1 is not 1 shows the lock label and has write and delete turned off.
    ''' This runs after the mode buttons are set, so calling ftChtButtonSets afterwards would
    ''' re-enable them.
    ''' </summary>
    Private Sub ftDisplayMipChit()

        If Mip.GiMctSss1 = 1 Then
            ChtNoLockLbl.Visible = False
        Else
            ChtNoLockLbl.Visible = True
            ChtWriteCmd.Enabled = False
            ChtDeltCmd.Enabled = False
        End If

        ' These values come from the key lookups in ftReadMipChit. When a lookup found nothing,
        ' the number is 0 and the name is empty.
        ChtPsnNoTxt.Text = GsCstr(foPsnNo, 1)
        ChtPsnNameTxt.Text = fsPsnName
        ChtTrsNoTxt.Text = GsCstr(foTrsNo, 1)
        ChtTrsNameTxt.Text = fsTrsName
        ChtTrsPsnTxt.Text = fsTrsPsn
        ChtBnkNoTxt.Text = GsCstr(foBnkNo, 1)
        ChtBnkNameTxt.Text = fsBnkName
        ChtBigoTxt.Text = Mip.GsMctBigo1
        ftDisplayTrsMisu()

        ftDisplayDamCheck()
        ftDisplayTrsCheck()
        ftDisplayGumRtn()
        ftDisplayGdsText()
    End Sub

    Private Sub ftDisplayDamCheck()

    End Sub

    Private Sub ftDisplayTrsCheck()
        ' fiTrsIO is set from GiTrsIO when the trader lookup succeeds and is 0 otherwise. Any
        ' nonzero value shows the trader check label.
        If fiTrsIO = 0 Then
            ChtTrsChkLbl.Visible = False
        Else
            ChtTrsChkLbl.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Mip is the single source for the four amount boxes. Every routine that changes GcMctHab,
    ''' GcMctMiji, GcMctJikup or GcMctDc calls this to refresh them.
    ''' </summary>
    Private Sub ftDisplayGumRtn()
        ChtHabTxt.Text = GsCurToString140(Mip.GcMctHab, 1)
        ChtOisangTxt.Text = GsCurToString140(Mip.GcMctMiji, 1)
        ChtSugumTxt.Text = GsCurToString140(Mip.GcMctJikup, 1)
        ChtDcTxt.Text = GsCurToString140(Mip.GcMctDc, 1)

    End Sub

    ''' <summary>
    ''' Builds the item list text from slots 1 to 150, skipping slots whose GcMcgGdsKey is 0. Each
    ''' item gets a name line, an optional barcode line and a numbers line, each ending in vbCrLf.
    ''' </summary>
    Private Sub ftDisplayGdsText()
        Dim iNo As Integer
        Dim wGdsCod As String
        Dim wGdsText As String

        wGdsText = ""
        For iNo = 1 To 150
            If Mig(iNo).GcMcgGdsKey <> 0 Then
                wGdsText = wGdsText & GsGetDbLeftHan(GcdName(iNo), 20) & "  "
                wGdsText = wGdsText & GsGetDbLeftHan(GcdKyg(iNo), 10) & " "
                ' The box quantity is shown in brackets with any ".00" removed, so whole numbers
                ' appear without decimals.
                wGdsText = wGdsText & "[" & Replace(GsCurToString122(GcdBoxSu(iNo), 1), ".00", "") & "]"
                wGdsText = wGdsText & vbCrLf

                ' The barcode line appears only when ChtGds0Opt is checked. A non-empty TpsBarcode
                ' for the slot takes priority over GcdBarcode.
                If ChtGds0Opt.Checked = True Then
                    wGdsCod = GcdBarcode(iNo)
                    If TpsBarcode(iNo) <> "" Then
                        wGdsCod = TpsBarcode(iNo)
                    End If
                    wGdsText = wGdsText & GsGetDbLeftHanSpace(wGdsCod, 13) & " "
                    ' The tax marker defaults to four spaces so the columns stay aligned. When
                    ' GcdTax is 1, GcdZtax picks one of the two labels.
                    wGdsCod = "    "
                    If GcdTax(iNo) = 1 Then
                        If GcdZtax(iNo) = 1 Then
                            wGdsCod = "영세"
                        Else
                            wGdsCod = "면세"
                        End If

                    End If
                    wGdsText = wGdsText & wGdsCod & " "
                    wGdsText = wGdsText & GsSuToBoxEa10(Mig(iNo).GcMcgSu, GcdBoxSu(iNo))
                    wGdsText = wGdsText & vbCrLf
                End If

                wGdsCod = Replace(GsCurToString122(Mig(iNo).GcMcgSu, 0), ".00", "")

                ' The quantity gets a marker comparing the magnitudes of TpsMeip1 and the unit
                ' price GcMcgDanga. Equal gives ●, a GcSub result below 10 gives ○, and otherwise
                ' ▲ means the price is higher and ▼ lower. Example: TpsMeip1 1000 and price 1000
                ' gives ●. No marker appears when TpsMeip1 is 0.
                If TpsMeip1(iNo) <> 0 Then
                    If GcAbs(TpsMeip1(iNo)) = GcAbs(Mig(iNo).GcMcgDanga) Then
                        wGdsCod = wGdsCod & "●"
                    Else
                        If GcAbs(GcSub(GcAbs(TpsMeip1(iNo)), GcAbs(Mig(iNo).GcMcgDanga), 2)) < 10 Then
                            wGdsCod = wGdsCod & "○"
                        Else
                            If GcAbs(Mig(iNo).GcMcgDanga) > GcAbs(TpsMeip1(iNo)) Then
                                wGdsCod = wGdsCod & "▲"
                            Else
                                wGdsCod = wGdsCod & "▼"
                            End If
                        End If
                    End If
                End If

                ' Each value is left-padded with spaces so GsRight can keep it in a fixed-width
                ' column: 9 for quantity, 10 for price and 11 for the amount.
                wGdsText = wGdsText & GsRight(Space(9) & wGdsCod, 9)

                wGdsCod = Replace(GsCurToString122(Mig(iNo).GcMcgDanga, 0), ".00", "")

                ' GiMcgChaChk values 1, 11, 2 and 12 add △, ▲, ▽ and ▼ after the price. Any other
                ' value adds nothing.
                If Mig(iNo).GiMcgChaChk = 1 Then
                    wGdsCod = wGdsCod & "△"
                End If
                If Mig(iNo).GiMcgChaChk = 11 Then
                    wGdsCod = wGdsCod & "▲"
                End If
                If Mig(iNo).GiMcgChaChk = 2 Then
                    wGdsCod = wGdsCod & "▽"
                End If
                If Mig(iNo).GiMcgChaChk = 12 Then
                    wGdsCod = wGdsCod & "▼"
                End If

                wGdsText = wGdsText & GsRight(Space(10) & wGdsCod, 10)

                wGdsCod = GsCurToString140(Mig(iNo).GcMcgHab, 0)
                wGdsText = wGdsText & GsRight(Space(11) & wGdsCod, 11)

                wGdsText = wGdsText & vbCrLf
            End If
        Next
        ChtGdsTextTxt.Text = wGdsText


    End Sub

    ''' <summary>
    ''' Loads the chit picked by the date fields and the number in ChtNoTxt. Val reads non-numeric
    ''' text as 0. GtReadMipChit fills the MctRead, McgRead, GcdRead* and TpsRead* buffers, which
    ''' are then copied field by field into the form's working state.
    ''' </summary>
    Private Sub ftReadMipChit()
        Dim iNo As Integer

        Call GtReadMipChit(fiYear, fiMon, fiDay, CLng(Val(ChtNoTxt.Text)), 0)

        Mip.GiMctYear = MctRead.GiMctYear
        Mip.GiMctMon = MctRead.GiMctMon
        Mip.GiMctDay = MctRead.GiMctDay
        Mip.GsMctDate = MctRead.GsMctDate
        Mip.GiMctIO = MctRead.GiMctIO
        Mip.GoMctChtNo = MctRead.GoMctChtNo

        Mip.GiMctGubun = MctRead.GiMctGubun
        Mip.GiMctTax = MctRead.GiMctTax
        Mip.GiMctCarBank = MctRead.GiMctCarBank

        Mip.GcMctPsnKey = MctRead.GcMctPsnKey
        Mip.GcMctTrsKey = MctRead.GcMctTrsKey
        Mip.GcMctBankKey = MctRead.GcMctBankKey

        Mip.GcMctHab = MctRead.GcMctHab
        Mip.GcMctGum = MctRead.GcMctGum
        Mip.GcMctBuga = MctRead.GcMctBuga
        Mip.GcMctNtx = MctRead.GcMctNtx
        Mip.GcMctZtax = MctRead.GcMctZtax
        Mip.GcMctDc = MctRead.GcMctDc
        Mip.GcMctJikup = MctRead.GcMctJikup
        Mip.GcMctMiji = MctRead.GcMctMiji
        Mip.GcMctBanpum = MctRead.GcMctBanpum
        Mip.GcMctPason = MctRead.GcMctPason
        Mip.GcMctIik = MctRead.GcMctIik
        Mip.GcMctIrt1 = MctRead.GcMctIrt1
        Mip.GcMctIrt2 = MctRead.GcMctIrt2
        Mip.GcMctChaek = MctRead.GcMctChaek
        Mip.GcMctUnban = MctRead.GcMctUnban
        Mip.GcMctSangha = MctRead.GcMctSangha
        Mip.GcMctBillKey = MctRead.GcMctBillKey
        Mip.GcMctBill = MctRead.GcMctBill
        Mip.GsMctJikupdt = MctRead.GsMctJikupdt

        Mip.GsMctBigo1 = MctRead.GsMctBigo1
        Mip.GsMctBigo2 = MctRead.GsMctBigo2
        Mip.GsMctWrtDate = MctRead.GsMctWrtDate
        Mip.GsMctWrtTime = MctRead.GsMctWrtTime

        Mip.GiMctSss1 = MctRead.GiMctSss1
        Mip.GiMctSss2 = MctRead.GiMctSss2
        Mip.GiMctSss3 = MctRead.GiMctSss3
        Mip.GiMctSss4 = MctRead.GiMctSss4
        Mip.GiMctSss5 = MctRead.GiMctSss5
        Mip.GiMctSss6 = MctRead.GiMctSss6
        Mip.GiMctSss7 = MctRead.GiMctSss7
        Mip.GiMctSss8 = MctRead.GiMctSss8
        Mip.GiMctSss9 = MctRead.GiMctSss9
        Mip.GiMctSss10 = MctRead.GiMctSss10

        ' Each key-to-number lookup returns 0 when nothing is found. GsCdeName and the other
        ' shared results are read right after their own lookup and before the next one, so each
        ' name goes with the right record.
        foPsnNo = GcPSkeyToPSno(Mip.GcMctPsnKey)
        If foPsnNo <> 0 Then
            fsPsnName = GsCdeName
        Else
            fsPsnName = ""
        End If
        foTrsNo = GcTSkeyToTSno(Mip.GcMctTrsKey)
        If foTrsNo <> 0 Then
            fsTrsName = GsCdeName
            fsTrsPsn = GsCdePsn
            fiTrsIO = GiTrsIO
            foTrsDam = GcCdeDamNo
        Else
            fsTrsName = ""
            fsTrsPsn = ""
            fiTrsIO = 0
            foTrsDam = 0
        End If
        ' The bank lookup passes 107 along with the key. The second bank pair is always cleared
        ' here.
        foBnkNo = GcESkeyToESno(Mip.GcMctBankKey, 107)
        If foBnkNo <> 0 Then
            fsBnkName = GsCdeName
        Else
            fsBnkName = ""
        End If
        foBnkNo2 = 0
        fsBnkName2 = ""

        ' All 150 slots are copied, empty ones included, so items left from a previously loaded
        ' chit are overwritten rather than kept.
        For iNo = 1 To 150

            Mig(iNo).GiMcgYear = McgRead(iNo).GiMcgYear
            Mig(iNo).GiMcgMon = McgRead(iNo).GiMcgMon
            Mig(iNo).GiMcgDay = McgRead(iNo).GiMcgDay
            Mig(iNo).GsMcgDate = McgRead(iNo).GsMcgDate
            Mig(iNo).GiMcgIO = McgRead(iNo).GiMcgIO
            Mig(iNo).GoMcgChtNo = McgRead(iNo).GoMcgChtNo
            Mig(iNo).GoMcgSeq = McgRead(iNo).GoMcgSeq
            Mig(iNo).GcMcgGdsKey = McgRead(iNo).GcMcgGdsKey
            Mig(iNo).GcMcgSu = McgRead(iNo).GcMcgSu

            Mig(iNo).GcMcgSu2 = McgRead(iNo).GcMcgSu2
            Mig(iNo).GcMcgDanga = McgRead(iNo).GcMcgDanga
            Mig(iNo).GcMcgGDanga = McgRead(iNo).GcMcgGDanga
            Mig(iNo).GcMcgHab = McgRead(iNo).GcMcgHab
            Mig(iNo).GcMcgGum = McgRead(iNo).GcMcgGum
            Mig(iNo).GcMcgBuga = McgRead(iNo).GcMcgBuga
            Mig(iNo).GcMcgNtx = McgRead(iNo).GcMcgNtx
            Mig(iNo).GcMcgZtax = McgRead(iNo).GcMcgZtax

            Mig(iNo).GiMcgPasonChk = McgRead(iNo).GiMcgPasonChk
            Mig(iNo).GcMcgPDanga = McgRead(iNo).GcMcgPDanga

            Mig(iNo).GcMcgIik = McgRead(iNo).GcMcgIik
            Mig(iNo).GcMcgChaek = McgRead(iNo).GcMcgChaek
            Mig(iNo).GiMcgChaChk = McgRead(iNo).GiMcgChaChk

            Mig(iNo).GiMcgSss1 = McgRead(iNo).GiMcgSss1
            Mig(iNo).GiMcgSss2 = McgRead(iNo).GiMcgSss2
            Mig(iNo).GiMcgSss3 = McgRead(iNo).GiMcgSss3
            Mig(iNo).GiMcgSss4 = McgRead(iNo).GiMcgSss4
            Mig(iNo).GiMcgSss5 = McgRead(iNo).GiMcgSss5

            GcdNo(iNo) = GcdReadNo(iNo)
            GcdName(iNo) = GcdReadName(iNo)
            GcdKyg(iNo) = GcdReadKyg(iNo)
            GcdBarcode(iNo) = GcdReadBarcode(iNo)
            GcdTax(iNo) = GcdReadTax(iNo)
            GcdZtax(iNo) = GcdReadZtax(iNo)
            GcdBoxSu(iNo) = GcdReadBoxSu(iNo)

            TpsMeip1(iNo) = TpsReadMeip1(iNo)
            TpsMeip2(iNo) = TpsReadMeip2(iNo)
            TpsMech1(iNo) = TpsReadMech1(iNo)
            TpsMech2(iNo) = TpsReadMech2(iNo)
            TpsBarcode(iNo) = TpsReadBarcode(iNo)

        Next

    End Sub


End Class
