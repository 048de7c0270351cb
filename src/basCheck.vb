''' <summary>
''' Validates check digits and digit-only strings. The three checksum functions trim the input and
''' reject wrong lengths and all-zero strings. They then compute the expected last digit from the
''' preceding digits, compare it with the actual last character, and return short status strings
''' rather than Booleans. The numeric helpers scan a string one character at a time and return 1 or
''' 0, or, for GsGetNumeric, the filtered digits. Non-digit characters inside a checksum body are
''' read through Val and count as 0.
''' </summary>
Module basCheck

    '*****************************************************************************************
    '푸 로 그 램: 바코드체크
    '*   기  능  :
    '*   입  력  :
    '*   출  력  :
    '*   변경이력:
    '*****************************************************************************************
    Public Function GsCheckBarcode(GsBarcode As String) As String
        ' Result is the type letter followed by O or X: "A" for 13 characters, "B" for 8 and "?"
        ' otherwise, so "AO" is a valid EAN-13 and "?X" a wrong length.
        Dim I       As Integer
        Dim NowValue, NowType, Result As String
        Dim TempValue   As Integer
        Dim TempDigit   As Integer

        NowValue = Trim(GsBarcode)
        NowType = "?"
        Result = "X"

        If Len(NowValue) = 13 Then NowType = "A" ' EAN 13
        If Len(NowValue) = 8 Then NowType = "B"  ' EAN 8

        ' All-zero strings are rejected explicitly because their computed check digit is 0 and
        ' would otherwise pass, e.g. thirteen zeros yield "AX" instead of "AO".
        If NowValue = GsStrings(8, "0") Then GoTo exit_sub   ' 00000000
        If NowValue = GsStrings(13, "0") Then GoTo exit_sub  ' 0000000000000

        If NowType = "A" Then GoTo check_EAN13
        If NowType = "B" Then GoTo check_EAN8

        GoTo exit_sub

check_EAN13:

        TempValue = 0
        I = 2
        ' Positions 2 to 12 are weighted 3 and odd positions 1 to 11 weighted 1; for 4006381333931
        ' the even digits sum to 23, times 3 gives 69, and adding the odd digits' 20 gives 89.
        Do While I <= 12
            TempValue = TempValue + Val(Mid(NowValue, I, 1))
            I = I + 2
        Loop

        TempValue = TempValue * 3

        I = 1
        Do While I <= 12
            TempValue = TempValue + Val(Mid(NowValue, I, 1))
            I = I + 2
        Loop

        GoTo make_checkdigit

check_EAN8:

        TempValue = 0
        I = 1
        ' For EAN-8 the weighting flips: odd positions 1 to 7 get 3 and even positions 2 to 6 get
        ' 1.
        Do While I <= 7
            TempValue = TempValue + Val(Mid(NowValue, I, 1))
            I = I + 2
        Loop

        TempValue = TempValue * 3

        I = 2
        Do While I <= 7
            TempValue = TempValue + Val(Mid(NowValue, I, 1))
            I = I + 2
        Loop

make_checkdigit:

        ' Str puts a leading space before a non-negative number, so the last character is the
        ' units digit; continuing the example, 89 gives 9, and 10 minus 9 gives 1, matching the
        ' final 1.
        TempDigit = Val(Right(Str(TempValue), 1))

        TempDigit = 10 - TempDigit
        ' A sum ending in 0 would give 10, which is folded to 0 so it compares with a single
        ' character.
        If TempDigit = 10 Then
            TempDigit = 0
        End If

        If Right(Str(TempDigit), 1) <> Right(NowValue, 1) Then
            GoTo exit_sub
        End If

        Result = "O"

exit_sub:

        GsCheckBarcode = NowType + Result
    End Function


    '*****************************************************************************************
    '푸 로 그 램: 주민번호 체크
    '*   기  능  :
    '*   입  력  :
    '*   출  력  :
    '*   변경이력:
    '*****************************************************************************************
    Public Function GsCheckJumin(GsJumin As String) As String
        Dim iLoop       As Integer
        Dim iWeight     As Integer
        Dim TempTot     As Integer
        Dim TempValue   As Integer
        Dim TempDigit   As Integer
        Dim NowValue, Result, NowType As String

        ' Result is O or X followed by a space, the reverse order of the type-plus-status pair in
        ' GsCheckBarcode.
        NowValue = Trim(GsJumin)
        Result = "X"
        NowType = " "

        If Len(NowValue) = 13 Then GoTo check_Jumin
        GoTo exit_sub

check_Jumin:

        If NowValue = GsStrings(13, "0") Then GoTo exit_sub  ' 0000000000000

        iWeight = 2

        TempTot = 0
        ' Weights run 2 to 9 and then wrap to 2, giving 2,3,4,5,6,7,8,9,2,3,4,5 over the first
        ' twelve digits.
        For iLoop = 1 To 12
            TempTot = TempTot + Val(Mid(NowValue, iLoop, 1)) * iWeight
            iWeight = iWeight + 1

            If iWeight > 9 Then
                iWeight = 2
            End If
        Next iLoop

        ' Check digit is 11 minus the sum mod 11, with 10 and 11 folded to 0 and 1; e.g. twelve 1s
        ' sum to 58, 58 mod 11 is 3, and 11 minus 3 is 8, so 1111111111118 returns "O ".
        TempValue = TempTot Mod 11
        TempDigit = 11 - TempValue

        If TempDigit > 9 Then
            TempDigit = TempDigit - 10
        End If

        If Right(Str(TempDigit), 1) <> Right(NowValue, 1) Then
            GoTo exit_sub
        End If

        Result = "O"

exit_sub:

        GsCheckJumin = Result + NowType
    End Function

    '*****************************************************************************************
    '푸 로 그 램: 사업자등록번호 체크
    '*   기  능  :
    '*   입  력  :
    '*   출  력  :
    '*   변경이력:
    '*****************************************************************************************
    Public Function GsCheckSaup(GsSaup As String) As String
        Dim I           As Integer
        Dim pos         As Integer
        Dim TempTot     As Integer
        Dim TempNum     As Integer
        Dim TempMok     As Integer
        Dim TempDigit   As Integer
        Dim NowValue, Result, NowType As String

        NowValue = Trim(GsSaup)
        Result = "X"
        NowType = " "

        If Len(NowValue) = 10 Then GoTo check_Saup
        GoTo exit_sub

check_Saup:

        If NowValue = GsStrings(10, "0") Then GoTo exit_sub  ' 0000000000

        ' The first eight digits are weighted 1,3,7 repeating, and only the units digit of each
        ' product is added.
        TempTot = 0
        For I = 1 To 8
            If I = 1 Or I = 4 Or I = 7 Then pos = 1
            If I = 2 Or I = 5 Or I = 8 Then pos = 3
            If I = 3 Or I = 6 Then pos = 7

            TempNum = Val(Mid(NowValue, I, 1)) * pos
            TempNum = Val(Right(Str(TempNum), 1))

            TempTot = TempTot + TempNum
        Next I

        ' Digit 9 is weighted 5 and both digits of its product are added; e.g. for 1234567891,
        ' positions 1 to 8 contribute 30, and 9 times 5 is 45, adding 5 and 4 for a total of 39.
        TempNum = Val(Mid(NowValue, 9, 1)) * 5
        TempMok = TempNum
        TempNum = Val(Right(Str(TempNum), 1))
        TempTot = TempTot + TempNum
        TempNum = Int(TempMok / 10)
        TempNum = Val(Right(Str(TempNum), 1))
        TempTot = TempTot + TempNum

        ' 10 minus the units digit of the total; no fold is needed because Str(10) ends in 0. In
        ' the example, 39 gives 1, matching the last digit.
        TempDigit = Val(Right(Str(TempTot), 1))
        TempDigit = 10 - TempDigit

        If Right(Str(TempDigit), 1) <> Right(NowValue, 1) Then
            GoTo exit_sub
        End If
        Result = "O"

exit_sub:

        GsCheckSaup = Result + NowType
    End Function

    '-----------------------------------------------------------------------------------------
    '-  기  능  : 숫자만 추출. sString에서 숫자만 추출해 리턴
    '-  변경이력:
    '-----------------------------------------------------------------------------------------
    Public Function GsGetNumeric(S As String, Optional iSel As Integer = 0) As Object

        Dim I           As Long
        Dim K           As Integer
        Dim sTmp        As String
        Dim sNum        As String

        sNum = ""
        ' Returns the digits of S in order, plus decimal points when iSel is 1, e.g. "12-3.4"
        ' gives "1234" or "123.4"; empty input gives an empty string, held in the Object result.
        K = Len(S)

        If K <> 0 Then
            For I = 1 To K
                sTmp = Mid(S, I, 1)
                If sTmp >= "0" And sTmp <= "9" Then sNum = sNum & sTmp
                If iSel = 1 And sTmp = "." Then sNum = sNum & sTmp
            Next I
        End If

        GsGetNumeric = sNum

    End Function

    '숫자체크
    '*****************************************************************************************
    Public Function GiStrIsNumeric(S As String) As Integer
        Dim I           As Long
        Dim iPoint      As Long
        Dim iMinus      As Long
        Dim sTmp        As String

        GiStrIsNumeric = 0
        iPoint = 0
        iMinus = 0
        I = Len(S)
        If I = 0 Then GoTo exit_sub

        ' Allows digits, commas anywhere, at most one decimal point and a minus sign only in first
        ' position, e.g. "-1,234.5" returns 1 while "1-2" and "1.2.3" return 0.
        For I = 1 To Len(S)
            sTmp = Mid(S, I, 1)
            If (sTmp >= "0" And sTmp <= "9") _
            Or sTmp = "." Or sTmp = "," Or sTmp = "-" Then
            Else
                GoTo exit_sub
            End If

            If sTmp = "." Then iPoint = iPoint + 1
            If sTmp = "-" Then iMinus = iMinus + 1
            If sTmp = "-" And I > 1 Then GoTo exit_sub
        Next I

        If iPoint <= 1 And iMinus <= 1 Then GiStrIsNumeric = 1

exit_sub:

    End Function

    '*****************************************************************************************
    '푸 로 그 램: 숫자여부 체크
    '*   기  능  :
    '*   입  력  :
    '*   출  력  :
    '*   변경이력:
    '*****************************************************************************************
    Public Function GiStrIsNumber(S As String) As Integer
        Dim I           As Long
        Dim sTmp        As String

        GiStrIsNumber = 0
        If Len(S) = 0 Then GoTo exit_sub

        ' A leading minus is stripped before the digit scan and a lone "-" is rejected; S is
        ' passed ByVal, so the caller's string is unchanged.
        If Left(S, 1) = "-" Then
            If Len(S) < 2 Then GoTo exit_sub
            S = Mid(S, 2)
        End If

        For I = 1 To Len(S)
            sTmp = Mid(S, I, 1)
            If Not (sTmp >= "0" And sTmp <= "9") Then GoTo exit_sub
        Next I

        GiStrIsNumber = 1

exit_sub:

    End Function

    '*****************************************************************************************
    Public Function GiStrIsNumber09(S As String) As Integer
        Dim I           As Long
        Dim sTmp        As String

        GiStrIsNumber09 = 0
        If Len(S) = 0 Then GoTo exit_sub

        ' Every character must be 0 to 9 with no sign allowed, so "-5" returns 0 here but 1 from
        ' GiStrIsNumber.
        For I = 1 To Len(S)
            sTmp = Mid(S, I, 1)
            If Not (sTmp >= "0" And sTmp <= "9") Then GoTo exit_sub
        Next I

        GiStrIsNumber09 = 1

exit_sub:

    End Function


End Module
