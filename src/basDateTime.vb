''' <summary>
''' Reads the system clock and returns the current date or time as digit strings, and also formats a
''' two-digit year and month. GsNowDate8 and GsNowTime6 each store the parsed parts in the public
''' GiNow fields. Code that reads those fields must call the matching function first to refresh
''' them.
''' </summary>
Module basDateTime
    Public GiNowYear As Integer
    Public GiNowMon As Integer
    Public GiNowDay As Integer
    Public GiNowHour As Integer
    Public GiNowMin As Integer
    Public GiNowSec As Integer
    ''' <summary>
    ''' iSel 0 gives yyyyMMdd, and any other value gives yyyy.MM.dd.
    ''' </summary>
    Public Function GsNowDate8(Optional ByVal iSel As Integer = 0) As String
        '=========================================================================================================================================
        '프로그램 소스 : 오늘 날짜와 시간
        '-----------------------------------------------------------------------------------------------------------------------------------------
        Dim sNowDate, sVal As String

        sVal = Format(Now, "yyyyMMdd")
        If iSel = 0 Then
            sNowDate = sVal
        Else
            sNowDate = Mid(sVal, 1, 4) & "." & Mid(sVal, 5, 2) & "." & Mid(sVal, 7, 2)
        End If

        ' The fields are set from the same clock reading as the returned string.
        GiNowYear = CInt(Val(Mid(sVal, 1, 4)))
        GiNowMon = CInt(Val(Mid(sVal, 5, 2)))
        GiNowDay = CInt(Val(Mid(sVal, 7, 2)))

        GsNowDate8 = sNowDate

    End Function

    '============================================================================================================
    Public Function GsNowTime6(Optional ByVal iSel As Integer = 0) As String
        '----------------------------------------------------------------------------------------------------------
        '오늘 시간
        '----------------------------------------------------------------------------------------------------------
        Dim sNowTime, sVal As String

        ' HH is the 24-hour clock. iSel 0 gives HHmmss, and any other value gives HH:mm:ss.
        sVal = Format(Now, "HHmmss")
        If iSel = 0 Then
            sNowTime = sVal
        Else
            sNowTime = Mid(sVal, 1, 2) & ":" & Mid(sVal, 3, 2) & ":" & Mid(sVal, 5, 2)
        End If

        GiNowHour = CInt(Val(Mid(sVal, 1, 2)))
        GiNowMin = CInt(Val(Mid(sVal, 3, 2)))
        GiNowSec = CInt(Val(Mid(sVal, 5, 2)))

        GsNowTime6 = sNowTime

    End Function
    '=============================================================================================================
    Public Function GsYyMm(ByVal iYear As Integer, ByVal iMon As Integer) As String
        '-------------------------------------------------------------------------------------------------------------
        Dim sYyMm As String
        ' Keeps only the last two digits of the year, so 2024 and 3 give "2403".
        sYyMm = GsRight("00" & CStr(iYear), 2) & GsRight("00" & CStr(iMon), 2)
        GsYyMm = sYyMm
    End Function
End Module
