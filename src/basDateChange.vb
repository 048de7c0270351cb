' Converts and computes calendar dates held as eight-digit yyyyMMdd strings or as separate year,
' month and day integers. Date strings are split by position into integers, worked on, and rebuilt
' through GsDate8, while GiGetLastDay supplies month lengths under the Gregorian leap rule to the
' day stepping, weekday and nth-weekday routines. GoDateToDays turns a date into a running day
' count so GoStDateEdDateDay can subtract two dates, and that function also sets the shared
' GiCdeFlg to report whether both inputs were usable. A zero year, month or day is treated
' throughout as an empty or invalid date. Option Strict Off lets GiGetYoilDay take Object
' arguments and compare them late-bound.
Option Strict Off
Option Explicit On

Module basDateChange
    '==================================================================================================================
    Public Function GsDate8(ByVal iYear As Integer, ByVal iMon As Integer, ByVal iDay As Integer, Optional ByVal Sel As Integer = 0, Optional ByVal Zro As Integer = 0) As String
        '=================================================================================================================
        '프로그램소스 : Module basDateChage, Function GsDate8
        'Create date  : 1995년 06월 08일
        '------------------------------------------------------------------------------------------------------------------
        Dim sTmpDate As String
        '매개변수값 양수로
        iYear = CInt(GcAbs(CDec(iYear)))
        iMon = CInt(GcAbs(CDec(iMon)))
        iDay = CInt(GcAbs(CDec(iDay)))

        ' Sel picks the layout: 0 gives yyyyMMdd, 1 gives yyyy.MM.dd, and any other value leaves
        ' the result empty. For example 2024, 3, 1 gives "20240301" with Sel 0 or "2024.03.01"
        ' with Sel 1.
        sTmpDate = ""
        If Sel = 0 Then
            sTmpDate = GsRight("0000" & CStr(iYear), 4) & GsRight("00" & CStr(iMon), 2) & GsRight("00" & CStr(iDay), 2)
        End If
        If Sel = 1 Then sTmpDate = GsRight("0000" & CStr(iYear), 4) & "." & GsRight("00" & CStr(iMon), 2) & "." & GsRight("00" & CStr(iDay), 2)

        ' With Zro = 1, a date with any zero part comes back empty instead of as zero digits such
        ' as "00000000".
        If Zro = 1 Then
            If iYear = 0 Or iMon = 0 Or iDay = 0 Then
                sTmpDate = ""
            End If
        End If
        GsDate8 = sTmpDate
    End Function
    '==============================================================================================================================
    Public Function GsDateAdd(ByVal sDate As String, ByVal iCnt As Integer) As String
        '-----------------------------------------------------------------------------------
        '프로그램 소스  : Module basDateChange, Function GsDateAdd
        '창조  일      : 1995년 06월 08일
        '------------------------------------------------------------------------------------
        '매개변수 설명  : sDate : 현재 날짜값
        '                iCnt  : 더할 날짜수( +: 양수 , -: 음수)
        '------------------------------------------------------------------------------------
        Dim iYear, iMon, iDay As Integer
        Dim ii As Integer
        Dim sRetDate As String

        ' The input must be yyyyMMdd with no separators, because the parts are read by fixed
        ' position.
        iYear = CInt(Val(GsMid(sDate, 1, 4)))
        iMon = CInt(Val(GsMid(sDate, 5, 2)))
        iDay = CInt(Val(GsMid(sDate, 7, 2)))
        ' If any part is zero the date is not stepped at all, and the parsed parts are formatted
        ' back unchanged.
        If iYear = 0 Or iMon = 0 Or iDay = 0 Then
        Else
            ' Moves one day at a time, so the work grows with iCnt. Rollover asks GiGetLastDay for
            ' the month length, so February follows the leap rule. Example: "20240228" plus 2
            ' first reaches day 29, then day 30 exceeds 29 and rolls over to "20240301".
            If iCnt > 0 Then
                For ii = 1 To iCnt
                    iDay = iDay + 1
                    If iDay > GiGetLastDay(iYear, iMon) Then
                        iDay = 1
                        iMon = iMon + 1
                        If iMon > 12 Then iMon = 1 : iYear = iYear + 1
                    End If
                Next ii
            End If

            ' Going back, day 0 means the previous month. Its last day is looked up only after the
            ' month and year have been decremented, so "20240301" minus 1 gives "20240229".
            If iCnt < 0 Then
                For ii = 1 To GcAbs(CDec(iCnt))
                    iDay = iDay - 1
                    If iDay = 0 Then
                        iMon = iMon - 1
                        If iMon = 0 Then iMon = 12 : iYear = iYear - 1
                        iDay = GiGetLastDay(iYear, iMon)
                    End If
                Next ii
            End If
        End If

        ' Sel is left at its default of 0, so the result is in yyyyMMdd form.
        sRetDate = GsDate8(iYear, iMon, iDay)
        GsDateAdd = sRetDate

    End Function
    '=================================================================================================================================
    Public Function GsYoil(ByVal iYear As Integer, ByVal iMon As Integer, ByVal iDay As Integer) As String
        '----------------------------------------------------------------------------------------------------------------------------
        '프로그램 소스  : Module basDate, Function GsYoil
        '창조  일      : 1994년 07월 30일
        '----------------------------------------------------------------------------------------------------------------------------
        Dim ii As Integer
        Dim sYoil As String

        sYoil = ""
        If iYear <> 0 And iMon <> 0 And iDay <> 0 Then
            ' GiWeekDay reads fixed positions 1, 6 and 9, so the date is rebuilt here in
            ' yyyy-MM-dd form with dashes.
            ii = GiWeekDay(GsRight("0000" & CStr(iYear), 4) & "-" & GsRight("00" & CStr(iMon), 2) & "-" & GsRight("00" & CStr(iDay), 2))
            ' Weekday numbers 1 to 7 run Sunday to Saturday and map to one-character Korean
            ' weekday names. A return of 0 from GiWeekDay, for a day past month end, leaves the
            ' result empty.
            If ii = 1 Then sYoil = "일"
            If ii = 2 Then sYoil = "월"
            If ii = 3 Then sYoil = "화"
            If ii = 4 Then sYoil = "수"
            If ii = 5 Then sYoil = "목"
            If ii = 6 Then sYoil = "금"
            If ii = 7 Then sYoil = "토"
        End If
        GsYoil = sYoil

    End Function
    '======================================================================================================================
    Public Function GiWeekDay(ByVal sDate As String) As Integer
        '----------------------------------------------------------------------------------------------------------------------
        '프로그램 소스  : Module basDateChange, Funtion GiWeekDay
        '창 조  일      : 1995년 06월 08일
        '----------------------------------------------------------------------------------------------------------------------
        Dim iWeekDay As Integer
        Dim iYear, iMon, iDay As Integer

        iWeekDay = 0
        ' Expects yyyy-MM-dd, so positions 5 and 8 are separators that the reads skip.
        iYear = CInt(Val(GsMid(sDate, 1, 4)))
        iMon = CInt(Val(GsMid(sDate, 6, 2)))
        iDay = CInt(Val(GsMid(sDate, 9, 2)))
        ' The day is checked against the month length before CDate, so an impossible date such as
        ' 2023-02-29 returns 0. An unknown month also gets a last day of 0 and returns 0.
        If GiGetLastDay(iYear, iMon) >= iDay Then
            ' FirstDayOfWeek.Sunday numbers Sunday as 1 and Saturday as 7.
            iWeekDay = Weekday(CDate(sDate), FirstDayOfWeek.Sunday)
        End If
        GiWeekDay = iWeekDay

    End Function
    '===============================================================================================
    Public Function GiGetLastDay(ByVal iYear As Integer, ByVal iMon As Integer) As Integer
        '-----------------------------------------------------------------------------------------------
        ' 프로그램 소스 : 해당 년월의 마지막 날짜 구하기
        '-----------------------------------------------------------------------------------------------
        Dim iDay As Integer
        ' Months outside 1 to 12 keep 0, which GiWeekDay treats as invalid.
        iDay = 0
        If iMon = 1 Then iDay = 31
        If iMon = 2 Then iDay = 28
        If iMon = 3 Then iDay = 31
        If iMon = 4 Then iDay = 30
        If iMon = 5 Then iDay = 31
        If iMon = 6 Then iDay = 30
        If iMon = 7 Then iDay = 31
        If iMon = 8 Then iDay = 31
        If iMon = 9 Then iDay = 30
        If iMon = 10 Then iDay = 31
        If iMon = 11 Then iDay = 30
        If iMon = 12 Then iDay = 31
        If iMon = 2 Then
            ' AndAlso binds tighter than OrElse, so this is the Gregorian rule: 2024 and 2000 give
            ' 29, while 1900 and 2023 give 28.
            If iYear Mod 4 <> 0 OrElse iYear Mod 100 = 0 AndAlso iYear Mod 400 <> 0 Then
                iDay = 28
            Else
                iDay = 29
            End If
        End If
        GiGetLastDay = iDay

    End Function
    '=============================================================================================================================
    Public Function GiGetYoilDay(ByVal iYear As Object, ByVal iMon As Object, ByVal iOdr As Object, ByVal iYoil As Object) As Integer
        '=============================================================================================================================
        '프로그램 소스 : 해당 년월, 해당 요일의 해당 새째 주의, 해당 요일 날짜 구하기
        '-----------------------------------------------------------------------------------------------------------------------------
        Dim iDay, iMonDay As Integer
        Dim ii, iYoilDay, jSw As Integer
        Dim sYoil As String

        ' Every early exit returns 0 because the function result has not been set yet. iOdr 1 to 6
        ' asks for that occurrence of the weekday, and 7 asks for the last one.
        iDay = 0
        If iYear = 0 Or iMon = 0 Then Exit Function
        If iOdr < 1 Or iOdr > 7 Then Exit Function
        If iYoil < 1 Or iYoil > 7 Then Exit Function

        sYoil = GsYoil(iYear, iMon, 1)               '해당 년월의 첫째날 요일구하기
        jSw = 0
        ' jSw numbers the first day's weekday from Monday 1 through Sunday 7, the same numbering
        ' that iYoil uses.
        If sYoil = "월" Then jSw = 1
        If sYoil = "화" Then jSw = 2
        If sYoil = "수" Then jSw = 3
        If sYoil = "목" Then jSw = 4
        If sYoil = "금" Then jSw = 5
        If sYoil = "토" Then jSw = 6
        If sYoil = "일" Then jSw = 7
        iMonDay = GiGetLastDay(iYear, iMon)

        ' Gives the first date in the month that falls on iYoil. Example: March 2024 starts on a
        ' Friday (jSw 5). Monday (iYoil 1) gives 1 - 5 + 1 = -3, then plus 7 = 4, and March 4 is
        ' the first Monday.
        iYoilDay = iYoil - jSw + 1
        If iYoil < jSw Then iYoilDay = iYoilDay + 7

        If iOdr = 7 Then                             '해당 달의 마지막주
            ' Five passes are enough, because the first occurrence can gain at most four weeks
            ' within one month. The last Sunday of March 2024 climbs 3, 10, 17, 24, 31.
            For ii = 1 To 5
                If iYoilDay + 7 <= iMonDay Then iYoilDay = iYoilDay + 7
            Next ii
        Else
            iYoilDay = iYoilDay + (iOdr - 1) * 7
        End If

        ' A fifth or sixth occurrence that falls past month end yields 0.
        If iYoilDay <= iMonDay Then iDay = iYoilDay

        GiGetYoilDay = iDay

    End Function
    '==================================================================================================================================
    Public Function GoStDateEdDateDay(ByVal StDate As String, ByVal EdDate As String) As Long
        '-------------------------------------------------------------------------------------------------------------------------------
        '프로그램 소스  : Code Saer P/G, Function EnDayCheck
        '창조  일      : 1995년 06월 08일
        '-------------------------------------------------------------------------------------------------------------------------------
        Dim lRetval As Long
        Dim lStDays, lEdDays As Long
        Dim iStDay, iStMon, iStYear As Integer
        Dim iEdDay, iEdMon, iEdYear As Integer

        ' Both dates are yyyyMMdd. The parts are parsed here only to validate them, since
        ' GoDateToDays parses again.
        iStYear = CInt(Val(GsMid(StDate, 1, 4)))
        iStMon = CInt(Val(GsMid(StDate, 5, 2)))
        iStDay = CInt(Val(GsMid(StDate, 7, 2)))

        iEdYear = CInt(Val(GsMid(EdDate, 1, 4)))
        iEdMon = CInt(Val(GsMid(EdDate, 5, 2)))
        iEdDay = CInt(Val(GsMid(EdDate, 7, 2)))

        lStDays = GoDateToDays(StDate)
        lEdDays = GoDateToDays(EdDate)
        ' End minus start, so the result is negative when EdDate is earlier. For example,
        ' "20240228" to "20240301" gives 738946 - 738944 = 2.
        lRetval = lEdDays - lStDays
        ' Any zero part forces a result of 0 and sets GiCdeFlg to 0. GiCdeFlg is how a caller can
        ' tell an invalid input apart from two equal dates.
        If iStYear = 0 Or iStMon = 0 Or iStDay = 0 Or iEdYear = 0 Or iEdMon = 0 Or iEdDay = 0 Then
            lRetval = 0
            GiCdeFlg = 0
        Else
            GiCdeFlg = 1
        End If

        GoStDateEdDateDay = lRetval

    End Function
    '=================================================================================================================
    Public Function GoStMonEdMonCnt(ByVal iStYear As Integer, ByVal iStMon As Integer, ByVal iEdYear As Integer, ByVal iEdMon As Integer)
        '-----------------------------------------------------------------------------------------------------------------
        '프로그램 소스 : 년, 월로써 정수로 주어진날자의 차이 계산
        '-----------------------------------------------------------------------------------------------------------------
        Dim lRetval As Long

        lRetval = 0
        ' Counts months as year times 12 plus month, so 2023-11 to 2024-02 is 24290 - 24287 = 3.
        ' Any zero argument returns 0. With no declared return type, the Long comes back as
        ' Object.
        If iStYear = 0 Or iStMon = 0 Or iEdYear = 0 Or iEdMon = 0 Then
        Else
            lRetval = (iEdYear * 12 + iEdMon) - (iStYear * 12 + iStMon)
        End If
        GoStMonEdMonCnt = lRetval


    End Function
    '====================================================================================================================
    Public Function GoDateToDays(ByVal sDate As String) As Long
        '=============================================================================================================
        '프로그램 소스  : Function GoDateToDays
        '창조  일      : 1995년 06월 08일
        '-------------------------------------------------------------------------------------------------------------
        Dim lRetval As Long
        Dim iMonDay As Integer
        Dim iYear, iMon, iDay As Integer
        Dim i As Integer

        iYear = CInt(Val(GsMid(sDate, 1, 4)))
        iMon = CInt(Val(GsMid(sDate, 5, 2)))
        iDay = CInt(Val(GsMid(sDate, 7, 2)))

        ' Counts the days in all whole years before iYear under the Gregorian calendar, starting
        ' from year 1, with Int truncating each division. For 2024 this is 2023 * 365 + 505 - 20 +
        ' 5 = 738885.
        lRetval = ((iYear - 1) * 365) + Int((iYear - 1) / 4) - Int((iYear - 1) / 100) + Int((iYear - 1) / 400)

        ' Adds the full months before iMon, with February using the same leap test as
        ' GiGetLastDay. For 20240301 this adds 31 + 29, and the day then brings the total to
        ' 738946.
        If iMon > 1 Then
            For i = 1 To iMon - 1
                If i = 1 Then iMonDay = 31
                If i = 2 Then
                    iMonDay = 28
                    If iYear Mod 4 = 0 Then
                        If iYear Mod 100 = 0 Then
                            If iYear Mod 400 = 0 Then iMonDay = 29
                        Else
                            iMonDay = 29
                        End If
                    End If
                End If
                If i = 3 Then iMonDay = 31
                If i = 4 Then iMonDay = 30
                If i = 5 Then iMonDay = 31
                If i = 6 Then iMonDay = 30
                If i = 7 Then iMonDay = 31
                If i = 8 Then iMonDay = 31
                If i = 9 Then iMonDay = 30
                If i = 10 Then iMonDay = 31
                If i = 11 Then iMonDay = 30
                If i = 12 Then iMonDay = 31
                lRetval = lRetval + iMonDay
            Next i
        End If

        lRetval = lRetval + iDay
        GoDateToDays = lRetval

    End Function
End Module
