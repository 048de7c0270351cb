''' <summary>
''' Collects an optional number range and two text filters for a person search and, on confirm,
''' turns them into a string of " And" conditions left in shared globals for the caller; exiting
''' leaves GiPsnSeltFlg at the 0 set on load. Each box has a button that passes its trimmed text to
''' KeyBoardFrm through GsKeyBoardStr and takes the edited text back only when GiKeyBoardFlg is 1.
''' GiRunKeyBoard is set to 1 before the dialog opens and blocks a second open while it is nonzero.
''' Key handlers move focus through start number, end number, seek, name and the confirm button, and
''' each box rewrites its own text when it loses focus.
''' </summary>
Public Class PsnSeltFrm
    '//-- HHT Control Program
    '//-- --------------------------------------------------------------------------- --//
    '//-- Program      : 사원관리 화면                                                --//
    '//-- Document     : PsnSeltFrm.frm                                               --//
    '//-- --------------------------------------------------------------------------- --//

    ''' <summary>
    ''' fiSw is 0 right after a number box gains focus, so only the first key pressed there can
    ''' clear the box.
    ''' </summary>
    Dim fiSw As Integer

    ''' <summary>
    ''' Resetting GiPsnSeltFlg here lets a caller that still reads 0 after the form closes treat the
    ''' search as cancelled, and the four boxes are cleared so no earlier filter carries over.
    ''' </summary>
    Private Sub PsnSeltFrm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        GtMouseWait(0)

        Me.Left = 0
        Me.Top = 80

        GiRunPsnSelt = 0
        GiPsnSeltFlg = 0

        Me.SetStNoTxt.Text = ""
        Me.SetEdNoTxt.Text = ""
        Me.SetSeekTxt.Text = ""
        Me.SetPsnNameTxt.Text = ""
    End Sub

    Private Sub PsnSeltFrm_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed

    End Sub

    Private Sub ChtEnterCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtEnterCmd.Click
        Dim vsString As String
        Dim vsPsnName As String
        Dim vsSeek As String

        GiPsnSeltFlg = 1
        ' Val gives 0 for empty or non-numeric text, and 0 is taken below as no bound, so start
        ' "120" with an empty end yields only " And (A.PcdNo>=120) ".
        GoPsnSeltStNo = Val(Me.SetStNoTxt.Text)
        GoPsnSeltEdNo = Val(Me.SetEdNoTxt.Text)
        GsPsnSeltSeek = Trim(Me.SetSeekTxt.Text)
        GsPsnSeltPsnName = Trim(Me.SetPsnNameTxt.Text)
        vsString = ""

        ' Single quotes are doubled only in these local copies used inside the Like literals, so
        ' O'Neil is embedded as O''Neil while the globals keep the trimmed text as typed.
        vsPsnName = Replace(GsPsnSeltPsnName, "'", "''")
        vsSeek = Replace(GsPsnSeltSeek, "'", "''")

        ' Every clause begins with " And", so the result is meant to be appended after an existing
        ' condition; with all four inputs empty it stays an empty string.
        If GoPsnSeltStNo <> 0 Then
            vsString = vsString + " And (A.PcdNo>=" + CStr(GoPsnSeltStNo) + ") "
        End If

        If GoPsnSeltEdNo <> 0 Then
            vsString = vsString + " And (A.PcdNo<=" + CStr(GoPsnSeltEdNo) + ") "
        End If

        If GsPsnSeltPsnName <> "" Then
            ' The name filter matches the text anywhere in the name and skips rows whose name is
            ' null.
            vsString = vsString + " And ((A.PcdName is Not Null) And (A.PcdName Like '%" + vsPsnName + "%')) "
        End If

        If GsPsnSeltSeek <> "" Then
            ' The opening parenthesis groups the whole Or chain, so a row passes when any one
            ' listed column contains the term, and the chain cannot mix with the And clauses
            ' before it.
            vsString = vsString + " And ( "
            vsString = vsString + "     (A.PcdName Like '%" + vsSeek + "%') "
            vsString = vsString + "  Or (A.PcdHanja Like '%" + vsSeek + "%') "
            ' These two tests compare against the name and Hanja columns with spaces removed, so a
            ' term typed without spaces can still match a value stored with them; the term itself
            ' keeps its spaces.
            vsString = vsString + "  Or (Replace(A.PcdName,' ','') Like '%" + vsSeek + "%') "
            vsString = vsString + "  Or (Replace(A.PcdHanja,' ','') Like '%" + vsSeek + "%') "
            vsString = vsString + "  Or (A.PcdJumin Like '%" + vsSeek + "%') "
            vsString = vsString + "  Or (A.PcdEmail Like '%" + vsSeek + "%') "

            vsString = vsString + "  Or (A.PcdBirth Like '%" + vsSeek + "%') "
            vsString = vsString + "  Or (A.PcdWife Like '%" + vsSeek + "%') "
            vsString = vsString + "  Or (A.PcdWifebirth Like '%" + vsSeek + "%') "
            vsString = vsString + "  Or (A.PcdMarrydate Like '%" + vsSeek + "%') "
            vsString = vsString + "  Or (A.PcdBuseo Like '%" + vsSeek + "%') "
            vsString = vsString + "  Or (A.PcdJickcheck Like '%" + vsSeek + "%') "
            vsString = vsString + "  Or (A.PcdPost Like '%" + vsSeek + "%') "
            vsString = vsString + "  Or (A.PcdJuso Like '%" + vsSeek + "%') "
            vsString = vsString + "  Or (A.PcdOrgjuso Like '%" + vsSeek + "%') "
            vsString = vsString + "  Or (A.PcdTele1 Like '%" + vsSeek + "%') "
            vsString = vsString + "  Or (A.PcdTele2 Like '%" + vsSeek + "%') "
            vsString = vsString + "  Or (A.PcdMbtele Like '%" + vsSeek + "%') "
            vsString = vsString + "  Or (A.PcdYcomp Like '%" + vsSeek + "%') "
            vsString = vsString + "  Or (A.PcdHakryuk Like '%" + vsSeek + "%') "
            vsString = vsString + "  Or (A.PcdJungong Like '%" + vsSeek + "%') "
            vsString = vsString + "  Or (A.PcdMyonho Like '%" + vsSeek + "%') "
            vsString = vsString + "  Or (A.PcdBlood Like '%" + vsSeek + "%') "
            vsString = vsString + "  Or (A.PcdLive Like '%" + vsSeek + "%') "
            vsString = vsString + "  Or (A.PcdCarnumber Like '%" + vsSeek + "%') "
            vsString = vsString + "  Or (A.PcdBank Like '%" + vsSeek + "%') "
            vsString = vsString + "  Or (A.PcdBankno Like '%" + vsSeek + "%') "
            vsString = vsString + "  Or (A.PcdBankpsn Like '%" + vsSeek + "%') "
            vsString = vsString + "  Or (A.PcdOutbigo Like '%" + vsSeek + "%') "
            vsString = vsString + "  Or (A.PcdBigo1 Like '%" + vsSeek + "%') "
            vsString = vsString + "  Or (A.PcdBigo2 Like '%" + vsSeek + "%') "
            vsString = vsString + " ) "
        End If

        ' The string is stored before the form closes, and GiPsnSeltFlg was already set to 1 at
        ' the start of this handler.
        GsPsnSeltString = vsString

        Me.Close()
    End Sub

    ''' <summary>
    ''' Closing here never touches GiPsnSeltFlg or GsPsnSeltString, so the flag keeps the 0 set on
    ''' load.
    ''' </summary>
    Private Sub ChtExitCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtExitCmd.Click
        Me.Close()
    End Sub

    Private Sub SetStNoCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetStNoCmd.Click

        GsKeyBoardStr = Trim(Me.SetStNoTxt.Text)

        ' The dialog opens only when GiRunKeyBoard is 0 and is marked running before ShowDialog;
        ' otherwise GiKeyBoardFlg is forced to 0 so the result is handled as cancelled.
        If GiRunKeyBoard = 0 Then
            GiRunKeyBoard = 1
            My.Forms.KeyBoardFrm.ShowDialog()
        Else
            GiKeyBoardFlg = 0
        End If

        ' On accept the returned text goes through the same GoStrToInteger6 and GsCstr calls as
        ' LostFocus and focus moves to the end box; otherwise focus stays on this box and its text
        ' is left unchanged.
        If GiKeyBoardFlg = 1 Then
            Me.SetStNoTxt.Text = GsCstr(GoStrToInteger6(GsKeyBoardStr), 1)
            Me.SetEdNoTxt.Focus()
        Else
            Me.SetStNoTxt.Focus()
        End If
    End Sub

    Private Sub SetStNoTxt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles SetStNoTxt.GotFocus
        ' Setting fiSw to 0 on each focus gain lets the first key typed after entering the box
        ' decide whether the old value is replaced.
        fiSw = 0
        Me.SetStNoTxt.BackColor = Color.Yellow
    End Sub

    Private Sub SetStNoTxt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles SetStNoTxt.KeyDown

        If fiSw = 0 Then
            ' Only digits, period, plus and minus, on the main keys or the keypad, clear the box;
            ' fiSw becomes 1 after any first key, so pressing Right then 5 appends the 5 instead
            ' of replacing the text.
            If (e.KeyCode >= Keys.D0 And e.KeyCode <= Keys.D9) Or (e.KeyCode >= Keys.NumPad0 And e.KeyCode <= Keys.NumPad9) Or (e.KeyCode = Keys.OemPeriod) Or (e.KeyCode = Keys.Decimal) Or (e.KeyCode = Keys.Oemplus) Or (e.KeyCode = Keys.Add) Or (e.KeyCode = Keys.OemMinus) Or (e.KeyCode = Keys.Subtract) Then
                Me.SetStNoTxt.Text = ""
            End If

            fiSw = 1
        End If

        If e.KeyCode = Keys.Escape Then Me.ChtExitCmd.Focus()
        ' Up keeps focus on this box because the start number is the first field in the order.
        If e.KeyCode = Keys.Up Then Me.SetStNoTxt.Focus()
        If e.KeyCode = Keys.Enter Then Me.SetEdNoTxt.Focus()
        If e.KeyCode = Keys.Down Then Me.SetSeekTxt.Focus()
    End Sub

    Private Sub SetStNoTxt_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles SetStNoTxt.LostFocus
        Me.SetStNoTxt.BackColor = Color.White
        ' The text is rewritten through GoStrToInteger6 and GsCstr every time focus leaves,
        ' whether it was typed or came from the keyboard form.
        Me.SetStNoTxt.Text = GsCstr(GoStrToInteger6(Me.SetStNoTxt.Text), 1)
    End Sub

    ''' <summary>
    ''' Same keyboard handshake as the start number button, except that an accepted value moves
    ''' focus on to the seek box.
    ''' </summary>
    Private Sub SetEdNoCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetEdNoCmd.Click
        GsKeyBoardStr = Trim(Me.SetEdNoTxt.Text)

        If GiRunKeyBoard = 0 Then
            GiRunKeyBoard = 1
            My.Forms.KeyBoardFrm.ShowDialog()
        Else
            GiKeyBoardFlg = 0
        End If

        If GiKeyBoardFlg = 1 Then
            Me.SetEdNoTxt.Text = GsCstr(GoStrToInteger6(GsKeyBoardStr), 1)
            Me.SetSeekTxt.Focus()
        Else
            Me.SetEdNoTxt.Focus()
        End If
    End Sub

    Private Sub SetEdNoTxt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles SetEdNoTxt.GotFocus
        fiSw = 0
        Me.SetEdNoTxt.BackColor = Color.Yellow
    End Sub

    Private Sub SetEdNoTxt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles SetEdNoTxt.KeyDown

        If fiSw = 0 Then
            ' Same first-key rule as the start box, using the fiSw value that this box's GotFocus
            ' reset.
            If (e.KeyCode >= Keys.D0 And e.KeyCode <= Keys.D9) Or (e.KeyCode >= Keys.NumPad0 And e.KeyCode <= Keys.NumPad9) Or (e.KeyCode = Keys.OemPeriod) Or (e.KeyCode = Keys.Decimal) Or (e.KeyCode = Keys.Oemplus) Or (e.KeyCode = Keys.Add) Or (e.KeyCode = Keys.OemMinus) Or (e.KeyCode = Keys.Subtract) Then
                Me.SetEdNoTxt.Text = ""
            End If

            fiSw = 1
        End If

        If e.KeyCode = Keys.Escape Then Me.ChtExitCmd.Focus()
        If e.KeyCode = Keys.Up Then Me.SetStNoTxt.Focus()
        ' Enter and Down both lead to the seek box, while Up goes back to the start box.
        If e.KeyCode = Keys.Enter Then Me.SetSeekTxt.Focus()
        If e.KeyCode = Keys.Down Then Me.SetSeekTxt.Focus()
    End Sub

    Private Sub SetEdNoTxt_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles SetEdNoTxt.LostFocus
        Me.SetEdNoTxt.BackColor = Color.White
        Me.SetEdNoTxt.Text = GsCstr(GoStrToInteger6(Me.SetEdNoTxt.Text), 1)
    End Sub

    Private Sub SetSeekCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetSeekCmd.Click
        GsKeyBoardStr = Trim(Me.SetSeekTxt.Text)

        If GiRunKeyBoard = 0 Then
            GiRunKeyBoard = 1
            My.Forms.KeyBoardFrm.ShowDialog()
        Else
            GiKeyBoardFlg = 0
        End If

        If GiKeyBoardFlg = 1 Then
            ' The accepted text passes through GsGetStringTrim with 30, the same call the seek box
            ' uses on LostFocus.
            Me.SetSeekTxt.Text = GsGetStringTrim(GsKeyBoardStr, 30)
            Me.SetPsnNameTxt.Focus()
        Else
            Me.SetSeekTxt.Focus()
        End If
    End Sub

    Private Sub SetSeekTxt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles SetSeekTxt.GotFocus
        ' The seek and name boxes never reset fiSw, so typing there always edits the existing text
        ' instead of replacing it.
        Me.SetSeekTxt.BackColor = Color.Yellow
    End Sub


    Private Sub SetSeekTxt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles SetSeekTxt.KeyDown
        If e.KeyCode = Keys.Escape Then Me.ChtExitCmd.Focus()
        ' Up from the seek box goes straight to the start number box and skips the end number box.
        If e.KeyCode = Keys.Up Then Me.SetStNoTxt.Focus()
        If e.KeyCode = Keys.Enter Then Me.SetPsnNameTxt.Focus()
        If e.KeyCode = Keys.Down Then Me.SetPsnNameTxt.Focus()
    End Sub

    Private Sub SetSeekTxt_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles SetSeekTxt.LostFocus
        Me.SetSeekTxt.BackColor = Color.White
        ' Because this rewrite also runs when focus leaves for the confirm button, the text read
        ' on confirm has normally been through GsGetStringTrim already.
        Me.SetSeekTxt.Text = GsGetStringTrim(Me.SetSeekTxt.Text, 30)
    End Sub

    Private Sub SetPsnNameCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetPsnNameCmd.Click
        GsKeyBoardStr = Trim(Me.SetPsnNameTxt.Text)

        If GiRunKeyBoard = 0 Then
            GiRunKeyBoard = 1
            ' Same guard as the other buttons: with GiRunKeyBoard nonzero the dialog is not shown
            ' and GiKeyBoardFlg is cleared.
            My.Forms.KeyBoardFrm.ShowDialog()
        Else
            GiKeyBoardFlg = 0
        End If

        If GiKeyBoardFlg = 1 Then
            Me.SetPsnNameTxt.Text = GsGetStringTrim(GsKeyBoardStr, 30)
            ' Accepting the name moves focus to the confirm button, ending the input order.
            Me.ChtEnterCmd.Focus()
        Else
            Me.SetPsnNameTxt.Focus()
        End If
    End Sub

    Private Sub SetPsnNameTxt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles SetPsnNameTxt.GotFocus
        Me.SetPsnNameTxt.BackColor = Color.Yellow
    End Sub

    Private Sub SetPsnNameTxt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles SetPsnNameTxt.KeyDown
        If e.KeyCode = Keys.Escape Then Me.ChtExitCmd.Focus()
        ' Up steps back to the seek box, while Enter and Down both move to the confirm button.
        If e.KeyCode = Keys.Up Then Me.SetSeekTxt.Focus()
        If e.KeyCode = Keys.Enter Then Me.ChtEnterCmd.Focus()
        If e.KeyCode = Keys.Down Then Me.ChtEnterCmd.Focus()
    End Sub

    Private Sub SetPsnNameTxt_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles SetPsnNameTxt.LostFocus
        Me.SetPsnNameTxt.BackColor = Color.White
        ' The name box applies the same GsGetStringTrim call with 30 as the seek box when focus
        ' leaves.
        Me.SetPsnNameTxt.Text = GsGetStringTrim(Me.SetPsnNameTxt.Text, 30)
    End Sub
End Class
