' Manages the receive form's lifetime, its one-time check for pending PDA chits, its SQL Server
' connection and a month-count field. Load resets flags; the first Activated counts pending chits
' and, if any exist, hides the connect button and disables chit entry. The connect button opens
' the connection, reads the company name and a multi-table registry flag, and sets
' fiWelderixDbConnect to 1, which Closed checks before releasing the connection. The month count,
' typed directly or entered through the on-screen keyboard, is limited to 1–99 (otherwise 0) and
' turned into a start and end year/month ending at GiYear/GiMon.
Imports bbpdaapi.bbPdaApiConst
Imports system.data
Imports system.data.SqlClient

Partial Public Class PdaRecvFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Resets the state that Activated and Closed rely on: fiFirstRun 0 lets the first activation
    ''' run the chit check, and fiWelderixDbConnect 0 means no connection is held yet.
    ''' </summary>
    Private Sub PdaRecvFrm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Call basCommon.GtMouseWait(0)

        ' GiRunPdaRecv stays 1 while the form is open; Closed sets it back to 0.
        GiRunPdaRecv = 1

        fiFirstRun = 0

        fiWelderixDbConnect = 0

        Call ftReadSettingRtn()

    End Sub

    Private Sub PdaRecvFrm_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated

        ' Activated fires every time the form regains focus. fiFirstRun is set to 1 before
        ' GtDoEvents pumps messages, so a nested Activated cannot repeat the check.
        If fiFirstRun = 0 Then

            ' The form stays disabled during the count so the connect button cannot be pressed
            ' before the result is known.
            Me.Enabled = False

            fiFirstRun = 1

            Call GtDoEvents()

            Call basChitCount.GtPdaChitCount()

            ' Any nonzero total blocks receiving. The labels show the count for each chit kind,
            ' and hiding MainConnectCmd removes the only path to ftConnectPcDB shown here.
            If basChitCount.GoPdaChitCount <> 0 Then
                ComNameLbl.Text = "* 수신불가 (입력전표있음) *"
                ChtMsg1Lbl.Text = "매출전표(" & basChitCount.GoPdaChitCountMch & _
                            "),주문전표(" & basChitCount.GoPdaChitCountJmn & ")"
                ChtMsg2Lbl.Text = "매입전표(" & basChitCount.GoPdaChitCountMip & _
                            "),전표로그(" & basChitCount.GoPdaChitCountLog & ")"
                ChtMsg3Lbl.Text = "기타전표(" & basChitCount.GoPdaChitCountExt & ")"
                MainConnectCmd.Visible = False
                ChtEnterCmd.Enabled = False
                fiWelderixDbConnect = 0
            End If

            Me.Enabled = True

        End If

    End Sub

    Private Sub PdaRecvFrm_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed

        Call ftWriteSettingRtn()

        ' Releases resources only if the connect flag is 1.
        Call ftDisConnectPcDB()

        GiRunPdaRecv = 0

    End Sub

    Private Sub MainConnectCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MainConnectCmd.Click

        ' Disabled during the attempt to stop a second click. It is hidden on success and enabled
        ' again on failure.
        MainConnectCmd.Enabled = False

        Call ftConnectPcDB()

        If fiWelderixDbConnect = 1 Then
            MainConnectCmd.Visible = False
        Else
            MainConnectCmd.Enabled = True
        End If

    End Sub

    Private Sub ftConnectPcDB()

        ' Any failure jumps straight to the end. fiWelderixDbConnect then stays 0 and the connect
        ' button is enabled again.
        On Error GoTo ErrRtn

        ' The port is appended after a comma only when PcDB_Port is non-empty, so server srv with
        ' port 1433 gives "Data Source=srv,1433".
        SAdoCon.ConnectionString = "Data Source=" & basCommon.PcDB_Server & _
                                  IIf(PcDB_Port <> "", "," & basCommon.PcDB_Port, "") & _
                                  "; Database=" & basCommon.PcDB_Name & _
                                  "; User ID=" & basCommon.PcDB_ID & _
                                  "; Password=" & basCommon.PcDB_Pass & _
                                  ""

        ' Closing first lets a repeated click reopen the same connection object.
        If SAdoCon.State = ConnectionState.Open Then
            SAdoCon.Close()
        End If

        SAdoCon.Open()

        SAdoCmd.Connection = SAdoCon

        SAdoCmd.CommandText = " Select ComName from ComCode "
        Dim sAdoDr As SqlDataReader

        sAdoDr = SAdoCmd.ExecuteReader

        ' With several ComCode rows the label ends with the last name read; with none it keeps its
        ' previous text.
        Dim AdoCount As Long = 0

        '회사명 조회(3)
        Do While sAdoDr.Read
            AdoCount += 1

            Dim iOrd As Integer = sAdoDr.GetOrdinal("ComName")
            Dim colNull As Boolean

            colNull = sAdoDr.IsDBNull(iOrd)

            ' A Boolean False converts to "False", so this branch runs when the column is not
            ' null.
            If colNull.ToString = "False" Then
                ComNameLbl.Text = Trim(sAdoDr.GetString(iOrd))
            Else
                ComNameLbl.Text = ""
            End If

        Loop

        sAdoDr.Close()

        '멀티테이블관리 체크(3)
        SAdoCmd.CommandText = " Select RegInt from WelderixRegistry Where RegKey='WelderixMultiTable' "
        sAdoDr = SAdoCmd.ExecuteReader

        AdoCount = 0
        ' Reset first so that a missing WelderixRegistry row means multi-table mode is off.
        fiWelderixMultiTable = 0
        Do While sAdoDr.Read
            AdoCount += 1

            Dim iOrd As Integer = sAdoDr.GetOrdinal("RegInt")
            Dim colNull As Boolean

            colNull = sAdoDr.IsDBNull(iOrd)

            If colNull.ToString = "False" Then
                fiWelderixMultiTable = CInt(sAdoDr.GetValue(iOrd))
            Else
                fiWelderixMultiTable = 0
            End If

        Loop

        sAdoDr.Close()

        ' Only the value 1 shows the "+" marker; any other value or a null counts as off.
        If fiWelderixMultiTable = 1 Then
            ComMultiLbl.Text = "+"
        Else
            ComMultiLbl.Text = ""
        End If

        ' Set only after both queries succeed, so ErrRtn sees 0 after any failure and closes the
        ' reader and connection.
        fiWelderixDbConnect = 1

' The success path also falls through here, but because the flag is 1 the connection stays open
' for later use.
ErrRtn:
        If fiWelderixDbConnect = 0 Then
            If Not sAdoDr Is Nothing Then sAdoDr.Close()
            SAdoCon.Close()
        End If

    End Sub

    Private Sub ftDisConnectPcDB()

        If fiWelderixDbConnect = 1 Then

            SAdoCmd.Connection = Nothing
            SAdoCon.Close()
            SAdoCmd.Dispose()
            SAdoCon.Dispose()

        End If

    End Sub

    Private Sub ChtMonCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtMonCmd.Click

        ' The current text seeds the on-screen keyboard. GiRunKeyBoard prevents a second keyboard
        ' dialog; if one is already running, the entry is treated as cancelled by clearing
        ' GiKeyBoardFlg.
        GsKeyBoardStr = Trim(ChtMonTxt.Text)

        If GiRunKeyBoard = 0 Then
            GiRunKeyBoard = 1
            My.Forms.KeyBoardFrm.ShowDialog()
        Else
            GiKeyBoardFlg = 0
        End If

        ' GiKeyBoardFlg 1 means the keyboard input was accepted. Values outside 1–99 become 0,
        ' which ftComputeStEdDate treats as no period.
        If GiKeyBoardFlg = 1 Then
            ChtMonTxt.Text = GsGetStringTrim(GsKeyBoardStr, 3)
            Dim nLngInt As Integer = GiStrToInteger2(ChtMonTxt.Text)
            If nLngInt < 1 Or nLngInt > 99 Then
                nLngInt = 0
            End If
            ChtMonTxt.Text = GsCstr(nLngInt, 1)
            Call ftComputeStEdDate()
            ChtExitCmd.Focus()
        Else
            ChtMonTxt.Focus()
        End If

    End Sub

    Private Sub ChtMonTxt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtMonTxt.GotFocus
        ' fiSw 0 marks that no key has been pressed since the field got focus.
        fiSw = 0
        ChtMonTxt.BackColor = System.Drawing.Color.Yellow
    End Sub

    Private Sub ChtMonTxt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChtMonTxt.KeyDown
        If fiSw = 0 Then
            ' The first digit, sign or decimal key clears the field so the typed value replaces
            ' the old one instead of being appended.
            If (e.KeyCode >= Keys.D0 And e.KeyCode <= Keys.D9) Or (e.KeyCode >= Keys.NumPad0 And e.KeyCode <= Keys.NumPad9) Or (e.KeyCode = Keys.OemPeriod) Or (e.KeyCode = Keys.Decimal) Or (e.KeyCode = Keys.Oemplus) Or (e.KeyCode = Keys.Add) Or (e.KeyCode = Keys.OemMinus) Or (e.KeyCode = Keys.Subtract) Then
                ChtMonTxt.Text = ""
            End If
            fiSw = 1
        End If
        If e.KeyCode = Keys.Escape Then
            ChtExitCmd.Focus()         '  ESC처리
        End If
        If e.KeyCode = Keys.Up Then
            ChtMonTxt.Focus()          '  UP처리
        End If
        If e.KeyCode = Keys.Down Then
            ChtExitCmd.Focus()         '  DOWN처리
        End If
        If e.KeyCode = Keys.Enter Then
            ChtExitCmd.Focus()         '  RETURN처리
        End If
    End Sub

    Private Sub ChtMonTxt_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtMonTxt.LostFocus

        ChtMonTxt.BackColor = System.Drawing.Color.White

        ' Applies the same limit as the keyboard path, so leaving the field by any route
        ' recomputes the period.
        Dim nLngInt As Integer = GiStrToInteger2(ChtMonTxt.Text)
        If nLngInt < 1 Or nLngInt > 99 Then
            nLngInt = 0
        End If
        ChtMonTxt.Text = GsCstr(nLngInt, 1)

        Call ftComputeStEdDate()

    End Sub

    Private Sub ftComputeStEdDate()

        fiMon = CInt(Val(ChtMonTxt.Text))

        ' When fiMon is 0, all four values stay 0.
        fiStYear = 0 : fiStMon = 0 : fiEdYear = 0 : fiEdMon = 0

        If fiMon > 0 Then

            fiEdYear = GiYear : fiStYear = fiEdYear
            fiEdMon = GiMon : fiStMon = fiEdMon

            ' The period covers fiMon months, ending at and including the current month, so the
            ' start steps back fiMon-1 months. With GiMon 2 and fiMon 3, the start goes 2→1→0,
            ' wraps to 12 and takes one off the year, giving month 12 of the previous year to
            ' month 2.
            If fiMon > 1 Then
                For i As Integer = 1 To fiMon - 1
                    fiStMon = fiStMon - 1
                    If fiStMon = 0 Then
                        fiStYear = fiStYear - 1
                        fiStMon = 12
                    End If
                Next
            End If

        End If

        ChtStYearTxt.Text = GsCstr(fiStYear, 1)
        ChtStMonTxt.Text = GsCstr(fiStMon, 1)

        ChtEdYearTxt.Text = GsCstr(fiEdYear, 1)
        ChtEdMonTxt.Text = GsCstr(fiEdMon, 1)

    End Sub

End Class
