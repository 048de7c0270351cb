' Runs the command side of the car chit form: it opens a given chit or starts blank, numbers and
' enters new chits, saves, deletes and prints them, and keeps default person and bank numbers in a
' settings frame. The field fiChitInput holds the mode that the handlers check: 0 is idle, 1 is
' entering a new chit (saved by insert) and 2 is editing a stored chit (saved by update), and
' ftChtButtonSets is called after each change to it. foCarChitChtNo is nonzero when the form was
' opened for one given chit, and then save, delete and cancel close the form instead of returning
' to idle. fiYear, fiMon and fiDay hold the working date, set on load and by the date picker, and
' feed every GsDate8 call used for numbering, lookup and printing. Pop-up keyboards and print
' dialogs pass data back through global run flags and shared strings.
Partial Public Class CarChitFrm
    Inherits System.Windows.Forms.Form

    Private Sub CarChitFrm_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load

        Call GtMouseWait(0)

        ' Marks the form as running, and the Closed handler sets this back to 0. Settings are read
        ' before any field is filled so that the reads below can use them.
        GiRunCarChit = 1
        fiGdsHelpRun = 0

        Call ftReadSettingRtn()

        ' Puts the hidden settings frame at a fixed spot, since ChtSetsCmd and ChtCloseCmd only
        ' toggle its visibility.
        ChtSetsFme.Left = 12
        ChtSetsFme.Top = 56

        ' The form stays disabled until the date picker is set at the end, so no click lands on a
        ' half-loaded chit.
        Me.Enabled = False

        ' A zero GoCarChitChtNo means no chit was handed in, so the form starts idle on the global
        ' date GiYear, GiMon and GiDay with cleared fields.
        If GoCarChitChtNo = 0 Then
            foCarChitChtNo = 0

            fiYear = GiYear
            fiMon = GiMon
            fiDay = GiDay

            fiChitInput = 0
            Call ftChtButtonSets()

            Call ftExtChitClear()

        Else
            Call GtMouseWait(1)
            Call GtDoEvents()

            foCarChitChtNo = GoCarChitChtNo
            ' GsCarChitDate is read as a packed date: characters 1-4 give the year, 5-6 the month
            ' and 7-8 the day. Val turns any non-digit part into 0.
            fiYear = CInt(Val(GsMid(GsCarChitDate, 1, 4)))
            fiMon = CInt(Val(GsMid(GsCarChitDate, 5, 2)))
            fiDay = CInt(Val(GsMid(GsCarChitDate, 7, 2)))

            ' Edit mode (2) is set before the chit is read and shown, so the buttons match a
            ' stored chit.
            fiChitInput = 2
            Call ftChtButtonSets()

            ChtNoTxt.Text = GsCstr(foCarChitChtNo, 0)

            Call ftReadCarChit()
            Call ftDisplayCarChit()

            Call GtMouseWait(0)

            ' If the read leaves Eip.GoEctChtNo at zero, the given number is treated as a new
            ' chit. The form moves to entry mode (1) and the default person and bank are applied.
            If Eip.GoEctChtNo = 0 Then
                fiChitInput = 1
                Call ftChtButtonSets()
                Call ftChtSetPsnBank()
            End If

        End If

        ' Setting the picker can raise DateTimePicker1_ValueChanged, which re-derives the same
        ' fiYear, fiMon and fiDay from the picker value.
        DateTimePicker1.Value = CDate("#" & fiYear & "/" & fiMon & "/" & fiDay & "#")

        Me.Enabled = True

    End Sub

    Private Sub CarChitFrm_Closed(sender As Object, e As System.EventArgs) Handles Me.Closed

        ' Saves settings and clears the running flag that Load set to 1, so the form can be opened
        ' again.
        Call ftWriteSettingRtn()

        GiRunCarChit = 0

    End Sub

    Private Sub ChtInputCmd_Click(sender As Object, e As System.EventArgs) Handles ChtInputCmd.Click

        Me.Enabled = False
        Call GtMouseWait(1)
        Call GtDoEvents()

        ' Starts a new chit: entry mode (1), a number from GoGetCarChitLast for the working date,
        ' cleared fields, then the default person and bank. Focus goes to the person box last,
        ' once the form is enabled again.
        fiChitInput = 1
        Call ftChtButtonSets()

        ChtNoTxt.Text = "자동"

        ChtNoTxt.Text = CStr(GoGetCarChitLast(GsDate8(fiYear, fiMon, fiDay, 0, 0)))

        Call ftExtChitClear()
        Call ftDisplayCarChit()

        Call ftChtSetPsnBank()

        Call GtMouseWait(0)
        Me.Enabled = True

        ChtPsnNoTxt.Focus()

    End Sub

    Private Sub ChtNoCmd_Click(sender As Object, e As System.EventArgs) Handles ChtNoCmd.Click

        ' The shared keyboard string is emptied first, so the number pad opens blank.
        GsKeyBoardStr = ""

        ' GiRunKeyBoard guards against a second keyboard dialog. If one is already running, the
        ' flag is forced to 0 and this click does nothing further.
        If GiRunKeyBoard = 0 Then
            GiRunKeyBoard = 1
            KeyBoardNumFrm.ShowDialog()
        Else
            GiKeyBoardFlg = 0
        End If

        If GiKeyBoardFlg = 1 Then
            Dim liChitNo As Long = GoStrToInteger6(GsGetStringTrim(GsKeyBoardStr, 30))

            ' Zero or unparsable input is ignored. Otherwise the existence check on the working
            ' date picks the mode: a result of 0 starts a new chit under this number (mode 1), and
            ' anything else reads the stored chit for editing (mode 2).
            If liChitNo > 0 Then
                ChtNoTxt.Text = GsCstr(liChitNo, 0)

                If GoGetCarChitExist(liChitNo, GsDate8(fiYear, fiMon, fiDay, 0, 0)) = 0 Then
                    Me.Enabled = False
                    Call GtMouseWait(1)
                    Call GtDoEvents()

                    fiChitInput = 1
                    Call ftChtButtonSets()
                    Call ftExtChitClear()
                    Call ftDisplayCarChit()
                    Call ftChtSetPsnBank()

                    Call GtMouseWait(0)
                    Me.Enabled = True

                    ChtPsnNoTxt.Focus()

                Else
                    Me.Enabled = False
                    Call GtMouseWait(1)
                    Call GtDoEvents()

                    fiChitInput = 2
                    Call ftChtButtonSets()

                    Call ftReadCarChit()
                    Call ftDisplayCarChit()

                    Call GtMouseWait(0)
                    Me.Enabled = True

                    ChtPsnNoTxt.Focus()

                End If
            End If
        End If

    End Sub

    Private Sub ChtCancelCmd_Click(sender As Object, e As System.EventArgs) Handles ChtCancelCmd.Click

        ' In a form opened standalone, cancel only drops back to idle (mode 0). In a form opened
        ' for one chit, it closes the form.
        If foCarChitChtNo = 0 Then
            fiChitInput = 0
            Call ftChtButtonSets()
        Else
            Me.Close()
        End If

    End Sub

    Private Sub ChtDeltCmd_Click(sender As Object, e As System.EventArgs) Handles ChtDeltCmd.Click

        Dim lsMsgStr As String = ""

        ' Runs only when GiDelChtYes(0) returns 1. The chit is computed and moved from Eip to Ect
        ' before GtExtChitDelete, in the same order that saving uses.
        If GiDelChtYes(0) = 1 Then

            Me.Enabled = False
            Call GtMouseWait(1)
            Call GtDoEvents()
            Call ftComputeChitRtn()

            Call ftMoveEipToEct()

            lsMsgStr = GtExtChitDelete()

            Call GtMouseWait(0)
            Me.Enabled = True
            ' A non-empty GsWrtChtErr stops here after the message, leaving the mode unchanged.
            If GsWrtChtErr <> "" Then
                MsgBox("삭제오류발생 " & GsWrtChtErr & " !")
                Exit Sub
            End If

            If foCarChitChtNo = 0 Then
                fiChitInput = 0
                Call ftChtButtonSets()
            Else
                Me.Close()
            End If

        End If

    End Sub

    Private Sub ChtSetsCmd_Click(sender As Object, e As System.EventArgs) Handles ChtSetsCmd.Click

        ' Toggles the settings frame. When it is hidden, the goods text is redisplayed, but only
        ' while that box is enabled.
        If ChtSetsFme.Visible = False Then
            ChtSetsFme.Visible = True
        Else
            ChtSetsFme.Visible = False
            If ChtGdsTextTxt.Enabled = True Then
                Call ftDisplayGdsText()
            End If
        End If

    End Sub

    Private Sub ChtChitCmd_Click(sender As Object, e As System.EventArgs) Handles ChtChitCmd.Click

        ChtChitCmd.Enabled = False

        ' Uses the same run-flag guard as the keyboard: if the second print config dialog is
        ' already open, its flag is forced to 0.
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

    Private Sub ChtCloseCmd_Click(sender As Object, e As System.EventArgs) Handles ChtCloseCmd.Click

        ChtSetsFme.Visible = False
        If ChtGdsTextTxt.Enabled = True Then
            Call ftDisplayGdsText()
        End If

    End Sub

    Private Sub ChtSetPsnNoCmd_Click(sender As Object, e As System.EventArgs) Handles ChtSetPsnNoCmd.Click

        ' Preloads the keyboard with the current text. Only an accepted entry (flag 1) replaces
        ' the text, validates it and moves on to the bank box; otherwise focus returns here.
        GsKeyBoardStr = CStr(Trim(ChtSetPsnNoTxt.Text))

        If GiRunKeyBoard = 0 Then
            GiRunKeyBoard = 1
            KeyBoardFrm.ShowDialog()
        Else
            GiKeyBoardFlg = 0
        End If

        If GiKeyBoardFlg = 1 Then
            ChtSetPsnNoTxt.Text = GsGetStringTrim(GsKeyBoardStr, 30)
            Call ftDisplaySetPsnNo()
            ChtSetBnkNoTxt.Focus()
        Else
            ChtSetPsnNoTxt.Focus()
        End If

    End Sub

    Private Sub ChtSetPsnNoTxt_GotFocus(sender As Object, e As System.EventArgs) Handles ChtSetPsnNoTxt.GotFocus

        ' fiSw is reset on each focus so that KeyDown can tell the first key typed into the box.
        fiSw = 0

        ChtSetPsnNoTxt.BackColor = Color.Yellow

    End Sub

    Private Sub ChtSetPsnNoTxt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChtSetPsnNoTxt.KeyDown


        ' On the first key after focus, a digit, period, plus or minus clears the old text, so
        ' typing replaces the value instead of appending to it. For example, with 12 shown,
        ' pressing 5 leaves 5. Later keys edit normally.
        If fiSw = 0 Then
            If (e.KeyCode >= Keys.D0 And e.KeyCode <= Keys.D9) Or (e.KeyCode >= Keys.NumPad0 And e.KeyCode <= Keys.NumPad9) _
                Or e.KeyCode = Keys.OemPeriod Or e.KeyCode = Keys.Decimal Or (e.KeyCode = Keys.Oemplus And e.Shift) _
                Or e.KeyCode = Keys.Add Or e.KeyCode = Keys.OemMinus Or e.KeyCode = Keys.Subtract Then
                ChtSetPsnNoTxt.Text = ""
            End If
            fiSw = 1
        End If

        If e.KeyCode = Keys.Escape Then ChtCloseCmd.Focus()
        If e.KeyCode = Keys.Up Then ChtSetPsnNoTxt.Focus()
        If e.KeyCode = Keys.Enter Then ChtSetBnkNoTxt.Focus()
        If e.KeyCode = Keys.Down Then ChtSetBnkNoTxt.Focus()

    End Sub

    Private Sub ChtSetPsnNoTxt_LostFocus(sender As Object, e As System.EventArgs) Handles ChtSetPsnNoTxt.LostFocus

        ChtSetPsnNoTxt.BackColor = Color.White

        ' Leaving the box validates it, so the default is stored however focus moves away.
        Call ftDisplaySetPsnNo()

    End Sub

    ''' <summary>
    ''' Parses the box to a number and looks up its key with GcPSnoToPSkey. A nonzero key counts as
    ''' found: the number is saved under "CarChitPsn" for GsUserID, redisplayed in the GsCstr format
    ''' and shown with GsCdeName. A zero key saves 0 and blanks both boxes. The result is also
    ''' copied to the global GoSetCarChitPsn.
    ''' </summary>
    Private Sub ftDisplaySetPsnNo()

        Dim liPsnNo As Long
        Dim lcKey As Decimal

        liPsnNo = GoStrToInteger6(ChtSetPsnNoTxt.Text)

        lcKey = GcPSnoToPSkey(liPsnNo)

        If lcKey <> 0 Then
            Call GiUpdateEnvironment(GsUserID, "CarChitPsn", liPsnNo, 1)
            ChtSetPsnNoTxt.Text = GsCstr(liPsnNo, 1)
            ChtSetPsnNameTxt.Text = GsCdeName
            foSetPsnNo = liPsnNo
        Else
            Call GiUpdateEnvironment(GsUserID, "CarChitPsn", 0, 1)
            ChtSetPsnNoTxt.Text = ""
            ChtSetPsnNameTxt.Text = ""
            foSetPsnNo = 0
        End If

        GoSetCarChitPsn = foSetPsnNo

    End Sub

    Private Sub ChtSetBnkNoCmd_Click(sender As Object, e As System.EventArgs) Handles ChtSetBnkNoCmd.Click

        GsKeyBoardStr = CStr(Trim(ChtSetBnkNoTxt.Text))

        If GiRunKeyBoard = 0 Then
            GiRunKeyBoard = 1
            KeyBoardFrm.ShowDialog()
        Else
            GiKeyBoardFlg = 0
        End If

        If GiKeyBoardFlg = 1 Then
            ChtSetBnkNoTxt.Text = GsGetStringTrim(GsKeyBoardStr, 30)
            Call ftDisplaySetBnkNo()
            ChtCloseCmd.Focus()
        Else
            ChtSetBnkNoTxt.Focus()
        End If

    End Sub

    Private Sub ChtSetBnkNoTxt_GotFocus(sender As Object, e As System.EventArgs) Handles ChtSetBnkNoTxt.GotFocus

        fiSw = 0

        ChtSetBnkNoTxt.BackColor = Color.Yellow

    End Sub

    Private Sub ChtSetBnkNoTxt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChtSetBnkNoTxt.KeyDown


        If fiSw = 0 Then
            If (e.KeyCode >= Keys.D0 And e.KeyCode <= Keys.D9) Or (e.KeyCode >= Keys.NumPad0 And e.KeyCode <= Keys.NumPad9) _
                Or e.KeyCode = Keys.OemPeriod Or e.KeyCode = Keys.Decimal Or (e.KeyCode = Keys.Oemplus And e.Shift) _
                Or e.KeyCode = Keys.Add Or e.KeyCode = Keys.OemMinus Or e.KeyCode = Keys.Subtract Then
                ChtSetBnkNoTxt.Text = ""
            End If
            fiSw = 1
        End If

        If e.KeyCode = Keys.Escape Then ChtCloseCmd.Focus()
        If e.KeyCode = Keys.Up Then ChtSetPsnNoTxt.Focus()
        If e.KeyCode = Keys.Enter Then ChtCloseCmd.Focus()
        If e.KeyCode = Keys.Down Then ChtCloseCmd.Focus()

    End Sub

    Private Sub ChtSetBnkNoTxt_LostFocus(sender As Object, e As System.EventArgs) Handles ChtSetBnkNoTxt.LostFocus

        ChtSetBnkNoTxt.BackColor = Color.White

        Call ftDisplaySetBnkNo()

    End Sub

    ''' <summary>
    ''' Same scheme as ftDisplaySetPsnNo, but the lookup is GcESnoToESkey with 107, and the value is
    ''' stored under "CarChitBank" and copied to GoSetCarChitBank.
    ''' </summary>
    Private Sub ftDisplaySetBnkNo()

        Dim liBnkNo As Long
        Dim lcKey As Decimal

        liBnkNo = GoStrToInteger6(ChtSetBnkNoTxt.Text)

        lcKey = GcESnoToESkey(liBnkNo, 107)

        If lcKey <> 0 Then
            Call GiUpdateEnvironment(GsUserID, "CarChitBank", liBnkNo, 1)
            ChtSetBnkNoTxt.Text = GsCstr(liBnkNo, 1)
            ChtSetBnkNameTxt.Text = GsCdeName
            foSetBnkNo = liBnkNo
        Else
            Call GiUpdateEnvironment(GsUserID, "CarChitBank", 0, 1)
            ChtSetBnkNoTxt.Text = ""
            ChtSetBnkNameTxt.Text = ""
            foSetBnkNo = 0
        End If

        GoSetCarChitBank = foSetBnkNo

    End Sub

    Private Sub ChtWriteCmd_Click(sender As Object, e As System.EventArgs) Handles ChtWriteCmd.Click

        Dim lsMsgStr As String = ""

        ' Person and bank keys must both be set before anything is written. Each missing one shows
        ' a message and puts focus on its box.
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

        Me.Enabled = False
        Call GtMouseWait(1)
        Call GtDoEvents()
        Call ftComputeChitRtn()

        Call ftMoveEipToEct()

        ' The mode picks the write: 1 inserts and 2 updates. In mode 0 neither call runs.
        If fiChitInput = 1 Then lsMsgStr = GtExtChitInsert()
        If fiChitInput = 2 Then lsMsgStr = GtExtChitUpdate()

        Call GtMouseWait(0)
        Me.Enabled = True
        ' On a write error the form keeps its mode and fields, so the chit can be saved again.
        If GsWrtChtErr <> "" Then
            MsgBox("* 저장오류발생 " & GsWrtChtErr & " !")
            Exit Sub
        End If

        ' Copies the person and bank numbers held in foPsnNo and foBnkNo into foSetPsnNo and
        ' foSetBnkNo.
        foSetPsnNo = foPsnNo
        foSetBnkNo = foBnkNo

        If ChtPrt1Opt.Checked = True Then Call ftLinePrint1Chit()

        ' After a standalone save, a new chit rolls straight into the next number, the same steps
        ' ChtInputCmd_Click takes. An edited chit returns to idle. A form opened for one chit
        ' closes.
        If foCarChitChtNo = 0 Then
            If fiChitInput = 1 Then
                Me.Enabled = False
                Call GtMouseWait(1)
                Call GtDoEvents()

                fiChitInput = 1
                Call ftChtButtonSets()

                ChtNoTxt.Text = "자동"

                ChtNoTxt.Text = CStr(GoGetCarChitLast(GsDate8(fiYear, fiMon, fiDay, 0, 0)))

                Call ftExtChitClear()
                Call ftDisplayCarChit()

                Call ftChtSetPsnBank()

                Call GtMouseWait(0)
                Me.Enabled = True

                ChtPsnNoTxt.Focus()

            Else
                fiChitInput = 0
                Call ftChtButtonSets()
                ChtInputCmd.Focus()

            End If
        Else
            Me.Close()
        End If

    End Sub

    Private Sub ChtPrintCmd_Click(sender As Object, e As System.EventArgs) Handles ChtPrintCmd.Click

        ChtPrintCmd.Enabled = False

        ' Every shared print config field is reset, and the form and title are named, so
        ' PrnConfigFrm does not pick up values left by another screen.
        GsPrnConfigForm = "CarChit"
        GsPrnConfigTitle0 = "차량전표"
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

        ' Prints only when the dialog was accepted (flag 1) and GiPrnConfigTitle is 0. The button
        ' stays disabled while printing.
        If GiPrnConfigFlg = 1 Then
            ChtPrintCmd.Enabled = False
            Call GtMouseWait(1)
            Call GtDoEvents()

            If GiPrnConfigTitle = 0 Then
                Call ftLinePrint1Chit()
            End If

            Call GtMouseWait(0)
            ChtPrintCmd.Enabled = True
        End If

    End Sub

    Private Sub ftLinePrint1Chit()

        ' Val gives 0 for an empty or non-numeric chit box, so nothing prints. Printing also needs
        ' GiPrtYes(0) to return 1.
        Dim liChtNo As Long = CLng(Val(ChtNoTxt.Text))

        If liChtNo = 0 Then Exit Sub
        If GiPrtYes(0) <> 1 Then Exit Sub

        Call GtPrintEchtRtn(1, GsDate8(fiYear, fiMon, fiDay, 0, 0), liChtNo)

    End Sub

    Private Sub ChtExitCmd_Click(sender As Object, e As System.EventArgs) Handles ChtExitCmd.Click

        Me.Close()

    End Sub

    ''' <summary>
    ''' Keeps the working date in step with the picker. Numbering, the existence check and printing
    ''' all read these three fields.
    ''' </summary>
    Private Sub DateTimePicker1_ValueChanged(sender As Object, e As System.EventArgs) Handles DateTimePicker1.ValueChanged

        Dim lsSelectDate As String = Format(DateTimePicker1.Value, "yyyy-MM-dd")

        ' The date is formatted as yyyy-MM-dd, so the year is at 1-4, the month at 6-7 and the
        ' day at 9-10.
        fiYear = CInt(Val(GsMid(lsSelectDate, 1, 4)))
        fiMon = CInt(Val(GsMid(lsSelectDate, 6, 2)))
        fiDay = CInt(Val(GsMid(lsSelectDate, 9, 2)))

    End Sub

    Private Sub ChtJumunChk_CheckStateChanged(sender As Object, e As System.EventArgs) Handles ChtJumunChk.CheckStateChanged

    End Sub

    Private Sub ChtPsnNoCmd_Click(sender As Object, e As System.EventArgs) Handles ChtPsnNoCmd.Click

        ' Uses the same keyboard pattern as the settings boxes. An accepted entry goes through
        ' ftChtPsnNoTxtLostFocus with 1; otherwise focus returns to the person box.
        GsKeyBoardStr = CStr(Trim(ChtPsnNoTxt.Text))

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
            ChtPsnNoTxt.Focus()
        End If

    End Sub

    Private Sub ChtPsnHelpCmd_Click(sender As Object, e As System.EventArgs) Handles ChtPsnHelpCmd.Click

        Call ftPsnHelpRtn("")

    End Sub

End Class
