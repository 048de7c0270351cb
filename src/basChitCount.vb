' Looks up chit numbers in the MipChit, ExtChit and ChtLogs tables through the shared GAdoCmd
' command. Date-based queries split an eight-character sDate into year (characters 1-4), month
' (5-6) and day (7-8) and filter on the matching Year, Mon and Day columns. An IO column separates
' chit kinds within each table. The Exist functions return the chit number or 0, and the Last
' functions return the next number after the day's highest. The count functions return how many
' chits one TrsKey has that day and also set GoMipChitNowCount, which must be read before another
' count call overwrites it. GtPdaChitCount fills the module counters by reading whole result sets.
Imports System.Data.SqlServerCe

Module basChitCount

    ''' <summary>
    ''' Set by GoGetTrsMipChitCount and GoGetTrsMchChitCount to the 1-based position of the
    ''' requested chit; both functions write it, so read it right after the call that set it.
    ''' </summary>
    Public GoMipChitNowCount As Long

    ''' <summary>
    ''' Totals from GtPdaChitCount; GoPdaChitCount is the sum of the five per-category counts below,
    ''' and all stay unchanged until it runs again.
    ''' </summary>
    Public GoPdaChitCount  As Long
    Public GoPdaChitCountMip As Long
    Public GoPdaChitCountMch As Long
    Public GoPdaChitCountJmn As Long
    Public GoPdaChitCountExt As Long
    Public GoPdaChitCountLog As Long

    '-----------------------------------------------------------------------------------------
    '-  기  능  : 미매이입 전표가 존재하는지 체크
    '-----------------------------------------------------------------------------------------
    Public Function GoGetMipChitExist(oChtNo As Long, sDate As String) As Long
        Dim I               As Long
        Dim oAdoRs          As SqlCeDataReader
        Dim pChtNo          As Long

        pChtNo = 0
        ' Filters MctIO 1 rows for the given day and number; Val turns each date slice into a
        ' number, so a non-numeric slice becomes 0 rather than raising an error.
        GAdoCmd.CommandText = _
            " Select  MctChtNo " _
          & " From    MipChit " _
          & " Where   MctYear=" & Val(GsMid(sDate, 1, 4)) _
          & "    And   MctMon=" & Val(GsMid(sDate, 5, 2)) _
          & "    And   MctDay=" & Val(GsMid(sDate, 7, 2)) _
          & "    And   MctIO=1" _
          & "    And   MctChtNo=" & oChtNo & " "
        oAdoRs = GAdoCmd.ExecuteReader
        I = 0

        ' A matching row sets pChtNo to its MctChtNo, which equals oChtNo, so the function returns
        ' oChtNo when the chit exists and 0 otherwise.
        Do While oAdoRs.Read

            I = I + 1
            pChtNo = Convert.ToInt64(GcGetNullValue(oAdoRs, "MctChtNo"))
        Loop
        oAdoRs.Close()
        GoGetMipChitExist = pChtNo

    End Function
    '-----------------------------------------------------------------------------------------
    '-  기  능  : 매입 전표가 존재하는지 체크
    '-----------------------------------------------------------------------------------------
    Public Function GoGetMchChitExist(oChtNo As Long, sDate As String) As Long
        Dim I               As Long
        Dim oAdoRs          As SqlCeDataReader
        Dim pChtNo          As Long

        pChtNo = 0
        ' Same check as GoGetMipChitExist, made against the MctIO 2 rows of the same MipChit
        ' table.
        GAdoCmd.CommandText = _
            " Select  MctChtNo " _
          & " From    MipChit " _
          & " Where   MctYear=" & Val(GsMid(sDate, 1, 4)) _
          & "    And   MctMon=" & Val(GsMid(sDate, 5, 2)) _
          & "    And   MctDay=" & Val(GsMid(sDate, 7, 2)) _
          & "    And   MctIO=2" _
          & "    And   MctChtNo=" & oChtNo & " "

        oAdoRs = GAdoCmd.ExecuteReader
        I = 0

        Do While oAdoRs.Read

            I = I + 1
            pChtNo = Convert.ToInt64(GcGetNullValue(oAdoRs, "MctChtNo"))
        Loop
        oAdoRs.Close()
        GoGetMchChitExist = pChtNo

    End Function
    '-----------------------------------------------------------------------------------------
    '-  기  능  : 차변대체 전표가 존재하는지 체크
    '-----------------------------------------------------------------------------------------
    Public Function GoGetCarChitExist(oChtNo As Long, sDate As String) As Long
        Dim I               As Long
        Dim oAdoRs          As SqlCeDataReader
        Dim pChtNo          As Long

        pChtNo = 0
        ' ExtChit check fixed to EctIO 1; GoGetExtChitExist below runs the same query with a
        ' caller-supplied IO, so calling it with 1 gives the same result.
        GAdoCmd.CommandText = _
            " Select  EctChtNo " _
          & " From    ExtChit " _
          & " Where   EctYear=" & Val(GsMid(sDate, 1, 4)) _
          & "    And   EctMon=" & Val(GsMid(sDate, 5, 2)) _
          & "    And   EctDay=" & Val(GsMid(sDate, 7, 2)) _
          & "    And   EctIO=1" _
          & "    And   EctChtNo=" & oChtNo & " "
        oAdoRs = GAdoCmd.ExecuteReader
        I = 0

        Do While oAdoRs.Read

            I = I + 1
            pChtNo = Convert.ToInt64(GcGetNullValue(oAdoRs, "EctChtNo"))
        Loop
        oAdoRs.Close()
        GoGetCarChitExist = pChtNo

    End Function
    '-----------------------------------------------------------------------------------------
    '-  기  능  : 대체 전표가 존재하는지 체크
    '-----------------------------------------------------------------------------------------
    Public Function GoGetExtChitExist(oChtNo As Long, sDate As String, iIO As Integer) As Long
        Dim I               As Long
        Dim oAdoRs          As SqlCeDataReader
        Dim pChtNo          As Long

        pChtNo = 0
        ' iIO is concatenated as a number, so any integer is accepted; a value that no row carries
        ' simply returns 0.
        GAdoCmd.CommandText = _
            " Select  EctChtNo " _
          & " From    ExtChit " _
          & " Where   EctYear=" & Val(GsMid(sDate, 1, 4)) _
          & "    And   EctMon=" & Val(GsMid(sDate, 5, 2)) _
          & "    And   EctDay=" & Val(GsMid(sDate, 7, 2)) _
          & "    And   EctIO=" & iIO _
          & "    And   EctChtNo=" & oChtNo & " "
        oAdoRs = GAdoCmd.ExecuteReader
        I = 0

        Do While oAdoRs.Read

            I = I + 1
            pChtNo = Convert.ToInt64(GcGetNullValue(oAdoRs, "EctChtNo"))
        Loop
        oAdoRs.Close()
        GoGetExtChitExist = pChtNo

    End Function
    '-----------------------------------------------------------------------------------------
    '-  기  능  : 미매이입 마지막 전표번호
    '-----------------------------------------------------------------------------------------
    Public Function GoGetMipChitLast(sDate As String) As Long
        Dim I               As Long
        Dim oAdoRs          As SqlCeDataReader
        Dim pChtNo          As Long

        pChtNo = 0
        ' Max yields a single row even on a day with no MctIO 1 chits, so the loop reads once;
        ' e.g. a highest chit of 17 makes the function return 18.
        GAdoCmd.CommandText = _
            " Select  Max(MctChtNo) As MctChtNo " _
          & " From    MipChit " _
          & " Where   MctYear=" & Val(GsMid(sDate, 1, 4)) _
          & "    And   MctMon=" & Val(GsMid(sDate, 5, 2)) _
          & "    And   MctDay=" & Val(GsMid(sDate, 7, 2)) _
          & "    And   MctIO=1 "
        oAdoRs = GAdoCmd.ExecuteReader
        I = 0

        Do While oAdoRs.Read

            I = I + 1
            pChtNo = Convert.ToInt64(GcGetNullValue(oAdoRs, "MctChtNo"))
        Loop
        oAdoRs.Close()
        ' Adding 1 turns the day's highest number into the next one; if the value read is 0, the
        ' result is 1.
        pChtNo = pChtNo + 1
        GoGetMipChitLast = pChtNo

    End Function
    '-----------------------------------------------------------------------------------------
    '-  기  능  : 매입 마지막 전표번호
    '-----------------------------------------------------------------------------------------
    Public Function GoGetMchChitLast(sDate As String) As Long
        Dim I               As Long
        Dim oAdoRs          As SqlCeDataReader
        Dim pChtNo          As Long

        pChtNo = 0
        ' Next-number lookup for MctIO 2, mirroring GoGetMipChitLast.
        GAdoCmd.CommandText = _
            " Select  Max(MctChtNo) As MctChtNo " _
          & " From    MipChit " _
          & " Where   MctYear=" & Val(GsMid(sDate, 1, 4)) _
          & "    And   MctMon=" & Val(GsMid(sDate, 5, 2)) _
          & "    And   MctDay=" & Val(GsMid(sDate, 7, 2)) _
          & "    And   MctIO=2 "
        oAdoRs = GAdoCmd.ExecuteReader
        I = 0

        Do While oAdoRs.Read

            I = I + 1
            pChtNo = Convert.ToInt64(GcGetNullValue(oAdoRs, "MctChtNo"))
        Loop
        oAdoRs.Close()
        pChtNo = pChtNo + 1
        GoGetMchChitLast = pChtNo

    End Function
    '-----------------------------------------------------------------------------------------
    '-  기  능  : 대체 마지막 전표번호
    '-----------------------------------------------------------------------------------------
    Public Function GoGetCarChitLast(sDate As String) As Long
        Dim I               As Long
        Dim oAdoRs          As SqlCeDataReader
        Dim pChtNo          As Long

        pChtNo = 0
        ' Same query as GoGetExtChitLast with iIO fixed to 1.
        GAdoCmd.CommandText = _
            " Select  Max(EctChtNo) As EctChtNo " _
          & " From    ExtChit " _
          & " Where   EctYear=" & Val(GsMid(sDate, 1, 4)) _
          & "    And   EctMon=" & Val(GsMid(sDate, 5, 2)) _
          & "    And   EctDay=" & Val(GsMid(sDate, 7, 2)) _
          & "    And   EctIO=1 "
        oAdoRs = GAdoCmd.ExecuteReader
        I = 0

        Do While oAdoRs.Read

            I = I + 1
            pChtNo = Convert.ToInt64(GcGetNullValue(oAdoRs, "EctChtNo"))
        Loop
        oAdoRs.Close()
        pChtNo = pChtNo + 1
        GoGetCarChitLast = pChtNo

    End Function
    '-----------------------------------------------------------------------------------------
    '-  기  능  : 대체 마지막 전표번호
    '-----------------------------------------------------------------------------------------
    Public Function GoGetExtChitLast(sDate As String, iIO As Integer) As Long
        Dim I               As Long
        Dim oAdoRs          As SqlCeDataReader
        Dim pChtNo          As Long

        pChtNo = 0
        ' Next EctChtNo for the day, counted within the caller's IO value only.
        GAdoCmd.CommandText = _
            " Select  Max(EctChtNo) As EctChtNo " _
          & " From    ExtChit " _
          & " Where   EctYear=" & Val(GsMid(sDate, 1, 4)) _
          & "    And   EctMon=" & Val(GsMid(sDate, 5, 2)) _
          & "    And   EctDay=" & Val(GsMid(sDate, 7, 2)) _
          & "    And   EctIO=" & iIO & " "
        oAdoRs = GAdoCmd.ExecuteReader
        I = 0

        Do While oAdoRs.Read

            I = I + 1
            pChtNo = Convert.ToInt64(GcGetNullValue(oAdoRs, "EctChtNo"))
        Loop
        oAdoRs.Close()
        pChtNo = pChtNo + 1
        GoGetExtChitLast = pChtNo

    End Function
    '-----------------------------------------------------------------------------------------
    '-  기  능  : 거래처 전표 번호가 몇번째 인지
    '-----------------------------------------------------------------------------------------
    Public Function GoGetTrsMipChitCount(oMipChit As Long, TrsKey As Decimal, sDate As String) As Long
        Dim I               As Long
        Dim oAdoRs          As SqlCeDataReader
        Dim pChtNo          As Long

        pChtNo = 0
        ' Reset before the query so that a chit absent from the rows leaves it at 0.
        GoMipChitNowCount = 0
        GAdoCmd.CommandText = _
            " Select  MctChtNo " _
          & " from    MipChit " _
          & " Where   MctYear=" & Val(GsMid(sDate, 1, 4)) _
          & "    And   MctMon=" & Val(GsMid(sDate, 5, 2)) _
          & "    And   MctDay=" & Val(GsMid(sDate, 7, 2)) _
          & "    And   MctIO=1" _
          & "    And   MctTrsKey=" & TrsKey _
          & "  Order by MctChtNo "
        oAdoRs = GAdoCmd.ExecuteReader
        I = 0

        Do While oAdoRs.Read

            I = I + 1
            pChtNo = Convert.ToInt64(GcGetNullValue(oAdoRs, "MctChtNo"))

            ' Example: with chits 3, 7 and 12 and oMipChit 7, GoMipChitNowCount becomes 2 and the
            ' function returns 3, the total number of rows read.
            If oMipChit = pChtNo Then GoMipChitNowCount = I
        Loop
        oAdoRs.Close()
        ' The return value is the row count, not a chit number; pChtNo is reused to hold it.
        pChtNo = I
        GoGetTrsMipChitCount = pChtNo

    End Function

    '-----------------------------------------------------------------------------------------
    '-  기  능  : 거래처 전표 번호가 몇번째 인지
    '-----------------------------------------------------------------------------------------
    Public Function GoGetTrsMchChitCount(oMipChit As Long, TrsKey As Decimal, sDate As String) As Long
        Dim I               As Long
        Dim oAdoRs          As SqlCeDataReader
        Dim pChtNo          As Long

        pChtNo = 0
        GoMipChitNowCount = 0
        ' Differs from GoGetTrsMipChitCount only by reading MctIO 2 rows with MctSss10 0; it
        ' writes the same GoMipChitNowCount global.
        GAdoCmd.CommandText = _
            " Select  MctChtNo " _
          & " from    MipChit " _
          & " Where   MctYear=" & Val(GsMid(sDate, 1, 4)) _
          & "    And   MctMon=" & Val(GsMid(sDate, 5, 2)) _
          & "    And   MctDay=" & Val(GsMid(sDate, 7, 2)) _
          & "    And   MctIO=2 And MctSss10=0" _
          & "    And   MctTrsKey=" & TrsKey _
          & "  Order by MctChtNo "
        oAdoRs = GAdoCmd.ExecuteReader
        I = 0

        Do While oAdoRs.Read

            I = I + 1
            pChtNo = Convert.ToInt64(GcGetNullValue(oAdoRs, "MctChtNo"))

            If oMipChit = pChtNo Then GoMipChitNowCount = I
        Loop
        oAdoRs.Close()
        pChtNo = I
        GoGetTrsMchChitCount = pChtNo

    End Function

    Public Sub GtPdaChitCount()
        ' Counts MctIO 1 chits flagged MctSss1 1 across all dates, by reading the rows one at a
        ' time rather than using a Count aggregate.
        GAdoCmd.CommandText = _
            " Select  MctYear, MctMon, MctIO, MctDay, MctChtNo " _
          & " from    MipChit " _
          & " Where   MctIO=1" _
          & "    And   MctSss1=1 "
        Dim oAdoRs As SqlCeDataReader = GAdoCmd.ExecuteReader

        GoPdaChitCountMip = 0

        Do While oAdoRs.Read()
            GoPdaChitCountMip = GoPdaChitCountMip + 1
        Loop

        ' Each reader is closed before the shared command gets new text and is executed again.
        oAdoRs.Close()

        ' MctIO 2 rows are split by MctSss10: 0 is counted here as Mch, and 1 in the next query as
        ' Jmn.
        GAdoCmd.CommandText = _
            " Select  MctYear, MctMon, MctIO, MctDay, MctChtNo " _
          & " from    MipChit " _
          & " Where   MctIO=2 And MctSss10=0" _
          & "    And   MctSss1=1 "
        oAdoRs = GAdoCmd.ExecuteReader

        GoPdaChitCountMch = 0

        Do While oAdoRs.Read()
            GoPdaChitCountMch = GoPdaChitCountMch + 1
        Loop

        oAdoRs.Close()

        GAdoCmd.CommandText = _
            " Select  MctYear, MctMon, MctIO, MctDay, MctChtNo " _
          & " from    MipChit " _
          & " Where   MctIO=2 And MctSss10=1" _
          & "    And   MctSss1=1 "
        oAdoRs = GAdoCmd.ExecuteReader

        GoPdaChitCountJmn = 0

        Do While oAdoRs.Read()
            GoPdaChitCountJmn = GoPdaChitCountJmn + 1
        Loop

        oAdoRs.Close()

        ' ExtChit rows of any positive EctIO with EctSss1 1 go into one combined total.
        GAdoCmd.CommandText = _
            " Select  EctYear, EctMon, EctIO, EctDay, EctChtNo " _
          & " from    ExtChit " _
          & " Where   EctIO>0" _
          & "    And   EctSss1=1 "
        oAdoRs = GAdoCmd.ExecuteReader

        GoPdaChitCountExt = 0

        Do While oAdoRs.Read()
            GoPdaChitCountExt = GoPdaChitCountExt + 1
        Loop

        oAdoRs.Close()

        ' ChtLogs rows are selected by ClgSss2 rather than a Sss1 flag, with any positive ClgIO.
        GAdoCmd.CommandText = _
            " Select  ClgYear, ClgMon, ClgIO, ClgDay, ClgChtNo, ClgSeq " _
          & " from    ChtLogs " _
          & " Where   ClgIO>0" _
          & "    And   ClgSss2=1 "
        oAdoRs = GAdoCmd.ExecuteReader

        GoPdaChitCountLog = 0

        Do While oAdoRs.Read()
            GoPdaChitCountLog = GoPdaChitCountLog + 1
        Loop

        oAdoRs.Close()

        ' Each of the five counts was reset just before its loop, so the grand total reflects only
        ' this run.
        GoPdaChitCount = GoPdaChitCountMip + GoPdaChitCountMch + GoPdaChitCountJmn + GoPdaChitCountExt + GoPdaChitCountLog

    End Sub

End Module
