' Provides the letter and shift keys of an on-screen keyboard. The Y and Z buttons add a character
' to both GsKeyString and KeyEditTxt, choosing lower case when fiKeyShift is 0 and upper case for
' any other value. The shift button flips fiKeyShift, saves it per user through the environment
' store, and relabels all 26 letter buttons to match. Each button handler here ends by putting
' focus back in the text box with the caret at the end.
Partial Public Class KeyBoardFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The same character goes to GsKeyString and to the text box, so the two grow together.
    ''' </summary>
    Private Sub KeyYCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KeyYCmd.Click
        If fiKeyShift = 0 Then
            GsKeyString = GsKeyString & "y"
            KeyEditTxt.Text = KeyEditTxt.Text & "y"
        Else
            GsKeyString = GsKeyString & "Y"
            KeyEditTxt.Text = KeyEditTxt.Text & "Y"
        End If
        Call ftKeyEditTxt_Focus()
    End Sub

    Private Sub KeyZCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KeyZCmd.Click
        If fiKeyShift = 0 Then
            GsKeyString = GsKeyString & "z"
            KeyEditTxt.Text = KeyEditTxt.Text & "z"
        Else
            GsKeyString = GsKeyString & "Z"
            KeyEditTxt.Text = KeyEditTxt.Text & "Z"
        End If
        Call ftKeyEditTxt_Focus()
    End Sub

    ''' <summary>
    ''' The new state is saved before the buttons are relabelled. When GiFirstOpen is not 1, the
    ''' toggle still works but is not stored.
    ''' </summary>
    Private Sub KeyShiftCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KeyShiftCmd.Click
        If fiKeyShift = 0 Then
            fiKeyShift = 1
        Else
            fiKeyShift = 0
        End If
        Call ftWriteSettingRtn()
        Call ftDisplayAlphabet()
        Call ftKeyEditTxt_Focus()
    End Sub

    ''' <summary>
    ''' Moving the caret to the end clears any selection, so the next typed key adds to the end
    ''' instead of replacing selected text.
    ''' </summary>
    Private Sub ftKeyEditTxt_Focus()
        KeyEditTxt.Focus()
        KeyEditTxt.SelectionStart = KeyEditTxt.Text.Length
        KeyEditTxt.SelectionLength = 0
        KeyEditTxt.ScrollToCaret()
    End Sub

    Private Sub ftDisplayAlphabet()
        If fiKeyShift = 0 Then
            KeyACmd.Text = "a" : KeyBCmd.Text = "b" : KeyCCmd.Text = "c" : KeyDCmd.Text = "d" : KeyECmd.Text = "e"
            KeyFCmd.Text = "f" : KeyGCmd.Text = "g" : KeyHCmd.Text = "h" : KeyICmd.Text = "i" : KeyJCmd.Text = "j"
            KeyKCmd.Text = "k" : KeyLCmd.Text = "l" : KeyMCmd.Text = "m" : KeyNCmd.Text = "n" : KeyOCmd.Text = "o"
            KeyPCmd.Text = "p" : KeyQCmd.Text = "q" : KeyRCmd.Text = "r" : KeySCmd.Text = "s" : KeyTCmd.Text = "t"
            KeyUCmd.Text = "u" : KeyVCmd.Text = "v" : KeyWCmd.Text = "w" : KeyXCmd.Text = "x" : KeyYCmd.Text = "y"
            KeyZCmd.Text = "z"
        Else
            KeyACmd.Text = "A" : KeyBCmd.Text = "B" : KeyCCmd.Text = "C" : KeyDCmd.Text = "D" : KeyECmd.Text = "E"
            KeyFCmd.Text = "F" : KeyGCmd.Text = "G" : KeyHCmd.Text = "H" : KeyICmd.Text = "I" : KeyJCmd.Text = "J"
            KeyKCmd.Text = "K" : KeyLCmd.Text = "L" : KeyMCmd.Text = "M" : KeyNCmd.Text = "N" : KeyOCmd.Text = "O"
            KeyPCmd.Text = "P" : KeyQCmd.Text = "Q" : KeyRCmd.Text = "R" : KeySCmd.Text = "S" : KeyTCmd.Text = "T"
            KeyUCmd.Text = "U" : KeyVCmd.Text = "V" : KeyWCmd.Text = "W" : KeyXCmd.Text = "X" : KeyYCmd.Text = "Y"
            KeyZCmd.Text = "Z"
        End If
    End Sub

    Private Sub KeyEditTxt_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KeyEditTxt.TextChanged
        ' The text is trimmed first, so leading and trailing spaces do not count toward the shown
        ' length.
        KeyLenTxt.Text = GsCstr(GoLenHan(Trim(KeyEditTxt.Text)), 1)
    End Sub

#Region "DB에서 환경 Setting 값 읽기/쓰기"
    Private Sub ftReadSettingRtn()
        ' When GiFirstOpen is not 1, fiKeyShift keeps its current value, but the labels are still
        ' refreshed to match it.
        If GiFirstOpen = 1 Then
            fiKeyShift = CInt(GiGetEnvironment(GsUserID, "KeyBoardShift", 1))
        End If
        Call ftDisplayAlphabet()
    End Sub

    Private Sub ftWriteSettingRtn()
        ' This uses the same GiFirstOpen check as ftReadSettingRtn, so the setting is either both
        ' loaded and saved or neither.
        If GiFirstOpen = 1 Then
            GiUpdateEnvironment(GsUserID, "KeyBoardShift", fiKeyShift, 1)
        End If
    End Sub
#End Region

End Class
