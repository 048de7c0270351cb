''' <summary>
''' Runs the logon screen. It loads the chosen database profile from the current user's registry,
''' checks an entered ID and password against the LogOn table of a SQL Server CE database, and
''' closes itself on success. Reading settings fills shared globals (directory, database name,
''' password, note and others) for the profile picked by the option buttons, and resets GiFirstOpen
''' so the next logon reopens GAdoCon with the new values. A logon attempt opens the connection
''' once, runs GtCreateTable and seeds an Admin row into an empty LogOn table. It then loads the
''' user's row into globals such as GsUserID and GcUserKey. One fixed ID and password pair opens
''' LogSettingFrm instead of logging on, and buttons beside each field open KeyBoardFrm for
''' on-screen entry.
''' </summary>
Public Class LogOnFrm

    ''' <summary>
    ''' Places the form at a fixed position, then loads the stored profile selection and its
    ''' settings before any logon can be tried.
    ''' </summary>
    Private Sub LogOnFrm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        GtMouseWait(0)
        Me.Left = 8
        Me.Top = 90

        '****************************************************************
        '* Setting 값 Regstry 에서 읽어옴
        '****************************************************************
        ftReadSettingRtn()

    End Sub

    Private Sub LogEnterCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LogEnterCmd.Click

        ' Both entries pass through GsGetStringTrim with 10, the same treatment the LostFocus
        ' handlers and keyboard buttons apply, so the values checked match the values shown in the
        ' fields.
        GsLogID = GsGetStringTrim(LogIdTxt.Text, 10)
        GsLogPass = GsGetStringTrim(LogPassTxt.Text, 10)

        '입력 Check
        If GsLogID = "" Then
            ' An empty ID clears both globals and returns focus to the ID field without touching
            ' the database.
            GsLogID = ""
            GsLogPass = ""
            LogIdTxt.Focus()
            '입력 Check
        ElseIf GsLogPass = "" Then
            GsLogID = ""
            GsLogPass = ""
            LogPassTxt.Focus()

            '업무 Setting 화면
        ElseIf GsLogID = "MDOKOREA" And GsLogPass = "<SVC_PWD>" Then
            ' The fixed service pair never reaches the database. The fields are cleared so the
            ' pair does not stay on screen after LogSettingFrm closes.
            GsLogID = ""
            GsLogPass = ""
            LogIdTxt.Text = ""
            LogPassTxt.Text = ""

            LogSettingFrm.ShowDialog()
            ' LogSettingFrm may have changed registry values, so the profile is read again; this
            ' also resets GiFirstOpen, which forces a reconnect on the next logon.
            ftReadSettingSub()
            LogIdTxt.Focus()

            '로그온 검색
        Else

            ' The button stays disabled until the attempt ends, and is re-enabled on both the
            ' error path and the normal path.
            GtMouseWait(1)
            LogEnterCmd.Enabled = False
            GtDoEvents()

            Dim oRd As System.Data.SqlServerCe.SqlCeDataReader = Nothing
            Dim lCnt As Long
            Dim iCol As Integer
            ' sLogPwd holds the expected password; it starts empty and keeps that value when no
            ' row matches.
            Dim sLogPwd As String = ""
            Dim sLgsPwd As String

            Try

            '****************************************************************
            '* 첫 실행시 DB 부터 점검
            '****************************************************************
            If GiFirstOpen <> 1 Then
                ' The connection is built only once per profile: GiFirstOpen is 0 after
                ' ftReadSettingSub and is set to 1 below, so later attempts reuse GAdoCon. The
                ' file path is GsDB_Dir followed directly by GsDB_Name, so the directory setting
                ' has to end with its separator.
                GAdoCon.ConnectionString = "Data Source=" & GsDB_Dir & GsDB_Name & "; Password =" & GsDB_Pass & ""    '비번추가
                ' Closes a connection left open from an earlier profile before opening with the
                ' new string.
                If GAdoCon.State = ConnectionState.Open Then GAdoCon.Close()
                GAdoCon.Open()
                GAdoCmd.Connection = GAdoCon

                '****************************************************************
                '* DB 및 Table 점검
                '****************************************************************
                Call GtCreateTable()
                ' Set only after GtCreateTable returns; if any step throws, the catch leaves
                ' GiFirstOpen unchanged and the next attempt repeats the whole setup.
                GiFirstOpen = 1

            End If

            '****************************************************************
            '* Sql Read Start
            '****************************************************************
            GAdoCmd.CommandText = " Select * From LogOn "
            ' Rows are counted here only to detect an empty table.
            oRd = GAdoCmd.ExecuteReader()
            lCnt = 0
            Do While oRd.Read()
                lCnt = lCnt + 1
            Loop
            oRd.Close()

            If lCnt = 0 Then
                ' An empty LogOn table gets one Admin/Admin row with key 0 and every LogSel flag
                ' '0', so a fresh database has an account matching the pair the admin fill button
                ' enters.
                GAdoCmd.CommandText = " Insert Into LogOn(LogID, LogPwd, LogPsnKey, LogBigo, LogSel10, LogSel9, LogSel8, LogSel7) " & _
                                                " Values('Admin','Admin','0','초기작업','0','0','0','0') "
                ' lCnt receives the affected-row count here but is reset to 0 before it is used
                ' again.
                lCnt = GAdoCmd.ExecuteNonQuery()
            End If

            ' The left joins keep the LogOn row even when no PsnCode or LogOns row shares its
            ' LogPsnKey; PcdName, PcdNo and LgsPwd then come back null and the reads below fall
            ' back to empty or 0. If several LogOns rows share the key, the one user yields
            ' several rows.
            GAdoCmd.CommandText = " Select  A.LogID, A.LogPwd, A.LogPsnKey, B.PcdNo, B.PcdName, C.LgsPwd, " & _
                                "         A.LogSel10, A.LogSel9, A.LogSel8, A.LogSel7 " & _
                                " From    (LogOn A Left Outer Join PsnCode B On A.LogPsnKey=B.PcdKey) " & _
                                "         Left Outer Join LogOns C On A.LogPsnKey=C.LgsPsnKey " & _
                                " Where   A.LogID=@LogID "
            ' GAdoCmd is shared, so its parameters are cleared before binding @LogID and again
            ' after the read.
            GAdoCmd.Parameters.Clear()
            GAdoCmd.Parameters.AddWithValue("@LogID", GsLogID)
            oRd = GAdoCmd.ExecuteReader()
            lCnt = 0
            ' Every matching row overwrites the same globals, so with several rows the last one
            ' wins. lCnt records how many rows there were, and only exactly 1 is accepted below.
            Do While oRd.Read()
                lCnt = lCnt + 1

                iCol = oRd.GetOrdinal("LogID")        '사용자 ID
                ' IsDBNull(...).ToString = "False" is a not-null test; each column falls back to
                ' an empty string or 0 when it is null.
                If oRd.IsDBNull(iCol).ToString = "False" Then GsUserID = Trim(oRd.GetString(iCol)) Else GsUserID = ""
                iCol = oRd.GetOrdinal("LogPwd")       '비밀번호 (입력)
                If oRd.IsDBNull(iCol).ToString = "False" Then sLogPwd = Trim(oRd.GetString(iCol)) Else sLogPwd = ""
                iCol = oRd.GetOrdinal("LogPsnKey")    ' LogOn Key
                If oRd.IsDBNull(iCol).ToString = "False" Then GcUserKey = oRd.GetDecimal(iCol) Else GcUserKey = 0
                iCol = oRd.GetOrdinal("PcdName")      '직원 성명
                If oRd.IsDBNull(iCol).ToString = "False" Then GsUserName = Trim(oRd.GetString(iCol)) Else GsUserName = ""
                iCol = oRd.GetOrdinal("LgsPwd")       '암호화된 비밀번호
                If oRd.IsDBNull(iCol).ToString = "False" Then sLgsPwd = Trim(oRd.GetString(iCol)) Else sLgsPwd = ""
                iCol = oRd.GetOrdinal("PcdNo")        '사원 검색용
                ' PcdNo is read as Decimal and converted with CLng, which rounds any fraction.
                If oRd.IsDBNull(iCol).ToString = "False" Then GoUserNo = CLng(oRd.GetDecimal(iCol)) Else GoUserNo = 0

                iCol = oRd.GetOrdinal("LogSel10")     'Sel10
                ' The LogSel text columns become numbers through Val, so '1' gives 1 and text with
                ' no leading digits gives 0.
                If oRd.IsDBNull(iCol).ToString = "False" Then GiLogEnc = CInt(Val(Trim(oRd.GetString(iCol)))) Else GiLogEnc = 0
                iCol = oRd.GetOrdinal("LogSel9")      'Sel9
                If oRd.IsDBNull(iCol).ToString = "False" Then GsUserTsView = CInt(Val(Trim(oRd.GetString(iCol)))) Else GsUserTsView = 0
                iCol = oRd.GetOrdinal("LogSel8")      'Sel8
                If oRd.IsDBNull(iCol).ToString = "False" Then GsUserDanChg = CInt(Val(Trim(oRd.GetString(iCol)))) Else GsUserDanChg = 0
                iCol = oRd.GetOrdinal("LogSel7")      'Sel7
                If oRd.IsDBNull(iCol).ToString = "False" Then GsUserJumChg = CInt(Val(Trim(oRd.GetString(iCol)))) Else GsUserJumChg = 0

                '****************************************************************
                '* Encoding Check
                '****************************************************************
                If GiLogEnc = 1 Then sLogPwd = ""        '비밀번호 검사 안함
                ' Decides the expected password. With LogSel10 = 1 the plain LogPwd is dropped,
                ' and a non-empty LgsPwd always replaces it with its GsStringDecoding result.
                ' Example: LogPwd 'abc', LogSel10 '1' and LgsPwd null give an empty expected
                ' password and the logon fails; the same row with LogSel10 '0' expects 'abc'.
                If sLgsPwd <> "" Then sLogPwd = GsStringDecoding(sLgsPwd)

            Loop
            oRd.Close()
            GAdoCmd.Parameters.Clear()

            Catch ex As Exception
                ' Closes the reader and clears the shared parameters so the next attempt starts
                ' from a usable command, then discards the entered ID and password.
                If oRd IsNot Nothing Then oRd.Close()
                GAdoCmd.Parameters.Clear()
                LogEnterCmd.Enabled = True
                GtMouseWait(0)
                MsgBox(ex.Message)
                GsLogID = ""
                GsLogPass = ""
                LogIdTxt.Focus()
                Exit Sub
            End Try

            ' Reached only when both queries completed.
            LogEnterCmd.Enabled = True
            GtMouseWait(0)

            '****************************************************************
            '* MSG
            '****************************************************************
            If lCnt = 1 Then
                ' Success needs exactly one row and a non-empty expected password, and both sides
                ' pass through GsUpperToLow before they are compared. An empty expected password
                ' shows its own notice and then falls through to the general failure message. Zero
                ' rows, several rows and a mismatch also reach that message.
                If sLogPwd <> "" Then
                    If GsUpperToLow(GsLogPass) = GsUpperToLow(sLogPwd) Then
                        GoTo LogDbChgFr
                    End If
                Else
                    MsgBox("이전비번 없음 !")
                End If
            End If

            MsgBox("사용자ID 또는 비밀번호를 확인하세요 !")
            GsLogID = ""
            GsLogPass = ""
            LogIdTxt.Focus()
            Exit Sub
LogDbChgFr:

            ' On success only the form closes; GsUserID, GsUserName, GcUserKey, GoUserNo and the
            ' LogSel flags stay set from the matched row.
            Me.Close()

        End If

    End Sub

    Private Sub LogExitCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LogExitCmd.Click
        Me.Close()
    End Sub

    Private Sub LogIdCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LogIdCmd.Click
        ' The current ID text is handed to the keyboard so editing continues from it, while the
        ' password button starts blank.
        GsKeyBoardStr = Trim(LogIdTxt.Text) '입력된 CHAR 있으면 넘기기
        ' GiRunKeyBoard stops KeyBoardFrm from opening while it is marked as running; in that case
        ' GiKeyBoardFlg is forced to 0 so no text is taken.
        If GiRunKeyBoard = 0 Then
            GiRunKeyBoard = 1
            KeyBoardFrm.ShowDialog()
        Else
            GiKeyBoardFlg = 0
        End If
        ' GsKeyBoardStr is copied into the field only when GiKeyBoardFlg is 1 after the dialog,
        ' and focus then moves on to the password; otherwise focus stays on the ID.
        If GiKeyBoardFlg = 1 Then
            LogIdTxt.Text = GsGetStringTrim(GsKeyBoardStr, 10)
            LogPassTxt.Focus()
        Else
            LogIdTxt.Focus()
        End If
    End Sub

    Private Sub LogIdTxt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles LogIdTxt.GotFocus
        LogIdTxt.BackColor = Color.Yellow
    End Sub

    Private Sub LogIdTxt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles LogIdTxt.KeyDown

        If e.KeyCode = Keys.Escape Then LogExitCmd.Focus()  ' Esc
        ' Up on the first field just keeps focus there, while Down and Enter both move to the
        ' password field.
        If e.KeyCode = Keys.Up Then LogIdTxt.Focus()        ' 위
        If e.KeyCode = Keys.Down Then LogPassTxt.Focus()    ' 아래
        If e.KeyCode = Keys.Enter Then LogPassTxt.Focus()   ' Enter

    End Sub

    Private Sub LogIdTxt_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles LogIdTxt.LostFocus
        LogIdTxt.BackColor = Color.White
        ' Leaving the field applies the same GsGetStringTrim with 10 as the logon check, so the
        ' shown text is the text that gets tested.
        LogIdTxt.Text = GsGetStringTrim(LogIdTxt.Text, 10)
    End Sub

    Private Sub LogPassCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LogPassCmd.Click
        GsKeyBoardStr = "" '입력된 CHAR 있으면 넘기기
        If GiRunKeyBoard = 0 Then
            GiRunKeyBoard = 1
            KeyBoardFrm.ShowDialog()
        Else
            GiKeyBoardFlg = 0
        End If
        If GiKeyBoardFlg = 1 Then
            ' Only an accepted keyboard entry fills the password and moves focus to the logon
            ' button.
            LogPassTxt.Text = GsGetStringTrim(GsKeyBoardStr, 10)
            LogEnterCmd.Focus()
        Else
            LogPassTxt.Focus()
        End If
    End Sub

    Private Sub LogPassTxt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles LogPassTxt.GotFocus
        LogPassTxt.BackColor = Color.Yellow
    End Sub

    Private Sub LogPassTxt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles LogPassTxt.KeyDown

        If e.KeyCode = Keys.Escape Then LogExitCmd.Focus()  ' Esc
        If e.KeyCode = Keys.Up Then LogIdTxt.Focus()        ' 위
        If e.KeyCode = Keys.Down Then LogEnterCmd.Focus()   ' 아래
        ' Enter only moves focus to the logon button and does not submit.
        If e.KeyCode = Keys.Enter Then LogEnterCmd.Focus()  ' Enter

    End Sub

    Private Sub LogPassTxt_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles LogPassTxt.LostFocus
        LogPassTxt.BackColor = Color.White
        ' Same normalisation as the ID field, so the shown password matches the one compared.
        LogPassTxt.Text = GsGetStringTrim(LogPassTxt.Text, 10)
    End Sub

    Private Sub LogDbSel0Opt_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LogDbSel0Opt.CheckedChanged
        ' Only the newly checked button acts, because unchecking the previous one also raises
        ' CheckedChanged. The index is stored encoded in the registry so it is restored on the
        ' next start, and the profile is read again, which resets GiFirstOpen.
        If LogDbSel0Opt.Checked = True Then
            GiDBA_Selt = 0
            Microsoft.Win32.Registry.SetValue("HKEY_CURRENT_USER\WelderixKorea", "WelderixPdaDbaSelt", GsStringEncoding(CStr(GiDBA_Selt)))
            ftReadSettingSub()
        End If
    End Sub

    Private Sub LogDbSel1Opt_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LogDbSel1Opt.CheckedChanged
        ' Same as index 0, storing 1.
        If LogDbSel1Opt.Checked = True Then
            GiDBA_Selt = 1
            Microsoft.Win32.Registry.SetValue("HKEY_CURRENT_USER\WelderixKorea", "WelderixPdaDbaSelt", GsStringEncoding(CStr(GiDBA_Selt)))
            ftReadSettingSub()
        End If
    End Sub

    Private Sub LogDbSel2Opt_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LogDbSel2Opt.CheckedChanged
        ' Same as index 0, storing 2.
        If LogDbSel2Opt.Checked = True Then
            GiDBA_Selt = 2
            Microsoft.Win32.Registry.SetValue("HKEY_CURRENT_USER\WelderixKorea", "WelderixPdaDbaSelt", GsStringEncoding(CStr(GiDBA_Selt)))
            ftReadSettingSub()
        End If
    End Sub

    Private Sub LogDbSe3Opt_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LogDbSel3Opt.CheckedChanged
        ' Same as index 0, storing 3.
        If LogDbSel3Opt.Checked = True Then
            GiDBA_Selt = 3
            Microsoft.Win32.Registry.SetValue("HKEY_CURRENT_USER\WelderixKorea", "WelderixPdaDbaSelt", GsStringEncoding(CStr(GiDBA_Selt)))
            ftReadSettingSub()
        End If
    End Sub

    Private Sub LogDbSel4Opt_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LogDbSel4Opt.CheckedChanged
        ' Same as index 0, storing 4.
        If LogDbSel4Opt.Checked = True Then
            GiDBA_Selt = 4
            Microsoft.Win32.Registry.SetValue("HKEY_CURRENT_USER\WelderixKorea", "WelderixPdaDbaSelt", GsStringEncoding(CStr(GiDBA_Selt)))
            ftReadSettingSub()
        End If
    End Sub

    Private Sub LogDbSel5Opt_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LogDbSel5Opt.CheckedChanged
        ' Same as index 0, storing 5.
        If LogDbSel5Opt.Checked = True Then
            GiDBA_Selt = 5
            Microsoft.Win32.Registry.SetValue("HKEY_CURRENT_USER\WelderixKorea", "WelderixPdaDbaSelt", GsStringEncoding(CStr(GiDBA_Selt)))
            ftReadSettingSub()
        End If
    End Sub

    Private Sub WelderixSetCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WelderixSetCmd.Click
        ' Fills in the service pair, so the logon button opens LogSettingFrm.
        LogIdTxt.Text = "MDOKOREA"
        LogPassTxt.Text = "<SVC_PWD>"
    End Sub

    Private Sub WelderixAdminCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WelderixAdminCmd.Click
        ' Fills in the pair that matches the Admin row seeded into an empty LogOn table.
        LogIdTxt.Text = "Admin"
        LogPassTxt.Text = "Admin"
    End Sub

    Private Sub ftReadSettingRtn()
        '****************************************************************
        '* DBA Selection Set
        '****************************************************************
        GiDBA_Selt = CInt(Val(GsStringDecoding(GsGetStringTrim(CStr(Microsoft.Win32.Registry.GetValue("HKEY_CURRENT_USER\WelderixKorea", "WelderixPdaDbaSelt", "")), 0))))
        ' Settings are read before any option is checked. Checking an option then raises its
        ' CheckedChanged handler, which writes the same index back and reads the settings once
        ' more.
        Call ftReadSettingSub()
        '****************************************************************
        '* DBA Selection 별 Setting 값 설정
        '****************************************************************
        If GiDBA_Selt = 0 Then LogDbSel0Opt.Checked = True
        If GiDBA_Selt = 1 Then LogDbSel1Opt.Checked = True
        If GiDBA_Selt = 2 Then LogDbSel2Opt.Checked = True
        If GiDBA_Selt = 3 Then LogDbSel3Opt.Checked = True
        If GiDBA_Selt = 4 Then LogDbSel4Opt.Checked = True
        ' A selection outside 0 to 5 still loads settings for that index but leaves every option
        ' unchecked.
        If GiDBA_Selt = 5 Then LogDbSel5Opt.Checked = True

    End Sub

    Private Sub ftReadSettingSub()
        '****************************************************************
        '* PC DB 설정 값
        '****************************************************************
        PcDB_Server = GsStringDecoding(GsGetStringTrim(CStr(Microsoft.Win32.Registry.GetValue("HKEY_CURRENT_USER\WelderixKorea", "WelderixPdaPcServer" & GsCstr(GiDBA_Selt, 1), "")), 0))    'Sql Server 명
        ' Each value name ends with GsCstr(GiDBA_Selt, 1), so every profile index has its own set
        ' of registry values. Each value is read with an empty default and passed through
        ' GsGetStringTrim with 0 and then GsStringDecoding.
        PcDB_Name = GsStringDecoding(GsGetStringTrim(CStr(Microsoft.Win32.Registry.GetValue("HKEY_CURRENT_USER\WelderixKorea", "WelderixPdaPcDB" & GsCstr(GiDBA_Selt, 1), "")), 0))           'DB 명
        PcDB_ID = GsStringDecoding(GsGetStringTrim(CStr(Microsoft.Win32.Registry.GetValue("HKEY_CURRENT_USER\WelderixKorea", "WelderixPdaPcID" & GsCstr(GiDBA_Selt, 1), "")), 0))             'Sql 계정명
        PcDB_Pass = GsStringDecoding(GsGetStringTrim(CStr(Microsoft.Win32.Registry.GetValue("HKEY_CURRENT_USER\WelderixKorea", "WelderixPdaPcPass" & GsCstr(GiDBA_Selt, 1), "")), 0))       'Sql 비번
        PcDB_Port = GsStringDecoding(GsGetStringTrim(CStr(Microsoft.Win32.Registry.GetValue("HKEY_CURRENT_USER\WelderixKorea", "WelderixPdaPcPort" & GsCstr(GiDBA_Selt, 1), "")), 0))       'Sql 접속 Port 번호
        '****************************************************************
        '* PDA DB 설정 값
        '****************************************************************
        GsDB_Server = GsStringDecoding(GsGetStringTrim(CStr(Microsoft.Win32.Registry.GetValue("HKEY_CURRENT_USER\WelderixKorea", "WelderixPdaServer" & GsCstr(GiDBA_Selt, 1), "")), 0))     'Pda 서버명
        GsDB_Name = GsStringDecoding(GsGetStringTrim(CStr(Microsoft.Win32.Registry.GetValue("HKEY_CURRENT_USER\WelderixKorea", "WelderixPdaDB" & GsCstr(GiDBA_Selt, 1), "")), 0))            'Pda DB 명
        GsDB_ID = GsStringDecoding(GsGetStringTrim(CStr(Microsoft.Win32.Registry.GetValue("HKEY_CURRENT_USER\WelderixKorea", "WelderixPdaID" & GsCstr(GiDBA_Selt, 1), "")), 0))              'Pda ID
        GsDB_Pass = GsStringDecoding(GsGetStringTrim(CStr(Microsoft.Win32.Registry.GetValue("HKEY_CURRENT_USER\WelderixKorea", "WelderixPdaPass" & GsCstr(GiDBA_Selt, 1), "")), 0))          'Pda Pass
        ' The directory and name read here are joined directly into the CE connection string at
        ' logon.
        GsDB_Dir = GsStringDecoding(GsGetStringTrim(CStr(Microsoft.Win32.Registry.GetValue("HKEY_CURRENT_USER\WelderixKorea", "WelderixPdaDir" & GsCstr(GiDBA_Selt, 1), "")), 0))            'Pda Directory 명
        GsDB_Bigo = GsStringDecoding(GsGetStringTrim(CStr(Microsoft.Win32.Registry.GetValue("HKEY_CURRENT_USER\WelderixKorea", "WelderixPdaBigo" & GsCstr(GiDBA_Selt, 1), "")), 0))          'Pda 설정 비고
        '****************************************************************
        '* 기타 설정 값
        '****************************************************************
        GiDB_PdaNo = CInt(Val(GsStringDecoding(GsGetStringTrim(CStr(Microsoft.Win32.Registry.GetValue("HKEY_CURRENT_USER\WelderixKorea", "WelderixPdaNo" & GsCstr(GiDBA_Selt, 1), "")), 0))))      ' PDA 번호
        ' Clearing GiFirstOpen makes the next logon reopen GAdoCon with these values and run
        ' GtCreateTable again.
        GiFirstOpen = 0
        ' The title shows the profile's note so the active profile is visible.
        Me.Text = "로그온 ( " & GsDB_Bigo & " )"        ' PDA 설정 비고

    End Sub

End Class
