''' <summary>
''' Shared string helpers: substring and padding wrappers, width counting in which a character with
''' a negative Asc code counts as two, quote replacement, zero-padded number, date and time
''' formatting, splitting text into the module-wide GsString array, a key-based string comparison,
''' and building Hangul syllables from typed jamo. The width routines share one rule: GoLenHan
''' measures, GsGetDbLeftHan cuts, and GsGetDbLeftHanSpace and the GsGetString pair build on the
''' cut. The three split functions clear GsString, fill it from index 1 and leave the field count in
''' GiStrCol, so callers must read the results before the next split overwrites them.
''' GtReadHangulData must run before GsConvertKeyToHan, which reads the jamo tables it fills
''' together with GsKeyString.
''' </summary>
Module basString
    '
    ' 전역변수
    '
    '--------------------------------------------------------------------------------
    Public GiStrCol As Integer '전역 string 분리 개수
    ''' <summary>
    ''' Shared result buffer for GiGetTxtData, GiGetTxtDataSpc and giGetTxtDataCrLf: each clears
    ''' indexes 1 to 10000, writes fields from index 1 and stores the field count in GiStrCol; index
    ''' 0 is not used by them.
    ''' </summary>
    Public GsString(10000) As String '전역 string 분리 배열

    ' ----------  .문자열함수사용법(VisualBaisic6.0 함수) ----------
    ' GoTest = Len(str) 문자열길이
    ' GoTest = LenB(str) 문자열길이(바이트)
    ' GsTest = Left(Str,Length) 문자열 좌측 n자리
    ' GsTest = Mid(Str,Start[,Length]) 문자열 중간 부분
    ' GsTest = Right(Str,Length) 문자열 우측 n자리
    ' GsTest = LTrim(str) 문자열 좌측 공백제거
    ' GsTest = RTrim(str) 문자열 오른측 공백제거
    ' GsTest = Trim(str) 문자열 좌우측 공백제거
    ' GsTest = Left$(string1,3 | f1+f2) 와 같은 표현 가능
    ' GsTest = String(Long|String, long|string) 문자열을 n개붙임
    ' GsTest = StrComp(x,y) 문자열 비교 시 내용일 경우 0, x>y 1, x<y -1
    ' GsTest = UCase(Str) 소문자 대문자로 변환
    ' ---------------- 숫자변환(SQL불가) ----------------------
    ' GsTest = Str(숫자) 숫자형을 문자로 바꿈(소숫점 자리수 무시)

    '
    ' String 소문자처리
    '
    '--------------------------------------------------------------------------------
    Public Function GsLow(ByVal sName As String) As String
        ' Only ASCII A to Z are lowered by GsUpperToLow; every other character, Hangul included,
        ' passes through.
        GsLow = GsUpperToLow(sName)
    End Function

    '
    ' s문자를 n번 반복
    '
    '--------------------------------------------------------------------------------
    Public Function GsStrings(ByVal iCnt As Integer, ByVal sChr As String) As String
        Dim i As Integer
        GsStrings = ""
        If (iCnt < 1) Then Exit Function
        ' Builds the result by repeated concatenation, e.g. GsStrings(3, "0") gives "000"; the
        ' GsNos functions use it as the padding prefix.
        For i = 1 To iCnt
            GsStrings = GsStrings & sChr
        Next
    End Function

    Public Function GoLen(ByVal Str As String) As Long
        '문자열갯수
        GoLen = Len(Str)
    End Function
    ''' <summary>
    ''' Counts width: each character whose Asc code is negative adds 2, every other character adds
    ''' 1, so "AB" followed by two such characters gives 6. GsGetDbLeftHan applies the same rule
    ''' when cutting, so the two agree.
    ''' </summary>
    Public Function GoLenHan(ByVal Str As String) As Long
        Dim gho_As_Int As Integer
        Dim sChar As String
        Dim lp, llResult As Long

        GoLenHan = 0
        If (Str.Length = 0) Then Exit Function
        llResult = 0
        For lp = 1 To Str.Length
            sChar = GsMid(Str, lp, 1)
            gho_As_Int = Asc(sChar)
            If gho_As_Int < 0 Then
                llResult = llResult + 2
            Else
                llResult = llResult + 1
            End If
        Next lp

        GoLenHan = llResult
    End Function

    '
    ' 사업자번호 형식 맞추기
    '
    '--------------------------------------------------------------------------------
    Public Function GsFormatSaupNo(ByVal Str As String) As String
        If Str <> "" Then
            ' Ten trailing spaces keep each Mid call from running past the end; "1234567890"
            ' becomes "123-45-67890", while "12345" yields "123-45-" followed by five spaces.
            Str = Str & Space(10)
            GsFormatSaupNo = Mid(Str, 1, 3) & "-" & Mid(Str, 4, 2) & "-" & Mid(Str, 6, 5)
        Else
            GsFormatSaupNo = ""
        End If
    End Function

    '
    ' 왼쪽 문자열 추출
    '
    '--------------------------------------------------------------------------------
    Public Function GsLeft(ByVal Str As String, ByVal Ln As Long) As String
        GsLeft = Left(Str, CInt(Ln))
    End Function


    '
    ' 오른쪽 문자열 추출
    '
    '--------------------------------------------------------------------------------
    Public Function GsRight(ByVal Str As String, ByVal Ln As Long) As String
        GsRight = Right(Str, CInt(Ln))
    End Function

    '
    ' 중간 문자열 추출
    '
    '--------------------------------------------------------------------------------
    Public Function GsMid(ByVal Str As String, ByVal Sta As Long, _
                          Optional ByVal Ln As Long = 0) As String
        ' A length of 0, the default, means everything from Sta to the end, e.g. GsMid("abcdef",
        ' 3) is "cdef".
        If Ln <> 0 Then
            GsMid = Mid(Str, CInt(Sta), CInt(Ln))
        Else
            GsMid = Mid(Str, CInt(Sta))
        End If
    End Function

    '
    ' 문자열 중 숫자만 추출한다.
    '
    '--------------------------------------------------------------------------------
    Public Function GcGetValue(ByVal Str As String) As Decimal
        Dim V As Decimal
        ' Prefixing "" turns a Nothing argument into an empty string; Val then reads the leading
        ' number, skipping spaces and stopping at the first other character, so "12 3abc" gives
        ' 123 and "abc" gives 0.
        V = Val("" & Str)
        GcGetValue = V
    End Function

    '
    ' 문자열로 변환
    '
    '--------------------------------------------------------------------------------
    Public Function GsCstr(ByVal Vlu As Decimal, _
                           Optional ByVal Sx As Long = 0) As String
        ' Uses implicit Decimal-to-String conversion; with Sx = 1 a zero value comes back as an
        ' empty string instead of "0".
        GsCstr = Vlu
        If Sx = 1 And Vlu = 0 Then GsCstr = ""
    End Function

    '
    ' 숫자로 길이만큼
    '
    '--------------------------------------------------------------------------------
    Public Function GsNos2(ByVal Vlu As Decimal, _
                           Optional ByVal Sx As Long = 0) As String
        Dim Ret As String
        ' Pads with zeros, then keeps the rightmost two characters: 7 gives "07", while 123 gives
        ' "23" because the higher digits are cut off. GsNos3, GsNos4, GsNos6 and GsNos10 follow
        ' the same pattern for their widths.
        Ret = GsRight(GsStrings(2, "0") & Vlu, 2)
        GsNos2 = Ret
        If Sx = 1 And Vlu = 0 Then GsNos2 = ""
    End Function
    Public Function GsNos3(ByVal Vlu As Decimal, _
                           Optional ByVal Sx As Long = 0) As String
        Dim Ret As String
        Ret = GsRight(GsStrings(3, "0") & Vlu, 3)
        GsNos3 = Ret
        If Sx = 1 And Vlu = 0 Then GsNos3 = ""
    End Function
    Public Function GsNos4(ByVal Vlu As Decimal, _
                           Optional ByVal Sx As Long = 0) As String
        Dim Ret As String
        Ret = GsRight(GsStrings(4, "0") & Vlu, 4)
        GsNos4 = Ret
        If Sx = 1 And Vlu = 0 Then GsNos4 = ""
    End Function
    Public Function GsNos6(ByVal Vlu As Decimal, _
                           Optional ByVal Sx As Long = 0) As String
        Dim Ret As String
        Ret = GsRight(GsStrings(6, "0") & Vlu, 6)
        GsNos6 = Ret
        If Sx = 1 And Vlu = 0 Then GsNos6 = ""
    End Function
    Public Function GsNos10(ByVal Vlu As Decimal, _
                           Optional ByVal Sx As Long = 0) As String
        Dim Ret As String
        Ret = GsRight(GsStrings(10, "0") & Vlu, 10)
        GsNos10 = Ret
        If Sx = 1 And Vlu = 0 Then GsNos10 = ""
    End Function
    Public Function GsNos3t(ByVal iNo0 As Integer, ByVal iNo1 As Integer, _
                            ByVal iNo2 As Integer, _
                            Optional ByVal Zro As Integer = 0) As String
        Dim Ret As String
        ' Builds a 10-character code of 3, 3 and 4 digits, e.g. (12, 3, 45) gives "012" & "003" &
        ' "0045" = "0120030045"; with Zro = 1, input of all zeros gives an empty string.
        Ret = GsRight(GsStrings(3, "0") & iNo0, 3) + _
              GsRight(GsStrings(3, "0") & iNo1, 3) + _
              GsRight(GsStrings(4, "0") & iNo2, 4)
        GsNos3t = Ret
        If Zro = 1 AndAlso (iNo0 = 0 And iNo1 = 0 And iNo2 = 0) Then GsNos3t = ""
    End Function

    '
    ' 이상한 문자열을 사라지게한다
    '
    '--------------------------------------------------------------------------------
    Public Function GsGetString(ByVal Str As String, _
                                Optional ByVal Ln As Long = 0) As String
        Dim gsReturn As String
        gsReturn = "" & Str
        ' Single and double quotes both become a backtick, so the result contains neither quote
        ' character; when Ln is nonzero the text is then cut to Ln width units by GsGetDbLeftHan.
        If gsReturn.Length <> 0 Then
            gsReturn = Replace(gsReturn, "'", "`", 1, -1, CompareMethod.Binary)   '문자열내 ' 표시 `로변환
            gsReturn = Replace(gsReturn, """", "`", 1, -1, CompareMethod.Binary)  '문자열내 " 표시 `로변환
            If Ln <> 0 Then gsReturn = GsGetDbLeftHan(gsReturn, Ln)
        End If
        GsGetString = gsReturn
    End Function
    Public Function GsGetStringTrim(ByVal Str As String, Optional ByVal Ln As Long = 0) As String
        Dim gsReturn As String
        ' Unlike GsGetString, this trims before replacing and trims again after the width cut,
        ' because the cut can end on a space.
        gsReturn = (Trim("" & Str))
        If gsReturn.Length <> 0 Then
            gsReturn = Replace(gsReturn, "'", "`", 1, -1, CompareMethod.Binary)   '문자열내 ' 표시 `로변환
            gsReturn = Replace(gsReturn, """", "`", 1, -1, CompareMethod.Binary)  '문자열내 " 표시 `로변환
            If Ln <> 0 Then gsReturn = Trim(GsGetDbLeftHan(gsReturn, Ln))
        End If
        GsGetStringTrim = gsReturn
    End Function

    '
    ' 글자(바이트)길이로 문자열생성
    '
    '--------------------------------------------------------------------------------
    Public Function GsGetDbLeftHanTrim(ByVal Str As String, _
                                       ByVal Ln As Long) As String
        If Str <> "" Then
            GsGetDbLeftHanTrim = Trim(GsGetDbLeftHan(Str, Ln))
        Else
            GsGetDbLeftHanTrim = ""
        End If
    End Function
    ''' <summary>
    ''' Returns the longest prefix whose width, counted as in GoLenHan, does not exceed Ln. A wide
    ''' character that would cross the limit is dropped, not split: for "A" followed by two wide
    ''' characters and Ln = 4, the running widths are 1, 3 and 5, so the loop stops at the third
    ''' character and returns the first two (width 3). An Ln of 0 or less gives an empty string.
    ''' </summary>
    Public Function GsGetDbLeftHan(ByVal Str As String, _
                                   ByVal Ln As Long) As String

        Dim S As String, Sw As Integer, Ix As Integer, i As Long
        Dim gho_As_Int As Integer
        S = ""
        If Str.Length = 0 Then GsGetDbLeftHan = S : Exit Function
        Sw = 0 : Ix = 0
        For i = 1 To Str.Length
            S = GsMid(Str, i, 1)
            gho_As_Int = Asc(S)
            If gho_As_Int < 0 Then
                Sw = Sw + 2
            Else
                Sw = Sw + 1
            End If
            ' Ix keeps the last position that still fit; it is updated only after the width check
            ' passes.
            If Sw > Ln Then Exit For
            Ix = CInt(i)
        Next
        S = ""
        ' Ix stays 0 when even the first character is too wide, and the result is then empty.
        If Ix > 0 Then S = GsLeft(Str, Ix)
        GsGetDbLeftHan = S
    End Function
    '
    ' 지정한 바이트 길이가 되도록 공백을 채운 문자열을 만들어준다.
    '
    '--------------------------------------------------------------------------------
    Public Function GsGetDbLeftHanSpace(ByVal Str As String, _
                                        ByVal Ln As Long) As String
        ' Cuts to Ln width, then appends spaces for whatever width is left; in the example above,
        ' the width-3 result gets one space to reach 4.
        GsGetDbLeftHanSpace = GsGetDbLeftHan(Str, Ln)
        If GoLenHan(GsGetDbLeftHanSpace) < Ln Then
            GsGetDbLeftHanSpace = GsGetDbLeftHanSpace & Space(CInt(Ln - GoLenHan(GsGetDbLeftHanSpace)))
        End If
    End Function

    '
    ' 문자열 소문자 변환
    '
    '--------------------------------------------------------------------------------
    Public Function GsUpperToLow(ByVal Str As String) As String
        Dim gsReturn As String, gsChar As String, giChar As Long
        gsReturn = ""
        If Str = "" Then GsUpperToLow = gsReturn : Exit Function
        For giChar = 1 To GoLen(Str)
            gsChar = GsMid(Str, giChar, 1)
            ' Only ASCII A to Z are shifted by 32, e.g. "Q" (81) becomes "q" (113); every other
            ' character is copied unchanged.
            If gsChar >= "A" And gsChar <= "Z" Then
                gsChar = Chr(Asc(gsChar) + 32)
            End If
            gsReturn = gsReturn & gsChar
        Next
        GsUpperToLow = gsReturn
    End Function

    '
    ' 숫자로 쓰인 날짜를 문자로 바꾼다.
    '
    '--------------------------------------------------------------------------------
    Public Function GsDateFormat8(ByVal iYear As Integer, _
                                  ByVal iMon As Integer, _
                                  ByVal iDay As Integer, _
                                  Optional ByVal iSel As Long = 0) As String
        Dim Ys As String, Ms As String, Ds As String
        ' Each part is zero-padded and then cut from the right: (12, 3, 5) gives "00120305", and
        ' iSel = 1 inserts dots to give "0012.03.05". A value wider than its field loses its
        ' leading digits.
        Ys = "0000" & iYear : Ys = GsRight(Ys, 4)
        Ms = "00" & iMon : Ms = GsRight(Ms, 2)
        Ds = "00" & iDay : Ds = GsRight(Ds, 2)
        GsDateFormat8 = Ys & Ms & Ds
        If iSel = 1 Then GsDateFormat8 = GsMid(GsDateFormat8, 1, 4) & "." & _
                                         GsMid(GsDateFormat8, 5, 2) & "." & _
                                         GsMid(GsDateFormat8, 7, 2)
    End Function

    '
    ' 숫자로 쓰인 시간을 문자로 바꾼다.
    '
    '--------------------------------------------------------------------------------
    Public Function GsTimeFormat6(ByVal iHour As Integer, ByVal iMin As Integer, _
                                  ByVal iSec As Integer, _
                                  Optional ByVal iSel As Long = 0) As String
        Dim Hs As String, Ms As String, Ss As String
        ' (9, 5, 0) gives "090500", or "09:05:00" with iSel = 1.
        Hs = "00" & iHour : Hs = GsRight(Hs, 2)
        Ms = "00" & iMin : Ms = GsRight(Ms, 2)
        Ss = "00" & iSec : Ss = GsRight(Ss, 2)
        GsTimeFormat6 = Hs & Ms & Ss
        If iSel = 1 Then GsTimeFormat6 = GsMid(GsTimeFormat6, 1, 2) & ":" & _
                                        GsMid(GsTimeFormat6, 3, 2) & ":" & _
                                        GsMid(GsTimeFormat6, 5, 2)
    End Function

    '
    ' string 을 Sx(지정값)단위로 나눠서 전역변수에 넣는다.(Sx 기본값은 '
    '
    '--------------------------------------------------------------------------------
    Public Function GiGetTxtData(ByVal Str As String, _
                                 Optional ByVal Sx As String = "") As Integer
        Dim S As String, Ix As Integer
        Dim i As Long
        ' Any separator that is not exactly one character long, including the empty default, is
        ' replaced by a single quote.
        If GoLen(Sx) <> 1 Then Sx = "'"
        GiStrCol = 0
        ' The whole buffer is cleared on each call, so fields left by an earlier, longer split
        ' cannot remain.
        For i = 1 To 10000 : GsString(i) = "" : Next '초기화
        ' Blank input leaves GiStrCol at 0 and the function returns 0.
        Str = Trim(Str) : If GoLen(Str) = 0 Then Exit Function
        Ix = 1
        ' Every separator starts a new field, so empty fields are kept: "a'b''c" fills "a", "b",
        ' "", "c" and returns 4, and a trailing separator adds an empty last field.
        For i = 1 To GoLen(Str)
            S = GsMid(Str, i, 1)
            If S <> Sx Then
                GsString(Ix) = GsString(Ix) + S
            Else
                Ix = Ix + 1
            End If
        Next
        ' Each field is trimmed, so spaces around separators are dropped.
        For i = 1 To Ix : GsString(i) = Trim(GsString(i)) : Next
        GiStrCol = Ix
        GiGetTxtData = GiStrCol
    End Function

    '
    ' string 을 공백 단위로 나눠서 전역변수에 넣는다.
    '
    '--------------------------------------------------------------------------------
    Public Function GiGetTxtDataSpc(ByVal Str As String) As Integer
        Dim S As String, Ix As Integer
        Dim i As Long
        Ix = 0
        GiStrCol = 0
        For i = 1 To 10000 : GsString(i) = "" : Next '초기화
        ' Each pass trims Str and reads one token of non-space characters into GsString(Ix). On
        ' reaching a space, it keeps the rest of Str from that space and restarts with Continue
        ' Do, and the Trim at the top collapses runs of spaces. Only a token that reaches the end
        ' of Str sets GiStrCol. Example: "  ab  cd " gives "ab" and "cd" and returns 2; blank
        ' input returns 0. Only the space character separates tokens.
        Do
            Str = Trim(Str)
            If GoLen(Str) = 0 Then Exit Do
            Ix = Ix + 1
            For i = 1 To GoLen(Str)
                S = GsMid(Str, i, 1)
                If S <> " " Then
                    GsString(Ix) = GsString(Ix) + S
                Else
                    Str = GsMid(Str, i)
                    Continue Do
                End If
            Next
            GiStrCol = Ix
            Exit Do
        Loop
        GiGetTxtDataSpc = GiStrCol
    End Function

    '
    ' string 을 'CrLf'기준으로 나눠서 전역변수에 넣는다.
    '
    '--------------------------------------------------------------------------------
    Public Function giGetTxtDataCrLf(ByVal Str As String) As Integer
        Dim S As String, Ix As Integer
        Dim i As Long
        ' Splits on line feed only; carriage returns are removed afterwards, so both CrLf and bare
        ' Lf line endings give the same lines.
        Dim Sx As String : Sx = Chr(10)
        GiStrCol = 0
        For i = 1 To 10000 : GsString(i) = "" : Next '초기화
        ' Unlike GiGetTxtData, the input is not trimmed first, and spaces inside lines are kept.
        If GoLen(Str) = 0 Then Exit Function
        Ix = 1
        For i = 1 To GoLen(Str)
            S = GsMid(Str, i, 1)
            If S <> Sx Then
                GsString(Ix) = GsString(Ix) + S
            Else
                Ix = Ix + 1
            End If
        Next
        ' Removes at most one Chr(13) from each end of every line. "a" & CrLf & "b" & CrLf gives
        ' "a", "b" and an empty third line, and returns 3.
        For i = 1 To Ix
            If GoLen(GsString(i)) > 0 And GsLeft(GsString(i), 1) = Chr(13) Then GsString(i) = GsMid(GsString(i), 2)
            If GoLen(GsString(i)) > 0 And GsRight(GsString(i), 1) = Chr(13) Then GsString(i) = GsLeft(GsString(i), GoLen(GsString(i)) - 1)
        Next
        GiStrCol = Ix
        giGetTxtDataCrLf = GiStrCol
    End Function

    '
    ' Db몰트식으로 문자열을 비교한다. (1:str1>str2), (0:=), (-1,str1<str2)
    '
    '--------------------------------------------------------------------------------
    Public Function GiDbStringComp(gsString1 As String, _
                                   gsString2 As String) As Integer
        Dim gsChar As String
        Dim gLen As Long
        Dim gsMsc As String
        Dim gsMsc1 As String, gsMsc2 As String
        Dim gsWork As String
        Dim giComp As Integer
        Dim giChar As Long
        Dim gllMsc As Long
        Dim gllxx As Long
        Dim gllyy As Long

        gsMsc1 = ""
        gsMsc2 = ""
        ' Builds a digit key for each string and compares the keys. Hyphens are skipped, lowercase
        ' ASCII is folded to uppercase, letters get 256 added so they sort after digits and other
        ' single-byte codes, and each code is written as three zero-padded digits. A negative code
        ' has 65536 added and is written as two 3-digit parts, high then low. Example: "a-1" gives
        ' 321 and 049, key "321049"; "1a" gives "049321", so comparing "a-1" with "1a" returns 1.
        gsWork = gsString1
        gsMsc = ""
        gLen = GoLen(gsWork)
        ' gLen serves as a Boolean: an empty string leaves its key empty, and an empty key
        ' compares lower than any non-empty one.
        If gLen Then
            For giChar = 1 To gLen
                gsChar = GsMid(gsWork, giChar, 1)
                If gsChar <> "-" Then
                    gllMsc = Asc(gsChar)
                    If gllMsc >= Asc("a") And gllMsc <= Asc("z") Then
                        gllMsc = gllMsc - 32
                    End If
                    If gllMsc >= Asc("A") And gllMsc <= Asc("Z") Then
                        gllMsc = gllMsc + 256
                    End If
                    If gllMsc < 0 Then
                        gllMsc = gllMsc + 65536
                        gllxx = Int(gllMsc / 256)
                        gllyy = gllMsc - (gllxx * 256)
                        ' Str() puts a leading space before a non-negative number; Trim removes it
                        ' before the zero padding.
                        gsMsc = gsMsc & GsRight("000" & Trim(Str(gllxx)), 3)
                        gsMsc = gsMsc & GsRight("000" & Trim(Str(gllyy)), 3)
                    Else
                        gsMsc = gsMsc & GsRight("000" & Trim(Str(gllMsc)), 3)
                    End If
                End If
            Next
            gsMsc1 = gsMsc
        End If

        ' The second string goes through the same encoding steps, so both keys follow identical
        ' rules.
        gsWork = gsString2
        gsMsc = ""
        gLen = GoLen(gsWork)
        If gLen Then
            For giChar = 1 To gLen
                gsChar = GsMid(gsWork, giChar, 1)
                If gsChar <> "-" Then
                    gllMsc = Asc(gsChar)
                    If gllMsc >= Asc("a") And gllMsc <= Asc("z") Then
                        gllMsc = gllMsc - 32
                    End If
                    If gllMsc >= Asc("A") And gllMsc <= Asc("Z") Then
                        gllMsc = gllMsc + 256
                    End If
                    If gllMsc < 0 Then
                        gllMsc = gllMsc + 65536
                        gllxx = Int(gllMsc / 256)
                        gllyy = gllMsc - (gllxx * 256)
                        gsMsc = gsMsc + GsRight("000" & Trim(Str(gllxx)), 3)
                        gsMsc = gsMsc + GsRight("000" & Trim(Str(gllyy)), 3)
                    Else
                        gsMsc = gsMsc + GsRight("000" & Trim(Str(gllMsc)), 3)
                    End If
                End If
            Next
            gsMsc2 = gsMsc
        End If

        giComp = 0
        ' The keys are compared as strings; because every code takes three digits, this compares
        ' code by code, and a key that is a prefix of the other sorts first.
        If gsMsc1 > gsMsc2 Then giComp = 1
        If gsMsc1 < gsMsc2 Then giComp = -1
        GiDbStringComp = giComp
    End Function

    '
    ' 숫자 이외의 문자가 있으면 앞뒤의 숫자와 ' 를 잘라낸 문자열을 돌려준다.
    '
    '--------------------------------------------------------------------------------
    Public Function GsTextToSeekString(ByVal sStr As String) As String
        Dim sChar As String
        Dim iHanCnt As Integer
        Dim sReturn As String
        Dim i As Integer, iStrLen As Integer
        Dim sTemp As String

        sReturn = ""
        iHanCnt = 0

        sTemp = Trim(sStr)  '문자열길이

        iStrLen = CInt(GoLen(sTemp))

        ' This first pass sets iHanCnt when any character is neither a digit nor a space; input
        ' made only of digits and spaces, or blank input, returns an empty string.
        If iStrLen > 0 Then
            For i = 1 To iStrLen
                sChar = GsMid(sTemp, i, 1)
                If sChar <> " " And (sChar < "0" Or sChar > "9") Then
                    iHanCnt = 1
                End If
            Next
        End If

        If iHanCnt <> 0 Then
            ' Leading digits and single quotes are removed first, then trailing ones, and the rest
            ' is trimmed: "12'abc 34" becomes "abc". A space stops the stripping, so "12 ab" keeps
            ' " ab" until the final Trim gives "ab". If every character gets removed, GsLeft and
            ' GsRight return "", which matches neither test and ends the loop.
            Do
                sChar = GsLeft(sTemp, 1)
                If (sChar >= "0" And sChar <= "9") Or sChar = "'" Then
                    sTemp = GsRight(sTemp, GoLen(sTemp) - 1)
                Else
                    Exit Do
                End If
            Loop

            Do
                sChar = GsRight(sTemp, 1)
                If (sChar >= "0" And sChar <= "9") Or sChar = "'" Then
                    sTemp = GsLeft(sTemp, GoLen(sTemp) - 1)
                Else
                    Exit Do
                End If
            Loop

            sTemp = Trim(sTemp)
            sReturn = sTemp

        End If

        GsTextToSeekString = sReturn

    End Function

    '
    ' 한글 조합 자료 (두벌식, 유니코드 순서) : GtReadHangulData 에서 채운다.
    '
    '--------------------------------------------------------------------------------
    Private GsHanCho As String      ' 초성 19
    Private GsHanJung As String     ' 중성 21
    Private GsHanJong As String     ' 종성 27 (받침없음 제외)
    ''' <summary>
    ''' Each group is three characters followed by a space: first part, second part, combined form.
    ''' InStr of a two-character pair returns the first part's position, so position + 2 is the
    ''' combined form. InStr(sT &amp; " ") finds a combined final, whose parts then sit at position
    ''' - 2 and position - 1.
    ''' </summary>
    Private GsHanHap As String      ' 겹모음, 겹받침 : 앞자 + 뒷자 + 합친자

    ''' <summary>
    ''' Fills the jamo tables. Until this runs they are Nothing, InStr finds no match, and
    ''' GsConvertKeyToHan returns GsKeyString unchanged. Each table follows Unicode Hangul
    ''' composition order, so GsHanJoin can turn positions into indexes.
    ''' </summary>
    Public Sub GtReadHangulData()
        GsHanCho = "ㄱㄲㄴㄷㄸㄹㅁㅂㅃㅅㅆㅇㅈㅉㅊㅋㅌㅍㅎ"
        GsHanJung = "ㅏㅐㅑㅒㅓㅔㅕㅖㅗㅘㅙㅚㅛㅜㅝㅞㅟㅠㅡㅢㅣ"
        GsHanJong = "ㄱㄲㄳㄴㄵㄶㄷㄹㄺㄻㄼㄽㄾㄿㅀㅁㅂㅄㅅㅆㅇㅈㅊㅋㅌㅍㅎ"
        GsHanHap = "ㅗㅏㅘ ㅗㅐㅙ ㅗㅣㅚ ㅜㅓㅝ ㅜㅔㅞ ㅜㅣㅟ ㅡㅣㅢ ㄱㅅㄳ ㄴㅈㄵ ㄴㅎㄶ ㄹㄱㄺ ㄹㅁㄻ ㄹㅂㄼ ㄹㅅㄽ ㄹㅌㄾ ㄹㅍㄿ ㄹㅎㅀ ㅂㅅㅄ "
    End Sub

    '
    ' 키보드 입력키(GsKeyString)를 한글로 조합 (자모 이외의 글자는 그대로)
    '
    '--------------------------------------------------------------------------------
    Public Function GsConvertKeyToHan() As String
        ' Holds the syllable being built in sL (initial), sV (vowel) and sT (final); GsHanJoin
        ' moves it to sRet whenever a key cannot extend it. Example keys ㄷ ㅏ ㄹ ㄱ ㅣ: ㄷ and ㅏ fill
        ' sL and sV, ㄹ becomes the final, ㄱ combines with it into ㄺ, and ㅣ splits ㄺ so ㄹ stays and
        ' ㄱ opens the next syllable, giving "달기".
        Dim sRet As String = "", sL As String = "", sV As String = "", sT As String = ""
        Dim sC As String, i As Integer, iP As Integer
        For i = 1 To Len(GsKeyString)
            sC = Mid(GsKeyString, i, 1)
            If InStr(GsHanJung, sC) > 0 Then                            ' 모음
                ' This compound-vowel lookup is overwritten when a final is pending, because in
                ' that case the vowel takes over the final instead.
                iP = InStr(GsHanHap, sV & sC)
                If sT <> "" Then                                        ' 받침은 다음 글자 초성으로
                    iP = InStr(GsHanHap, sT & " ")
                    If iP > 0 Then                                      ' 겹받침은 나눈다
                        sT = Mid(GsHanHap, iP - 2, 1) : sC = Mid(GsHanHap, iP - 1, 1) & sC
                    Else
                        ' A single final moves whole: sC becomes final + vowel, whose first
                        ' character becomes the next initial and the rest its vowel.
                        sC = sT & sC : sT = ""
                    End If
                    sRet = sRet & GsHanJoin(sL, sV, sT) : sL = Left(sC, 1) : sV = Mid(sC, 2) : sT = ""
                ElseIf sV <> "" And iP > 0 Then                         ' 겹모음
                    sV = Mid(GsHanHap, iP + 2, 1)
                ElseIf sL <> "" And sV = "" Then
                    sV = sC
                Else
                    ' Reached when there is no initial, or when a vowel is already set and does
                    ' not combine: the current syllable is flushed and the new vowel waits alone
                    ' in sV, so 가 followed by ㅓ outputs 가 and later a lone ㅓ.
                    sRet = sRet & GsHanJoin(sL, sV, sT) : sL = "" : sV = sC
                End If
            ElseIf InStr(GsHanCho, sC) > 0 Then                         ' 자음
                iP = InStr(GsHanHap, sT & sC)
                ' A consonant becomes the final only after a complete initial and vowel with no
                ' final yet; otherwise it may combine with the pending final, or it flushes the
                ' syllable and starts a new one as its initial.
                If sV <> "" And sL <> "" And sT = "" And InStr(GsHanJong, sC) > 0 Then
                    sT = sC                                             ' 받침 (ㄸ ㅃ ㅉ 는 초성만)
                ElseIf sT <> "" And iP > 0 Then                         ' 겹받침
                    sT = Mid(GsHanHap, iP + 2, 1)
                Else
                    sRet = sRet & GsHanJoin(sL, sV, sT) : sL = sC : sV = "" : sT = ""
                End If
            Else                                                        ' 숫자, 영문, 기호, 완성된 글자
                ' Any other character flushes the pending syllable, is copied through, and resets
                ' all three parts.
                sRet = sRet & GsHanJoin(sL, sV, sT) & sC : sL = "" : sV = "" : sT = ""
            End If
        Next
        ' The last pending syllable is flushed after the loop.
        GsConvertKeyToHan = sRet & GsHanJoin(sL, sV, sT)
    End Function

    ' 초성 + 중성 (+ 종성) 을 한 글자로 (받침없음은 0), 짝이 없는 자모는 그대로
    Private Function GsHanJoin(ByVal sL As String, ByVal sV As String, ByVal sT As String) As String
        ' With the initial or the vowel missing, the parts come back as plain jamo and sT is
        ' ignored.
        GsHanJoin = sL & sV
        If sL = "" Or sV = "" Then Exit Function
        ' Uses the Unicode formula 0xAC00 + (initial × 21 + vowel) × 28 + final, with 0-based
        ' indexes. The leading space makes an empty sT match at position 1, which is index 0 for
        ' no final. Example 달: ㄷ has index 3, ㅏ index 0, and ㄹ is at position 9 in " " &
        ' GsHanJong, giving 8, so 44032 + 63 × 28 + 8 = 45804 (U+B2EC).
        GsHanJoin = ChrW(&HAC00 + ((InStr(GsHanCho, sL) - 1) * 21 + InStr(GsHanJung, sV) - 1) * 28 + InStr(" " & GsHanJong, sT) - 1)
    End Function

End Module
