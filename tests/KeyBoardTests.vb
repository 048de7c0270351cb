Imports 유비무환forPDA

Public Class KeyBoardTests
    ' 호출하는 화면처럼 GsKeyBoardStr, GiRunKeyBoard = 1 로 키보드를 열고 키를 누른다.
    Private Function OpenKeyBoard(ByVal sSeed As String) As KeyBoardFrm
        GtReadHangulData()
        GiFirstOpen = 0             ' 로그온 화면에서처럼 (설정 읽기 전)
        GsKeyBoardStr = sSeed
        GiRunKeyBoard = 1
        Dim f As New KeyBoardFrm
        f.Show()
        Return f
    End Function

    <Fact>
    Public Sub TypedJamoComposeAndReturnOnEnter()
        Dim f = OpenKeyBoard("")
        ' Each click adds one jamo or character. ㅎㅏㄴ stays one syllable because the next key, ㄱ,
        ' begins 글 with ㅡ. The A key types a lowercase a.
        For Each b As Button In {f.Key1Cmd, f.KeyACmd, f.Key하Cmd, f.Key아Cmd, f.Key나Cmd, f.Key가Cmd, f.Key으Cmd, f.Key라Cmd}
            b.PerformClick()
        Next
        Assert.Equal("1a한글", f.KeyEditTxt.Text)
        ' Backspace removes only the last jamo, so 글 loses its final ㄹ and becomes 그; the whole
        ' syllable is not deleted.
        f.KeyBsCmd.PerformClick()
        Assert.Equal("1a한그", f.KeyEditTxt.Text)
        f.KeyRetCmd.PerformClick()
        Assert.Equal(1, GiKeyBoardFlg)
        Assert.Equal("1a한그", GsKeyBoardStr)
    End Sub

    <Fact>
    Public Sub SeededTextStaysAndEscKeepsIt()
        Dim f = OpenKeyBoard("홍길")
        For Each b As Button In {f.Key다Cmd, f.Key오Cmd, f.Key이응Cmd}
            b.PerformClick()
        Next
        Assert.Equal("홍길동", f.KeyEditTxt.Text)
        ' Esc sets GiKeyBoardFlg to 0 and leaves GsKeyBoardStr at the seed, so the composed 동 is
        ' dropped.
        f.KeyEscCmd.PerformClick()
        Assert.Equal(0, GiKeyBoardFlg)
        Assert.Equal("홍길", GsKeyBoardStr)
    End Sub

    ''' <summary>
    ''' A final moves onto a following vowel (ㄷㅏㄹㄱㅣ gives 달기) but stays before ㅇ (닭이). A ㅃ or a
    ''' second ㅊ that cannot be a final stays a lone jamo.
    ''' </summary>
    <Theory>
    <InlineData("ㄱㅗㅏ ㅇㅜㅣ ㅇㅡㅣ ㄷㅗㅐ", "과 위 의 돼")>
    <InlineData("ㄷㅏㄹㄱ ㄷㅏㄹㄱㅇㅣ ㄷㅏㄹㄱㅣ ㄱㅏㅂㅅㅣ ㅇㅏㄴㅎㅇㅡㄴ", "닭 닭이 달기 갑시 않은")>
    <InlineData("ㄱㅏㄸㅏ ㅇㅏㅃ ㅏ ㄱㄴ ㄲㅗㅊㅊ", "가따 아ㅃ ㅏ ㄱㄴ 꽃ㅊ")>
    Public Sub ComposesBy2SetRules(ByVal sKeys As String, ByVal sHan As String)
        GtReadHangulData()
        GsKeyString = sKeys
        Assert.Equal(sHan, GsConvertKeyToHan())
    End Sub
End Class
