''' <summary>
''' Collects goods search criteria and, when the Enter button is clicked, copies them into shared
''' global variables and builds GsGdsSeltString, a chain of SQL conditions over columns of alias A,
''' each starting with And. Closing any other way leaves GiGdsSeltFlg at the 0 set on load. Each
''' input has a companion button that opens KeyBoardFrm, or TrsHelpFrm for the Mip number, behind a
''' guard flag so only one copy runs, and reads the result back from globals such as GsKeyBoardStr
''' and GiKeyBoardFlg. Focus moves between boxes through KeyDown handlers for Enter, Up, Down and
''' Escape. Each box turns yellow while focused and is normalised when it loses focus, and the
''' number boxes share fiSw so the first key typed replaces the old text.
''' </summary>
Public Class GdsSeltFrm
    ''' <summary>
    ''' Set to 0 whenever a number box gains focus and to 1 by that box's first KeyDown. While it is
    ''' 0, a digit, ".", "+" or "-" key empties the box first, so the first keystroke replaces the
    ''' old value. Only the start, end and Mip number boxes use it.
    ''' </summary>
    Dim fiSw As Integer
    ''' <summary>
    ''' Character of the last key, used only for the first-key check.
    ''' </summary>
    Dim fsCc As String

    ''' <summary>
    ''' Clears every criterion box and checkbox. The outputs held in the shared globals are only
    ''' written again by the Enter button.
    ''' </summary>
    Private Sub GdsSeltFrm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '---------------------------------------------------------------------------
        Call basCommon.GtMouseWait(0)           'MousePointer Default
        '---------------------------------------------------------------------------
        Me.Left = 0                             ' Form Left
        ' Pins the form to the left edge, 60 pixels from the top.
        Me.Top = 60                             ' Form Top       MaxButton=False, MinButton=False
        '===========================================================================
        GiRunGdsSelt = 0
        ' Starts at 0 so that closing through the Exit button, which leaves it untouched, reports
        ' Esc to the caller. Only ChtEnterCmd_Click sets it to 1.
        GiGdsSeltFlg = 0                        ' Gds Enter Flg(0=Esc, 1=Enter)
        SetStNo0Txt.Text = ""                   ' Gds Satrt No0
        SetStNo1Txt.Text = ""                   ' Gds Satrt No1
        SetStNo2Txt.Text = ""                   ' Gds Satrt No2
        SetEdNo0Txt.Text = ""                   ' Gds End No0
        SetEdNo1Txt.Text = ""                   ' Gds End No1
        SetEdNo2Txt.Text = ""                   ' Gds End No2
        SetMipNoTxt.Text = ""                   ' Mip No
        SetMipNameTxt.Text = ""                 ' Mip Name
        SetMipNotChk.Checked = False            ' Mip Not
        SetSeekTxt.Text = ""                    ' Gds Seek
        SetGdsNameTxt.Text = ""                 ' Gds Name
        SetGdsKygTxt.Text = ""                  ' Gds Kyg
        SetGdsBarTxt.Text = ""                  ' Gds Bar
        SetGdsUseChk.Checked = False            ' Gds Usage
    End Sub

    Private Sub GdsSeltFrm_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed

    End Sub

    ''' <summary>
    ''' Doubles each single quote so user text can sit inside a quoted SQL literal: O'Neil becomes
    ''' O''Neil. Only quotes are changed, so "%" and "_" typed by the user pass unchanged into the
    ''' Like patterns built below.
    ''' </summary>
    Private Function ftSqlStr(ByVal lsValue As String) As String
        Return Replace(lsValue, "'", "''")
    End Function

    ''' <summary>
    ''' Character typed by a key: digits from the main row or keypad, ".", "+" or "-"; otherwise "".
    ''' </summary>
    Private Function ftKeyChr(ByVal lkKey As Keys) As String
        ' Keys.D0 to Keys.D9 are consecutive codes, so the offset from D0 is the digit: Keys.D7
        ' gives 7, and Chr(Asc("0") + 7) is "7". The next line does the same for the keypad
        ' digits.
        If lkKey >= Keys.D0 And lkKey <= Keys.D9 Then Return Chr(Asc("0") + CInt(lkKey) - CInt(Keys.D0))
        If lkKey >= Keys.NumPad0 And lkKey <= Keys.NumPad9 Then Return Chr(Asc("0") + CInt(lkKey) - CInt(Keys.NumPad0))
        ' Keys.Add and Keys.Subtract are the keypad signs, and Keys.Decimal is the keypad point.
        ' The main-row "+" is not mapped and yields "".
        Select Case lkKey
            Case Keys.Decimal, Keys.OemPeriod
                Return "."
            Case Keys.Add
                Return "+"
            Case Keys.Subtract, Keys.OemMinus
                Return "-"
        End Select
        ' Any other key, including letters and arrows, yields "", which fails every test in the
        ' KeyDown handlers because "" sorts before "0".
        Return ""
    End Function

    ''' <summary>
    ''' Sets the result flag, copies every box into globals, then builds the condition string from
    ''' those globals rather than from the boxes, and closes. Because the globals are written first,
    ''' they and the string describe the same criteria.
    ''' </summary>
    Private Sub ChtEnterCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtEnterCmd.Click
        Dim lsStN As String
        Dim lsEdN As String
        Dim lsWork As String = ""

        GiGdsSeltFlg = 1                                        ' Gds Enter Flg(0=Esc, 1=Enter)
        ' Val returns 0 for an empty or non-numeric box, so a blank part counts as 0.
        GiGdsSeltStNo0 = Val(SetStNo0Txt.Text)                  ' Gds Satrt No0
        GiGdsSeltStNo1 = Val(SetStNo1Txt.Text)                  ' Gds Satrt No1
        GiGdsSeltStNo2 = Val(SetStNo2Txt.Text)                  ' Gds Satrt No2
        GiGdsSeltEdNo0 = Val(SetEdNo0Txt.Text)                  ' Gds End No0
        GiGdsSeltEdNo1 = Val(SetEdNo1Txt.Text)                  ' Gds End No1
        GiGdsSeltEdNo2 = Val(SetEdNo2Txt.Text)                  ' Gds End No2
        GoGdsSeltMipNo = Val(SetMipNoTxt.Text)                  ' Mip No
        ' Converts the entered number to a key. A result of 0 adds no Mip filter below.
        GcGdsSeltMipKey = basDbFunction.GcTSnoToTSkey(GoGdsSeltMipNo)                  ' Mip Key
        If SetMipNotChk.Checked = True Then GiGdsSeltMipNot = 1 Else GiGdsSeltMipNot = 0 ' Mip Not
        GsGdsSeltSeek = Trim(SetSeekTxt.Text)                   ' Gds Seek
        GsGdsSeltGdsName = Trim(SetGdsNameTxt.Text)             ' Gds Name
        GsGdsSeltGdsKyg = Trim(SetGdsKygTxt.Text)               ' Gds Kyg
        GsGdsSeltGdsBar = Trim(SetGdsBarTxt.Text)               ' Gds Bar
        If SetGdsUseChk.Checked = True Then GiGdsSeltUsage = 1 Else GiGdsSeltUsage = 0 ' Gds Usage
        '-----------------------------------------------------------------------------------
        lsWork = ""
        ' Joins the three start parts with GsNos3t. The result is tested with Val, so a joined
        ' value of 0, as from three blank boxes, adds no lower bound. The end number works the
        ' same way, so either bound can be left open.
        lsStN = basString.GsNos3t(GiGdsSeltStNo0, GiGdsSeltStNo1, GiGdsSeltStNo2, 0)
        lsEdN = basString.GsNos3t(GiGdsSeltEdNo0, GiGdsSeltEdNo1, GiGdsSeltEdNo2, 0)
        If Val(lsStN) <> 0 Then
            ' The number is inserted without quotes, so it is compared as a number against
            ' A.GcdNo.
            lsWork = lsWork + " And (A.GcdNo>=" & lsStN & ") "
        End If
        If Val(lsEdN) <> 0 Then
            lsWork = lsWork + " And (A.GcdNo<=" & lsEdN & ") "
        End If
        If GcGdsSeltMipKey <> 0 Then
            lsWork = lsWork + " And ((A.GcdMeipKey is Not Null) And (A.GcdMeipKey=" & GcGdsSeltMipKey & ")) "
        End If
        ' The checkbox selects rows with no Mip key at all, either Null or 0.
        If GiGdsSeltMipNot = 1 Then
            lsWork = lsWork + " And ((A.GcdMeipKey Is Null) Or (A.GcdMeipKey=0)) "
        End If
        If GsGdsSeltGdsName <> "" Then
            ' Each text filter is a substring match: with "%" on both sides, "pen" finds "Red Pen
            ' 10". The text was trimmed when read, and its quotes are doubled by ftSqlStr.
            lsWork = lsWork + " And ((A.GcdName is Not Null) And (A.GcdName Like '%" & ftSqlStr(GsGdsSeltGdsName) & "%')) "
        End If
        If GsGdsSeltGdsKyg <> "" Then
            lsWork = lsWork + " And ((A.GcdKyg is Not Null) And (A.GcdKyg Like '%" & ftSqlStr(GsGdsSeltGdsKyg) & "%')) "
        End If
        If GsGdsSeltGdsBar <> "" Then
            ' One barcode text is tried against four barcode columns. The Or chain sits inside its
            ' own outer parentheses so it binds as a single And term, and a row matches if any one
            ' column contains the text.
            lsWork = lsWork + " And (((A.GcdBarcode is Not Null) And (A.GcdBarcode Like '%" & ftSqlStr(GsGdsSeltGdsBar) & "%')) " _
            & "   Or ((A.GcdBoxBarcode is Not Null) And (A.GcdBoxBarcode Like '%" & ftSqlStr(GsGdsSeltGdsBar) & "%')) " _
            & "   Or ((A.GcdMboxBarcode is Not Null) And (A.GcdMboxBarcode Like '%" & ftSqlStr(GsGdsSeltGdsBar) & "%')) " _
            & "   Or ((A.GcdBboxBarcode is Not Null) And (A.GcdBboxBarcode Like '%" & ftSqlStr(GsGdsSeltGdsBar) & "%'))) "
        End If
        If GiGdsSeltUsage = 1 Then
            ' The usage checkbox keeps only rows whose GcdSss10 is 0. When it is unchecked,
            ' nothing is added.
            lsWork = lsWork + " And (A.GcdSss10=0) "
        End If
        ' The free search term is matched against fourteen column expressions, joined by Or inside
        ' one parenthesised And term.
        If GsGdsSeltSeek <> "" Then
            lsWork = lsWork + " And ( "
            lsWork = lsWork + "     (A.GcdName Like '%" & ftSqlStr(GsGdsSeltSeek) & "%') "
            lsWork = lsWork + "  Or (A.GcdKyg Like '%" & ftSqlStr(GsGdsSeltSeek) & "%') "
            ' Name and Kyg are also compared with their spaces removed, so a term typed without
            ' spaces still matches. For example, "RedPen" matches a name "Red Pen" here but not on
            ' the plain comparison above. The term itself keeps any inner spaces.
            lsWork = lsWork + "  Or (Replace(A.GcdName,' ','') Like '%" & ftSqlStr(GsGdsSeltSeek) & "%') "
            lsWork = lsWork + "  Or (Replace(A.GcdKyg,' ','') Like '%" & ftSqlStr(GsGdsSeltSeek) & "%') "
            lsWork = lsWork + "  Or (A.GcdBarcode Like '%" & ftSqlStr(GsGdsSeltSeek) & "%') "
            lsWork = lsWork + "  Or (A.GcdBoxBarcode Like '%" & ftSqlStr(GsGdsSeltSeek) & "%') "
            lsWork = lsWork + "  Or (A.GcdMboxBarcode Like '%" & ftSqlStr(GsGdsSeltSeek) & "%') "
            lsWork = lsWork + "  Or (A.GcdBboxBarcode Like '%" & ftSqlStr(GsGdsSeltSeek) & "%') "
            lsWork = lsWork + "  Or (A.GcdDanwi Like '%" & ftSqlStr(GsGdsSeltSeek) & "%') "
            lsWork = lsWork + "  Or (A.GcdLabel Like '%" & ftSqlStr(GsGdsSeltSeek) & "%') "
            lsWork = lsWork + "  Or (A.GcdCompNo Like '%" & ftSqlStr(GsGdsSeltSeek) & "%') "
            lsWork = lsWork + "  Or (A.GcdPBoxNo Like '%" & ftSqlStr(GsGdsSeltSeek) & "%') "
            lsWork = lsWork + "  Or (A.GcdBigo1 Like '%" & ftSqlStr(GsGdsSeltSeek) & "%') "
            lsWork = lsWork + "  Or (A.GcdBigo2 Like '%" & ftSqlStr(GsGdsSeltSeek) & "%') "
            lsWork = lsWork + " ) "
        End If
        ' Every piece begins with " And", so the string is empty when no criterion is set, and
        ' otherwise it can only be appended after an existing condition. Terms appear in a fixed
        ' order, whichever boxes were filled.
        GsGdsSeltString = lsWork
        '-----------------------------------------------------------------------------------
        Me.Close()
    End Sub

    ''' <summary>
    ''' Closes without writing any output. GiGdsSeltFlg keeps the 0 from Load, and GsGdsSeltString
    ''' keeps whatever it held before.
    ''' </summary>
    Private Sub ChtExitCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtExitCmd.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Opens the on-screen keyboard seeded with this box's text. GiRunKeyBoard guards against a
    ''' second copy: when it is already nonzero, the dialog is skipped and GiKeyBoardFlg is forced
    ''' to 0 so an older result is not taken. A flag of 1 after the dialog means the text in
    ''' GsKeyBoardStr is used.
    ''' </summary>
    Private Sub SetStNo0Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetStNo0Cmd.Click
        GsKeyBoardStr = Trim(SetStNo0Txt.Text)
        If GiRunKeyBoard = 0 Then
            GiRunKeyBoard = 1
            KeyBoardFrm.ShowDialog()
        Else
            GiKeyBoardFlg = 0
        End If
        If GiKeyBoardFlg = 1 Then
            ' Parses the keyed text into the three parts GiGetGdsNo0 to GiGetGdsNo2.
            basValue.GtGetStringToNum334(GsKeyBoardStr, 0)                              ' No Check
            ' A nonzero first part counts as True: all three start boxes are filled and focus
            ' skips past them to the end number. Otherwise only this box receives the text,
            ' converted by GiStrToInteger3, and focus moves to the next part.
            If basValue.GiGetGdsNo0 Then
                SetStNo0Txt.Text = GsCstr(GiGetGdsNo0, 1)
                SetStNo1Txt.Text = GsCstr(GiGetGdsNo1, 1)
                SetStNo2Txt.Text = GsCstr(GiGetGdsNo2, 1)
                SetEdNo0Txt.Focus()
            Else
                SetStNo0Txt.Text = GsCstr(GiStrToInteger3(GsKeyBoardStr), 1)
                SetStNo1Txt.Focus()
            End If
        Else
            ' When the keyboard was cancelled or skipped, focus returns here and the box is
            ' unchanged.
            SetStNo0Txt.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Re-arms first-key replacement for this box.
    ''' </summary>
    Private Sub SetStNo0Txt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles SetStNo0Txt.GotFocus
        fiSw = 0
        SetStNo0Txt.BackColor = Drawing.Color.Yellow
    End Sub

    Private Sub SetStNo0Txt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles SetStNo0Txt.KeyDown
        fsCc = ftKeyChr(e.KeyCode)
        If fiSw = 0 Then
            ' KeyDown fires before the character is inserted, so clearing here makes the first key
            ' replace the value. For example, the box holds "12", focus arrives, "5" is pressed,
            ' and the box ends as "5". If an arrow or other unmapped key comes first, fiSw still
            ' becomes 1 and later digits append to "12".
            If (fsCc >= "0" And fsCc <= "9") Or (fsCc = ".") Or (fsCc = "+") Or (fsCc = "-") Then SetStNo0Txt.Text = ""
            fiSw = 1
        End If
        '============================================================================================
        If e.KeyCode = Keys.Escape Then
            ' Escape only moves focus to the Exit button; the form closes when that button is
            ' clicked.
            ChtExitCmd.Focus()
        End If
        ' Up on the first field refocuses itself, so the cursor stays where it is.
        If e.KeyCode = Keys.Up Then ' 38
            SetStNo0Txt.Focus()
        End If
        If e.KeyCode = Keys.Enter Then ' 13
            SetStNo1Txt.Focus()
        End If
        If e.KeyCode = Keys.Down Then ' 40
            SetEdNo0Txt.Focus()
        End If
        '============================================================================================
    End Sub

    ''' <summary>
    ''' On leaving, whatever was typed is converted with GiStrToInteger3 and reformatted by GsCstr,
    ''' so the box holds the formatted number rather than raw input.
    ''' </summary>
    Private Sub SetStNo0Txt_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles SetStNo0Txt.LostFocus
        SetStNo0Txt.BackColor = Drawing.Color.White
        SetStNo0Txt.Text = GsCstr(GiStrToInteger3(SetStNo0Txt.Text), 1)
    End Sub

    ''' <summary>
    ''' Uses the same keyboard flow as the first start box. A keyed entry with a nonzero first part
    ''' refills all three start boxes, not just this one.
    ''' </summary>
    Private Sub SetStNo1Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetStNo1Cmd.Click
        GsKeyBoardStr = Trim(SetStNo1Txt.Text)
        If GiRunKeyBoard = 0 Then
            GiRunKeyBoard = 1
            KeyBoardFrm.ShowDialog()
        Else
            GiKeyBoardFlg = 0
        End If
        If GiKeyBoardFlg = 1 Then
            basValue.GtGetStringToNum334(GsKeyBoardStr, 0)                              ' No Check
            If basValue.GiGetGdsNo0 Then
                SetStNo0Txt.Text = GsCstr(GiGetGdsNo0, 1)
                SetStNo1Txt.Text = GsCstr(GiGetGdsNo1, 1)
                SetStNo2Txt.Text = GsCstr(GiGetGdsNo2, 1)
                SetEdNo0Txt.Focus()
            Else
                SetStNo1Txt.Text = GsCstr(GiStrToInteger3(GsKeyBoardStr), 1)
                SetStNo2Txt.Focus()
            End If
        Else
            SetStNo1Txt.Focus()
        End If
    End Sub

    Private Sub SetStNo1Txt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles SetStNo1Txt.GotFocus
        fiSw = 0
        SetStNo1Txt.BackColor = Drawing.Color.Yellow
    End Sub

    ''' <summary>
    ''' Handles first-key clearing and navigation in the same way as the first start part.
    ''' </summary>
    Private Sub SetStNo1Txt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles SetStNo1Txt.KeyDown
        fsCc = ftKeyChr(e.KeyCode)
        If fiSw = 0 Then
            If (fsCc >= "0" And fsCc <= "9") Or (fsCc = ".") Or (fsCc = "+") Or (fsCc = "-") Then SetStNo1Txt.Text = ""
            fiSw = 1
        End If
        '============================================================================================
        If e.KeyCode = Keys.Escape Then
            ChtExitCmd.Focus()
        End If
        If e.KeyCode = Keys.Up Then ' 38
            SetStNo0Txt.Focus()
        End If
        ' Enter advances to the third part, while Down skips to the end number.
        If e.KeyCode = Keys.Enter Then ' 13
            SetStNo2Txt.Focus()
        End If
        If e.KeyCode = Keys.Down Then ' 40
            SetEdNo0Txt.Focus()
        End If
        '============================================================================================
    End Sub

    Private Sub SetStNo1Txt_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles SetStNo1Txt.LostFocus
        SetStNo1Txt.BackColor = Drawing.Color.White
        SetStNo1Txt.Text = GsCstr(GiStrToInteger3(SetStNo1Txt.Text), 1)
    End Sub

    ''' <summary>
    ''' The third part uses GiStrToInteger4 rather than GiStrToInteger3, both here and in LostFocus.
    ''' With a single-part entry, focus goes on to the end number.
    ''' </summary>
    Private Sub SetStNo2Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetStNo2Cmd.Click
        GsKeyBoardStr = Trim(SetStNo2Txt.Text)
        If GiRunKeyBoard = 0 Then
            GiRunKeyBoard = 1
            KeyBoardFrm.ShowDialog()
        Else
            GiKeyBoardFlg = 0
        End If
        If GiKeyBoardFlg = 1 Then
            basValue.GtGetStringToNum334(GsKeyBoardStr, 0)                              ' No Check
            If basValue.GiGetGdsNo0 Then
                SetStNo0Txt.Text = GsCstr(GiGetGdsNo0, 1)
                SetStNo1Txt.Text = GsCstr(GiGetGdsNo1, 1)
                SetStNo2Txt.Text = GsCstr(GiGetGdsNo2, 1)
                SetEdNo0Txt.Focus()
            Else
                SetStNo2Txt.Text = GsCstr(GiStrToInteger4(GsKeyBoardStr), 1)
                SetEdNo0Txt.Focus()
            End If
        Else
            SetStNo2Txt.Focus()
        End If
    End Sub

    Private Sub SetStNo2Txt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles SetStNo2Txt.GotFocus
        fiSw = 0
        SetStNo2Txt.BackColor = Drawing.Color.Yellow
    End Sub

    ''' <summary>
    ''' Up returns to the second start part.
    ''' </summary>
    Private Sub SetStNo2Txt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles SetStNo2Txt.KeyDown
        fsCc = ftKeyChr(e.KeyCode)
        If fiSw = 0 Then
            If (fsCc >= "0" And fsCc <= "9") Or (fsCc = ".") Or (fsCc = "+") Or (fsCc = "-") Then SetStNo2Txt.Text = ""
            fiSw = 1
        End If
        '============================================================================================
        If e.KeyCode = Keys.Escape Then
            ChtExitCmd.Focus()
        End If
        If e.KeyCode = Keys.Up Then ' 38
            SetStNo1Txt.Focus()
        End If
        ' Enter and Down both leave the start group for the end number.
        If e.KeyCode = Keys.Enter Then ' 13
            SetEdNo0Txt.Focus()
        End If
        If e.KeyCode = Keys.Down Then ' 40
            SetEdNo0Txt.Focus()
        End If
        '============================================================================================
    End Sub

    Private Sub SetStNo2Txt_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles SetStNo2Txt.LostFocus
        SetStNo2Txt.BackColor = Drawing.Color.White
        SetStNo2Txt.Text = GsCstr(GiStrToInteger4(SetStNo2Txt.Text), 1)
    End Sub

    ''' <summary>
    ''' Mirrors the start number buttons for the end group. A parsed entry with a nonzero first part
    ''' fills all three end boxes and moves on to the Mip number.
    ''' </summary>
    Private Sub SetEdNo0Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetEdNo0Cmd.Click
        GsKeyBoardStr = Trim(SetEdNo0Txt.Text)
        If GiRunKeyBoard = 0 Then
            GiRunKeyBoard = 1
            KeyBoardFrm.ShowDialog()
        Else
            GiKeyBoardFlg = 0
        End If
        If GiKeyBoardFlg = 1 Then
            basValue.GtGetStringToNum334(GsKeyBoardStr, 0)                              ' No Check
            If basValue.GiGetGdsNo0 Then
                SetEdNo0Txt.Text = GsCstr(GiGetGdsNo0, 1)
                SetEdNo1Txt.Text = GsCstr(GiGetGdsNo1, 1)
                SetEdNo2Txt.Text = GsCstr(GiGetGdsNo2, 1)
                SetMipNoTxt.Focus()
            Else
                SetEdNo0Txt.Text = GsCstr(GiStrToInteger3(GsKeyBoardStr), 1)
                SetEdNo1Txt.Focus()
            End If
        Else
            SetEdNo0Txt.Focus()
        End If
    End Sub

    Private Sub SetEdNo0Txt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles SetEdNo0Txt.GotFocus
        fiSw = 0
        SetEdNo0Txt.BackColor = Drawing.Color.Yellow
    End Sub

    Private Sub SetEdNo0Txt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles SetEdNo0Txt.KeyDown
        fsCc = ftKeyChr(e.KeyCode)
        If fiSw = 0 Then
            If (fsCc >= "0" And fsCc <= "9") Or (fsCc = ".") Or (fsCc = "+") Or (fsCc = "-") Then SetEdNo0Txt.Text = ""
            fiSw = 1
        End If
        '============================================================================================
        If e.KeyCode = Keys.Escape Then
            ChtExitCmd.Focus()
        End If
        ' Up jumps back to the first start part rather than the part directly above.
        If e.KeyCode = Keys.Up Then ' 38
            SetStNo0Txt.Focus()
        End If
        If e.KeyCode = Keys.Enter Then ' 13
            SetEdNo1Txt.Focus()
        End If
        If e.KeyCode = Keys.Down Then ' 40
            SetMipNoTxt.Focus()
        End If
        '============================================================================================
    End Sub

    Private Sub SetEdNo0Txt_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles SetEdNo0Txt.LostFocus
        SetEdNo0Txt.BackColor = Drawing.Color.White
        SetEdNo0Txt.Text = GsCstr(GiStrToInteger3(SetEdNo0Txt.Text), 1)
    End Sub

    Private Sub SetEdNo1Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetEdNo1Cmd.Click
        GsKeyBoardStr = Trim(SetEdNo1Txt.Text)
        If GiRunKeyBoard = 0 Then
            GiRunKeyBoard = 1
            KeyBoardFrm.ShowDialog()
        Else
            GiKeyBoardFlg = 0
        End If
        If GiKeyBoardFlg = 1 Then
            basValue.GtGetStringToNum334(GsKeyBoardStr, 0)                              ' No Check
            If basValue.GiGetGdsNo0 Then
                SetEdNo0Txt.Text = GsCstr(GiGetGdsNo0, 1)
                SetEdNo1Txt.Text = GsCstr(GiGetGdsNo1, 1)
                SetEdNo2Txt.Text = GsCstr(GiGetGdsNo2, 1)
                SetMipNoTxt.Focus()
            Else
                SetEdNo1Txt.Text = GsCstr(GiStrToInteger3(GsKeyBoardStr), 1)
                SetEdNo2Txt.Focus()
            End If
        Else
            SetEdNo1Txt.Focus()
        End If
    End Sub

    Private Sub SetEdNo1Txt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles SetEdNo1Txt.GotFocus
        fiSw = 0
        SetEdNo1Txt.BackColor = Drawing.Color.Yellow
    End Sub

    ''' <summary>
    ''' Enter moves along the end group, while Down leaves it for the Mip number.
    ''' </summary>
    Private Sub SetEdNo1Txt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles SetEdNo1Txt.KeyDown
        fsCc = ftKeyChr(e.KeyCode)
        If fiSw = 0 Then
            If (fsCc >= "0" And fsCc <= "9") Or (fsCc = ".") Or (fsCc = "+") Or (fsCc = "-") Then SetEdNo1Txt.Text = ""
            fiSw = 1
        End If
        '============================================================================================
        If e.KeyCode = Keys.Escape Then
            ChtExitCmd.Focus()
        End If
        If e.KeyCode = Keys.Up Then ' 38
            SetEdNo0Txt.Focus()
        End If
        If e.KeyCode = Keys.Enter Then ' 13
            SetEdNo2Txt.Focus()
        End If
        If e.KeyCode = Keys.Down Then ' 40
            SetMipNoTxt.Focus()
        End If
        '============================================================================================
    End Sub

    Private Sub SetEdNo1Txt_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles SetEdNo1Txt.LostFocus
        SetEdNo1Txt.BackColor = Drawing.Color.White
        SetEdNo1Txt.Text = GsCstr(GiStrToInteger3(SetEdNo1Txt.Text), 1)
    End Sub

    ''' <summary>
    ''' Both the parsed and the single-part branch end on the Mip number.
    ''' </summary>
    Private Sub SetEdNo2Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetEdNo2Cmd.Click
        GsKeyBoardStr = Trim(SetEdNo2Txt.Text)
        If GiRunKeyBoard = 0 Then
            GiRunKeyBoard = 1
            KeyBoardFrm.ShowDialog()
        Else
            GiKeyBoardFlg = 0
        End If
        If GiKeyBoardFlg = 1 Then
            basValue.GtGetStringToNum334(GsKeyBoardStr, 0)                              ' No Check
            If basValue.GiGetGdsNo0 Then
                SetEdNo0Txt.Text = GsCstr(GiGetGdsNo0, 1)
                SetEdNo1Txt.Text = GsCstr(GiGetGdsNo1, 1)
                SetEdNo2Txt.Text = GsCstr(GiGetGdsNo2, 1)
                SetMipNoTxt.Focus()
            Else
                SetEdNo2Txt.Text = GsCstr(GiStrToInteger4(GsKeyBoardStr), 1)
                SetMipNoTxt.Focus()
            End If
        Else
            SetEdNo2Txt.Focus()
        End If
    End Sub

    Private Sub SetEdNo2Txt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles SetEdNo2Txt.GotFocus
        fiSw = 0
        SetEdNo2Txt.BackColor = Drawing.Color.Yellow
    End Sub

    ''' <summary>
    ''' Enter and Down both lead to the Mip number, closing the numeric range section.
    ''' </summary>
    Private Sub SetEdNo2Txt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles SetEdNo2Txt.KeyDown
        fsCc = ftKeyChr(e.KeyCode)
        If fiSw = 0 Then
            If (fsCc >= "0" And fsCc <= "9") Or (fsCc = ".") Or (fsCc = "+") Or (fsCc = "-") Then SetEdNo2Txt.Text = ""
            fiSw = 1
        End If
        '============================================================================================
        If e.KeyCode = Keys.Escape Then
            ChtExitCmd.Focus()
        End If
        If e.KeyCode = Keys.Up Then ' 38
            SetEdNo1Txt.Focus()
        End If
        If e.KeyCode = Keys.Enter Then ' 13
            SetMipNoTxt.Focus()
        End If
        If e.KeyCode = Keys.Down Then ' 40
            SetMipNoTxt.Focus()
        End If
        '============================================================================================
    End Sub

    Private Sub SetEdNo2Txt_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles SetEdNo2Txt.LostFocus
        SetEdNo2Txt.BackColor = Drawing.Color.White
        ' Uses GiStrToInteger4, matching the third start part.
        SetEdNo2Txt.Text = GsCstr(GiStrToInteger4(SetEdNo2Txt.Text), 1)
    End Sub

    Private Sub SetMipHelpCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetMipHelpCmd.Click
        Call ftTrsHelpRtn()
    End Sub

    ''' <summary>
    ''' Shared by the Mip help button and by F1 in the Mip box. It clears the lookup inputs before
    ''' opening TrsHelpFrm, guarded by GiRunTrsHelp in the same way the keyboard is guarded by
    ''' GiRunKeyBoard. On a flag of 1, the chosen GcTrsHelpNos is written to the box and checked
    ''' through ftDisplayTrsName, which also fills the name.
    ''' </summary>
    Private Sub ftTrsHelpRtn()
        GiTrsHelpSel = 1
        GiTrsHelpPsn = 0
        GcTrsHelpPsn = 0
        GsTrsHelpStr = ""
        If GiRunTrsHelp = 0 Then
            GiRunTrsHelp = 1
            TrsHelpFrm.ShowDialog()
        Else
            GiTrsHelpFlg = 0
        End If
        ' A flag other than 1, as after a skipped lookup, leaves the box and focus unchanged.
        If GiTrsHelpFlg = 1 Then
            SetMipNoTxt.Text = GcTrsHelpNos
            Call ftDisplayTrsName()                                             ' Display Trs
            SetMipNoTxt.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Validates the Mip number box and shows its name. The text is converted with GoStrToInteger6
    ''' and looked up. A nonzero key keeps the number, reformatted, and shows the name read from
    ''' basDbFunction.GsCdeName right after the lookup. A zero key empties both boxes.
    ''' </summary>
    Private Sub ftDisplayTrsName()
        Dim lcTrsKey As Decimal
        Dim lcValue As Decimal
        lcValue = GoStrToInteger6(SetMipNoTxt.Text)                             ' Trs No
        lcTrsKey = basDbFunction.GcTSnoToTSkey(lcValue)                          ' Trs Key
        If lcTrsKey <> 0 Then
            SetMipNoTxt.Text = GsCstr(lcValue, 1)                               ' No Format
            SetMipNameTxt.Text = basDbFunction.GsCdeName                        ' Name
        Else
            SetMipNoTxt.Text = ""                                               ' No Format
            SetMipNameTxt.Text = ""                                             ' Trs Name 
        End If
    End Sub

    ''' <summary>
    ''' Keyed text passes through GsGetStringTrim with 30 and is then validated by ftDisplayTrsName,
    ''' which may empty it again before focus moves to the search box.
    ''' </summary>
    Private Sub SetMipNoCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetMipNoCmd.Click
        GsKeyBoardStr = Trim(SetMipNoTxt.Text)
        If GiRunKeyBoard = 0 Then
            GiRunKeyBoard = 1
            KeyBoardFrm.ShowDialog()
        Else
            GiKeyBoardFlg = 0
        End If
        If GiKeyBoardFlg = 1 Then
            SetMipNoTxt.Text = basString.GsGetStringTrim(GsKeyBoardStr, 30)
            Call ftDisplayTrsName()                                             ' Display Trs
            SetSeekTxt.Focus()
        Else
            SetMipNoTxt.Focus()
        End If
    End Sub

    Private Sub SetMipNoTxt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles SetMipNoTxt.GotFocus
        fiSw = 0
        SetMipNoTxt.BackColor = Drawing.Color.Yellow
    End Sub

    Private Sub SetMipNoTxt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles SetMipNoTxt.KeyDown
        fsCc = ftKeyChr(e.KeyCode)
        If fiSw = 0 Then
            If (fsCc >= "0" And fsCc <= "9") Or (fsCc = ".") Or (fsCc = "+") Or (fsCc = "-") Then SetMipNoTxt.Text = ""
            fiSw = 1
        End If
        '============================================================================================
        If e.KeyCode = Keys.Escape Then
            ChtExitCmd.Focus()
        End If
        ' Up returns to the first start part, skipping the end number.
        If e.KeyCode = Keys.Up Then ' 38
            SetStNo0Txt.Focus()
        End If
        If e.KeyCode = Keys.Enter Then ' 13
            SetSeekTxt.Focus()
        End If
        If e.KeyCode = Keys.Down Then ' 40
            SetSeekTxt.Focus()
        End If
        ' F1 opens the same lookup as the help button.
        If e.KeyCode = Keys.F1 Then ' 112
            Call ftTrsHelpRtn()
        End If
        '============================================================================================
    End Sub

    ''' <summary>
    ''' Checking on every exit means the box never keeps a number with no key: ftDisplayTrsName
    ''' either reformats it or empties it together with the name.
    ''' </summary>
    Private Sub SetMipNoTxt_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles SetMipNoTxt.LostFocus
        SetMipNoTxt.BackColor = Drawing.Color.White
        Call ftDisplayTrsName()                                                 ' Display Trs
    End Sub

    ''' <summary>
    ''' The boxes from here down take free text. Keyed results go through GsGetStringTrim with 30,
    ''' and focus moves on to the next box.
    ''' </summary>
    Private Sub SetSeekCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetSeekCmd.Click
        GsKeyBoardStr = Trim(SetSeekTxt.Text)
        If GiRunKeyBoard = 0 Then
            GiRunKeyBoard = 1
            KeyBoardFrm.ShowDialog()
        Else
            GiKeyBoardFlg = 0
        End If
        If GiKeyBoardFlg = 1 Then
            SetSeekTxt.Text = basString.GsGetStringTrim(GsKeyBoardStr, 30)
            SetGdsNameTxt.Focus()
        Else
            SetSeekTxt.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Unlike the number boxes, fiSw is not reset here and KeyDown clears nothing, so typing edits
    ''' the existing text.
    ''' </summary>
    Private Sub SetSeekTxt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles SetSeekTxt.GotFocus
        SetSeekTxt.BackColor = Drawing.Color.Yellow
    End Sub

    ''' <summary>
    ''' Only Escape, Up, Enter and Down are acted on; other keys are left for the box to handle.
    ''' </summary>
    Private Sub SetSeekTxt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles SetSeekTxt.KeyDown
        If e.KeyCode = Keys.Escape Then ' 27
            ChtExitCmd.Focus()
        End If
        If e.KeyCode = Keys.Up Then ' 38
            SetMipNoTxt.Focus()
        End If
        If e.KeyCode = Keys.Enter Then ' 13
            SetGdsNameTxt.Focus()
        End If
        If e.KeyCode = Keys.Down Then ' 40
            SetGdsNameTxt.Focus()
        End If
    End Sub

    Private Sub SetSeekTxt_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles SetSeekTxt.LostFocus
        SetSeekTxt.BackColor = Drawing.Color.White
        ' Applied on every exit, so typed text gets the same GsGetStringTrim treatment as a
        ' keyboard entry.
        SetSeekTxt.Text = basString.GsGetStringTrim(SetSeekTxt.Text, 30)
    End Sub

    ''' <summary>
    ''' Same free-text keyboard flow; a keyed name moves on to the Kyg box.
    ''' </summary>
    Private Sub SetGdsNameCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetGdsNameCmd.Click
        GsKeyBoardStr = Trim(SetGdsNameTxt.Text)
        If GiRunKeyBoard = 0 Then
            GiRunKeyBoard = 1
            KeyBoardFrm.ShowDialog()
        Else
            GiKeyBoardFlg = 0
        End If
        If GiKeyBoardFlg = 1 Then
            SetGdsNameTxt.Text = basString.GsGetStringTrim(GsKeyBoardStr, 30)
            SetGdsKygTxt.Focus()
        Else
            SetGdsNameTxt.Focus()
        End If
    End Sub

    Private Sub SetGdsNameTxt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles SetGdsNameTxt.GotFocus
        SetGdsNameTxt.BackColor = Drawing.Color.Yellow
    End Sub

    ''' <summary>
    ''' Up goes to the search box, while Enter and Down go to the Kyg box.
    ''' </summary>
    Private Sub SetGdsNameTxt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles SetGdsNameTxt.KeyDown
        If e.KeyCode = Keys.Escape Then ' 27
            ChtExitCmd.Focus()
        End If
        If e.KeyCode = Keys.Up Then ' 38
            SetSeekTxt.Focus()
        End If
        If e.KeyCode = Keys.Enter Then ' 13
            SetGdsKygTxt.Focus()
        End If
        If e.KeyCode = Keys.Down Then ' 40
            SetGdsKygTxt.Focus()
        End If
    End Sub

    Private Sub SetGdsNameTxt_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles SetGdsNameTxt.LostFocus
        SetGdsNameTxt.BackColor = Drawing.Color.White
        SetGdsNameTxt.Text = basString.GsGetStringTrim(SetGdsNameTxt.Text, 30)
    End Sub

    ''' <summary>
    ''' Kyg entry; success moves focus to the barcode box.
    ''' </summary>
    Private Sub SetGdsKygCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetGdsKygCmd.Click
        GsKeyBoardStr = Trim(SetGdsKygTxt.Text)
        If GiRunKeyBoard = 0 Then
            GiRunKeyBoard = 1
            KeyBoardFrm.ShowDialog()
        Else
            GiKeyBoardFlg = 0
        End If
        If GiKeyBoardFlg = 1 Then
            SetGdsKygTxt.Text = basString.GsGetStringTrim(GsKeyBoardStr, 30)
            SetGdsBarTxt.Focus()
        Else
            SetGdsKygTxt.Focus()
        End If
    End Sub

    Private Sub SetGdsKygTxt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles SetGdsKygTxt.GotFocus
        SetGdsKygTxt.BackColor = Drawing.Color.Yellow
    End Sub

    Private Sub SetGdsKygTxt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles SetGdsKygTxt.KeyDown
        If e.KeyCode = Keys.Escape Then '  27
            ChtExitCmd.Focus()
        End If
        If e.KeyCode = Keys.Up Then ' 38
            SetGdsNameTxt.Focus()
        End If
        If e.KeyCode = Keys.Enter Then ' 13
            SetGdsBarTxt.Focus()
        End If
        If e.KeyCode = Keys.Down Then ' 40
            SetGdsBarTxt.Focus()
        End If
    End Sub

    Private Sub SetGdsKygTxt_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles SetGdsKygTxt.LostFocus
        SetGdsKygTxt.BackColor = Drawing.Color.White
        SetGdsKygTxt.Text = basString.GsGetStringTrim(SetGdsKygTxt.Text, 30)
    End Sub

    ''' <summary>
    ''' Last box in the chain: a keyed barcode moves focus to the Enter button, whose click builds
    ''' the conditions.
    ''' </summary>
    Private Sub SetGdsBarCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetGdsBarCmd.Click
        GsKeyBoardStr = Trim(SetGdsBarTxt.Text)
        If GiRunKeyBoard = 0 Then
            GiRunKeyBoard = 1
            KeyBoardFrm.ShowDialog()
        Else
            GiKeyBoardFlg = 0
        End If
        If GiKeyBoardFlg = 1 Then
            SetGdsBarTxt.Text = basString.GsGetStringTrim(GsKeyBoardStr, 30)
            ChtEnterCmd.Focus()
        Else
            SetGdsBarTxt.Focus()
        End If
    End Sub

    Private Sub SetGdsBarTxt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles SetGdsBarTxt.GotFocus
        SetGdsBarTxt.BackColor = Drawing.Color.Yellow
    End Sub

    Private Sub SetGdsBarTxt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles SetGdsBarTxt.KeyDown
        If e.KeyCode = Keys.Escape Then ' 27
            ChtExitCmd.Focus()
        End If
        If e.KeyCode = Keys.Up Then ' 38
            SetGdsKygTxt.Focus()
        End If
        ' Enter here only moves focus to the Enter button; the criteria are built when that button
        ' is clicked.
        If e.KeyCode = Keys.Enter Then ' 13
            ChtEnterCmd.Focus()
        End If
        If e.KeyCode = Keys.Down Then ' 40
            ChtEnterCmd.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Same trimming as the other text boxes.
    ''' </summary>
    Private Sub SetGdsBarTxt_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles SetGdsBarTxt.LostFocus
        SetGdsBarTxt.BackColor = Drawing.Color.White
        SetGdsBarTxt.Text = basString.GsGetStringTrim(SetGdsBarTxt.Text, 30)
    End Sub

End Class
