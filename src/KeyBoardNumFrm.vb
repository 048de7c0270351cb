''' <summary>
''' A numeric on-screen keypad form that edits the shared string GsKeyBoardStr. On load the edit box
''' is filled from that string, and the digit, sign and point buttons append characters to it.
''' Return or enter writes the trimmed text back into GsKeyBoardStr through GcStrToCurrency and
''' GsCurToString122int and sets GiKeyBoardFlg to 1, while escape closes with the flag at 0. Callers
''' read both globals after the form closes. Every keypad handler ends by calling ftKeyEditTxt_Focus
''' so that typing continues at the end of the text.
''' </summary>
Public Class KeyBoardNumFrm
    Private Sub KeyBoardNumFrm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call GtMouseWait(0)

        Me.Left = 25
        Me.Top = 35

        ' Both flags are cleared on every load, so closing the window without return or enter
        ' still reports GiKeyBoardFlg as 0.
        GiRunKeyBoard = 0
        GiKeyBoardFlg = 0

        ' Seeds the edit box with the caller's value so the user edits it rather than starting
        ' blank.
        KeyEditTxt.Text = GsKeyBoardStr
    End Sub

    Private Sub KeyBoardNumFrm_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        ' Activated fires each time the form regains focus, including after CalculateFrm closes,
        ' so the caret is put back at the end of the text.
        Call ftKeyEditTxt_Focus()
    End Sub

    Private Sub KeyRetCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KeyRetCmd.Click
        ' The flag is set before the conversion, and the converted string, not the raw text, is
        ' what callers receive.
        GiKeyBoardFlg = 1
        GsKeyBoardStr = GsCurToString122int(GcStrToCurrency(Trim(KeyEditTxt.Text)), 1)
        Me.Close()
    End Sub

    Private Sub KeyEnterCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KeyEnterCmd.Click
        ' Enter follows the same steps as KeyRetCmd_Click, so a change to one should be made to
        ' the other.
        GiKeyBoardFlg = 1
        GsKeyBoardStr = GsCurToString122int(GcStrToCurrency(Trim(KeyEditTxt.Text)), 1)
        Me.Close()
    End Sub

    Private Sub KeyEscCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KeyEscCmd.Click
        ' GsKeyBoardStr is not touched here, so the caller keeps the value it passed in.
        GiKeyBoardFlg = 0
        Me.Close()
    End Sub

    Private Sub KeyCalCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KeyCalCmd.Click
        ' When GiFirstOpen is not 1 the button does nothing, not even refocusing the edit box.
        If (GiFirstOpen) = 1 Then
            ' GiRunCalculate works as a guard: it is set to 1 before the modal CalculateFrm opens.
            ' If it is already 1, the calculator is not shown and GiCalculateFlg is forced to 0 so
            ' that no stale result is copied.
            If GiRunCalculate = 0 Then
                GiRunCalculate = 1
                CalculateFrm.ShowDialog()
            Else
                GiCalculateFlg = 0
            End If
            If GiCalculateFlg = 1 Then
                ' The calculator result replaces the whole text rather than being appended.
                KeyEditTxt.Text = GsCalculateStr
            End If
            Call ftKeyEditTxt_Focus()
        End If
    End Sub

    Private Sub KeyClsCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KeyClsCmd.Click
        KeyEditTxt.Text = ""
        Call ftKeyEditTxt_Focus()
    End Sub

    Private Sub KeyBsCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KeyBsCmd.Click
        Dim iLenChkStr As String
        iLenChkStr = KeyEditTxt.Text
        ' A string longer than one character loses its last character, so "123" becomes "12". A
        ' string of length 0 or 1 becomes empty.
        If Len(iLenChkStr) > 1 Then
            iLenChkStr = GsLeft(iLenChkStr, GoLen(iLenChkStr) - 1)
        Else
            iLenChkStr = ""
        End If
        KeyEditTxt.Text = iLenChkStr
        Call ftKeyEditTxt_Focus()
    End Sub

    Private Sub Key0Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Key0Cmd.Click
        KeyEditTxt.Text = KeyEditTxt.Text & "0"
        Call ftKeyEditTxt_Focus()
    End Sub

    Private Sub Key00Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Key00Cmd.Click
        ' Keys append without checking, so the text can hold several signs or points; it is only
        ' converted on return or enter.
        KeyEditTxt.Text = KeyEditTxt.Text & "00"
        Call ftKeyEditTxt_Focus()
    End Sub

    Private Sub Key000Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Key000Cmd.Click
        KeyEditTxt.Text = KeyEditTxt.Text & "000"
        Call ftKeyEditTxt_Focus()
    End Sub

    Private Sub Key1Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Key1Cmd.Click
        KeyEditTxt.Text = KeyEditTxt.Text & "1"
        Call ftKeyEditTxt_Focus()
    End Sub

    Private Sub Key2Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Key2Cmd.Click
        KeyEditTxt.Text = KeyEditTxt.Text & "2"
        Call ftKeyEditTxt_Focus()
    End Sub

    Private Sub Key3Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Key3Cmd.Click
        KeyEditTxt.Text = KeyEditTxt.Text & "3"
        Call ftKeyEditTxt_Focus()
    End Sub

    Private Sub Key4Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Key4Cmd.Click
        KeyEditTxt.Text = KeyEditTxt.Text & "4"
        Call ftKeyEditTxt_Focus()
    End Sub

    Private Sub Key5Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Key5Cmd.Click
        KeyEditTxt.Text = KeyEditTxt.Text & "5"
        Call ftKeyEditTxt_Focus()
    End Sub

    Private Sub Key6Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Key6Cmd.Click
        KeyEditTxt.Text = KeyEditTxt.Text & "6"
        Call ftKeyEditTxt_Focus()
    End Sub

    Private Sub Key7Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Key7Cmd.Click
        KeyEditTxt.Text = KeyEditTxt.Text & "7"
        Call ftKeyEditTxt_Focus()
    End Sub

    Private Sub Key8Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Key8Cmd.Click
        KeyEditTxt.Text = KeyEditTxt.Text & "8"
        Call ftKeyEditTxt_Focus()
    End Sub

    Private Sub Key9Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Key9Cmd.Click
        KeyEditTxt.Text = KeyEditTxt.Text & "9"
        Call ftKeyEditTxt_Focus()
    End Sub

    Private Sub KeyPlusCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KeyPlusCmd.Click
        KeyEditTxt.Text = KeyEditTxt.Text & "+"
        Call ftKeyEditTxt_Focus()
    End Sub

    Private Sub KeyMinusCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KeyMinusCmd.Click
        KeyEditTxt.Text = KeyEditTxt.Text & "-"
        Call ftKeyEditTxt_Focus()
    End Sub

    Private Sub KeyPointCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KeyPointCmd.Click
        KeyEditTxt.Text = KeyEditTxt.Text & "."
        Call ftKeyEditTxt_Focus()
    End Sub

    Private Sub ftKeyEditTxt_Focus()
        KeyEditTxt.Focus()
        ' The caret goes after the last character, for example to position 2 for "12", and nothing
        ' is selected, so the next keypress appends.
        KeyEditTxt.SelectionStart = KeyEditTxt.Text.Length
        KeyEditTxt.SelectionLength = 0
        KeyEditTxt.ScrollToCaret()
    End Sub

    Private Sub KeyEditTxt_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KeyEditTxt.TextChanged
        ' This runs on every change, including ones made by the code, so KeyLenTxt always tracks
        ' the trimmed text.
        KeyLenTxt.Text = GsCstr(GoLenHan(Trim(KeyEditTxt.Text)), 1)
    End Sub

    ''' <summary>
    ''' Like ftWriteSettingRtn below, this routine has no body, so a call returns at once.
    ''' </summary>
    Private Sub ftReadSettingRtn()
    End Sub

    Private Sub ftWriteSettingRtn()
    End Sub
End Class
