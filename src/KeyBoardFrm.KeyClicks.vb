Partial Public Class KeyBoardFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs once when the form loads and sets up the shared state that every key handler relies on:
    ''' the result flag, the raw key buffer GsKeyString, the visible field KeyEditTxt and the shift
    ''' state. Because each of these is reset here, nothing typed in an earlier opening of the
    ''' keyboard carries over except what arrives through GsKeyBoardStr.
    ''' </summary>
    Private Sub KeyBoardFrm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call GtMouseWait(0)
        ' Left and Top are set inside the Load handler, so the form is placed at the left edge and
        ' 15 pixels from the top every time it loads, whatever position it had when it last
        ' closed.
        Me.Left = 0
        Me.Top = 15
        ' GiRunKeyBoard is cleared on load, and none of the handlers below sets it again.
        GiRunKeyBoard = 0
        ' The result defaults to cancelled. Only the return and enter keys set it to 1, so closing
        ' the form any other way leaves 0.
        GiKeyBoardFlg = 0
        ' Seeding the buffer with the incoming text lets backspace and jamo keys keep editing it
        ' instead of starting empty.
        GsKeyString = GsKeyBoardStr
        ' The field shows the incoming text exactly as given, so the buffer and the field start
        ' out identical. The first jamo or backspace press then redraws the field from the
        ' conversion of this seeded text with one key added or removed.
        KeyEditTxt.Text = GsKeyBoardStr
        ' fiKeyShift is reset so each opening starts with lower-case letters. The letter handlers
        ' below only read it, and they test it for 0 against any other value.
        fiKeyShift = 0

        ' The settings call comes last, after the buffer, field and shift state are in place.
        ' Whatever it changes is therefore applied on top of these defaults rather than being
        ' overwritten by them.
        Call ftReadSettingRtn()
    End Sub

    Private Sub KeyRetCmd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles KeyRetCmd.Click
        ' This handler, KeyReturnCmd and KeyEnterCmd are identical. A change to how input is
        ' accepted must be made in all three.
        GiKeyBoardFlg = 1
        ' Trim drops leading and trailing spaces, including any added by the space key. An empty
        ' field is returned as an empty string with the flag still 1.
        GsKeyBoardStr = Trim(KeyEditTxt.Text)
        ' Both result globals are written before Close, so any code that reads them once this form
        ' has closed finds them already set.
        Close()
    End Sub

    Private Sub KeyReturnCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KeyReturnCmd.Click
        GiKeyBoardFlg = 1
        ' The value returned comes from the field, not from GsKeyString. It is therefore the text
        ' shown on screen, including any characters typed straight into KeyEditTxt since the last
        ' button press.
        GsKeyBoardStr = Trim(KeyEditTxt.Text)
        Close()
    End Sub

    Private Sub KeyEnterCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KeyEnterCmd.Click
        GiKeyBoardFlg = 1
        ' Worked example: a field holding "  12  " returns "12" with GiKeyBoardFlg 1, while a
        ' field of only spaces returns an empty string, also with flag 1. The flag alone therefore
        ' does not show whether anything was entered.
        GsKeyBoardStr = Trim(KeyEditTxt.Text)
        Close()
    End Sub

    Private Sub KeyEscCmd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles KeyEscCmd.Click
        ' GsKeyBoardStr is not touched, so on cancel it still holds the text the keyboard was
        ' opened with.
        GiKeyBoardFlg = 0
        ' The raw buffer GsKeyString is left as it is on cancel. The next Load overwrites it from
        ' GsKeyBoardStr, so the next opening does not continue from the leftover keys.
        Close()
    End Sub

    Private Sub KeyCalCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KeyCalCmd.Click

        ' The calculator key does nothing unless GiFirstOpen is 1.
        If GiFirstOpen = 1 Then
            ' A second calculator is not opened while GiRunCalculate marks one as running. In that
            ' case GiCalculateFlg is forced to 0, so a result left from an earlier run is not
            ' copied in.
            If GiRunCalculate = 0 Then
                ' The running mark is set before the dialog opens. This handler does not clear it
                ' after the dialog returns, so a later press opens the calculator again only if
                ' GiRunCalculate has been set back to 0 by then.
                GiRunCalculate = 1
                ' ShowDialog blocks this handler until the calculator closes, so GiCalculateFlg
                ' and GsCalculateStr are read only after that dialog has finished. When this form
                ' becomes active again, its Activated handler also refocuses the field.
                CalculateFrm.ShowDialog()
            Else
                GiCalculateFlg = 0
            End If
            ' A calculator result replaces the whole buffer and field rather than being appended
            ' to them.
            If GiCalculateFlg = 1 Then
                ' The calculator string is stored raw in the buffer. A later backspace therefore
                ' removes its last character and redraws the field through GsConvertKeyToHan; for
                ' a result of "125", one press leaves a buffer of "12".
                GsKeyString = GsCalculateStr
                ' The field is set to the same raw string rather than to a conversion of it, so
                ' right after the copy the field and the buffer hold identical text.
                KeyEditTxt.Text = GsCalculateStr
            End If
            ' Focus returns to the field in every case: when a result was copied, when the
            ' calculator closed without one, and when the calculator was skipped because one was
            ' already marked as running.
            Call ftKeyEditTxt_Focus()
        End If
    End Sub

    ''' <summary>
    ''' Clearing also discards the text the form was opened with, since that text was seeded into
    ''' both the buffer and the field on load.
    ''' </summary>
    Private Sub KeyClsCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KeyClsCmd.Click
        ' Both the buffer and the field are cleared so the next redraw starts from nothing.
        GsKeyString = ""
        KeyEditTxt.Text = ""
        ' Clear does not touch fiKeyShift or GiKeyBoardFlg. Letter case stays as it was, and
        ' pressing return right after a clear gives an empty string with flag 1.
        Call ftKeyEditTxt_Focus()
    End Sub

    Private Sub KeySpcCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KeySpcCmd.Click
        ' The space is stored raw in the buffer as well, so it counts as one backspace step.
        GsKeyString = GsKeyString & " "
        ' The space is appended to the field directly rather than through a redraw. The next jamo
        ' press redraws the whole field from the buffer, which is why the buffer received the same
        ' space.
        KeyEditTxt.Text = KeyEditTxt.Text & " "
        Call ftKeyEditTxt_Focus()
    End Sub

    Private Sub KeyBsCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KeyBsCmd.Click
        ' GsKeyString holds the raw key sequence, so one press removes one key, not one composed
        ' syllable, and the field is then rebuilt from what is left. A buffer of three keys keeps
        ' its first two. A buffer of one key, or an empty one, becomes empty, so pressing this on
        ' an empty buffer changes nothing.
        If Len(GsKeyString) > 1 Then
            ' The count passed is one less than the buffer length and is given as a Long; for a
            ' buffer "ㅎㅏㄴ" of three keys it is 2. The Else branch below covers a buffer of one key
            ' or none, so this line only runs with a count of at least 1.
            GsKeyString = GsLeft(GsKeyString, GoLen(GsKeyString) - 1L)
        Else
            GsKeyString = ""
        End If

        ' The field is rebuilt from the buffer alone. Only the button handlers update GsKeyString,
        ' so anything typed straight into KeyEditTxt is overwritten here.
        KeyEditTxt.Text = GsConvertKeyToHan()
        ' Backspace always redraws through the conversion, even when the removed key was a digit,
        ' letter or space. Afterwards the field shows the conversion of the whole remaining buffer
        ' rather than the previous field text minus one character.
        Call ftKeyEditTxt_Focus()
    End Sub

    Private Sub Key0Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Key0Cmd.Click
        ' Digits and symbols go into both the buffer and the field unchanged. Both must get the
        ' same characters, or the next jamo or backspace redraw will differ from what was on
        ' screen. The keys below follow this same pattern.
        GsKeyString = GsKeyString & "0"
        KeyEditTxt.Text = KeyEditTxt.Text & "0"
        ' In every key handler this call comes after both the buffer and the field are updated, so
        ' it sees the text that already includes this key.
        Call ftKeyEditTxt_Focus()
    End Sub

    Private Sub Key00Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Key00Cmd.Click
        ' Two characters enter the buffer, so one backspace afterwards removes only one zero.
        GsKeyString = GsKeyString & "00"
        KeyEditTxt.Text = KeyEditTxt.Text & "00"
        Call ftKeyEditTxt_Focus()
    End Sub

    Private Sub Key000Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Key000Cmd.Click
        ' Three characters enter the buffer, so it takes three backspaces to remove them all.
        GsKeyString = GsKeyString & "000"
        ' For example, a buffer of "5" becomes "5000" after this key. Three backspaces bring it
        ' back to "5", and each one redraws the field from what is left.
        KeyEditTxt.Text = KeyEditTxt.Text & "000"
        Call ftKeyEditTxt_Focus()
    End Sub

    ''' <summary>
    ''' The digit keys 1 to 9 below differ only in the character appended. Each adds one character
    ''' to both the buffer and the field, so one backspace undoes one press.
    ''' </summary>
    Private Sub Key1Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Key1Cmd.Click
        GsKeyString = GsKeyString & "1"
        KeyEditTxt.Text = KeyEditTxt.Text & "1"
        Call ftKeyEditTxt_Focus()
    End Sub

    Private Sub Key2Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Key2Cmd.Click
        GsKeyString = GsKeyString & "2"
        KeyEditTxt.Text = KeyEditTxt.Text & "2"
        Call ftKeyEditTxt_Focus()
    End Sub

    Private Sub Key3Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Key3Cmd.Click
        GsKeyString = GsKeyString & "3"
        KeyEditTxt.Text = KeyEditTxt.Text & "3"
        Call ftKeyEditTxt_Focus()
    End Sub

    Private Sub Key4Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Key4Cmd.Click
        GsKeyString = GsKeyString & "4"
        KeyEditTxt.Text = KeyEditTxt.Text & "4"
        Call ftKeyEditTxt_Focus()
    End Sub

    Private Sub Key5Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Key5Cmd.Click
        GsKeyString = GsKeyString & "5"
        KeyEditTxt.Text = KeyEditTxt.Text & "5"
        Call ftKeyEditTxt_Focus()
    End Sub

    Private Sub Key6Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Key6Cmd.Click
        GsKeyString = GsKeyString & "6"
        KeyEditTxt.Text = KeyEditTxt.Text & "6"
        Call ftKeyEditTxt_Focus()
    End Sub

    Private Sub Key7Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Key7Cmd.Click
        GsKeyString = GsKeyString & "7"
        KeyEditTxt.Text = KeyEditTxt.Text & "7"
        Call ftKeyEditTxt_Focus()
    End Sub

    Private Sub Key8Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Key8Cmd.Click
        GsKeyString = GsKeyString & "8"
        KeyEditTxt.Text = KeyEditTxt.Text & "8"
        Call ftKeyEditTxt_Focus()
    End Sub

    Private Sub Key9Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Key9Cmd.Click
        GsKeyString = GsKeyString & "9"
        KeyEditTxt.Text = KeyEditTxt.Text & "9"
        Call ftKeyEditTxt_Focus()
    End Sub

    ''' <summary>
    ''' Plus, minus and point are appended like digits with no check on where they fall. A text such
    ''' as "1.2.3" or "--5" can be built and is returned as typed, apart from Trim at its edges.
    ''' </summary>
    Private Sub KeyPlusCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KeyPlusCmd.Click
        GsKeyString = GsKeyString & "+"
        KeyEditTxt.Text = KeyEditTxt.Text & "+"
        Call ftKeyEditTxt_Focus()
    End Sub

    Private Sub KeyMinusCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KeyMinusCmd.Click
        GsKeyString = GsKeyString & "-"
        KeyEditTxt.Text = KeyEditTxt.Text & "-"
        Call ftKeyEditTxt_Focus()
    End Sub

    Private Sub KeyPointCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KeyPointCmd.Click
        GsKeyString = GsKeyString & "."
        KeyEditTxt.Text = KeyEditTxt.Text & "."
        Call ftKeyEditTxt_Focus()
    End Sub

    Private Sub Key빠Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Key빠Cmd.Click
        ' Each jamo key adds exactly one character to the buffer, and double consonants such as
        ' this one are included. One backspace therefore removes this key whole.
        GsKeyString = GsKeyString & "ㅃ"
        ' Jamo keys only extend the raw buffer and then redraw the whole field from
        ' GsConvertKeyToHan. The field then shows the conversion of the entire buffer, not of the
        ' last key alone. Every jamo handler below follows this same pattern.
        KeyEditTxt.Text = GsConvertKeyToHan()
        Call ftKeyEditTxt_Focus()
    End Sub

    Private Sub Key짜Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Key짜Cmd.Click
        GsKeyString = GsKeyString & "ㅉ"
        KeyEditTxt.Text = GsConvertKeyToHan()
        Call ftKeyEditTxt_Focus()
    End Sub

    Private Sub Key따Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Key따Cmd.Click
        GsKeyString = GsKeyString & "ㄸ"
        KeyEditTxt.Text = GsConvertKeyToHan()
        Call ftKeyEditTxt_Focus()
    End Sub

    Private Sub Key까Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Key까Cmd.Click
        ' ㄲ, like ㅃ, ㅉ, ㄸ and ㅆ, has its own key and is one buffer character. Pressing ㄱ twice
        ' instead adds two characters, and a single backspace then removes only the second.
        GsKeyString = GsKeyString & "ㄲ"
        KeyEditTxt.Text = GsConvertKeyToHan()
        Call ftKeyEditTxt_Focus()
    End Sub

    Private Sub Key싸Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Key싸Cmd.Click
        GsKeyString = GsKeyString & "ㅆ"
        KeyEditTxt.Text = GsConvertKeyToHan()
        Call ftKeyEditTxt_Focus()
    End Sub

    Private Sub Key바Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Key바Cmd.Click
        ' The buffer is extended before the redraw. If the two lines were swapped, the field would
        ' show the text without this key until the next press.
        GsKeyString = GsKeyString & "ㅂ"
        KeyEditTxt.Text = GsConvertKeyToHan()
        Call ftKeyEditTxt_Focus()
    End Sub

    Private Sub Key자Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Key자Cmd.Click
        GsKeyString = GsKeyString & "ㅈ"
        KeyEditTxt.Text = GsConvertKeyToHan()
        Call ftKeyEditTxt_Focus()
    End Sub

    Private Sub Key다Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Key다Cmd.Click
        GsKeyString = GsKeyString & "ㄷ"
        KeyEditTxt.Text = GsConvertKeyToHan()
        Call ftKeyEditTxt_Focus()
    End Sub

    Private Sub Key가Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Key가Cmd.Click
        ' Pressing ㄱ on an empty buffer makes the buffer the single character ㄱ, and the field
        ' then shows only what GsConvertKeyToHan returns for that one-key buffer.
        GsKeyString = GsKeyString & "ㄱ"
        KeyEditTxt.Text = GsConvertKeyToHan()
        Call ftKeyEditTxt_Focus()
    End Sub

    Private Sub Key사Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Key사Cmd.Click
        GsKeyString = GsKeyString & "ㅅ"
        KeyEditTxt.Text = GsConvertKeyToHan()
        Call ftKeyEditTxt_Focus()
    End Sub

    Private Sub Key마Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Key마Cmd.Click
        GsKeyString = GsKeyString & "ㅁ"
        KeyEditTxt.Text = GsConvertKeyToHan()
        Call ftKeyEditTxt_Focus()
    End Sub

    Private Sub Key나Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Key나Cmd.Click
        GsKeyString = GsKeyString & "ㄴ"
        KeyEditTxt.Text = GsConvertKeyToHan()
        Call ftKeyEditTxt_Focus()
    End Sub

    ''' <summary>
    ''' Key이응Cmd appends ㅇ. Like the other consonant keys it adds one character, so ㅇ counts as a
    ''' single backspace step.
    ''' </summary>
    Private Sub Key이응Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Key이응Cmd.Click
        GsKeyString = GsKeyString & "ㅇ"
        KeyEditTxt.Text = GsConvertKeyToHan()
        Call ftKeyEditTxt_Focus()
    End Sub

    Private Sub Key라Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Key라Cmd.Click
        GsKeyString = GsKeyString & "ㄹ"
        KeyEditTxt.Text = GsConvertKeyToHan()
        Call ftKeyEditTxt_Focus()
    End Sub

    Private Sub Key하Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Key하Cmd.Click
        GsKeyString = GsKeyString & "ㅎ"
        KeyEditTxt.Text = GsConvertKeyToHan()
        Call ftKeyEditTxt_Focus()
    End Sub

    Private Sub Key카Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Key카Cmd.Click
        GsKeyString = GsKeyString & "ㅋ"
        KeyEditTxt.Text = GsConvertKeyToHan()
        Call ftKeyEditTxt_Focus()
    End Sub

    Private Sub Key타Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Key타Cmd.Click
        GsKeyString = GsKeyString & "ㅌ"
        KeyEditTxt.Text = GsConvertKeyToHan()
        Call ftKeyEditTxt_Focus()
    End Sub

    Private Sub Key차Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Key차Cmd.Click
        GsKeyString = GsKeyString & "ㅊ"
        KeyEditTxt.Text = GsConvertKeyToHan()
        Call ftKeyEditTxt_Focus()
    End Sub

    Private Sub Key파Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Key파Cmd.Click
        GsKeyString = GsKeyString & "ㅍ"
        KeyEditTxt.Text = GsConvertKeyToHan()
        Call ftKeyEditTxt_Focus()
    End Sub

    ''' <summary>
    ''' The vowel keys below follow the consonant pattern: one character is appended, then the whole
    ''' field is redrawn from the buffer.
    ''' </summary>
    Private Sub Key아Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Key아Cmd.Click
        GsKeyString = GsKeyString & "ㅏ"
        KeyEditTxt.Text = GsConvertKeyToHan()
        Call ftKeyEditTxt_Focus()
    End Sub

    Private Sub Key야Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Key야Cmd.Click
        ' ㅑ, ㅕ, ㅛ and ㅠ are likewise single characters in the buffer, each removed by one
        ' backspace.
        GsKeyString = GsKeyString & "ㅑ"
        KeyEditTxt.Text = GsConvertKeyToHan()
        Call ftKeyEditTxt_Focus()
    End Sub

    Private Sub Key어Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Key어Cmd.Click
        GsKeyString = GsKeyString & "ㅓ"
        KeyEditTxt.Text = GsConvertKeyToHan()
        Call ftKeyEditTxt_Focus()
    End Sub

    Private Sub Key여Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Key여Cmd.Click
        GsKeyString = GsKeyString & "ㅕ"
        KeyEditTxt.Text = GsConvertKeyToHan()
        Call ftKeyEditTxt_Focus()
    End Sub

    Private Sub Key오Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Key오Cmd.Click
        GsKeyString = GsKeyString & "ㅗ"
        KeyEditTxt.Text = GsConvertKeyToHan()
        Call ftKeyEditTxt_Focus()
    End Sub

    Private Sub Key요Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Key요Cmd.Click
        GsKeyString = GsKeyString & "ㅛ"
        KeyEditTxt.Text = GsConvertKeyToHan()
        Call ftKeyEditTxt_Focus()
    End Sub

    Private Sub Key우Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Key우Cmd.Click
        GsKeyString = GsKeyString & "ㅜ"
        KeyEditTxt.Text = GsConvertKeyToHan()
        Call ftKeyEditTxt_Focus()
    End Sub

    Private Sub Key유Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Key유Cmd.Click
        GsKeyString = GsKeyString & "ㅠ"
        KeyEditTxt.Text = GsConvertKeyToHan()
        Call ftKeyEditTxt_Focus()
    End Sub

    Private Sub Key으Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Key으Cmd.Click
        GsKeyString = GsKeyString & "ㅡ"
        KeyEditTxt.Text = GsConvertKeyToHan()
        Call ftKeyEditTxt_Focus()
    End Sub

    Private Sub Key이Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Key이Cmd.Click
        GsKeyString = GsKeyString & "ㅣ"
        KeyEditTxt.Text = GsConvertKeyToHan()
        Call ftKeyEditTxt_Focus()
    End Sub

    ''' <summary>
    ''' The vowels ㅔ, ㅖ, ㅐ and ㅒ have their own keys and are each stored as one character, so a
    ''' single backspace removes them just like the simple vowels above.
    ''' </summary>
    Private Sub Key에Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Key에Cmd.Click
        GsKeyString = GsKeyString & "ㅔ"
        KeyEditTxt.Text = GsConvertKeyToHan()
        Call ftKeyEditTxt_Focus()
    End Sub

    Private Sub Key예Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Key예Cmd.Click
        GsKeyString = GsKeyString & "ㅖ"
        KeyEditTxt.Text = GsConvertKeyToHan()
        Call ftKeyEditTxt_Focus()
    End Sub

    Private Sub Key애Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Key애Cmd.Click
        GsKeyString = GsKeyString & "ㅐ"
        KeyEditTxt.Text = GsConvertKeyToHan()
        Call ftKeyEditTxt_Focus()
    End Sub

    Private Sub Key얘Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Key얘Cmd.Click
        GsKeyString = GsKeyString & "ㅒ"
        KeyEditTxt.Text = GsConvertKeyToHan()
        Call ftKeyEditTxt_Focus()
    End Sub

    Private Sub KeyACmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KeyACmd.Click
        ' When fiKeyShift is 0 the key gives lower case, and any other value gives upper case.
        ' Latin letters go into the buffer and field unchanged, like digits. Every letter handler
        ' below follows this same pattern.
        If fiKeyShift = 0 Then
            GsKeyString = GsKeyString & "a"
            ' The letter is appended to the field directly rather than through a redraw. A later
            ' jamo press or backspace redraws the whole field from the buffer, letters included,
            ' so the letter must also go into the buffer or it would disappear from the field at
            ' that point.
            KeyEditTxt.Text = KeyEditTxt.Text & "a"
        Else
            GsKeyString = GsKeyString & "A"
            KeyEditTxt.Text = KeyEditTxt.Text & "A"
        End If
        ' The case is fixed at the moment of the press. The buffer keeps "a" or "A" as typed, so
        ' changing fiKeyShift later does not alter letters already entered.
        Call ftKeyEditTxt_Focus()
    End Sub

    Private Sub KeyBCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KeyBCmd.Click
        If fiKeyShift = 0 Then
            GsKeyString = GsKeyString & "b"
            KeyEditTxt.Text = KeyEditTxt.Text & "b"
        Else
            GsKeyString = GsKeyString & "B"
            KeyEditTxt.Text = KeyEditTxt.Text & "B"
        End If
        Call ftKeyEditTxt_Focus()
    End Sub

    Private Sub KeyCCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KeyCCmd.Click
        If fiKeyShift = 0 Then
            GsKeyString = GsKeyString & "c"
            KeyEditTxt.Text = KeyEditTxt.Text & "c"
        Else
            GsKeyString = GsKeyString & "C"
            KeyEditTxt.Text = KeyEditTxt.Text & "C"
        End If
        Call ftKeyEditTxt_Focus()
    End Sub

    Private Sub KeyDCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KeyDCmd.Click
        If fiKeyShift = 0 Then
            GsKeyString = GsKeyString & "d"
            KeyEditTxt.Text = KeyEditTxt.Text & "d"
        Else
            GsKeyString = GsKeyString & "D"
            KeyEditTxt.Text = KeyEditTxt.Text & "D"
        End If
        Call ftKeyEditTxt_Focus()
    End Sub

    Private Sub KeyECmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KeyECmd.Click
        If fiKeyShift = 0 Then
            GsKeyString = GsKeyString & "e"
            KeyEditTxt.Text = KeyEditTxt.Text & "e"
        Else
            GsKeyString = GsKeyString & "E"
            KeyEditTxt.Text = KeyEditTxt.Text & "E"
        End If
        Call ftKeyEditTxt_Focus()
    End Sub

    Private Sub KeyFCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KeyFCmd.Click
        If fiKeyShift = 0 Then
            GsKeyString = GsKeyString & "f"
            KeyEditTxt.Text = KeyEditTxt.Text & "f"
        Else
            GsKeyString = GsKeyString & "F"
            KeyEditTxt.Text = KeyEditTxt.Text & "F"
        End If
        Call ftKeyEditTxt_Focus()
    End Sub

    Private Sub KeyGCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KeyGCmd.Click
        If fiKeyShift = 0 Then
            GsKeyString = GsKeyString & "g"
            KeyEditTxt.Text = KeyEditTxt.Text & "g"
        Else
            GsKeyString = GsKeyString & "G"
            KeyEditTxt.Text = KeyEditTxt.Text & "G"
        End If
        Call ftKeyEditTxt_Focus()
    End Sub

    Private Sub KeyHCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KeyHCmd.Click
        If fiKeyShift = 0 Then
            GsKeyString = GsKeyString & "h"
            KeyEditTxt.Text = KeyEditTxt.Text & "h"
        Else
            GsKeyString = GsKeyString & "H"
            KeyEditTxt.Text = KeyEditTxt.Text & "H"
        End If
        Call ftKeyEditTxt_Focus()
    End Sub

    Private Sub KeyICmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KeyICmd.Click
        If fiKeyShift = 0 Then
            GsKeyString = GsKeyString & "i"
            KeyEditTxt.Text = KeyEditTxt.Text & "i"
        Else
            GsKeyString = GsKeyString & "I"
            KeyEditTxt.Text = KeyEditTxt.Text & "I"
        End If
        Call ftKeyEditTxt_Focus()
    End Sub

    Private Sub KeyJCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KeyJCmd.Click
        If fiKeyShift = 0 Then
            GsKeyString = GsKeyString & "j"
            KeyEditTxt.Text = KeyEditTxt.Text & "j"
        Else
            GsKeyString = GsKeyString & "J"
            KeyEditTxt.Text = KeyEditTxt.Text & "J"
        End If
        Call ftKeyEditTxt_Focus()
    End Sub

    Private Sub KeyKCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KeyKCmd.Click
        If fiKeyShift = 0 Then
            GsKeyString = GsKeyString & "k"
            KeyEditTxt.Text = KeyEditTxt.Text & "k"
        Else
            GsKeyString = GsKeyString & "K"
            KeyEditTxt.Text = KeyEditTxt.Text & "K"
        End If
        Call ftKeyEditTxt_Focus()
    End Sub

    Private Sub KeyLCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KeyLCmd.Click
        If fiKeyShift = 0 Then
            GsKeyString = GsKeyString & "l"
            KeyEditTxt.Text = KeyEditTxt.Text & "l"
        Else
            GsKeyString = GsKeyString & "L"
            KeyEditTxt.Text = KeyEditTxt.Text & "L"
        End If
        Call ftKeyEditTxt_Focus()
    End Sub

    Private Sub KeyMCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KeyMCmd.Click
        If fiKeyShift = 0 Then
            GsKeyString = GsKeyString & "m"
            KeyEditTxt.Text = KeyEditTxt.Text & "m"
        Else
            GsKeyString = GsKeyString & "M"
            KeyEditTxt.Text = KeyEditTxt.Text & "M"
        End If
        Call ftKeyEditTxt_Focus()
    End Sub

    Private Sub KeyNCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KeyNCmd.Click
        If fiKeyShift = 0 Then
            GsKeyString = GsKeyString & "n"
            KeyEditTxt.Text = KeyEditTxt.Text & "n"
        Else
            GsKeyString = GsKeyString & "N"
            KeyEditTxt.Text = KeyEditTxt.Text & "N"
        End If
        Call ftKeyEditTxt_Focus()
    End Sub

    Private Sub KeyOCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KeyOCmd.Click
        If fiKeyShift = 0 Then
            GsKeyString = GsKeyString & "o"
            KeyEditTxt.Text = KeyEditTxt.Text & "o"
        Else
            GsKeyString = GsKeyString & "O"
            KeyEditTxt.Text = KeyEditTxt.Text & "O"
        End If
        Call ftKeyEditTxt_Focus()
    End Sub

    Private Sub KeyPCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KeyPCmd.Click
        If fiKeyShift = 0 Then
            GsKeyString = GsKeyString & "p"
            KeyEditTxt.Text = KeyEditTxt.Text & "p"
        Else
            GsKeyString = GsKeyString & "P"
            KeyEditTxt.Text = KeyEditTxt.Text & "P"
        End If
        Call ftKeyEditTxt_Focus()
    End Sub

    Private Sub KeyQCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KeyQCmd.Click
        If fiKeyShift = 0 Then
            GsKeyString = GsKeyString & "q"
            KeyEditTxt.Text = KeyEditTxt.Text & "q"
        Else
            GsKeyString = GsKeyString & "Q"
            KeyEditTxt.Text = KeyEditTxt.Text & "Q"
        End If
        Call ftKeyEditTxt_Focus()
    End Sub

    Private Sub KeyRCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KeyRCmd.Click
        If fiKeyShift = 0 Then
            GsKeyString = GsKeyString & "r"
            KeyEditTxt.Text = KeyEditTxt.Text & "r"
        Else
            GsKeyString = GsKeyString & "R"
            KeyEditTxt.Text = KeyEditTxt.Text & "R"
        End If
        Call ftKeyEditTxt_Focus()
    End Sub

    Private Sub KeySCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KeySCmd.Click
        If fiKeyShift = 0 Then
            GsKeyString = GsKeyString & "s"
            KeyEditTxt.Text = KeyEditTxt.Text & "s"
        Else
            GsKeyString = GsKeyString & "S"
            KeyEditTxt.Text = KeyEditTxt.Text & "S"
        End If
        Call ftKeyEditTxt_Focus()
    End Sub

    Private Sub KeyTCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KeyTCmd.Click
        If fiKeyShift = 0 Then
            GsKeyString = GsKeyString & "t"
            KeyEditTxt.Text = KeyEditTxt.Text & "t"
        Else
            GsKeyString = GsKeyString & "T"
            KeyEditTxt.Text = KeyEditTxt.Text & "T"
        End If
        Call ftKeyEditTxt_Focus()
    End Sub

    Private Sub KeyUCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KeyUCmd.Click
        If fiKeyShift = 0 Then
            GsKeyString = GsKeyString & "u"
            KeyEditTxt.Text = KeyEditTxt.Text & "u"
        Else
            GsKeyString = GsKeyString & "U"
            KeyEditTxt.Text = KeyEditTxt.Text & "U"
        End If
        Call ftKeyEditTxt_Focus()
    End Sub

    Private Sub KeyVCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KeyVCmd.Click
        If fiKeyShift = 0 Then
            GsKeyString = GsKeyString & "v"
            KeyEditTxt.Text = KeyEditTxt.Text & "v"
        Else
            GsKeyString = GsKeyString & "V"
            KeyEditTxt.Text = KeyEditTxt.Text & "V"
        End If
        Call ftKeyEditTxt_Focus()
    End Sub

    Private Sub KeyWCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KeyWCmd.Click
        If fiKeyShift = 0 Then
            GsKeyString = GsKeyString & "w"
            KeyEditTxt.Text = KeyEditTxt.Text & "w"
        Else
            GsKeyString = GsKeyString & "W"
            KeyEditTxt.Text = KeyEditTxt.Text & "W"
        End If
        Call ftKeyEditTxt_Focus()
    End Sub

    ''' <summary>
    ''' As in every letter handler, the shift state is read at click time. Changing it between
    ''' presses therefore changes the case letter by letter.
    ''' </summary>
    Private Sub KeyXCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KeyXCmd.Click
        If fiKeyShift = 0 Then
            GsKeyString = GsKeyString & "x"
            KeyEditTxt.Text = KeyEditTxt.Text & "x"
        Else
            GsKeyString = GsKeyString & "X"
            KeyEditTxt.Text = KeyEditTxt.Text & "X"
        End If
        Call ftKeyEditTxt_Focus()
    End Sub


    ''' <summary>
    ''' This runs each time the form becomes active, including after the calculator dialog closes,
    ''' so the edit box regains focus.
    ''' </summary>
    Private Sub KeyBoardNumFrm_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' This also runs when the form first becomes active after Load, so the field has focus
        ' from the start. It runs again each time this window is activated after another one.
        Call ftKeyEditTxt_Focus()

    End Sub


End Class
