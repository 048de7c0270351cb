''' <summary>
''' Offers decimal arithmetic, percentage, number-formatting and string-to-number parsing helpers
''' that share one rule: parsers build a filtered digit string and hand it to Val. GcAdd, GcSub,
''' GcMul and GcDiv swallow arithmetic errors as 0 and, by default, pass the result through
''' GcCvtToCurrency, which truncates toward zero to two decimals. The ratio helpers and
''' GtSuBxConvertBoxEa are built on those four. Two routines return results through module fields
''' rather than return values: GtSuBxConvertBoxEa fills GcBox and GcEa, and GtGetStringToNum334
''' fills the GiGetGdsNo fields, so callers must read those fields right after the call and before
''' any other call overwrites them.
''' </summary>
Module basValue
    ''' <summary>
    ''' Whole-box count written by GtSuBxConvertBoxEa; it carries the sign of the quantity.
    ''' </summary>
    Public GcBox As Decimal
    ''' <summary>
    ''' Leftover-unit count written by GtSuBxConvertBoxEa alongside GcBox.
    ''' </summary>
    Public GcEa As Decimal

    ''' <summary>
    ''' Three code parts written by GtGetStringToNum334; either all three are nonzero or all three
    ''' are 0.
    ''' </summary>
    Public GiGetGdsNo0 As Integer, GiGetGdsNo1 As Integer, GiGetGdsNo2 As Integer

    ''' <summary>
    ''' Sx selects the result: 0 floors with Int (toward negative infinity), 2 (default) truncates
    ''' to two decimals, and any other value leaves the sum untouched.
    ''' </summary>
    Public Function GcAdd(ByVal Val1 As Decimal, _
                          ByVal Val2 As Decimal, _
                          Optional ByVal Sx As Integer = 2) As Decimal

        On Error Resume Next

        GcAdd = 0

        Err.Clear()
        GcAdd = Val1 + Val2

        ' An overflow is trapped by On Error Resume Next and reported here as 0 instead of
        ' raising.
        If Err.Number <> 0 Then
            GcAdd = 0
        End If

        If Sx = 0 Then GcAdd = Int(GcAdd)

        If Sx = 2 Then GcAdd = GcCvtToCurrency(GcAdd)

    End Function
    Public Function GcSub(ByVal Val1 As Decimal, _
                          ByVal Val2 As Decimal, _
                          Optional ByVal Sx As Integer = 2) As Decimal

        On Error Resume Next

        GcSub = 0

        Err.Clear()
        GcSub = Val1 - Val2

        If Err.Number <> 0 Then
            GcSub = 0
        End If

        If Sx = 0 Then GcSub = Int(GcSub)

        If Sx = 2 Then GcSub = GcCvtToCurrency(GcSub)

    End Function
    Public Function GcMul(ByVal Val1 As Decimal, _
                          ByVal Val2 As Decimal, _
                          Optional ByVal Sx As Integer = 2) As Decimal

        On Error Resume Next

        GcMul = 0

        Err.Clear()
        GcMul = Val1 * Val2

        ' Sx selects the result as in GcAdd: 0 floors, 2 (the default) truncates to two decimals,
        ' and any other value leaves the product untouched.
        If Err.Number <> 0 Then
            GcMul = 0
        End If

        If Sx = 0 Then GcMul = Int(GcMul)

        If Sx = 2 Then GcMul = GcCvtToCurrency(GcMul)

    End Function
    Public Function GcDiv(ByVal Val1 As Decimal, _
                          ByVal Val2 As Decimal, _
                          Optional ByVal Sx As Integer = 2) As Decimal

        On Error Resume Next

        GcDiv = 0

        Err.Clear()
        ' Division by zero or overflow lands here as an error, so a zero divisor yields 0; every
        ' ratio helper below relies on that.
        GcDiv = Val1 / Val2

        If Err.Number <> 0 Then
            GcDiv = 0
        End If

        ' Sx = 0 floors, so GcDiv(7, 2, 0) = 3 but GcDiv(-7, 2, 0) = -4.
        If Sx = 0 Then GcDiv = Int(GcDiv)

        If Sx = 2 Then GcDiv = GcCvtToCurrency(GcDiv)

    End Function
    Public Function GcAbs(ByVal Vlu As Decimal) As Decimal
        GcAbs = Vlu

        If GcAbs < 0 Then GcAbs = GcAbs * -1
    End Function
    Public Function GcPiik1(ByVal Iik As Decimal, _
                            ByVal Gum As Decimal) As Decimal
        GcPiik1 = 0

        ' The quotient is kept unrounded (Sx = 1) and only the final product is truncated, e.g.
        ' Iik = 1, Gum = 3 gives 33.333… then 33.33.
        GcPiik1 = GcMul(GcDiv(Iik, Gum, 1), 100)
    End Function
    Public Function GcPiik2(ByVal Iik As Decimal, _
                            ByVal Gum As Decimal) As Decimal
        GcPiik2 = 0

        ' Percentage of Iik over the remainder Gum - Iik, e.g. Iik = 20, Gum = 120 gives 20 / 100
        ' * 100 = 20; Gum = Iik gives 0.
        GcPiik2 = GcMul(GcDiv(Iik, GcSub(Gum, Iik, 1), 1), 100)
    End Function

    Public Function GcWiik1(ByVal Iik As Decimal, ByVal Won As Decimal)

        GcWiik1 = 0

        GcWiik1 = 0

        ' Percentage of Iik over the total Won + Iik, e.g. Iik = 20, Won = 80 gives 20.
        GcWiik1 = GcMul(GcDiv(Iik, GcAdd(Won, Iik, 1), 1), 100)

    End Function
    Public Function GcWiik2(ByVal Iik As Decimal, ByVal Won As Decimal)

        GcWiik2 = 0

        GcWiik2 = 0

        ' Plain percentage Iik / Won * 100, with a zero Won giving 0.
        GcWiik2 = GcMul(GcDiv(Iik, Won, 1), 100)

    End Function
    Public Function GsIntToString3(ByVal Vlu As Long, Optional ByVal Sx As Integer = 0) As String
        ' The pattern forces at least one digit; longer values still print all their digits. Sx =
        ' 1 turns zero into an empty string.
        GsIntToString3 = Trim(Format(Int(Vlu), "##0"))

        If Sx = 1 And Vlu = 0 Then GsIntToString3 = ""
    End Function
    Public Function GsIntToString4(ByVal Vlu As Long, Optional ByVal Sx As Integer = 0) As String
        GsIntToString4 = Trim(Format(Int(Vlu), "###0"))

        If Sx = 1 And Vlu = 0 Then GsIntToString4 = ""
    End Function
    Public Function GsIntToString6(ByVal Vlu As Long, Optional ByVal Sx As Integer = 0) As String
        GsIntToString6 = Trim(Format(Int(Vlu), "#####0"))

        If Sx = 1 And Vlu = 0 Then GsIntToString6 = ""
    End Function
    Public Function GsCurToString140(ByVal Vlu As Decimal, Optional ByVal Sx As Integer = 0) As String
        ' Int floors before grouping, so 1234567.89 gives "1,234,567" and -1.5 gives "-2".
        GsCurToString140 = Trim(Format(Int(Vlu), "##,###,###,###,##0"))

        If Sx = 1 And Vlu = 0 Then GsCurToString140 = ""
    End Function
    Public Function GsCurToString122int(ByVal Vlu As Decimal, Optional ByVal Sx As Integer = 0) As String
        ' Strips a ".00" fraction only, so 1234 gives "1,234" but 1234.5 keeps "1,234.50".
        GsCurToString122int = Replace(GsCurToString122(Vlu, Sx), ".00", "")

        If Sx = 1 And Vlu = 0 Then GsCurToString122int = ""
    End Function
    Public Function GsCurToString122(ByVal Vlu As Decimal, Optional ByVal Sx As Integer = 0) As String
        ' Always two decimals, e.g. 1234.5 gives "1,234.50".
        GsCurToString122 = Trim(Format(Vlu, "###,###,###,##0.00"))

        If Sx = 1 And Vlu = 0 Then GsCurToString122 = ""
    End Function

    Public Function GiStrToInteger2(ByVal Str As String) As Integer

        Dim Vlu As String, Ix As Integer
        Dim Str1 As String, Result As String

        GiStrToInteger2 = 0

        Str1 = Str

        ' An empty input returns 0 before scanning.
        If GoLen(Str1) = 0 Then Exit Function

        Result = ""

        For Ix = 1 To GoLen(Str1)

            Vlu = GsMid(Str1, Ix, 1)

            ' Only digits are kept, so signs and separators vanish and the result is never
            ' negative: "A-12b3" becomes "123".
            If Vlu >= "0" And Vlu <= "9" Then

                Result = Result + Vlu

            End If

        Next Ix

        ' Only the first two kept digits count, so "123" gives 12; with no digits Val("") gives 0.
        GiStrToInteger2 = GcAbs(Int(Val(GsLeft(Result, 2))))

    End Function
    Public Function GiStrToInteger3(ByVal Str As String) As Integer

        Dim Vlu As String, Ix As Integer
        Dim Str1 As String, Result As String

        GiStrToInteger3 = 0

        Str1 = Str

        If GoLen(Str1) = 0 Then Exit Function

        Result = ""

        For Ix = 1 To GoLen(Str1)

            Vlu = GsMid(Str1, Ix, 1)

            If Vlu >= "0" And Vlu <= "9" Then

                Result = Result + Vlu

            End If

        Next Ix

        ' Keeps the first three kept digits, e.g. "12-345" gives 123.
        GiStrToInteger3 = GcAbs(Int(Val(GsLeft(Result, 3))))

    End Function
    Public Function GiStrToInteger4(ByVal Str As String) As Integer

        Dim Vlu As String, Ix As Integer
        Dim Str1 As String, Result As String

        GiStrToInteger4 = 0

        Str1 = Str

        If GoLen(Str1) = 0 Then Exit Function

        Result = ""

        For Ix = 1 To GoLen(Str1)

            Vlu = GsMid(Str1, Ix, 1)

            If Vlu >= "0" And Vlu <= "9" Then

                Result = Result + Vlu

            End If

        Next Ix

        ' Keeps the first four kept digits, e.g. "12-345" gives 1234.
        GiStrToInteger4 = GcAbs(Int(Val(GsLeft(Result, 4))))

    End Function
    Public Function GoStrToInteger6(ByVal Str As String) As Long

        Dim Vlu As String, Ix As Integer
        Dim Str1 As String, Result As String

        GoStrToInteger6 = 0

        Str1 = Str

        If GoLen(Str1) = 0 Then Exit Function

        Result = ""

        For Ix = 1 To GoLen(Str1)

            Vlu = GsMid(Str1, Ix, 1)

            If Vlu >= "0" And Vlu <= "9" Then

                Result = Result + Vlu

            End If

        Next Ix

        ' Keeps the first six kept digits and returns a Long.
        GoStrToInteger6 = GcAbs(Val(GsLeft(Result, 6)))

    End Function
    Public Function GoStrToInteger7(ByVal Str As String) As Long

        Dim Vlu As String, Ix As Integer
        Dim Str1 As String, Result As String

        GoStrToInteger7 = 0

        Str1 = Str

        If GoLen(Str1) = 0 Then Exit Function

        Result = ""

        For Ix = 1 To GoLen(Str1)

            Vlu = GsMid(Str1, Ix, 1)

            If Vlu >= "0" And Vlu <= "9" Then

                Result = Result + Vlu

            End If

        Next Ix

        ' Keeps the first seven kept digits and returns a Long.
        GoStrToInteger7 = GcAbs(Val(GsLeft(Result, 7)))

    End Function
    Public Function GcStrToIntCurrency(ByVal Str As String) As Decimal

        Dim Vlu As String, Ix As Integer
        Dim Str1 As String, Result As String

        GcStrToIntCurrency = 0

        Str1 = Str

        If GoLen(Str1) = 0 Then Exit Function

        Result = ""

        For Ix = 1 To GoLen(Str1)

            Vlu = GsMid(Str1, Ix, 1)

            ' Scanning stops at the first ".", dropping the fraction without rounding.
            If Vlu = "." Then Exit For

            ' Signs are kept wherever they occur, but Val stops at a sign after a digit: "12-3"
            ' gives 12, "-1,234.56" gives -1234.
            If (Vlu >= "0" And Vlu <= "9") Or Vlu = "+" Or Vlu = "-" Then

                Result = Result + Vlu

            End If

        Next Ix

        ' Only the first 14 kept characters are parsed.
        GcStrToIntCurrency = Val(GsLeft(Result, 14))

    End Function
    Public Function GcStrToCurrency(ByVal Str As String) As Decimal

        Dim Ix As Integer, Vlu As String, Ix2 As Integer
        Dim Dot As Integer, Str1 As String, Result As String

        GcStrToCurrency = 0

        Dot = 0
        Ix2 = 0

        Str1 = Str

        If GoLen(Str1) = 0 Then Exit Function

        Result = ""

        For Ix = 1 To GoLen(Str1)

            Vlu = GsMid(Str1, Ix, 1)

            ' Keeps digits, signs and one decimal point, ignoring all other characters such as
            ' grouping commas.
            If (Vlu >= "0" And Vlu <= "9") Or Vlu = "+" Or Vlu = "-" Or Vlu = "." Then

                If Vlu = "." Then

                    Dot = Dot + 1

                    If Dot > 1 Then Exit For

                End If

                ' Ix2 counts the point itself plus fraction digits, so a third fraction digit
                ' makes it 4 and ends the scan: "1,234.567" becomes "1234.56".
                If Dot = 1 Then

                    Ix2 = Ix2 + 1

                    If Ix2 > 3 Then Exit For

                End If

                Result = Result + Vlu

            End If

        Next Ix

        ' A second "." also ends the scan, so "1.2.3" gives 1.2; only the first 14 kept characters
        ' are parsed.
        GcStrToCurrency = Val(GsLeft(Result, 14))

    End Function
    Public Function GcCvtToCurrency(ByVal Vlu As Decimal) As Decimal

        Dim Ix As Integer, Value As String, Ix2 As Integer
        Dim Dot As Integer, Str1 As String, Result As String

        GcCvtToCurrency = 0

        Dot = 0
        Ix2 = 0

        ' Works on the Decimal's text form and recognizes only "." as the decimal point.
        Str1 = Trim(Vlu)

        If GoLen(Str1) = 0 Then Exit Function

        Result = ""

        For Ix = 1 To GoLen(Str1)

            Value = GsMid(Str1, Ix, 1)

            If (Value >= "0" And Value <= "9") Or Value = "+" Or Value = "-" Or Value = "." Then

                If Value = "." Then

                    Dot = Dot + 1

                    If Dot > 1 Then Exit For

                End If

                ' Same limit as GcStrToCurrency: at most two fraction digits survive, so 12.349
                ' gives 12.34 and -12.349 gives -12.34, truncating toward zero.
                If Dot = 1 Then

                    Ix2 = Ix2 + 1

                    If Ix2 > 3 Then Exit For

                End If

                Result = Result + Value

            End If

        Next Ix

        ' Only the first 14 characters of the filtered text reach Val.
        GcCvtToCurrency = Val(GsLeft(Result, 14))

    End Function
    Public Sub GtSuBxConvertBoxEa(ByVal Su As Decimal, ByVal BxSu As Decimal)

        Dim cBox As Decimal, cEa As Decimal

        ' Works on absolute values so the quotient floors like truncation; Su = 25, BxSu = 12
        ' gives 2 boxes and 25 - 24 = 1 leftover.
        cBox = GcDiv(GcAbs(Su), GcAbs(BxSu), 0)
        cEa = GcSub(GcAbs(Su), GcMul(GcAbs(cBox), GcAbs(BxSu), 0), 0)

        ' The sign of Su is restored on both parts, so Su = -25 gives -2 and -1; the sign of BxSu
        ' is ignored.
        If Su < 0 Then

            cBox = GcMul(cBox, -1, 0)

            cEa = GcMul(cEa, -1, 0)

        End If

        ' A zero box size or zero quantity forces both parts to 0.
        If BxSu = 0 Or Su = 0 Then

            cBox = 0

            cEa = 0

        End If

        GcBox = cBox

        GcEa = cEa

    End Sub
    Public Function GcGetStringToNum334(ByVal sStr As String, Optional ByVal iSel As Integer = 0) As Decimal

        Dim Vlu As String
        Dim Ix As Integer

        Dim s1 As String, s2 As String, s3 As String
        Dim s4 As String, s5 As String, s6 As String
        Dim sVlu As String

        GcGetStringToNum334 = 0

        sVlu = sStr

        If GoLen(sVlu) = 0 Then Exit Function

        s1 = "" : s2 = "" : s3 = "" : s4 = ""

        ' State s4 walks "" (group 1), "A" then "B" (group 2), "C" then "D" (group 3), "E" then
        ' "F" (later digits ignored); a leading non-digit skips group 1, so "-12-34" yields s2 =
        ' "12", s3 = "34".
        For Ix = 1 To Len(sVlu)

            Vlu = GsMid(sVlu, Ix, 1)

            Select Case Vlu

                Case "0" To "9"

                    Select Case s4

                        Case "A"

                            s4 = "B"

                        Case "C"

                            s4 = "D"

                        Case "E"

                            s4 = "F"

                    End Select

                    Select Case s4

                        Case ""

                            s1 = s1 + Vlu

                        Case "B"

                            s2 = s2 + Vlu

                        Case "D"

                            s3 = s3 + Vlu

                    End Select

                Case Else

                    Select Case s4

                        Case ""

                            s4 = "A"

                        Case "B"

                            s4 = "C"

                        Case "D"

                            s4 = "E"

                    End Select

            End Select

        Next Ix

        ' With iSel = 0, groups are right-aligned to widths 3, 3 and 4 and joined: "12-345-6789"
        ' gives "0123456789", i.e. 123456789.
        If iSel = 0 Then

            If s1 <> "" And s2 <> "" And s3 <> "" Then

                s4 = GsRight("000" & s1, 3)

                s5 = GsRight("000" & s2, 3)

                s6 = GsRight("0000" & s3, 4)

                GcGetStringToNum334 = Val(s4 & s5 & s6)

            End If


            If s1 <> "" And s2 <> "" And s3 = "" Then

                s4 = GsRight("000" & s1, 3)

                s5 = GsRight("000" & s2, 3)

                ' With two groups the last part is "0000": "1-2" gives 10020000.
                GcGetStringToNum334 = Val(s4 & s5 & "0000")

            End If

            ' A single group is left-aligned into ten digits: "12" becomes "012" then
            ' "0120000000", i.e. 120000000; longer groups are not padded to three.
            If s1 <> "" And s2 = "" And s3 = "" Then

                If GoLen(s1) < 3 Then

                    s4 = GsRight("000" & s1, 3)

                Else

                    s4 = s1

                End If

                GcGetStringToNum334 = Val(GsLeft(s4 & "0000000000", 10))

            End If

        Else

            If s1 <> "" And s2 <> "" And s3 <> "" Then

                s4 = GsRight("000" & s1, 3)

                s5 = GsRight("000" & s2, 3)

                s6 = GsRight("0000" & s3, 4)

                GcGetStringToNum334 = Val(s4 & s5 & s6)

            End If

            ' With iSel nonzero, two groups get a fixed "001" prefix and a four-wide second part:
            ' "12-345" gives "0010120345", i.e. 10120345; a single group returns 0.
            If s1 <> "" And s2 <> "" And s3 = "" Then

                s4 = GsRight("000" & s1, 3)

                s5 = GsRight("0000" & s2, 4)

                GcGetStringToNum334 = Val("001" & s4 & s5)

            End If

        End If

    End Function
    Public Sub GtGetStringToNum334(ByVal sStr As String, Optional ByVal iSel As Integer = 0)

        Dim Vlu As String
        Dim Ix As Integer

        Dim s1 As String, s2 As String, s3 As String
        Dim s4 As String
        Dim sVlu As String

        ' Fields are cleared first so every early exit leaves all three at 0.
        GiGetGdsNo0 = 0 : GiGetGdsNo1 = 0 : GiGetGdsNo2 = 0

        sVlu = sStr

        If GoLen(sVlu) = 0 Then Exit Sub

        s1 = "" : s2 = "" : s3 = "" : s4 = ""

        For Ix = 1 To Len(sVlu)

            Vlu = GsMid(sVlu, Ix, 1)

            Select Case Vlu

                Case "0" To "9"

                    Select Case s4

                        Case "A"

                            s4 = "B"

                        Case "C"

                            s4 = "D"

                        Case "E"

                            s4 = "F"

                    End Select

                    Select Case s4

                        Case ""

                            s1 = s1 + Vlu

                        Case "B"

                            s2 = s2 + Vlu

                        Case "D"

                            s3 = s3 + Vlu

                    End Select

                Case Else

                    Select Case s4

                        Case ""

                            s4 = "A"

                        Case "B"

                            s4 = "C"

                        Case "D"

                            s4 = "E"

                    End Select

            End Select

        Next Ix

        If s1 <> "" And s2 <> "" And s3 <> "" Then

            ' Each part is capped at 10000 so long digit runs stay within Integer range before the
            ' range checks below.
            GiGetGdsNo0 = Math.Min(Val(s1), 10000) : GiGetGdsNo1 = Math.Min(Val(s2), 10000) : GiGetGdsNo2 = Math.Min(Val(s3), 10000)

        End If

        If s1 <> "" And s2 <> "" And s3 = "" Then

            ' Two groups mean the first part defaults to 1: "12-345" gives 1, 12, 345.
            GiGetGdsNo0 = 1 : GiGetGdsNo1 = Math.Min(Val(s1), 10000) : GiGetGdsNo2 = Math.Min(Val(s2), 10000)

        End If

        If GiGetGdsNo0 < 0 Or GiGetGdsNo0 > 999 Then GiGetGdsNo0 = 0

        If GiGetGdsNo1 < 0 Or GiGetGdsNo1 > 999 Then GiGetGdsNo1 = 0

        If GiGetGdsNo2 < 0 Or GiGetGdsNo2 > 9999 Then GiGetGdsNo2 = 0

        ' Any part out of range or zero clears all three, e.g. "1-2-10000" fails on the 9999 limit
        ' and yields 0, 0, 0.
        If GiGetGdsNo0 = 0 Or GiGetGdsNo1 = 0 Or GiGetGdsNo2 = 0 Then

            GiGetGdsNo0 = 0 : GiGetGdsNo1 = 0 : GiGetGdsNo2 = 0

        End If

    End Sub

End Module
