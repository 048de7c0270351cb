' Resolves a barcode string to a goods number (GbrNo or GcdNo) from the local SQL Server Compact
' database. GtReadGdsCodeBarcodeSort loads every GdsBarcode row into two parallel module arrays
' and sorts them together. After that, GcGetGdsBarcodeSeek searches those arrays in memory without
' a query, and it returns 0 until the load has run. The other two functions query the database
' directly through the shared GAdoCmd command, overwriting its CommandText each time. A result of
' 0 means nothing matched.
Imports System.Data.SqlServerCe


Module basBarcodeSeek
    Public GiGdsBarSeekPdaRecv As Integer                    '바코드 읽어들이기 했음
    ''' <summary>
    ''' Count of loaded rows, which is also the highest used index, since slot 0 of both arrays is
    ''' left empty.
    ''' </summary>
    Public GoGdsBarSeekCnt   As Long

    ''' <summary>
    ''' Barcodes, paired by index with the goods numbers in GcGdsBarSeekNo; the pairing is why both
    ''' arrays are always grown and sorted together.
    ''' </summary>
    Public GsGdsBarSeekBar(100000)  As String
    Public GcGdsBarSeekNo(100000)    As Decimal                     '물품키

    '*****************************************************************************************
    '*  기  능  : 바코드 조사 및 sort
    '*  변경이력:
    '*****************************************************************************************
    Public Sub GtReadGdsCodeBarcodeSort()
        Dim oAdoRs       As SqlCeDataReader

        ' Reset so a reload replaces rather than appends; the arrays keep their size, and stale
        ' slots above the count are never sorted or searched.
        GoGdsBarSeekCnt = 0

        GAdoCmd.CommandText = " Select  GbrBarcode, GbrNo from GdsBarcode "
        oAdoRs = GAdoCmd.ExecuteReader

        Do While oAdoRs.Read
            GoGdsBarSeekCnt = GoGdsBarSeekCnt + 1

            '----> 배열 확장
            If GoGdsBarSeekCnt > UBound(GsGdsBarSeekBar) Then
                ' Doubling from the current count keeps reallocation rare, e.g. the 100001st row
                ' grows both arrays to upper bound 200002.
                ReDim Preserve GsGdsBarSeekBar(GoGdsBarSeekCnt * 2)
                ReDim Preserve GcGdsBarSeekNo(GoGdsBarSeekCnt * 2)
            End If
            '<----

            GsGdsBarSeekBar(GoGdsBarSeekCnt) = GsGetNullString(oAdoRs, "GbrBarcode")
            GcGdsBarSeekNo(GoGdsBarSeekCnt) = GcGetNullValue(oAdoRs, "GbrNo")
        Loop
        ' Closed before sorting; the Array.Sort that follows passes the goods array as items so
        ' each number moves with its barcode, and it covers only indices 1 to count.
        oAdoRs.Close()

        '----> sort : 1 부터, 검색의 비교(Option Compare Binary)와 같은 순서
        Array.Sort(GsGdsBarSeekBar, GcGdsBarSeekNo, 1, CInt(GoGdsBarSeekCnt), StringComparer.Ordinal)
        '<----

    End Sub

    '*****************************************************************************************
    '*  기  능  : 바코드 조사 PDA
    '*****************************************************************************************
    Public Function GcGetGdsBarcodeSeek(sStr As String) As Decimal
        Dim I           As Long
        Dim iTmp        As Long
        Dim iSt         As Long
        Dim iEd         As Long
        Dim cFound      As Decimal
        Dim sKey        As String

        ' Leading and trailing spaces are dropped before the exact comparisons below.
        sStr = Trim(sStr)

        cFound = 0

        '----> blank : return
        If sStr = "" Then
            GcGetGdsBarcodeSeek = cFound
            Exit Function
        End If
        '<----

        '----> Not exist : return
        If GoGdsBarSeekCnt < 1 Then
            GcGetGdsBarcodeSeek = cFound
            Exit Function
        End If
        '<----

        '----> binary seek
        iSt = 1
        ' The search window is inclusive from iSt to iEd over the sorted slots 1 to count.
        iEd = GoGdsBarSeekCnt

        ' Halving stops once fewer than 11 slots remain; bounds move to the midpoint itself rather
        ' than past it, so the window shrinks but keeps the midpoint, and the linear scan below
        ' finishes the job.
        Do While iEd - iSt >= 10

            ' Int truncates, e.g. iSt 1 and iEd 20 give midpoint 10.
            iTmp = Int((iSt + iEd) / 2)
            sKey = GsGdsBarSeekBar(iTmp)

            '----> found
            If sStr = sKey Then
                cFound = GcGdsBarSeekNo(iTmp)
                GcGetGdsBarcodeSeek = cFound
                Exit Function
            End If
            '<----

            '----> 범위 축소
            If sStr < sKey Then
                ' This less-than test must agree with the ordinal sort order, or the search would
                ' discard the half that holds the key.
                iSt = iSt
                iEd = iTmp
            Else
                iSt = iTmp
                iEd = iEd
            End If
            '<----

        Loop
        '<----

        '----> linear seek
        For I = iSt To iEd
            ' Scans the remaining window, at most 11 slots, bounds included; with duplicate
            ' barcodes the first match in the window wins, and no match leaves 0.
            sKey = GsGdsBarSeekBar(I)

            '----> found 시
            If sStr = sKey Then
                cFound = GcGdsBarSeekNo(I)
                Exit For
            End If
            '<----

        Next I
        '<----

        '----> Return
        GcGetGdsBarcodeSeek = cFound
        '<----

    End Function
    '-----------------------------------------------------------------------------------------
    '-  기  능  : 물품의 바코드를 찾는다
    '-----------------------------------------------------------------------------------------
    Public Function GcGetGdsBarcode(sStr As String) As Decimal
        Dim I            As Long
        Dim oAdoRs       As SqlCeDataReader
        Dim pGdsBarGdsKey  As Decimal

        pGdsBarGdsKey = 0

        ' Single quotes are doubled so the value stays inside the SQL string literal below.
        sStr = Replace(sStr, "'", "''")

        GAdoCmd.CommandText = _
            " Select  GbrBarcode, GbrBox, GbrKey, GbrNo " _
          & " from    GdsBarcode " _
          & " Where   GbrBarcode='" & sStr & "' " _
          & " Order by GbrBarcode, GbrBox, GbrKey, GbrNo "
        oAdoRs = GAdoCmd.ExecuteReader
        I = 0

        ' Only the first row in the Order By sequence is used, so among rows sharing the barcode
        ' the lowest GbrBox, GbrKey, GbrNo combination decides the result.
        Do While oAdoRs.Read

            I = I + 1
            pGdsBarGdsKey = GcGetNullValue(oAdoRs, "GbrNo")
            Exit Do
        Loop
        oAdoRs.Close()
        GcGetGdsBarcode = pGdsBarGdsKey

    End Function
    '-----------------------------------------------------------------------------------------
    '-  기  능  : 물품의 바코드를 찾는다
    '-----------------------------------------------------------------------------------------
    Public Function GcGetGdsBarcodeRead(sStr As String) As Decimal
        Dim I            As Long
        Dim oAdoRs       As SqlCeDataReader
        Dim pGdsBarGdsKey  As Decimal

        pGdsBarGdsKey = 0

        sStr = Replace(sStr, "'", "''")

        ' The value is matched against five GdsCode columns at once with no ordering, so when
        ' several goods match, which GcdNo is returned is left to the database.
        GAdoCmd.CommandText = _
            " Select  GcdKey, GcdNo, GcdName, GcdKyg, " _
          & "         GcdBarcode, GcdBoxBarcode, GcdMboxBarcode, GcdBboxBarcode " _
          & " from    GdsCode " _
          & " Where   (GcdBarcode='" & sStr & "'" _
          & "        Or GcdBoxBarcode='" & sStr & "'" _
          & "        Or GcdMboxBarcode='" & sStr & "'" _
          & "        Or GcdBboxBarcode='" & sStr & "'" _
          & "        Or GcdCompNo='" & sStr & "'" _
          & "          ) "
        oAdoRs = GAdoCmd.ExecuteReader
        I = 0

        Do While oAdoRs.Read

            I = I + 1
            pGdsBarGdsKey = GcGetNullValue(oAdoRs, "GcdNo")
            Exit Do
        Loop
        oAdoRs.Close()
        GcGetGdsBarcodeRead = pGdsBarGdsKey

    End Function

End Module
