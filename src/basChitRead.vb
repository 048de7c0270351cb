''' <summary>
''' Loads one slip (chit) and its detail lines from a SQL Server CE database into module-level
''' variables that other code reads afterwards. Each public entry point runs three steps in fixed
''' order: clear the shared buffers, read the single header row into MctRead or EctRead, then read
''' the detail rows into McgRead or EcgRead together with the parallel goods and price arrays. The
''' detail step depends on the header just loaded, because the MipGods price join uses the header's
''' trade key and the sale reader picks the detail IO value from the header. All queries run through
''' the shared GAdoCmd command, nothing is returned, and the results stay in this module's Public
''' variables until the next read overwrites them.
''' </summary>
Module basChitRead

    ''' <summary>
    ''' Header buffer for MipChit reads; ftMipChitClear resets it before every read, so after a
    ''' lookup with no matching row it holds the cleared defaults (GiMctSss1 = 1, everything else
    ''' zero or empty).
    ''' </summary>
    Public MctRead As basChitWrite.MipChit
    ''' <summary>
    ''' Header buffer for ExtChit reads, filled by ftReadExtChitSub and reset by ftExtChitClear with
    ''' the same default pattern, GiEctSss1 = 1.
    ''' </summary>
    Public EctRead As basChitWrite.ExtChit
    ''' <summary>
    ''' Detail rows of a MipChit slip; the bounds are 0 to 150, but the reader fills from index 1
    ''' upward and the clear loop only touches 1 to 150, so this module never writes index 0.
    ''' </summary>
    Public McgRead(150) As basChitWrite.MipGods
    ''' <summary>
    ''' Detail rows of an ExtChit slip, indexed like McgRead: from 1 upward in EcgSeq order, with
    ''' index 0 unused by this module.
    ''' </summary>
    Public EcgRead(150) As basChitWrite.ExtGods

    ''' <summary>
    ''' The GcdRead arrays are parallel to whichever detail array was read last: entry i holds the
    ''' GdsCode columns joined to detail row i. The Mip and Ext readers both write them and both
    ''' clear routines reset them, so reading one kind of slip wipes the goods data of the other.
    ''' </summary>
    Public GcdReadNo(150) As Decimal
    Public GcdReadName(150) As String
    Public GcdReadKyg(150) As String
    Public GcdReadBarcode(150) As String
    Public GcdReadTax(150) As Integer
    Public GcdReadZtax(150) As Integer
    Public GcdReadBoxSu(150) As Decimal
    ''' <summary>
    ''' The TpsRead arrays hold the TrsPris price columns for detail row i. Only ftReadMipGodsSub
    ''' fills them, and only when iPdaSend is 0, so after an Ext read or a PDA-mode read they stay
    ''' at cleared zeros and empty strings.
    ''' </summary>
    Public TpsReadMeip1(150) As Decimal
    Public TpsReadMeip2(150) As Decimal
    Public TpsReadMech1(150) As Decimal
    Public TpsReadMech2(150) As Decimal
    Public TpsReadBarcode(150) As String

    '==============================================================================
    ' 판매전표단독입력 엔터누를 시 자료 읽기
    ' <ex> gtReadMipChit3000,2,3, Val(Mid(TxtCode.Text, 4, 7)),0)
    '==============================================================================
    Public Sub GtReadMipChit(ByVal iYear As Integer, ByVal iMon As Integer, ByVal iDay As Integer, ByVal oChtNo As Long, Optional ByVal iPdaSend As Integer = 0)
        ' Clearing first matters because the header loop assigns only when a row exists; without
        ' it a missing slip would leave the previous slip's values in MctRead and McgRead.
        Call ftMipChitClear()
        ' Header lookup with MctIO fixed at 1. It must run before the detail read, because that
        ' query's TrsPris join embeds MctRead.GcMctTrsKey.
        Call ftReadMipChitSub(iYear, iMon, iDay, oChtNo, 1)
        ' Detail lookup with the same IO value 1; iPdaSend passes through and chooses between the
        ' joined query and the plain MipGods query.
        Call ftReadMipGodsSub(iYear, iMon, iDay, oChtNo, 1, iPdaSend)
    End Sub

    '==============================================================================
    ' 매출전표단독입력 엔터누를 시 자료 읽기
    ' <ex> gtReadMipChit3000,2,3, Val(Mid(TxtCode.Text, 4, 7)),0)
    '==============================================================================
    Public Sub GtReadMchChit(ByVal iYear As Integer, ByVal iMon As Integer, ByVal iDay As Integer, ByVal oChtNo As Long, Optional ByVal iPdaSend As Integer = 0)
        ' Same clear-then-read sequence as GtReadMipChit, but the header is looked up with MctIO
        ' 2.
        Call ftMipChitClear()
        Call ftReadMipChitSub(iYear, iMon, iDay, oChtNo, 2)
        ' The detail IO comes from the header loaded on the previous line: when MctSss10 is 0 the
        ' detail rows stored under McgIO 2 are read, and any other value reads those under McgIO
        ' 3. If no header matched, the clear left MctSss10 at 0, so the detail read uses 2.
        Call ftReadMipGodsSub(iYear, iMon, iDay, oChtNo, IIf(MctRead.GiMctSss10 = 0, 2, 3), iPdaSend)
    End Sub

    '==============================================================================
    ' 자동차전표단독입력 엔터누를 시 자료 읽기
    ' <ex> gtReadCarChit3000,2,3, Val(Mid(TxtCode.Text, 4, 7)),0)
    '==============================================================================
    Public Sub GtReadCarChit(ByVal iYear As Integer, ByVal iMon As Integer, ByVal iDay As Integer, ByVal oChtNo As Long, Optional ByVal iPdaSend As Integer = 0)
        ' Uses the ExtChit buffers with the IO value fixed at 1 for both header and detail, so it
        ' behaves like GtReadExtChit called with iIO = 1.
        Call ftExtChitClear()
        Call ftReadExtChitSub(iYear, iMon, iDay, oChtNo, 1)
        Call ftReadExtGodsSub(iYear, iMon, iDay, oChtNo, 1, iPdaSend)
    End Sub

    '==============================================================================
    ' input, output입력 엔터누를 시 자료 읽기
    ' <ex> GtReadExtChit(3000,2,3, Val(Mid(TxtCode.Text, 4, 7)),0)
    '==============================================================================
    Public Sub GtReadExtChit(ByVal iYear As Integer, ByVal iMon As Integer, ByVal iDay As Integer, _
                            ByVal oChtNo As Long, ByVal iIO As Integer, Optional ByVal iPdaSend As Integer = 0)
        ' Resets EctRead, EcgRead and the shared Gcd and Tps arrays before the lookup, so nothing
        ' from an earlier slip survives a miss.
        Call ftExtChitClear()

        ' The caller's iIO selects the header row here and the detail rows on the next line, so
        ' header and lines always share one IO value on this path, unlike GtReadMchChit.
        Call ftReadExtChitSub(iYear, iMon, iDay, oChtNo, iIO)
        Call ftReadExtGodsSub(iYear, iMon, iDay, oChtNo, iIO, iPdaSend)
    End Sub

    '==============================================================================
    ' 일반전표 읽기
    '==============================================================================
    Private Sub ftReadMipChitSub(ByVal iYear As Integer, ByVal iMon As Integer, ByVal iDay As Integer, _
                             ByVal oChtNo As Integer, ByVal iIO As Integer)
        ' oChtNo arrives as Long from the public callers, but this parameter is Integer. The
        ' implicit narrowing raises OverflowException for slip numbers beyond the Integer range
        ' before any query runs.
        Dim GRs As SqlServerCe.SqlCeDataReader
        Dim GiCount As Long

        With GAdoCmd
            ' The filter values are concatenated into the SQL text as numbers. With iYear 7, iMon
            ' 2, iDay 3, iIO 1 and slip 15, the condition becomes MctYear=7 And MctMon=2 And
            ' MctDay=3 And MctIO=1 And MctChtNo=15. The ORDER BY lists only filtered columns, so
            ' it does not decide which of several matching rows wins.
            .CommandText = " Select  MctYear, MctMon, MctIO, " & _
                           "         MctDay, MctDate, MctChtNo, " & _
                           "         MctGubun, MctTax, MctCarBank, " & _
                           "         MctPsnKey, MctTrsKey, MctBankKey, " & _
                           "         MctHab, MctGum, MctBuga, MctNtx, MctZtax, " & _
                           "         MctDc, MctJikup, MctMiji, " & _
                           "         MctBanpum, MctPason, MctIik, MctIrt1, MctIrt2, " & _
                           "         MctChaek, MctUnban, MctSangha, " & _
                           "         MctBigo1, MctBigo2, MctWrtDate, MctWrtTime, " & _
                           "         MctSss1, MctSss2, MctSss3, MctSss4, MctSss5, " & _
                           "         MctSss6, MctSss7, MctSss8, MctSss9, MctSss10 " & _
                           " from    MipChit " & _
                           " Where   MctYear=" & iYear & _
                           "    And   MctMon=" & iMon & _
                           "    And   MctDay=" & iDay & _
                           "    And   MctIO=" & iIO & _
                           "    And   MctChtNo=" & oChtNo & _
                           "  Order by MctYear, MctMon, MctIO, MctDay, MctChtNo "
        End With
        ' The query runs on the shared GAdoCmd, whose connection is set up outside this module.
        GRs = GAdoCmd.ExecuteReader()

        GiCount = 0
        ' Every matching row overwrites the same MctRead fields, so if several rows matched, the
        ' last one read is what remains. GiCount counts rows but is not used afterwards.
        Do While GRs.Read()
            GiCount = GiCount + 1
            ' Each column goes through basCommon.GcGetNullValue or GsGetNullString and is then
            ' converted. Convert.ToInt32 and ToInt64 throw if the returned value cannot be
            ' converted or lies outside the target range.
            MctRead.GiMctYear = Convert.ToInt32(basCommon.GcGetNullValue(GRs, "MctYear"))
            MctRead.GiMctMon = Convert.ToInt32(basCommon.GcGetNullValue(GRs, "MctMon"))
            MctRead.GiMctIO = Convert.ToInt32(basCommon.GcGetNullValue(GRs, "MctIO"))
            MctRead.GiMctDay = Convert.ToInt32(basCommon.GcGetNullValue(GRs, "MctDay"))
            MctRead.GsMctDate = basCommon.GsGetNullString(GRs, "MctDate")
            MctRead.GoMctChtNo = Convert.ToInt64(basCommon.GcGetNullValue(GRs, "MctChtNo"))
            MctRead.GiMctGubun = Convert.ToInt32(basCommon.GcGetNullValue(GRs, "MctGubun"))
            MctRead.GiMctTax = Convert.ToInt32(basCommon.GcGetNullValue(GRs, "MctTax"))
            MctRead.GiMctCarBank = Convert.ToInt32(basCommon.GcGetNullValue(GRs, "MctCarBank"))
            ' Key and amount columns are stored as returned, without a Convert call. The
            ' GcMctTrsKey set here is later spliced into the detail query's TrsPris join.
            MctRead.GcMctPsnKey = basCommon.GcGetNullValue(GRs, "MctPsnKey")
            MctRead.GcMctTrsKey = basCommon.GcGetNullValue(GRs, "MctTrsKey")
            MctRead.GcMctBankKey = basCommon.GcGetNullValue(GRs, "MctBankKey")
            MctRead.GcMctHab = basCommon.GcGetNullValue(GRs, "MctHab")
            MctRead.GcMctGum = basCommon.GcGetNullValue(GRs, "MctGum")
            MctRead.GcMctBuga = basCommon.GcGetNullValue(GRs, "MctBuga")
            MctRead.GcMctNtx = basCommon.GcGetNullValue(GRs, "MctNtx")
            MctRead.GcMctZtax = basCommon.GcGetNullValue(GRs, "MctZtax")
            MctRead.GcMctDc = basCommon.GcGetNullValue(GRs, "MctDc")
            MctRead.GcMctJikup = basCommon.GcGetNullValue(GRs, "MctJikup")
            MctRead.GcMctMiji = basCommon.GcGetNullValue(GRs, "MctMiji")
            MctRead.GcMctBanpum = basCommon.GcGetNullValue(GRs, "MctBanpum")
            MctRead.GcMctPason = basCommon.GcGetNullValue(GRs, "MctPason")
            MctRead.GcMctIik = basCommon.GcGetNullValue(GRs, "MctIik")
            MctRead.GcMctIrt1 = basCommon.GcGetNullValue(GRs, "MctIrt1")
            MctRead.GcMctIrt2 = basCommon.GcGetNullValue(GRs, "MctIrt2")
            MctRead.GcMctChaek = basCommon.GcGetNullValue(GRs, "MctChaek")
            MctRead.GcMctUnban = basCommon.GcGetNullValue(GRs, "MctUnban")
            MctRead.GcMctSangha = basCommon.GcGetNullValue(GRs, "MctSangha")
            MctRead.GsMctBigo1 = basCommon.GsGetNullString(GRs, "MctBigo1")
            MctRead.GsMctBigo2 = basCommon.GsGetNullString(GRs, "MctBigo2")
            MctRead.GsMctWrtDate = basCommon.GsGetNullString(GRs, "MctWrtDate")
            MctRead.GsMctWrtTime = basCommon.GsGetNullString(GRs, "MctWrtTime")
            ' MctSss1 to MctSss10 are converted with ToInt64; MctSss10 is the field GtReadMchChit
            ' inspects to choose the detail IO.
            MctRead.GiMctSss1 = Convert.ToInt64(basCommon.GcGetNullValue(GRs, "MctSss1"))
            MctRead.GiMctSss2 = Convert.ToInt64(basCommon.GcGetNullValue(GRs, "MctSss2"))
            MctRead.GiMctSss3 = Convert.ToInt64(basCommon.GcGetNullValue(GRs, "MctSss3"))
            MctRead.GiMctSss4 = Convert.ToInt64(basCommon.GcGetNullValue(GRs, "MctSss4"))
            MctRead.GiMctSss5 = Convert.ToInt64(basCommon.GcGetNullValue(GRs, "MctSss5"))
            MctRead.GiMctSss6 = Convert.ToInt64(basCommon.GcGetNullValue(GRs, "MctSss6"))
            MctRead.GiMctSss7 = Convert.ToInt64(basCommon.GcGetNullValue(GRs, "MctSss7"))
            MctRead.GiMctSss8 = Convert.ToInt64(basCommon.GcGetNullValue(GRs, "MctSss8"))
            MctRead.GiMctSss9 = Convert.ToInt64(basCommon.GcGetNullValue(GRs, "MctSss9"))
            MctRead.GiMctSss10 = Convert.ToInt64(basCommon.GcGetNullValue(GRs, "MctSss10"))
        Loop
        ' The reader is closed after the loop, before the detail read replaces
        ' GAdoCmd.CommandText.
        GRs.Close()
    End Sub

    '==============================================================================
    ' 일반전표상세 읽기
    '==============================================================================
    Private Sub ftReadMipGodsSub(ByVal iYear As Integer, ByVal iMon As Integer, ByVal iDay As Integer, _
                             ByVal oChtNo As Integer, ByVal iIO As Integer, ByVal iPdaSend As Integer)
        Dim GRs As SqlServerCe.SqlCeDataReader
        Dim GiCount As Long

        ' iPdaSend = 0 selects the joined query, which also returns goods and price columns. Any
        ' other value reads MipGods alone, and the loop below then skips the parallel arrays.
        If iPdaSend = 0 Then
            With GAdoCmd
                ' Both joins are LEFT OUTER, so a detail line with no matching GdsCode or TrsPris
                ' row still comes back, with null goods or price columns. The TrsPris condition
                ' embeds MctRead.GcMctTrsKey as text, so it uses the key of the header loaded just
                ' before; after a header miss that key is the cleared 0.
                .CommandText = " Select  McgYear, McgMon, McgIO, McgDay, " & _
                               "         McgDate, McgChtNo, McgSeq, " & _
                               "         McgGdsKey, McgSu, McgDanga, McgGdanga, " & _
                               "         McgHab, McgGum, McgBuga, McgNtx, McgZtax, " & _
                               "         McgPasonChk, McgPdanga, McgIik, McgChaek, McgChaChk, " & _
                               "         McgSss1, McgSss2, McgSss3, McgSss4, McgSss5, " & _
                               "         GcdNo, GcdName, GcdKyg, GcdBarcode, GcdTax, GcdZtax, GcdBoxSu, " & _
                               "         TpsMeip1, TpsMeip2, TpsMech1, TpsMech2, TpsBarcode " & _
                               " from    (MipGods Left Outer Join GdsCode On McgGdsKey=GcdKey) " & _
                               "         Left Outer Join TrsPris On (TpsTrsKey=" & MctRead.GcMctTrsKey & " And McgGdsKey=TpsGdsKey) " & _
                               " Where   McgYear=" & iYear & _
                               "    And   McgMon=" & iMon & _
                               "    And   McgDay=" & iDay & _
                               "    And   McgIO=" & iIO & _
                               "    And   McgChtNo=" & oChtNo & _
                               "  Order by McgYear, McgMon, McgIO, McgDay, McgChtNo, McgSeq "
            End With
        Else
            ' Same MipGods columns and filter as the branch above, but without joins, so the
            ' result has no Gcd or Tps columns; the loop guards those reads with the same iPdaSend
            ' test.
            With GAdoCmd
                .CommandText = " Select  McgYear, McgMon, McgIO, McgDay, " & _
                               "         McgDate, McgChtNo, McgSeq, " & _
                               "         McgGdsKey, McgSu, McgDanga, McgGdanga, " & _
                               "         McgHab, McgGum, McgBuga, McgNtx, McgZtax, " & _
                               "         McgPasonChk, McgPdanga, McgIik, McgChaek, McgChaChk, " & _
                               "         McgSss1, McgSss2, McgSss3, McgSss4, McgSss5 " & _
                               " from    MipGods " & _
                               " Where   McgYear=" & iYear & _
                               "    And   McgMon=" & iMon & _
                               "    And   McgDay=" & iDay & _
                               "    And   McgIO=" & iIO & _
                               "    And   McgChtNo=" & oChtNo & _
                               "  Order by McgYear, McgMon, McgIO, McgDay, McgChtNo, McgSeq "
            End With
        End If
        ' The ORDER BY ends in McgSeq, and its other columns are fixed by the WHERE, so rows
        ' arrive in McgSeq order. With sequences 1, 2 and 5, the rows land in McgRead(1), (2) and
        ' (3), so an array index is not the McgSeq value.
        GRs = GAdoCmd.ExecuteReader()

        GiCount = 0
        ' GiCount starts at 0 and is incremented before use, so the first row goes to index 1. A
        ' 151st row would index past the upper bound of 150 and raise IndexOutOfRangeException.
        ' Entries above the last row keep the values ftMipChitClear set.
        Do While GRs.Read()
            GiCount = GiCount + 1
            ' Year, month, IO, day and the flag columns go through Convert.ToInt32, and slip and
            ' sequence numbers through ToInt64. McgSss2 is the one Sss field converted to Int64.
            McgRead(GiCount).GiMcgYear = Convert.ToInt32(basCommon.GcGetNullValue(GRs, "McgYear"))
            McgRead(GiCount).GiMcgMon = Convert.ToInt32(basCommon.GcGetNullValue(GRs, "McgMon"))
            McgRead(GiCount).GiMcgIO = Convert.ToInt32(basCommon.GcGetNullValue(GRs, "McgIO"))
            McgRead(GiCount).GiMcgDay = Convert.ToInt32(basCommon.GcGetNullValue(GRs, "McgDay"))
            McgRead(GiCount).GsMcgDate = basCommon.GsGetNullString(GRs, "McgDate")
            McgRead(GiCount).GoMcgChtNo = Convert.ToInt64(basCommon.GcGetNullValue(GRs, "McgChtNo"))
            McgRead(GiCount).GoMcgSeq = Convert.ToInt64(basCommon.GcGetNullValue(GRs, "McgSeq"))
            McgRead(GiCount).GcMcgGdsKey = basCommon.GcGetNullValue(GRs, "McgGdsKey")
            McgRead(GiCount).GcMcgSu = basCommon.GcGetNullValue(GRs, "McgSu")
            McgRead(GiCount).GcMcgDanga = basCommon.GcGetNullValue(GRs, "McgDanga")
            McgRead(GiCount).GcMcgGDanga = basCommon.GcGetNullValue(GRs, "McgGdanga")
            McgRead(GiCount).GcMcgHab = basCommon.GcGetNullValue(GRs, "McgHab")
            McgRead(GiCount).GcMcgGum = basCommon.GcGetNullValue(GRs, "McgGum")
            McgRead(GiCount).GcMcgBuga = basCommon.GcGetNullValue(GRs, "McgBuga")
            McgRead(GiCount).GcMcgNtx = basCommon.GcGetNullValue(GRs, "McgNtx")
            McgRead(GiCount).GcMcgZtax = basCommon.GcGetNullValue(GRs, "McgZtax")
            McgRead(GiCount).GiMcgPasonChk = Convert.ToInt32(basCommon.GcGetNullValue(GRs, "McgPasonChk"))
            McgRead(GiCount).GcMcgPDanga = basCommon.GcGetNullValue(GRs, "McgPdanga")
            McgRead(GiCount).GcMcgIik = basCommon.GcGetNullValue(GRs, "McgIik")
            McgRead(GiCount).GcMcgChaek = basCommon.GcGetNullValue(GRs, "McgChaek")
            McgRead(GiCount).GiMcgChaChk = Convert.ToInt32(basCommon.GcGetNullValue(GRs, "McgChaChk"))
            McgRead(GiCount).GiMcgSss1 = Convert.ToInt32(basCommon.GcGetNullValue(GRs, "McgSss1"))
            McgRead(GiCount).GiMcgSss2 = Convert.ToInt64(basCommon.GcGetNullValue(GRs, "McgSss2"))
            McgRead(GiCount).GiMcgSss3 = Convert.ToInt32(basCommon.GcGetNullValue(GRs, "McgSss3"))
            McgRead(GiCount).GiMcgSss4 = Convert.ToInt32(basCommon.GcGetNullValue(GRs, "McgSss4"))
            McgRead(GiCount).GiMcgSss5 = Convert.ToInt32(basCommon.GcGetNullValue(GRs, "McgSss5"))

            ' Only the joined query returned Gcd and Tps columns, so this test must use the same
            ' iPdaSend value as the query choice above.
            If iPdaSend = 0 Then
                ' Entry i of these arrays matches McgRead(i). When the left join found no goods or
                ' price row, these entries take whatever GcGetNullValue or GsGetNullString returns
                ' for a null column.
                GcdReadNo(GiCount) = basCommon.GcGetNullValue(GRs, "GcdNo")
                GcdReadName(GiCount) = basCommon.GsGetNullString(GRs, "GcdName")
                GcdReadKyg(GiCount) = basCommon.GsGetNullString(GRs, "GcdKyg")
                GcdReadBarcode(GiCount) = basCommon.GsGetNullString(GRs, "GcdBarcode")
                GcdReadTax(GiCount) = Convert.ToInt32(basCommon.GcGetNullValue(GRs, "GcdTax"))
                GcdReadZtax(GiCount) = Convert.ToInt32(basCommon.GcGetNullValue(GRs, "GcdZtax"))
                GcdReadBoxSu(GiCount) = basCommon.GcGetNullValue(GRs, "GcdBoxSu")
                TpsReadMeip1(GiCount) = basCommon.GcGetNullValue(GRs, "TpsMeip1")
                TpsReadMeip2(GiCount) = basCommon.GcGetNullValue(GRs, "TpsMeip2")
                TpsReadMech1(GiCount) = basCommon.GcGetNullValue(GRs, "TpsMech1")
                TpsReadMech2(GiCount) = basCommon.GcGetNullValue(GRs, "TpsMech2")
                TpsReadBarcode(GiCount) = basCommon.GsGetNullString(GRs, "TpsBarcode")
            End If
        Loop
        ' The number of lines read is not kept, so callers see the lines only through the arrays,
        ' where entries past the last row hold cleared values.
        GRs.Close()
    End Sub

    '==============================================================================
    ' input, output전표 읽기
    '==============================================================================
    Private Sub ftReadExtChitSub(ByVal iYear As Integer, ByVal iMon As Integer, ByVal iDay As Integer, _
                             ByVal oChtNo As Integer, ByVal iIO As Integer)
        Dim GRs As SqlServerCe.SqlCeDataReader
        Dim GiCount As Long

        ' Same pattern as the MipChit header query, run against ExtChit with EctIO taken from the
        ' caller. Again the last matching row wins, and a miss leaves the cleared defaults.
        With GAdoCmd
            .CommandText = " Select  EctYear, EctMon, EctIO, EctDay, " & _
                           "         EctDate, EctChtNo, EctSangHa, " & _
                           "         EctPsnKey, EctTrsKey, EctBankKey, EctBank2Key, " & _
                           "         EctBigo1, EctBigo2, EctWrtDate, EctWrtTime, " & _
                           "         EctSss1, EctSss2, EctSss3, EctSss4, EctSss5, " & _
                           "         EctSss6, EctSss7, EctSss8, EctSss9, EctSss10 " & _
                           " from    ExtChit " & _
                           " Where   EctYear=" & iYear & _
                           "    And   EctMon=" & iMon & _
                           "    And   EctDay=" & iDay & _
                           "    And   EctIO=" & iIO & _
                           "    And   EctChtNo=" & oChtNo & _
                           "  Order by EctYear, EctMon, EctIO, EctDay, EctChtNo "
        End With
        GRs = GAdoCmd.ExecuteReader()

        GiCount = 0
        ' EctRead is overwritten on each row, so only one header is kept; GiCount is counted but
        ' not used.
        Do While GRs.Read()
            GiCount = GiCount + 1
            EctRead.GiEctYear = Convert.ToInt32(basCommon.GcGetNullValue(GRs, "EctYear"))
            EctRead.GiEctMon = Convert.ToInt32(basCommon.GcGetNullValue(GRs, "EctMon"))
            EctRead.GiEctIO = Convert.ToInt32(basCommon.GcGetNullValue(GRs, "EctIO"))
            EctRead.GiEctDay = Convert.ToInt32(basCommon.GcGetNullValue(GRs, "EctDay"))
            EctRead.GsEctDate = basCommon.GsGetNullString(GRs, "EctDate")
            EctRead.GoEctChtNo = Convert.ToInt64(basCommon.GcGetNullValue(GRs, "EctChtNo"))
            ' EctSangHa is converted to Int32 here, while the MipChit reader stores MctSangha
            ' unconverted.
            EctRead.GiEctSangha = Convert.ToInt32(basCommon.GcGetNullValue(GRs, "EctSangHa"))
            EctRead.GcEctPsnKey = basCommon.GcGetNullValue(GRs, "EctPsnKey")
            EctRead.GcEctTrsKey = basCommon.GcGetNullValue(GRs, "EctTrsKey")
            EctRead.GcEctBankKey = basCommon.GcGetNullValue(GRs, "EctBankKey")
            EctRead.GcEctBank2Key = basCommon.GcGetNullValue(GRs, "EctBank2Key")
            EctRead.GsEctBigo1 = basCommon.GsGetNullString(GRs, "EctBigo1")
            EctRead.GsEctBigo2 = basCommon.GsGetNullString(GRs, "EctBigo2")
            EctRead.GsEctWrtDate = basCommon.GsGetNullString(GRs, "EctWrtDate")
            EctRead.GsEctWrtTime = basCommon.GsGetNullString(GRs, "EctWrtTime")
            EctRead.GiEctSss1 = Convert.ToInt64(basCommon.GcGetNullValue(GRs, "EctSss1"))
            EctRead.GiEctSss2 = Convert.ToInt64(basCommon.GcGetNullValue(GRs, "EctSss2"))
            EctRead.GiEctSss3 = Convert.ToInt64(basCommon.GcGetNullValue(GRs, "EctSss3"))
            EctRead.GiEctSss4 = Convert.ToInt64(basCommon.GcGetNullValue(GRs, "EctSss4"))
            EctRead.GiEctSss5 = Convert.ToInt64(basCommon.GcGetNullValue(GRs, "EctSss5"))
            EctRead.GiEctSss6 = Convert.ToInt64(basCommon.GcGetNullValue(GRs, "EctSss6"))
            EctRead.GiEctSss7 = Convert.ToInt64(basCommon.GcGetNullValue(GRs, "EctSss7"))
            EctRead.GiEctSss8 = Convert.ToInt64(basCommon.GcGetNullValue(GRs, "EctSss8"))
            EctRead.GiEctSss9 = Convert.ToInt64(basCommon.GcGetNullValue(GRs, "EctSss9"))
            EctRead.GiEctSss10 = Convert.ToInt64(basCommon.GcGetNullValue(GRs, "EctSss10"))
        Loop
        GRs.Close()
    End Sub

    '==============================================================================
    ' input, output전표상세 읽기
    '==============================================================================
    Private Sub ftReadExtGodsSub(ByVal iYear As Integer, ByVal iMon As Integer, ByVal iDay As Integer, _
                             ByVal oChtNo As Integer, ByVal iIO As Integer, ByVal iPdaSend As Integer)
        Dim GRs As SqlServerCe.SqlCeDataReader
        Dim GiCount As Long

        ' With iPdaSend = 0 the detail rows are joined to GdsCode only. Unlike the MipGods reader,
        ' this path has no TrsPris join, so it never fills the Tps arrays.
        If iPdaSend = 0 Then
            With GAdoCmd
                ' The LEFT OUTER JOIN keeps lines whose EcgGdsKey has no GdsCode row; their Gcd
                ' columns come back null and pass through the null helpers below.
                .CommandText = " Select  EcgYear, EcgMon, EcgIO, EcgDay, " & _
                               "         EcgDate, EcgChtNo, EcgSeq, EcgGdsKey, EcgSu, " & _
                               "         EcgSss1, EcgSss2, EcgSss3, EcgSss4, EcgSss5, " & _
                               "         GcdNo, GcdName, GcdKyg, GcdBarcode, GcdTax, GcdZtax, GcdBoxSu " & _
                               " from    ExtGods Left Outer Join GdsCode On EcgGdsKey=GcdKey " & _
                               " Where   EcgYear=" & iYear & _
                               "    And   EcgMon=" & iMon & _
                               "    And   EcgDay=" & iDay & _
                               "    And   EcgIO=" & iIO & _
                               "    And   EcgChtNo=" & oChtNo & _
                               "  Order by EcgYear, EcgMon, EcgIO, EcgDay, EcgChtNo, EcgSeq "
            End With
        Else
            ' Plain ExtGods query for the PDA case. It lacks the Gcd columns, which is why the
            ' loop tests iPdaSend again before reading them.
            With GAdoCmd
                .CommandText = " Select  EcgYear, EcgMon, EcgIO, EcgDay, " & _
                               "         EcgDate, EcgChtNo, EcgSeq, EcgGdsKey, EcgSu, " & _
                               "         EcgSss1, EcgSss2, EcgSss3, EcgSss4, EcgSss5 " & _
                               " from    ExtGods " & _
                               " Where   EcgYear=" & iYear & _
                               "    And   EcgMon=" & iMon & _
                               "    And   EcgDay=" & iDay & _
                               "    And   EcgIO=" & iIO & _
                               "    And   EcgChtNo=" & oChtNo & _
                               "  Order by EcgYear, EcgMon, EcgIO, EcgDay, EcgChtNo, EcgSeq "
            End With
        End If
        ' Rows arrive in EcgSeq order because the WHERE fixes the other ORDER BY columns. They
        ' fill EcgRead from index 1, and a 151st row would exceed the array bound and throw
        ' IndexOutOfRangeException.
        GRs = GAdoCmd.ExecuteReader()
        GiCount = 0
        Do While GRs.Read()
            GiCount = GiCount + 1
            EcgRead(GiCount).GiEcgYear = Convert.ToInt32(basCommon.GcGetNullValue(GRs, "EcgYear"))
            EcgRead(GiCount).GiEcgMon = Convert.ToInt32(basCommon.GcGetNullValue(GRs, "EcgMon"))
            EcgRead(GiCount).GiEcgIO = Convert.ToInt32(basCommon.GcGetNullValue(GRs, "EcgIO"))
            EcgRead(GiCount).GiEcgDay = Convert.ToInt32(basCommon.GcGetNullValue(GRs, "EcgDay"))
            EcgRead(GiCount).GsEcgDate = basCommon.GsGetNullString(GRs, "EcgDate")
            EcgRead(GiCount).GoEcgChtNo = Convert.ToInt64(basCommon.GcGetNullValue(GRs, "EcgChtNo"))
            EcgRead(GiCount).GoEcgSeq = Convert.ToInt64(basCommon.GcGetNullValue(GRs, "EcgSeq"))
            EcgRead(GiCount).GcEcgGdsKey = basCommon.GcGetNullValue(GRs, "EcgGdsKey")
            EcgRead(GiCount).GcEcgSu = basCommon.GcGetNullValue(GRs, "EcgSu")
            ' All five Ecg Sss fields are converted to Int32, whereas the Ect header converts its
            ' Sss fields to Int64.
            EcgRead(GiCount).GiEcgSss1 = Convert.ToInt32(basCommon.GcGetNullValue(GRs, "EcgSss1"))
            EcgRead(GiCount).GiEcgSss2 = Convert.ToInt32(basCommon.GcGetNullValue(GRs, "EcgSss2"))
            EcgRead(GiCount).GiEcgSss3 = Convert.ToInt32(basCommon.GcGetNullValue(GRs, "EcgSss3"))
            EcgRead(GiCount).GiEcgSss4 = Convert.ToInt32(basCommon.GcGetNullValue(GRs, "EcgSss4"))
            EcgRead(GiCount).GiEcgSss5 = Convert.ToInt32(basCommon.GcGetNullValue(GRs, "EcgSss5"))

            ' Fills only the GdsCode arrays; the TpsRead entries keep what ftExtChitClear set,
            ' since every caller clears before reading.
            If iPdaSend = 0 Then
                GcdReadNo(GiCount) = basCommon.GcGetNullValue(GRs, "GcdNo")
                GcdReadName(GiCount) = basCommon.GsGetNullString(GRs, "GcdName")
                GcdReadKyg(GiCount) = basCommon.GsGetNullString(GRs, "GcdKyg")
                GcdReadBarcode(GiCount) = basCommon.GsGetNullString(GRs, "GcdBarcode")
                GcdReadTax(GiCount) = Convert.ToInt32(basCommon.GcGetNullValue(GRs, "GcdTax"))
                GcdReadZtax(GiCount) = Convert.ToInt32(basCommon.GcGetNullValue(GRs, "GcdZtax"))
                GcdReadBoxSu(GiCount) = basCommon.GcGetNullValue(GRs, "GcdBoxSu")
            End If
        Loop
        ' The reader is closed after the last row. Because no row count is returned, the entries
        ' past the filled rows still hold cleared zeros.
        GRs.Close()
    End Sub

    '==============================================================================
    ' 일반전표변수 클리아
    '==============================================================================
    Private Sub ftMipChitClear()

        ' Runs before every MipChit read, so fields the query leaves untouched, and array entries
        ' beyond the rows returned, do not carry over from the previous slip.
        MctRead.GiMctYear = 0
        MctRead.GiMctMon = 0
        MctRead.GiMctDay = 0
        MctRead.GsMctDate = ""
        MctRead.GiMctIO = 0
        MctRead.GoMctChtNo = 0
        MctRead.GiMctGubun = 0
        MctRead.GiMctTax = 0
        MctRead.GiMctCarBank = 0
        MctRead.GcMctPsnKey = 0.0#
        MctRead.GcMctTrsKey = 0.0#
        MctRead.GcMctBankKey = 0.0#
        MctRead.GcMctHab = 0.0#
        MctRead.GcMctGum = 0.0#
        MctRead.GcMctBuga = 0.0#
        MctRead.GcMctNtx = 0.0#
        MctRead.GcMctZtax = 0.0#
        MctRead.GcMctDc = 0.0#
        MctRead.GcMctJikup = 0.0#
        MctRead.GcMctMiji = 0.0#
        MctRead.GcMctBanpum = 0.0#
        MctRead.GcMctPason = 0.0#
        MctRead.GcMctIik = 0.0#
        MctRead.GcMctIrt1 = 0.0#
        MctRead.GcMctIrt2 = 0.0#
        MctRead.GcMctChaek = 0.0#
        MctRead.GcMctUnban = 0.0#
        MctRead.GcMctSangha = 0.0#
        ' GcMctBillKey, GcMctBill and GsMctJikupdt are not selected by ftReadMipChitSub, so after
        ' any read through this module they stay at these cleared values.
        MctRead.GcMctBillKey = 0.0#
        MctRead.GcMctBill = 0.0#
        MctRead.GsMctJikupdt = ""
        MctRead.GsMctBigo1 = ""
        MctRead.GsMctBigo2 = ""
        MctRead.GsMctWrtDate = ""
        MctRead.GsMctWrtTime = ""
        ' GiMctSss1 defaults to 1, not 0; it is the only header field with a non-zero default, and
        ' it keeps that value whenever no MipChit row matched.
        MctRead.GiMctSss1 = 1
        MctRead.GiMctSss2 = 0
        MctRead.GiMctSss3 = 0
        MctRead.GiMctSss4 = 0
        MctRead.GiMctSss5 = 0
        MctRead.GiMctSss6 = 0
        MctRead.GiMctSss7 = 0
        MctRead.GiMctSss8 = 0
        MctRead.GiMctSss9 = 0
        MctRead.GiMctSss10 = 0

        Dim i As Long
        ' Resets indexes 1 to 150, the range the reader fills; index 0 is left alone.
        For i = 1 To 150
            McgRead(i).GiMcgYear = 0
            McgRead(i).GiMcgMon = 0
            McgRead(i).GiMcgDay = 0
            McgRead(i).GsMcgDate = ""
            McgRead(i).GiMcgIO = 0
            McgRead(i).GoMcgChtNo = 0
            McgRead(i).GoMcgSeq = 0
            McgRead(i).GcMcgGdsKey = 0.0#
            McgRead(i).GcMcgSu = 0.0#
            ' GcMcgSu2 is not read by ftReadMipGodsSub, so it is 0 after any read here.
            McgRead(i).GcMcgSu2 = 0.0#
            McgRead(i).GcMcgDanga = 0.0#
            McgRead(i).GcMcgGDanga = 0.0#
            McgRead(i).GcMcgHab = 0.0#
            McgRead(i).GcMcgGum = 0.0#
            McgRead(i).GcMcgBuga = 0.0#
            McgRead(i).GcMcgNtx = 0.0#
            McgRead(i).GcMcgZtax = 0.0#
            McgRead(i).GiMcgPasonChk = 0
            McgRead(i).GcMcgPDanga = 0.0#
            McgRead(i).GcMcgIik = 0.0#
            McgRead(i).GcMcgChaek = 0.0#
            McgRead(i).GiMcgChaChk = 0
            McgRead(i).GiMcgSss1 = 0
            McgRead(i).GiMcgSss2 = 0
            McgRead(i).GiMcgSss3 = 0
            McgRead(i).GiMcgSss4 = 0
            McgRead(i).GiMcgSss5 = 0

            ' The Gcd and Tps arrays are cleared along with the detail rows. In PDA mode, where
            ' they are not read, they then hold zeros rather than data from an earlier slip.
            GcdReadNo(i) = 0.0#
            GcdReadName(i) = ""
            GcdReadKyg(i) = ""
            GcdReadBarcode(i) = ""
            GcdReadTax(i) = 0
            GcdReadZtax(i) = 0
            GcdReadBoxSu(i) = 0.0#
            TpsReadMeip1(i) = 0.0#
            TpsReadMeip2(i) = 0.0#
            TpsReadMech1(i) = 0.0#
            TpsReadMech2(i) = 0.0#
            TpsReadBarcode(i) = ""
        Next
    End Sub

    '==============================================================================
    ' input, output전표상세 변수 클리아
    '==============================================================================
    Private Sub ftExtChitClear()

        ' Plays the same role as ftMipChitClear for the ExtChit buffers; it runs before every Ext
        ' read, so a missing slip leaves defaults rather than old values.
        EctRead.GiEctYear = 0
        EctRead.GiEctMon = 0
        EctRead.GiEctDay = 0
        EctRead.GsEctDate = ""
        EctRead.GiEctIO = 0
        EctRead.GoEctChtNo = 0
        EctRead.GiEctSangha = 0
        EctRead.GcEctPsnKey = 0.0#
        EctRead.GcEctTrsKey = 0.0#
        EctRead.GcEctBankKey = 0.0#
        EctRead.GcEctBank2Key = 0.0#
        EctRead.GsEctBigo1 = ""
        EctRead.GsEctBigo2 = ""
        EctRead.GsEctWrtDate = ""
        EctRead.GsEctWrtTime = ""
        ' GiEctSss1 defaults to 1, like GiMctSss1, and stays 1 when no ExtChit row matched.
        EctRead.GiEctSss1 = 1
        EctRead.GiEctSss2 = 0
        EctRead.GiEctSss3 = 0
        EctRead.GiEctSss4 = 0
        EctRead.GiEctSss5 = 0
        EctRead.GiEctSss6 = 0
        EctRead.GiEctSss7 = 0
        EctRead.GiEctSss8 = 0
        EctRead.GiEctSss9 = 0
        EctRead.GiEctSss10 = 0

        Dim i As Long

        ' Clears entries 1 to 150 of EcgRead. GcEcgSu2 is not selected by the Ext detail query, so
        ' it stays 0 after a read.
        For i = 1 To 150
            EcgRead(i).GiEcgYear = 0
            EcgRead(i).GiEcgMon = 0
            EcgRead(i).GiEcgDay = 0
            EcgRead(i).GsEcgDate = ""
            EcgRead(i).GiEcgIO = 0
            EcgRead(i).GoEcgChtNo = 0
            EcgRead(i).GoEcgSeq = 0
            EcgRead(i).GcEcgGdsKey = 0.0#
            EcgRead(i).GcEcgSu = 0.0#
            EcgRead(i).GcEcgSu2 = 0.0#
            EcgRead(i).GiEcgSss1 = 0
            EcgRead(i).GiEcgSss2 = 0
            EcgRead(i).GiEcgSss3 = 0
            EcgRead(i).GiEcgSss4 = 0
            EcgRead(i).GiEcgSss5 = 0

            GcdReadNo(i) = 0.0#
            GcdReadName(i) = ""
            GcdReadKyg(i) = ""
            GcdReadBarcode(i) = ""
            GcdReadTax(i) = 0
            GcdReadZtax(i) = 0
            GcdReadBoxSu(i) = 0.0#
            ' The Tps arrays are cleared here even though the Ext reader never fills them, so
            ' after an Ext read they no longer hold prices from an earlier MipChit read.
            TpsReadMeip1(i) = 0.0#
            TpsReadMeip2(i) = 0.0#
            TpsReadMech1(i) = 0.0#
            TpsReadMech2(i) = 0.0#
            TpsReadBarcode(i) = ""
        Next
    End Sub

End Module
