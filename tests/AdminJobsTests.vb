Imports 유비무환forPDA

' Start, log-on, settings, keyboards and the Set menu (J01-J04, J52, J54, J55).
Public Class AdminJobsTests
    ' Presses the named buttons of a modal form in order (keyboards, the calculator).
    Private Shared Function Press(ByVal ParamArray sKeys() As String) As Action(Of Form)
        ' Returns the presses as a closure instead of doing them at once, so they can be queued
        ' and run later against whichever form opens. Each name is searched for through nested
        ' containers too, and the first match is cast to Button, so a misspelt name or a control
        ' that is not a button throws and fails the test.
        Return Sub(f)
                   For Each s As String In sKeys
                       CType(f.Controls.Find(s, True)(0), Button).PerformClick()
                   Next
               End Sub
    End Function

    ' A keyboard cleared, the digits typed, 확인.
    Private Shared Function Digits(ByVal sDigits As String) As Action(Of Form)
        ' Wraps the digits in key names, so "12" becomes KeyClsCmd, Key1Cmd, Key2Cmd, KeyRetCmd.
        ' Pressing clear first keeps any text the keyboard opened with from being put in front of
        ' the typed value.
        Return Press({"KeyClsCmd"}.Concat(sDigits.Select(Function(c) "Key" & c & "Cmd")).Concat({"KeyRetCmd"}).ToArray())
    End Function

    ' LogOnFrm shown on its own (as before the first log-on), given a pair: True when it let the user in.
    Private Shared Function LogsOn(ByVal sID As String, ByVal sPass As String) As Boolean
        Dim f As LogOnFrm = Forms.LogOnFrm
        Run(Sub() f.Show())
        f.LogIdTxt.Text = sID : f.LogPassTxt.Text = sPass
        Run(Sub() f.LogEnterCmd.PerformClick())
        ' The answer is read from the global GsLogID rather than from the form, so it shows
        ' whatever state the click left in that global.
        LogsOn = GsLogID <> ""
        ' A successful log-on may already have disposed the form, so Close is called only while it
        ' is still alive.
        If Not f.IsDisposed Then f.Close()
    End Function

    ' 이대리 (PsnKey 102) as lee, whose password is kept only encoded in LogOns (LogSel10 1).
    Private Shared Sub AddEncodedUser(ByVal sPass As String)
        ' The LogOn row has an empty LogPWD and LogSel10 "1", so the password can only be found
        ' through the LogOns row that carries the same person key, 102.
        Row("LogOn", "LogID", "lee", "LogPWD", "", "LogPsnKey", 102, "LogSel7", "0", "LogSel8", "0", "LogSel9", "0", "LogSel10", "1")
        ' The password is stored through GsStringEncoding, so the plain text typed later in LogsOn
        ' has to pass through the same encoding before it can match.
        Row("LogOns", "LgsPsnKey", 102, "LgsPWD", GsStringEncoding(sPass))
    End Sub

    <Fact>
    Public Sub StartKeepsTheWorkDateAndExits()
        NewHandheld()
        Dim m As mdiMain = Forms.mdiMain
        ' Right after a fresh start, the work-date globals GiYear, GiMon and GiDay hold today's
        ' date.
        Assert.Equal({Now.Year, Now.Month, Now.Day}, {GiYear, GiMon, GiDay})
        ' Setting only the picker's value is enough to move the globals, as the next assert shows,
        ' without any button press.
        m.DateTimePicker1.Value = #1/5/2013#
        Assert.Equal({2013, 1, 5}, {GiYear, GiMon, GiDay})
        m.NowDateCmd.PerformClick()
        Assert.Equal({Now.Year, Now.Month, Now.Day}, {GiYear, GiMon, GiDay})
        ' Exiting has to do two things: hide mdiMain and close the shared GAdoCon connection. The
        ' two asserts below check each one separately.
        Run(Sub() m.AppExitMnu.PerformClick())
        Assert.False(m.Visible)
        Assert.Equal(ConnectionState.Closed, GAdoCon.State)
    End Sub

    <Fact>
    Public Sub ReceivedUserLogsOnWithAnEncodedPassword()
        NewHandheld()
        ' The person row links key 102 to the name that the main form's user label must show after
        ' Start.
        Row("PsnCode", "PcdKey", 102, "PcdNo", 2, "PcdName", "이대리")
        AddEncodedUser("5678")
        ' LogsOn first checks the log-on form on its own; Start then logs on through the whole
        ' start path with the same pair.
        Assert.True(LogsOn("lee", "5678"))
        Start("lee", "5678")
        Assert.Equal("lee", Forms.mdiMain.MainIDLbl.Text)
        Assert.Equal("이대리", Forms.mdiMain.MainUserLbl.Text)
    End Sub

    <Fact>
    Public Sub WrongPairOrEmptyFieldKeepsTheLogOnScreen()
        NewHandheld()
        ' nopw is marked with LogSel10 "1" but has no LogOns row, so no encoded password can be
        ' found for it.
        Row("LogOn", "LogID", "nopw", "LogPWD", "1234", "LogPsnKey", 103, "LogSel10", "1")
        Messages.Clear()
        Dim f As LogOnFrm = Forms.LogOnFrm
        Run(Sub() f.Show())
        ' Each pair leaves one field empty. The click must put focus on the empty field and show
        ' no message, which the asserts after the loop confirm.
        For Each sPair As String() In {New String() {"", "Admin"}, New String() {"Admin", ""}}
            f.LogIdTxt.Text = sPair(0) : f.LogPassTxt.Text = sPair(1)
            Run(Sub() f.LogEnterCmd.PerformClick())
            ' The expected control depends on the pair: an empty ID must focus LogIdTxt, and an
            ' empty password must focus LogPassTxt.
            Assert.Same(If(sPair(0) = "", f.LogIdTxt, f.LogPassTxt), f.ActiveControl)
        Next
        Assert.Empty(Messages)
        Assert.False(f.IsDisposed)
        f.Close()

        ' Each refused pair must leave GsLogID empty for LogsOn to return False.
        Assert.False(LogsOn("Admin", "1234"))
        Assert.False(LogsOn("nobody", "Admin"))
        Assert.False(LogsOn("nopw", "1234"))      ' 암호화 사용자에 LogOns 없음
        ' Three refused pairs produce four messages. The nopw pair gives "이전비번 없음 !" first and
        ' then the general refusal, so that message is the third of the four.
        Assert.Equal({"사용자ID 또는 비밀번호를 확인하세요 !", "사용자ID 또는 비밀번호를 확인하세요 !",
                      "이전비번 없음 !", "사용자ID 또는 비밀번호를 확인하세요 !"}, Messages)
        ' "ADMIN" with "admin" is accepted, while "Admin" and "Admin" are used elsewhere, so
        ' letter case does not matter for this pair.
        Assert.True(LogsOn("ADMIN", "admin"))
    End Sub

    <Fact>
    Public Sub SettingsAreSavedPerProfileAndTheRadiosSwitch()
        NewHandheld()
        ' Values of this run only (the registry keeps profile 1 from earlier runs).
        Dim sNo As String = CStr(New Random().Next(10, 100)), sBigo As String = Guid.NewGuid().ToString("N").Substring(0, 8)
        ' The folder name ends in "/" because the file name is joined to it directly. With number
        ' 42 and remark ab12cd34, sDb is ".../forpda-ab12cd34/P42.SDF".
        Dim sDir As String = IO.Path.Combine(IO.Path.GetTempPath(), "forpda-" & sBigo) & "/", sDb As String = sDir & "P" & sNo & ".SDF"
        IO.Directory.CreateDirectory(sDir)
        Messages.Clear()
        Dim l As LogOnFrm = Forms.LogOnFrm
        Run(Sub() l.Show())
        Try
            ' S, 확인: profile 1 and its PDA number through the keyboard, the rest typed; 저장 (DB생성 wants a restart first).
            Answers.Enqueue(New Action(Of Form)(Sub(f)
                                                     Dim s As LogSettingFrm = CType(f, LogSettingFrm)
                                                     s.PdaDbNoCmd.PerformClick()
                                                     s.PdaNoCmd.PerformClick()
                                                     s.LogDbTxt.Text = "P" & sNo & ".SDF" : s.LogDirTxt.Text = sDir : s.LogBigoTxt.Text = sBigo
                                                     s.LogEnterCmd.PerformClick()
                                                     ' At this point DbCreateCmd gives the restart
                                                     ' message checked below instead of creating the
                                                     ' file.
                                                     s.DbCreateCmd.PerformClick()
                                                     s.LogExitCmd.PerformClick()
                                                 End Sub))
            Answers.Enqueue(Digits("1"))
            Answers.Enqueue(Digits(sNo))
            l.WelderixSetCmd.PerformClick()
            ' The settings form is reached by S followed by 확인, so the answers queued above run
            ' during this click.
            Run(Sub() l.LogEnterCmd.PerformClick())
            Assert.Equal({"* 종료후 다시 실행하세요 !"}, Messages)
            ' Saving settings here leaves the active database directory unchanged until the
            ' program is started again.
            Assert.Equal(Pda.Dir, GsDB_Dir)

            ' The radio switches to profile 1; S, 확인 opens it, DB생성 makes its file, a second time says it exists.
            l.LogDbSel1Opt.Checked = True
            Assert.Equal({sDb, sBigo, sNo}, {GsDB_Dir & GsDB_Name, GsDB_Bigo, CStr(GiDB_PdaNo)})
            Answers.Enqueue(Press("DbCreateCmd", "DbCreateCmd", "LogExitCmd"))
            l.WelderixSetCmd.PerformClick()
            Run(Sub() l.LogEnterCmd.PerformClick())
            ' Skip(1) drops the restart message from the first part. The two DbCreateCmd presses
            ' then give, in order, a "created" message and an "exists" message for the same path.
            Assert.Equal({"* DB 생성완료 (" & sDb & ") !", "* 해당파일이 존재합니다 (" & sDb & ") !"}, Messages.Skip(1))
            l.Close()

            ' The next start opens on profile 1 and logs on to its database.
            Start("Admin", "Admin")
            ' The remark is shown with its profile number in front of it, so remark ab12cd34
            ' appears as "1:ab12cd34".
            Assert.Equal({sNo, "1:" & sBigo, sDir}, {Forms.mdiMain.MainPdaNoLbl.Text, Forms.mdiMain.MainPdaBigoLbl.Text, Forms.mdiMain.MainPathLbl.Text})
        Finally
            ' The finally block switches back to profile 0 on a fresh log-on form even when an
            ' assert above fails, so the next start does not open on this run's temporary profile.
            l = Forms.LogOnFrm
            Run(Sub() l.Show())
            l.LogDbSel0Opt.Checked = True
            l.Close()
        End Try
    End Sub

    <Fact>
    Public Sub KeyBoardsReturnTheirTextAndTakeTheCalculator()
        NewHandheld()
        ' GiRunKeyBoard is set to 1 before every ShowDialog in this test, and GsKeyBoardStr
        ' provides the keyboard's starting text.
        GsKeyBoardStr = "12" : GiRunKeyBoard = 1
        Answers.Enqueue(Press("Key3Cmd", "Key000Cmd", "KeyRetCmd"))
        Run(Sub() Forms.KeyBoardNumFrm.ShowDialog())
        Assert.Equal(1, GiKeyBoardFlg)
        ' "12", then 3, then 000 makes 123000, returned grouped as "123,000". GiKeyBoardFlg 1
        ' records that 확인 was pressed.
        Assert.Equal("123,000", GsKeyBoardStr)

        GiRunKeyBoard = 1
        Answers.Enqueue(Press("Key1Cmd", "KeyCalCmd", "KeyRetCmd"))
        ' The second answer belongs to the calculator that KeyCalCmd opens. 7 ÷ 2 = 3.5 comes back
        ' with two decimals as "3.50" and replaces the typed 1.
        Answers.Enqueue(Press("Key7Cmd", "KeyDivCmd", "Key2Cmd", "KeyEqualCmd", "CalEnterCmd"))
        Run(Sub() Forms.KeyBoardNumFrm.ShowDialog())
        Assert.Equal("3.50", GsKeyBoardStr)

        GiRunKeyBoard = 1
        Answers.Enqueue(Press("Key9Cmd", "KeyEscCmd"))
        Run(Sub() Forms.KeyBoardNumFrm.ShowDialog())
        ' Escape sets the flag to 0 and discards the typed 9, so GsKeyBoardStr keeps the "3.50"
        ' from before.
        Assert.Equal(0, GiKeyBoardFlg)
        Assert.Equal("3.50", GsKeyBoardStr)

        ' KeyBoardFrm: the result replaces the keys too, so ← goes on from it.
        GsKeyBoardStr = "" : GiRunKeyBoard = 1
        Answers.Enqueue(Press("KeyCalCmd", "KeyBsCmd", "KeyRetCmd"))
        ' The calculator returns 12 + 3 = 15. Then ← removes the 5, so 확인 returns "1".
        Answers.Enqueue(Press("Key1Cmd", "Key2Cmd", "KeyPlusCmd", "Key3Cmd", "KeyEqualCmd", "CalEnterCmd"))
        Run(Sub() Forms.KeyBoardFrm.ShowDialog())
        Assert.Equal("1", GsKeyBoardStr)
    End Sub

    <Fact>
    Public Sub CompanyRecordShowsTheReceivedRow()
        SeededHandheld()
        Run(Sub() Forms.mdiMain.MnuComCode.PerformClick())
        ' The menu click leaves the open form in the global GxFrmComCode, which is where the test
        ' takes it from.
        Dim f As ComCodeFrm = CType(GxFrmComCode, ComCodeFrm)
        Assert.Equal({"예제상사", "홍대표", "123-45-67890", "02-123-4567"}, {f.ComNameLbl.Text, f.ComPsnLbl.Text, f.ComSaupNoLbl.Text, f.ComTelLbl.Text})
        f.ChtExitCmd.PerformClick()
        ' Closing with ChtExitCmd resets GiRunComCode to 0.
        Assert.Equal(0, GiRunComCode)
    End Sub

    ' Opens 비밀 번호 변경 and gives the old and the new password through the keyboard, answering Yes.
    Private Shared Sub ChangePassword(ByVal sOld As String, ByVal sNew As String)
        Run(Sub() Forms.mdiMain.MnuChgPass.PerformClick())
        ' The menu click leaves the form in GxFrmChgPass.
        Dim f As ChgPassFrm = CType(GxFrmChgPass, ChgPassFrm)
        Answers.Enqueue(Digits(sOld))
        Run(Sub() f.ChtPassCmd.PerformClick())
        Answers.Enqueue(Digits(sNew))
        Run(Sub() f.ChtNewPassCmd.PerformClick())
        ' Yes is queued every time. When no save question is asked, the Yes stays in the queue, so
        ' callers clear Answers afterwards.
        Answers.Enqueue(DialogResult.Yes)
        Run(Sub() f.ChtEnterCmd.PerformClick())
        ' The form is closed on each call, so the next call opens a fresh one from the menu.
        f.Close()
    End Sub

    <Fact>
    Public Sub ChangedPasswordLogsOn()
        SeededHandheld()
        ' Key 101 gets the encoded password 1234, which is what the old password given below is
        ' compared against.
        Row("LogOns", "LgsPsnKey", 101, "LgsPWD", GsStringEncoding("1234"))
        Messages.Clear()
        ChangePassword("9999", "4321")      ' 이전 비밀번호가 틀림: 묻지 않고 그대로
        Assert.Empty(Messages)
        Answers.Clear()
        ChangePassword("1234", "4321")
        Assert.Equal({"새로운 비밀번호를 저장할까요 ?"}, Messages)
        ' After 1234 was changed to 4321, this session no longer accepts 1234 as the current
        ' password, so no question is asked and only one message remains.
        ChangePassword("1234", "5555")      ' the same session takes the new one as current
        Assert.Single(Messages)
        Answers.Clear()
        ChangePassword("4321", "6666")
        ' 4321 is accepted, which adds the second question. The password is now 6666.
        Assert.Equal(2, Messages.Count)
        Assert.False(LogsOn("kim", "4321"))
        Assert.True(LogsOn("kim", "6666"))
    End Sub

    <Fact>
    Public Sub EncodedPasswordIsChangedInLogOns()
        SeededHandheld()
        AddEncodedUser("5678")
        Assert.True(LogsOn("lee", "5678"))
        ' For an encoded user the change is written to LogOns, as the two log-ons that follow
        ' show.
        ChangePassword("5678", "8765")
        Assert.False(LogsOn("lee", "5678"))
        Assert.True(LogsOn("lee", "8765"))
    End Sub

    <Fact>
    Public Sub CalculatorComputesAndKeepsAutoPerUser()
        SeededHandheld()
        Dim c As CalculateFrm = Forms.CalculateFrm
        Dim sResults As New List(Of String)
        Answers.Enqueue(New Action(Of Form)(Sub(f)
                                                 ' 7 ÷ 2 gives "3.50" in the result box.
                                                 Press("Key7Cmd", "KeyDivCmd", "Key2Cmd", "KeyEqualCmd")(f)
                                                 sResults.Add(c.CalResultTxt.Text)
                                                 c.CalTextTxt.Focus()
                                                 ' 2, 00, 0 types 2000. Then + 10 % adds 10% of 2000,
                                                 ' giving 2200, shown as "2,200". The tape shows "
                                                 ' 2,000" and " +10%" on two lines.
                                                 Press("Key2Cmd", "Key00Cmd", "Key0Cmd", "KeyPlusCmd", "Key1Cmd", "Key0Cmd", "KeyPercentCmd")(f)
                                                 sResults.Add(c.CalResultTxt.Text)
                                                 sResults.Add(c.CalTextTxt.Text)
                                                 ' Auto is unchecked before exit, so the next opening
                                                 ' for the same user must show it off.
                                                 c.CalAutoChk.Checked = False
                                                 c.CalExitCmd.PerformClick()
                                             End Sub))
        Run(Sub() Forms.mdiMain.MnuCalculate.PerformClick())
        Assert.Equal({"3.50", "2,200", " 2,000" & vbCrLf & " +10%"}, sResults)

        Dim bAuto As New List(Of Boolean)
        ' oLook only records the Auto box and closes the calculator, so it can be queued for each
        ' opening.
        Dim oLook As New Action(Of Form)(Sub(f)
                                             bAuto.Add(c.CalAutoChk.Checked)
                                             c.CalExitCmd.PerformClick()
                                         End Sub)
        Answers.Enqueue(oLook)
        Run(Sub() Forms.mdiMain.MnuCalculate.PerformClick())
            Start("Admin", "Admin")
        Answers.Enqueue(oLook)
        Run(Sub() Forms.mdiMain.MnuCalculate.PerformClick())
        ' The same user sees False, and Admin after Start sees True, so the Auto setting is kept
        ' separately for each user.
        Assert.Equal({False, True}, bAuto)
    End Sub
    ' A number typed with a point keeps its decimals on the tape: 1 . 5 + 2 gives 3.50.
    <Fact>
    Public Sub CalculatorTapeKeepsTheDecimalsTyped()
        SeededHandheld()
        Dim c As CalculateFrm = Forms.CalculateFrm
        Dim sResults As New List(Of String)
        Answers.Enqueue(New Action(Of Form)(Sub(f)
                                                 c.CalTextTxt.Focus()
                                                 ' 1.5 + 2 = 3.5 is shown as "3.50", while the tape
                                                 ' keeps the number as typed, " 1.5".
                                                 Press("Key1Cmd", "KeyPointCmd", "Key5Cmd", "KeyPlusCmd", "Key2Cmd")(f)
                                                 sResults.Add(c.CalResultTxt.Text)
                                                 sResults.Add(c.CalTextTxt.Text)
                                                 c.CalExitCmd.PerformClick()
                                             End Sub))
        Run(Sub() Forms.mdiMain.MnuCalculate.PerformClick())
        Assert.Equal({"3.50", " 1.5" & vbCrLf & " +2"}, sResults)
    End Sub
End Class
