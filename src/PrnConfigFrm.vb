''' <summary>
''' Lets the user pick print conditions: one of six titles, all or part, one choice in each of three
''' option groups, and a start and end number. Choices are shared with the rest of the program
''' through globals such as GiPrnConfigTitle, GiPrnConfigAll, GiPrnConfigOpt1 to 3, GsPrnConfigStNo
''' and GsPrnConfigEdNo. On load, captions are copied in and ftReadSettingRtn restores saved choices
''' per user, clamps them and repaints. Each click sets one global and calls its ftDisplaySelt
''' routine. Closing runs ftWriteSettingRtn whichever button was used, and GiPrnConfigFlg tells
''' callers whether the user confirmed.
''' </summary>
Public Class PrnConfigFrm
    Private fiSw As Integer
    Private fsCc As String

    Private Sub PrnConfigFrm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call GtMouseWait(0)

        ' The form is pinned to a fixed screen position each time it loads rather than centred.
        Me.Left = 0
        Me.Top = 25

        ' Both globals are cleared on entry, so a caller sees the cancelled state (0) unless
        ' ChtEnterCmd later sets GiPrnConfigFlg to 1.
        GiRunPrnConfig = 0                   '인쇄조건
        GiPrnConfigFlg = 0                   '인쇄조건

        ' Button and option captions come from globals set by the caller before showing the form,
        ' so the same form can serve different print jobs.
        ChtTitle0Cmd.Text = GsPrnConfigTitle0
        ChtTitle1Cmd.Text = GsPrnConfigTitle1
        ChtTitle2Cmd.Text = GsPrnConfigTitle2
        ChtTitle3Cmd.Text = GsPrnConfigTitle3
        ChtTitle4Cmd.Text = GsPrnConfigTitle4
        ChtTitle5Cmd.Text = GsPrnConfigTitle5

        ' The start and end numbers are not read from saved settings; they start from whatever the
        ' globals held, which the LostFocus handlers keep in step with the boxes.
        ChtStNoTxt.Text = GsPrnConfigStNo
        ChtEdNoTxt.Text = GsPrnConfigEdNo

        ChtOpt10Opt.Text = GsPrnConfigOpt10
        ChtOpt11Opt.Text = GsPrnConfigOpt11
        ChtOpt12Opt.Text = GsPrnConfigOpt12

        ChtOpt20Opt.Text = GsPrnConfigOpt20
        ChtOpt21Opt.Text = GsPrnConfigOpt21
        ChtOpt22Opt.Text = GsPrnConfigOpt22

        ChtOpt30Opt.Text = GsPrnConfigOpt30
        ChtOpt31Opt.Text = GsPrnConfigOpt31
        ChtOpt32Opt.Text = GsPrnConfigOpt32

        ' Must run after the captions are set; it loads the five saved selections and paints the
        ' current choice in each group.
        Call ftReadSettingRtn()
    End Sub

    Private Sub PrnConfigFrm_Closed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        ' Runs on every close, after either ChtEnterCmd or ChtExitCmd, so saved selections change
        ' even when the user cancels; only GiPrnConfigFlg differs between the two paths.
        Call ftWriteSettingRtn()
    End Sub

    Private Sub ChtEnterCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtEnterCmd.Click
        ' 1 marks confirmation; the Closed handler still runs afterwards and saves the selections.
        GiPrnConfigFlg = 1
        Me.Close()

    End Sub

    Private Sub ChtExitCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtExitCmd.Click
        GiPrnConfigFlg = 0
        Me.Close()

    End Sub

    Private Sub ChtTitle0Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtTitle0Cmd.Click
        ' Each title button stores its index 0 to 5 in the shared global, and ftDisplaySeltTitle
        ' then highlights only that button.
        GiPrnConfigTitle = 0

        Call ftDisplaySeltTitle()
    End Sub

    Private Sub ChtTitle1Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtTitle1Cmd.Click
        GiPrnConfigTitle = 1

        Call ftDisplaySeltTitle()
    End Sub

    Private Sub ChtTitle2Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtTitle2Cmd.Click
        GiPrnConfigTitle = 2

        Call ftDisplaySeltTitle()
    End Sub


    Private Sub ChtTitle3Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtTitle3Cmd.Click
        GiPrnConfigTitle = 3

        Call ftDisplaySeltTitle()
    End Sub

    Private Sub ChtTitle4Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtTitle4Cmd.Click
        GiPrnConfigTitle = 4

        Call ftDisplaySeltTitle()
    End Sub

    Private Sub ChtTitle5Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtTitle5Cmd.Click
        GiPrnConfigTitle = 5

        Call ftDisplaySeltTitle()
    End Sub

    Private Sub ChtAll0Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtAll0Cmd.Click
        ' 0 and 1 are the only values ftReadSettingRtn keeps for this group; anything else is
        ' reset to 0 on the next load.
        GiPrnConfigAll = 0
        Call ftDisplaySeltAll()
    End Sub

    Private Sub ChtAll1Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtAll1Cmd.Click
        GiPrnConfigAll = 1
        Call ftDisplaySeltAll()
    End Sub

    Private Sub PrnStNoCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrnStNoCmd.Click
        ' The current box text is handed to the on-screen keyboard as its starting value.
        GsKeyBoardStr = Trim(ChtStNoTxt.Text)
        ' GiRunKeyBoard guards against opening a second keyboard; the flag is set before the modal
        ' ShowDialog call.
        If GiRunKeyBoard = 0 Then
            GiRunKeyBoard = 1
            KeyBoardFrm.ShowDialog()

        Else
            ' With the keyboard already running, the result is forced to 0 so the code below takes
            ' the cancel branch and leaves the box unchanged.
            GiKeyBoardFlg = 0
        End If

        ' GiKeyBoardFlg = 1 means the keyboard returned accepted text in GsKeyBoardStr; it is
        ' passed through GsGetStringTrim with 30 and written back so the box shows exactly the
        ' stored value, and focus moves on to the end number.
        If GiKeyBoardFlg = 1 Then
            ChtStNoTxt.Text = GsKeyBoardStr
            GsPrnConfigStNo = GsGetStringTrim(ChtStNoTxt.Text, 30)
            ChtStNoTxt.Text = GsPrnConfigStNo
            ChtEdNoTxt.Focus()
        Else
            ' On cancel, focus returns to the same box so the user can retry.
            ChtStNoTxt.Focus()
        End If


    End Sub

    Private Sub ChtStNoTxt_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtStNoTxt.GotFocus
        ' Yellow marks the box being edited; LostFocus restores white.
        ChtStNoTxt.BackColor = System.Drawing.Color.Yellow
    End Sub

    Private Sub ChtStNoTxt_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChtStNoTxt.KeyDown
        ' Escape moves focus to the exit button rather than closing, so the user still has to
        ' click it. Up keeps focus here because this is the first box.
        If e.KeyCode = Keys.Escape Then
            ChtExitCmd.Focus()
        End If
        If e.KeyCode = Keys.Up Then
            ChtStNoTxt.Focus()
        End If
        If e.KeyCode = Keys.Enter Then
            ChtEdNoTxt.Focus()
        End If
        If e.KeyCode = Keys.Down Then
            ChtEdNoTxt.Focus()
        End If
    End Sub

    Private Sub ChtStNoTxt_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtStNoTxt.LostFocus
        ChtStNoTxt.BackColor = System.Drawing.Color.White
        ' Typed text reaches the shared global only here, so any edit made without the keyboard
        ' dialog is saved when focus leaves the box.
        GsPrnConfigStNo = GsGetStringTrim(ChtStNoTxt.Text, 30)
        ChtStNoTxt.Text = GsPrnConfigStNo
    End Sub

    Private Sub PrnEdNoCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrnEdNoCmd.Click
        ' Same keyboard flow as PrnStNoCmd_Click, but on accept focus goes to the confirm button,
        ' ending the entry sequence.
        GsKeyBoardStr = Trim(ChtEdNoTxt.Text)
        If GiRunKeyBoard = 0 Then
            GiRunKeyBoard = 1
            KeyBoardFrm.ShowDialog()

        Else
            GiKeyBoardFlg = 0
        End If

        If GiKeyBoardFlg = 1 Then
            ChtEdNoTxt.Text = GsKeyBoardStr
            GsPrnConfigEdNo = GsGetStringTrim(ChtEdNoTxt.Text, 30)
            ChtEdNoTxt.Text = GsPrnConfigEdNo
            ChtEnterCmd.Focus()
        Else
            ChtEdNoTxt.Focus()
        End If


    End Sub

    Private Sub ChtEdNoTxt_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtEdNoTxt.GotFocus
        ChtEdNoTxt.BackColor = System.Drawing.Color.Yellow
    End Sub

    Private Sub ChtEdNoTxt_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChtEdNoTxt.KeyDown
        ' Up returns to the start number; Enter and Down both move to the confirm button, so Enter
        ' twice from the start box reaches confirmation.
        If e.KeyCode = Keys.Escape Then
            ChtExitCmd.Focus()
        End If
        If e.KeyCode = Keys.Up Then
            ChtStNoTxt.Focus()
        End If
        If e.KeyCode = Keys.Enter Then
            ChtEnterCmd.Focus()
        End If
        If e.KeyCode = Keys.Down Then
            ChtEnterCmd.Focus()
        End If
    End Sub

    Private Sub ChtEdNoTxt_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtEdNoTxt.LostFocus
        ChtEdNoTxt.BackColor = System.Drawing.Color.White
        ' Mirrors the start box: the global is refreshed from the box text whenever focus leaves
        ' it.
        GsPrnConfigEdNo = GsGetStringTrim(ChtEdNoTxt.Text, 30)
        ChtEdNoTxt.Text = GsPrnConfigEdNo
    End Sub

    Private Sub ChtOpt10Opt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtOpt10Opt.Click
        ' Each option group holds a value 0 to 2; the clicked option's index is stored, and the
        ' display routine colours only that option blue.
        GiPrnConfigOpt1 = 0
        Call ftDisplaySeltOpt1()
    End Sub

    Private Sub ChtOpt11Opt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtOpt11Opt.Click
        GiPrnConfigOpt1 = 1
        Call ftDisplaySeltOpt1()
    End Sub

    Private Sub ChtOpt12Opt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtOpt12Opt.Click
        GiPrnConfigOpt1 = 2
        Call ftDisplaySeltOpt1()
    End Sub

    Private Sub ChtOpt20Opt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtOpt20Opt.Click
        GiPrnConfigOpt2 = 0
        Call ftDisplaySeltOpt2()
    End Sub

    Private Sub ChtOpt21Opt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtOpt21Opt.Click
        GiPrnConfigOpt2 = 1
        Call ftDisplaySeltOpt2()
    End Sub

    Private Sub ChtOpt22Opt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtOpt22Opt.Click
        GiPrnConfigOpt2 = 2
        Call ftDisplaySeltOpt2()
    End Sub

    Private Sub ChtOpt30Opt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtOpt30Opt.Click
        GiPrnConfigOpt3 = 0
        Call ftDisplaySeltOpt3()
    End Sub

    Private Sub ChtOpt31Opt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtOpt31Opt.Click
        GiPrnConfigOpt3 = 1
        Call ftDisplaySeltOpt3()
    End Sub

    Private Sub ChtOpt32Opt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtOpt32Opt.Click
        GiPrnConfigOpt3 = 2
        Call ftDisplaySeltOpt3()
    End Sub

    Private Sub ChtChitCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtChitCmd.Click
        ' The button stays disabled while the second settings dialog is open, which stops repeat
        ' clicks from queuing a second open.
        ChtChitCmd.Enabled = False
        ' Same guard pattern as the keyboard: GiRunPrnConfig2 stops a second instance, and a
        ' blocked open is reported as GiPrnConfig2Flg = 0.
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
    ''' Paints every title button black, then the one matching GiPrnConfigTitle blue; for example, a
    ''' value of 3 leaves only ChtTitle3Cmd blue. A value outside 0 to 5 would leave all six black,
    ''' which is why ftReadSettingRtn clamps first.
    ''' </summary>
    Private Sub ftDisplaySeltTitle()
        ChtTitle0Cmd.ForeColor = System.Drawing.Color.Black
        ChtTitle1Cmd.ForeColor = System.Drawing.Color.Black
        ChtTitle2Cmd.ForeColor = System.Drawing.Color.Black
        ChtTitle3Cmd.ForeColor = System.Drawing.Color.Black
        ChtTitle4Cmd.ForeColor = System.Drawing.Color.Black
        ChtTitle5Cmd.ForeColor = System.Drawing.Color.Black

        If GiPrnConfigTitle = 0 Then
            ChtTitle0Cmd.ForeColor = System.Drawing.Color.Blue
        End If
        If GiPrnConfigTitle = 1 Then
            ChtTitle1Cmd.ForeColor = System.Drawing.Color.Blue
        End If
        If GiPrnConfigTitle = 2 Then
            ChtTitle2Cmd.ForeColor = System.Drawing.Color.Blue
        End If
        If GiPrnConfigTitle = 3 Then
            ChtTitle3Cmd.ForeColor = System.Drawing.Color.Blue
        End If
        If GiPrnConfigTitle = 4 Then
            ChtTitle4Cmd.ForeColor = System.Drawing.Color.Blue
        End If
        If GiPrnConfigTitle = 5 Then
            ChtTitle5Cmd.ForeColor = System.Drawing.Color.Blue
        End If
    End Sub

    ''' <summary>
    ''' Same reset-then-highlight pattern for the two all/part buttons: 0 marks ChtAll0Cmd and 1
    ''' marks ChtAll1Cmd.
    ''' </summary>
    Private Sub ftDisplaySeltAll()
        ChtAll0Cmd.ForeColor = System.Drawing.Color.Black
        ChtAll1Cmd.ForeColor = System.Drawing.Color.Black
        If GiPrnConfigAll = 0 Then
            ChtAll0Cmd.ForeColor = System.Drawing.Color.Blue
        End If
        If GiPrnConfigAll = 1 Then
            ChtAll1Cmd.ForeColor = System.Drawing.Color.Blue
        End If
    End Sub
    ''' <summary>
    ''' Option groups 1 to 3 each use this pattern: value 0, 1 or 2 picks the Opt?0, Opt?1 or Opt?2
    ''' control to show in blue.
    ''' </summary>
    Private Sub ftDisplaySeltOpt1()
        ChtOpt10Opt.ForeColor = System.Drawing.Color.Black
        ChtOpt11Opt.ForeColor = System.Drawing.Color.Black
        ChtOpt12Opt.ForeColor = System.Drawing.Color.Black
        If GiPrnConfigOpt1 = 0 Then
            ChtOpt10Opt.ForeColor = System.Drawing.Color.Blue
        End If
        If GiPrnConfigOpt1 = 1 Then
            ChtOpt11Opt.ForeColor = System.Drawing.Color.Blue
        End If
        If GiPrnConfigOpt1 = 2 Then
            ChtOpt12Opt.ForeColor = System.Drawing.Color.Blue
        End If
    End Sub
    Private Sub ftDisplaySeltOpt2()
        ChtOpt20Opt.ForeColor = System.Drawing.Color.Black
        ChtOpt21Opt.ForeColor = System.Drawing.Color.Black
        ChtOpt22Opt.ForeColor = System.Drawing.Color.Black
        If GiPrnConfigOpt2 = 0 Then
            ChtOpt20Opt.ForeColor = System.Drawing.Color.Blue
        End If
        If GiPrnConfigOpt2 = 1 Then
            ChtOpt21Opt.ForeColor = System.Drawing.Color.Blue
        End If
        If GiPrnConfigOpt2 = 2 Then
            ChtOpt22Opt.ForeColor = System.Drawing.Color.Blue
        End If
    End Sub
    Private Sub ftDisplaySeltOpt3()
        ChtOpt30Opt.ForeColor = System.Drawing.Color.Black
        ChtOpt31Opt.ForeColor = System.Drawing.Color.Black
        ChtOpt32Opt.ForeColor = System.Drawing.Color.Black
        If GiPrnConfigOpt3 = 0 Then
            ChtOpt30Opt.ForeColor = System.Drawing.Color.Blue
        End If
        If GiPrnConfigOpt3 = 1 Then
            ChtOpt31Opt.ForeColor = System.Drawing.Color.Blue
        End If
        If GiPrnConfigOpt3 = 2 Then
            ChtOpt32Opt.ForeColor = System.Drawing.Color.Blue
        End If
    End Sub
    ''' <summary>
    ''' Each key is the form name in square brackets followed by a setting name, so one user can
    ''' keep separate choices per print form; a form named Sales would use keys such as
    ''' [Sales]PrnForm and [Sales]PrnAll.
    ''' </summary>
    Private Sub ftReadSettingRtn()

        '  인쇄종류
        GiPrnConfigTitle = GiGetEnvironment(GsUserID, "[" + GsPrnConfigForm + "]" + "PrnForm", 1)
        '  전체일부선택
        GiPrnConfigAll = GiGetEnvironment(GsUserID, "[" + GsPrnConfigForm + "]" + "PrnAll", 1)
        '  선택옵션1
        GiPrnConfigOpt1 = GiGetEnvironment(GsUserID, "[" + GsPrnConfigForm + "]" + "PrnOpt1", 1)
        '  선택옵션2
        GiPrnConfigOpt2 = GiGetEnvironment(GsUserID, "[" + GsPrnConfigForm + "]" + "PrnOpt2", 1)
        '  선택옵션3
        GiPrnConfigOpt3 = GiGetEnvironment(GsUserID, "[" + GsPrnConfigForm + "]" + "PrnOpt3", 1)

        '  인쇄종류
        If GiPrnConfigTitle < 0 Or GiPrnConfigTitle > 5 Then
            ' A stored title outside 0 to 5, such as 7, falls back to 0 so one button is always
            ' highlighted.
            GiPrnConfigTitle = 0
        End If
        Call ftDisplaySeltTitle()

        '  전체일부선택
        If GiPrnConfigAll < 0 Or GiPrnConfigAll > 1 Then
            ' Only 0 and 1 are valid here; for example, a stored -1 becomes 0.
            GiPrnConfigAll = 0
        End If
        Call ftDisplaySeltAll()

        '  선택옵션1
        If GiPrnConfigOpt1 < 0 Or GiPrnConfigOpt1 > 2 Then
            ' Each option group accepts 0 to 2; anything else becomes 0 before painting.
            GiPrnConfigOpt1 = 0
        End If
        Call ftDisplaySeltOpt1()

        '  선택옵션2
        If GiPrnConfigOpt2 < 0 Or GiPrnConfigOpt2 > 2 Then
            GiPrnConfigOpt2 = 0
        End If
        Call ftDisplaySeltOpt2()
        '  선택옵션3
        If GiPrnConfigOpt3 < 0 Or GiPrnConfigOpt3 > 2 Then
            GiPrnConfigOpt3 = 0
        End If
        Call ftDisplaySeltOpt3()

    End Sub

    ''' <summary>
    ''' Writes back the same five keys that ftReadSettingRtn reads, under the same user and form;
    ''' the start and end numbers are not stored here and persist only through their globals.
    ''' </summary>
    Private Sub ftWriteSettingRtn()

        '  인쇄종류
        Call GiUpdateEnvironment(GsUserID, "[" + GsPrnConfigForm + "]" + "PrnForm", GiPrnConfigTitle, 1)
        '  전체일부선택
        Call GiUpdateEnvironment(GsUserID, "[" + GsPrnConfigForm + "]" + "PrnAll", GiPrnConfigAll, 1)
        '  선택옵션1
        Call GiUpdateEnvironment(GsUserID, "[" + GsPrnConfigForm + "]" + "PrnOpt1", GiPrnConfigOpt1, 1)
        '  선택옵션2
        Call GiUpdateEnvironment(GsUserID, "[" + GsPrnConfigForm + "]" + "PrnOpt2", GiPrnConfigOpt2, 1)
        '  선택옵션3
        Call GiUpdateEnvironment(GsUserID, "[" + GsPrnConfigForm + "]" + "PrnOpt3", GiPrnConfigOpt3, 1)
    End Sub
End Class
