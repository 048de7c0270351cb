' Posts chit line quantities into two daily summary tables, BnkMast and ExtMast, finds the next
' free chit number, and builds the MipChit insert statement. Each posting method reads the
' matching summary row into the shared Bms or Ems record, or starts a new one when none exists. It
' adds the signed quantity of line Mcg(idx) or Ecg(idx) to one bucket, then inserts or updates
' that row. Callers must first load the Mct or Ect header and its line arrays, because every
' method reads them directly. All SQL runs through the shared GAdoCmd, whose CommandText is
' replaced at each step, and failures are recorded by appending a tag to GsWrtChtErr.
Option Strict Off
Option Explicit On

Imports System.Data.SqlServerCe
Partial Module basChitWrite



    '전표 저장
    Private Function GiBnkMastWrite(ByVal Cht As Integer, ByVal Wrt As Integer, ByVal idx As Long) As Integer
        ' Cht 1 takes the Mct header with Mcg lines, Cht 2 takes the Ect header with Ecg lines,
        ' and idx picks the line. The function returns 1 when it writes a row and also when it
        ' skips the line early. It returns 0 only through ErrPoint, for any other Cht.
        Dim iCht As Integer : iCht = Cht
        Dim iWrt As Integer : iWrt = Wrt
        Dim lIdx As Long : lIdx = idx

        Dim ioErr As Integer : ioErr = 0 'I/O Error(0=No,1=io)
        Dim iSign As Integer
        ' Wrt = 1 adds quantities and any other value subtracts them. For example, Su 5 with Wrt 0
        ' lowers the chosen bucket by 5.
        If iWrt = 1 Then iSign = 1 Else iSign = -1

        Dim sDate As String
        Dim nBnkKey As Decimal
        Dim nGdsKey As Decimal
        Dim iYear, iMon, iDay As Integer
        sDate = ""

        If Cht = 1 Then
            iYear = Mct.GiMctYear
            iMon = Mct.GiMctMon
            iDay = Mct.GiMctDay
            sDate = Mct.GsMctDate
            nBnkKey = Mct.GcMctBankKey
            nGdsKey = Mcg(lIdx).GcMcgGdsKey
        ElseIf Cht = 2 Then
            iYear = Ect.GiEctYear
            iMon = Ect.GiEctMon
            iDay = Ect.GiEctDay
            sDate = Ect.GsEctDate
            nBnkKey = Ect.GcEctBankKey
            nGdsKey = Ecg(lIdx).GcEcgGdsKey
        Else
            GoTo ErrPoint
        End If

        ' A zero bank or goods key means there is no row to post to, so the function returns 1 and
        ' writes nothing.
        If (nBnkKey = 0) Or (nGdsKey = 0) Then
            ioErr = 1
            GiBnkMastWrite = ioErr
            Exit Function
        End If

        Dim iFgRw As Integer
        ' For Cht 1, IO 1 posts only when CarBank is 0 and IO 2 posts only when CarBank is 1; any
        ' other pairing returns 1 without writing.
        If iCht = 1 And Mct.GiMctIO = 1 Then
            If Mct.GiMctCarBank <> 0 Then
                ioErr = 1
                GiBnkMastWrite = ioErr
                Exit Function
            End If
        End If
        If iCht = 1 And Mct.GiMctIO = 2 Then
            If Mct.GiMctCarBank <> 1 Then
                ioErr = 1
                GiBnkMastWrite = ioErr
                Exit Function
            End If
        End If
        ' An Ect IO 2 line is posted twice, the second time to Bank2Key, so a zero Bank2Key makes
        ' the whole line skip before either write.
        If iCht = 2 And Ect.GiEctIO = 2 Then
            If Ect.GcEctBank2Key = 0 Then
                ioErr = 1
                GiBnkMastWrite = ioErr
                Exit Function
            End If
        End If

        ' iFgRw marks the pass: 0 is the first bank and 1 is the Bank2Key pass, which only Ect IO
        ' 2 lines reach.
        iFgRw = 0
' Each pass, including the jump back for Bank2Key, selects again, so Bms starts from that bank's
' stored row and not from the previous pass's values.
LoopPoint:
        With GAdoCmd
            .CommandText = _
            " Select  *  From    BnkMast " & _
            " Where   BmsYear=" & iYear & _
            "    And   BmsMon=" & iMon & _
            "    And   BmsBankKey=" & nBnkKey & _
            "    And   BmsGdsKey=" & nGdsKey & _
            "    And   BmsDay=" & iDay & _
            "    And   BmsDate='" & Replace(sDate, "'", "''") & "' "
        End With

        Dim DR As SqlCeDataReader
        DR = GAdoCmd.ExecuteReader


        Dim nRRecordCount As Long
        nRRecordCount = 0
        ' Every matching row goes through GsBnkMastRget, and the count decides below whether the
        ' write is an insert or an update.
        While DR.Read
            nRRecordCount = nRRecordCount + 1
            GsBnkMastRget(DR)
        End While
        DR.Close()

        ' When no row exists, Bms is cleared and given the key fields, so the buckets start from
        ' the cleared state.
        If nRRecordCount = 0 Then
            GtBnkMastClear()
            Bms.GiBmsYear = iYear
            Bms.GiBmsMon = iMon
            Bms.GiBmsDay = iDay
            Bms.GsBmsDate = sDate
            Bms.GcBmsBankKey = nBnkKey
            Bms.GcBmsGdsKey = nGdsKey
        End If

        '매입미입
        If iCht = 1 Then
            ' Mct IO 1 feeds the Misu pair and IO 2 feeds the McSu pair. Each pair gets both Su
            ' and Su2 with the same sign.
            If Mct.GiMctIO = 1 Then
                Bms.GcBmsMisu = Bms.GcBmsMisu + (Mcg(lIdx).GcMcgSu * iSign)
                Bms.GcBmsMisu2 = Bms.GcBmsMisu2 + (Mcg(lIdx).GcMcgSu2 * iSign)
            End If

            If Mct.GiMctIO = 2 Then
                Bms.GcBmsMcSu = Bms.GcBmsMcSu + (Mcg(lIdx).GcMcgSu * iSign)
                Bms.GcBmsMcSu2 = Bms.GcBmsMcSu2 + (Mcg(lIdx).GcMcgSu2 * iSign)
            End If
        End If

        '매출외상
        If iCht = 2 And Ect.GiEctIO = 1 Then
            ' For Ect IO 1, Sangha 0 feeds Sasu and Sangha 1 feeds Hasu. Any other Sangha changes
            ' no bucket, but the row is still written below.
            If Ect.GiEctSangha = 0 Then
                Bms.GcBmsSasu = Bms.GcBmsSasu + (Ecg(lIdx).GcEcgSu * iSign)
                Bms.GcBmsSasu2 = Bms.GcBmsSasu2 + (Ecg(lIdx).GcEcgSu2 * iSign)
            End If
            If Ect.GiEctSangha = 1 Then
                Bms.GcBmsHasu = Bms.GcBmsHasu + (Ecg(lIdx).GcEcgSu * iSign)
                Bms.GcBmsHasu2 = Bms.GcBmsHasu2 + (Ecg(lIdx).GcEcgSu2 * iSign)
            End If
        End If


        '매출외상 (출고매출0)
        If iCht = 2 And Ect.GiEctIO = 2 Then
            ' For IO 2 the pass picks the bucket. With Su 5 and Wrt 1, the first bank's row gets
            ' Bosu +5 and the Bank2Key row gets Bisu +5.
            If iFgRw = 0 Then
                Bms.GcBmsBosu = Bms.GcBmsBosu + (Ecg(lIdx).GcEcgSu * iSign)
                Bms.GcBmsBosu2 = Bms.GcBmsBosu2 + (Ecg(lIdx).GcEcgSu2 * iSign)
            End If

            If iFgRw = 1 Then
                Bms.GcBmsBisu = Bms.GcBmsBisu + (Ecg(lIdx).GcEcgSu * iSign)
                Bms.GcBmsBisu2 = Bms.GcBmsBisu2 + (Ecg(lIdx).GcEcgSu2 * iSign)
            End If
        End If


        '매출외상 (출고반품)
        If iCht = 2 And Ect.GiEctIO = 3 Then
            ' IO 3 through 9 follow the same pattern, each with its own pair of buckets: Sangha 0
            ' feeds the first pair and Sangha 1 the second.
            If Ect.GiEctSangha = 0 Then
                Bms.GcBmsMsbsu = Bms.GcBmsMsbsu + (Ecg(lIdx).GcEcgSu * iSign)
                Bms.GcBmsMsbsu2 = Bms.GcBmsMsbsu2 + (Ecg(lIdx).GcEcgSu2 * iSign)
            End If

            If Ect.GiEctSangha = 1 Then
                Bms.GcBmsMswsu = Bms.GcBmsMswsu + (Ecg(lIdx).GcEcgSu * iSign)
                Bms.GcBmsMswsu2 = Bms.GcBmsMswsu2 + (Ecg(lIdx).GcEcgSu2 * iSign)
            End If
        End If

        '매출외상 (입고반품)
        If iCht = 2 And Ect.GiEctIO = 4 Then
            If Ect.GiEctSangha = 0 Then
                Bms.GcBmsMcbsu = Bms.GcBmsMcbsu + (Ecg(lIdx).GcEcgSu * iSign)
                Bms.GcBmsMcbsu2 = Bms.GcBmsMcbsu2 + (Ecg(lIdx).GcEcgSu2 * iSign)
            End If

            If Ect.GiEctSangha = 1 Then
                Bms.GcBmsMcwsu = Bms.GcBmsMcwsu + (Ecg(lIdx).GcEcgSu * iSign)
                Bms.GcBmsMcwsu2 = Bms.GcBmsMcwsu2 + (Ecg(lIdx).GcEcgSu2 * iSign)
            End If
        End If

        '매출외상 (입고불량)
        If iCht = 2 And Ect.GiEctIO = 5 Then
            If Ect.GiEctSangha = 0 Then
                Bms.GcBmsCibsu = Bms.GcBmsCibsu + (Ecg(lIdx).GcEcgSu * iSign)
                Bms.GcBmsCibsu2 = Bms.GcBmsCibsu2 + (Ecg(lIdx).GcEcgSu2 * iSign)
            End If

            If Ect.GiEctSangha = 1 Then
                Bms.GcBmsCiwsu = Bms.GcBmsCiwsu + (Ecg(lIdx).GcEcgSu * iSign)
                Bms.GcBmsCiwsu2 = Bms.GcBmsCiwsu2 + (Ecg(lIdx).GcEcgSu2 * iSign)
            End If
        End If

        '매출외상 (대여)
        If iCht = 2 And Ect.GiEctIO = 6 Then
            If Ect.GiEctSangha = 0 Then
                Bms.GcBmsDybsu = Bms.GcBmsDybsu + (Ecg(lIdx).GcEcgSu * iSign)
                Bms.GcBmsDybsu2 = Bms.GcBmsDybsu2 + (Ecg(lIdx).GcEcgSu2 * iSign)
            End If

            If Ect.GiEctSangha = 1 Then
                Bms.GcBmsDywsu = Bms.GcBmsDywsu + (Ecg(lIdx).GcEcgSu * iSign)
                Bms.GcBmsDywsu2 = Bms.GcBmsDywsu2 + (Ecg(lIdx).GcEcgSu2 * iSign)
            End If
        End If

        '매출외상 (반품대여)
        If iCht = 2 And Ect.GiEctIO = 7 Then
            If Ect.GiEctSangha = 0 Then
                Bms.GcBmsBpbsu = Bms.GcBmsBpbsu + (Ecg(lIdx).GcEcgSu * iSign)
                Bms.GcBmsBpbsu2 = Bms.GcBmsBpbsu2 + (Ecg(lIdx).GcEcgSu2 * iSign)
            End If

            If Ect.GiEctSangha = 1 Then
                Bms.GcBmsBpwsu = Bms.GcBmsBpwsu + (Ecg(lIdx).GcEcgSu * iSign)
                Bms.GcBmsBpwsu2 = Bms.GcBmsBpwsu2 + (Ecg(lIdx).GcEcgSu2 * iSign)
            End If
        End If

        '매출외상 (판매반품)
        If iCht = 2 And Ect.GiEctIO = 8 Then
            If Ect.GiEctSangha = 0 Then
                Bms.GcBmsPsbsu = Bms.GcBmsPsbsu + (Ecg(lIdx).GcEcgSu * iSign)
                Bms.GcBmsPsbsu2 = Bms.GcBmsPsbsu2 + (Ecg(lIdx).GcEcgSu2 * iSign)
            End If

            If Ect.GiEctSangha = 1 Then
                Bms.GcBmsPswsu = Bms.GcBmsPswsu + (Ecg(lIdx).GcEcgSu * iSign)
                Bms.GcBmsPswsu2 = Bms.GcBmsPswsu2 + (Ecg(lIdx).GcEcgSu2 * iSign)
            End If
        End If

        '매출외상 (시용반품)
        If iCht = 2 And Ect.GiEctIO = 9 Then
            If Ect.GiEctSangha = 0 Then
                Bms.GcBmsSsbsu = Bms.GcBmsSsbsu + (Ecg(lIdx).GcEcgSu * iSign)
                Bms.GcBmsSsbsu2 = Bms.GcBmsSsbsu2 + (Ecg(lIdx).GcEcgSu2 * iSign)
            End If

            If Ect.GiEctSangha = 1 Then
                Bms.GcBmsSswsu = Bms.GcBmsSswsu + (Ecg(lIdx).GcEcgSu * iSign)
                Bms.GcBmsSswsu2 = Bms.GcBmsSswsu2 + (Ecg(lIdx).GcEcgSu2 * iSign)
            End If
        End If

        ' The count from the select decides between insert and update, so a day with no row gets
        ' one created by this call.
        If nRRecordCount = 0 Then
            GAdoCmd.CommandText = GsBnkMastInsSql(iYear, iMon)
        Else
            GAdoCmd.CommandText = GsBnkMastUdtSql(iYear, iMon)
        End If
        ' The affected-row count overwrites nRRecordCount, which the next pass resets to 0 before
        ' use.
        nRRecordCount = GAdoCmd.ExecuteNonQuery

        ' Reaching this point means the write ran, and ioErr 1 lets the Ect IO 2 check below start
        ' the second pass.
        ioErr = 1
        GoTo NextPoint
ErrPoint:
        ' Only an unknown Cht arrives here. ioErr 0 both marks the failure and stops the Bank2Key
        ' pass below.
        ioErr = 0
        GsWrtChtErr = GsWrtChtErr & "[GiBnkMastWrite]"
NextPoint:

        ' The jump back happens at most once, because iFgRw becomes 1 before it. The second pass
        ' does not repeat the zero-key checks made at the top.
        If ioErr <> 0 And iCht = 2 And Ect.GiEctIO = 2 Then
            If ioErr = 1 And iFgRw = 0 Then
                iFgRw = 1
                nBnkKey = Ect.GcEctBank2Key
                GoTo LoopPoint
            End If
        End If

        GiBnkMastWrite = ioErr
    End Function

    '전표 저장
    Private Function GiExtMastWrite(ByVal Cht As Integer, ByVal Wrt As Integer, ByVal idx As Long) As Integer
        ' Only Cht 2 (Ect/Ecg) lines are posted, keyed by year, month, IO, trade key, goods key,
        ' day and date. The return values match GiBnkMastWrite: 1 for written or skipped, 0 with
        ' an error tag for any other Cht.
        Dim iCht As Integer : iCht = Cht
        Dim iWrt As Integer : iWrt = Wrt
        Dim lIdx As Long : lIdx = idx

        Dim ioErr As Integer : ioErr = 0 'I/O Error(0=No,1=io)
        Dim iSign As Integer
        If iWrt = 1 Then iSign = 1 Else iSign = -1

        Dim sDate As String
        Dim nTrsKey As Decimal
        Dim nGdsKey As Decimal
        Dim iYear, iMon, iDay, iIO As Integer
        sDate = ""

        If Cht = 2 Then
            iYear = Ect.GiEctYear
            iMon = Ect.GiEctMon
            iDay = Ect.GiEctDay
            sDate = Ect.GsEctDate
            iIO = Ect.GiEctIO
            nTrsKey = Ect.GcEctTrsKey
            nGdsKey = Ecg(lIdx).GcEcgGdsKey
        Else
            GoTo ErrPoint
        End If


        ' Unlike GiBnkMastWrite, a zero trade key does not skip the line; it only limits the
        ' posting to one pass.
        If (nGdsKey = 0) Then
            ioErr = 1
            GiExtMastWrite = ioErr
            Exit Function
        End If

        ' Only IO 3 to 9 reach ExtMast. IO 1, IO 2 and values out of range return 1 without
        ' writing.
        If iIO < 3 Or iIO > 9 Then
            ioErr = 1
            GiExtMastWrite = ioErr
            Exit Function
        End If

' The second pass returns here with nTrsKey 0, and the fresh select loads the row for that key
' into Ems.
LoopPoint:
        With GAdoCmd
            .CommandText = _
            " Select  *  From    ExtMast " & _
            " Where   EmsYear=" & iYear & _
            "    And   EmsMon=" & iMon & _
            "    And   EmsIO=" & iIO & _
            "    And   EmsTrsKey=" & nTrsKey & _
            "    And   EmsGdsKey=" & nGdsKey & _
            "    And   EmsDay=" & iDay & _
            "    And   EmsDate='" & Replace(sDate, "'", "''") & "' "
        End With

        Dim DR As SqlCeDataReader
        DR = GAdoCmd.ExecuteReader

        Dim nRRecordCount As Long
        nRRecordCount = 0
        While DR.Read
            nRRecordCount = nRRecordCount + 1
            GsExtMastRget(DR)
        End While
        DR.Close()

        If nRRecordCount = 0 Then
            GtExtMastClear()
            Ems.GiEmsYear = iYear
            Ems.GiEmsMon = iMon
            Ems.GiEmsDay = iDay
            Ems.GsEmsDate = sDate
            Ems.GiEmsIO = iIO
            Ems.GcEmsTrsKey = nTrsKey
            Ems.GcEmsGdsKey = nGdsKey
        End If

        ' Sangha 0 feeds Basu and Sangha 1 feeds Wasu. Other Sangha values leave both pairs
        ' unchanged, but the row is still written.
        If Ect.GiEctSangha = 0 Then
            Ems.GcEmsBasu = Ems.GcEmsBasu + (Ecg(lIdx).GcEcgSu * iSign)
            Ems.GcEmsBasu2 = Ems.GcEmsBasu2 + (Ecg(lIdx).GcEcgSu2 * iSign)
        End If

        If Ect.GiEctSangha = 1 Then
            Ems.GcEmsWasu = Ems.GcEmsWasu + (Ecg(lIdx).GcEcgSu * iSign)
            Ems.GcEmsWasu2 = Ems.GcEmsWasu2 + (Ecg(lIdx).GcEcgSu2 * iSign)
        End If

        ' An insert is used when no row matched the select; otherwise the loaded row is updated.
        If nRRecordCount = 0 Then
            GAdoCmd.CommandText = GsExtMastInsSql(iYear, iMon)
        Else
            GAdoCmd.CommandText = GsExtMastUdtSql(iYear, iMon)
        End If

        nRRecordCount = GAdoCmd.ExecuteNonQuery


        ioErr = 1
        GoTo NextPoint
ErrPoint:
        ioErr = 0
        GsWrtChtErr = GsWrtChtErr & "[GiExtMastWrite]"
NextPoint:

        ' After a write under a non-zero trade key, the same quantity is posted again under trade
        ' key 0. For example, key 17 with Su 3 adds 3 to both the key-17 row and the key-0 row. A
        ' line that already has key 0 gets one pass.
        If ioErr <> 0 And ioErr = 1 And nTrsKey <> 0 Then
            nTrsKey = 0
            GoTo LoopPoint
        End If

        GiExtMastWrite = ioErr
    End Function

    ''' <summary>
    ''' Returns the first MipChit number at or above Mct.GoMctChtNo that is not yet used for the
    ''' same year, month, IO, day and date.
    ''' </summary>
    Private Function foMipFindLastNo() As Long

        Dim lngVal As Long
        Dim LStartNo As Long
        ' A current number outside 1 to 999999 starts the search at 1.
        If Mct.GoMctChtNo >= 1 And Mct.GoMctChtNo <= 999999 Then
            LStartNo = Mct.GoMctChtNo
        Else
            LStartNo = 1
        End If


        Dim LFromNo, LToNo, RcdCnt As Long
        LFromNo = LStartNo
        LToNo = 999999

        ' Rows come back in ascending order from the start number, so the walk below can stop at
        ' the first gap.
        GAdoCmd.CommandText = _
        " Select  MctChtNo  From    MipChit" & _
        " Where   MctYear=" & Mct.GiMctYear & _
        "    And   MctMon=" & Mct.GiMctMon & _
        "    And   MctIO=" & Mct.GiMctIO & _
        "    And   MctDay=" & Mct.GiMctDay & _
        "    And   MctDate='" & Replace(Mct.GsMctDate, "'", "''") & "'" & _
        "    And   MctChtNo Between " & LFromNo & " And " & LToNo & _
        "  Order by MctChtNo "


        Dim DR As SqlCeDataReader
        DR = GAdoCmd.ExecuteReader


        RcdCnt = 0
        ' Each row must equal the next expected number. For example, with start 3 and rows 3, 4,
        ' 6, the walk reads 3 and then 4, meets 6 where 5 was expected, and returns 5. With no
        ' rows the start number is returned, and an unbroken run through 999999 yields 1000000.
        While DR.Read
            RcdCnt = RcdCnt + 1

            lngVal = Convert.ToInt64(GcGetNullValue(DR, "MctChtNo"))
            If LStartNo <> lngVal Then
                Exit While
            End If
            LStartNo = LStartNo + 1
        End While
        DR.Close()
        foMipFindLastNo = LStartNo


    End Function

    ''' <summary>
    ''' Same gap search as foMipFindLastNo, applied to ExtChit with the Ect header's year, month,
    ''' IO, day, date and current chit number.
    ''' </summary>
    Private Function foExtFindLastNo() As Long
        Dim lngVal As Long
        Dim LStartNo As Long
        If Ect.GoEctChtNo >= 1 And Ect.GoEctChtNo <= 999999 Then
            LStartNo = Ect.GoEctChtNo
        Else
            LStartNo = 1
        End If

        Dim LFromNo, LToNo, RcdCnt As Long
        LFromNo = LStartNo
        LToNo = 999999

        GAdoCmd.CommandText = _
        " Select  EctChtNo  From    ExtChit" & _
        " Where   EctYear=" & Ect.GiEctYear & _
        "    And   EctMon=" & Ect.GiEctMon & _
        "    And   EctIO=" & Ect.GiEctIO & _
        "    And   EctDay=" & Ect.GiEctDay & _
        "    And   EctDate='" & Replace(Ect.GsEctDate, "'", "''") & "'" & _
        "    And   EctChtNo Between " & LFromNo & " And " & LToNo & _
        "  Order by EctChtNo "


        Dim DR As SqlCeDataReader
        DR = GAdoCmd.ExecuteReader


        RcdCnt = 0
        ' A row that differs from the expected number ends the walk, and that expected number is
        ' returned as free.
        While DR.Read
            RcdCnt = RcdCnt + 1

            lngVal = Convert.ToInt64(GcGetNullValue(DR, "EctChtNo"))
            If LStartNo <> lngVal Then
                Exit While
            End If
            LStartNo = LStartNo + 1
        End While
        DR.Close()
        foExtFindLastNo = LStartNo
    End Function


    '마입전표 SQL문 Insert
    Private Function GsMipChitInsSql() As String
        ' Builds a single MipChit insert from the current Mct header.
        Dim sSql As String : sSql = ""
        ' Values are matched to the column list by position, so adding or moving a column means
        ' changing both lists at the same place. Numbers are written unquoted, and text fields are
        ' wrapped in single quotes with any embedded quote doubled.
        sSql = _
        "Insert into MipChit (" & _
                   "       MctYear,MctMon,MctDay,MctDate,MctIO,MctChtno," & _
                "       MctGubun,MctTax,MctCarBank,MctPsnKey,MctTrsKey,MctBankKey," & _
                "       MctHab,MctGum,MctBuga,MctNtx,MctZtax," & _
                "       MctDc,MctJikup,MctMiji,MctBanpum,MctPason," & _
                "       MctIik,MctIrt1,MctIrt2," & _
                "       MctChaek,MctUnban,MctSangha," & _
                "       MctBillKey,MctBill,MctJikupdt," & _
                "       MctBigo1,MctBigo2," & _
                "       MctWrtDate,MctWrtTime," & _
                "       MctSss1,MctSss2,MctSss3,MctSss4,MctSss5,MctSss6,MctSss7,MctSss8,MctSss9,MctSss10" & _
                ") Values(" & _
                Mct.GiMctYear & "," & Mct.GiMctMon & "," & Mct.GiMctDay & ",'" & Replace(Mct.GsMctDate, "'", "''") & "'," & _
                Mct.GiMctIO & "," & Mct.GoMctChtNo & "," & _
                Mct.GiMctGubun & "," & Mct.GiMctTax & "," & Mct.GiMctCarBank & "," & Mct.GcMctPsnKey & "," & Mct.GcMctTrsKey & "," & Mct.GcMctBankKey & "," & _
                Mct.GcMctHab & "," & Mct.GcMctGum & "," & Mct.GcMctBuga & "," & Mct.GcMctNtx & "," & Mct.GcMctZtax & "," & _
                Mct.GcMctDc & "," & Mct.GcMctJikup & "," & Mct.GcMctMiji & "," & Mct.GcMctBanpum & "," & Mct.GcMctPason & "," & _
                Mct.GcMctIik & "," & Mct.GcMctIrt1 & "," & Mct.GcMctIrt2 & "," & _
                Mct.GcMctChaek & "," & Mct.GcMctUnban & "," & Mct.GcMctSangha & "," & _
                Mct.GcMctBillKey & "," & Mct.GcMctBill & ",'" & Replace(Mct.GsMctJikupdt, "'", "''") & "','" & _
                Replace(Mct.GsMctBigo1, "'", "''") & "','" & Replace(Mct.GsMctBigo2, "'", "''") & "','" & _
                Replace(Mct.GsMctWrtDate, "'", "''") & "','" & Replace(Mct.GsMctWrtTime, "'", "''") & "'," & _
                Mct.GiMctSss1 & "," & Mct.GiMctSss2 & "," & Mct.GiMctSss3 & "," & Mct.GiMctSss4 & "," & Mct.GiMctSss5 & "," & _
                Mct.GiMctSss6 & "," & Mct.GiMctSss7 & "," & Mct.GiMctSss8 & "," & Mct.GiMctSss9 & "," & Mct.GiMctSss10 & ")"
        GsMipChitInsSql = sSql
    End Function

End Module
