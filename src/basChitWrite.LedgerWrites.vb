' Posts one chit's quantities and amounts into per-day summary tables (CarMast, BnkMast, PsnMast,
' TrsMast, PtsList), keyed by year, month, day, date and a counterparty or goods key. Each writer
' reads the shared header record Mct or Ect. It adds the amounts into a module-level row record
' (Cms, Bms, Pms, Tms, Pts), multiplied by +1 when Wrt is 1 and by -1 otherwise. It then runs an
' insert or update on the shared GAdoCmd, using SQL text built from the year and month. The lookup
' writers first select the matching row, then either load it or clear the record and set only its
' key fields. Skipped cases still return 1; 0 comes only with a tag appended to GsWrtChtErr.
Imports System.Data.SqlServerCe

Partial Module basChitWrite

    '거래처별 가지고 갈 포인트

#Region " 통합 Gods Data ( Mcg & Ecg ) "

#End Region

    ''' <summary>
    ''' Adds the current line quantity (fcMcgSu, fcMcgSu2) into the in-memory Cms row and writes it.
    ''' Cms is neither selected nor cleared first, so the caller must already hold the right row in
    ''' Cms and pass Twk 0 to insert or any other value to update. Returns 1 on every path,
    ''' including the skipped ones.
    ''' </summary>
    Private Function GiCarMastWrite(ByVal Twk As Integer, ByVal Wrt As Integer) As Integer
        Dim iRet As Integer '반환값
        Dim nR As Long
        Dim nSq As Integer '순서
        Dim nInMi As Integer '입력 or 미출일 경우 1 반대는 -1

        iRet = 0

        ' Wrt 1 posts the quantities and any other value negates them, so a second call for the
        ' same line backs out the first. Example: Su 5 moves Misu from 12 to 17, then back to 12.
        If Wrt = 1 Then '반영.
            nInMi = 1 '입력
        Else
            nInMi = -1 '미출
        End If

        ' A zero counterparty or goods key means there is no CarMast row to touch, and the call
        ' counts as done rather than as an error.
        If (Mct.GcMctPsnKey = 0 Or fcMcgGdsKey = 0) Then
            iRet = 1
            Return iRet
        End If

        ' CarBank decides which master gets the line: receipts (IO 1) go here only with CarBank 1,
        ' and payments (IO 2) only with CarBank 0. GiBnkMastWrite uses the reverse rule, so with
        ' both keys set and CarBank 0 or 1, exactly one of the two writers posts a given line; any
        ' other CarBank value posts to neither.
        If Mct.GiMctIO = 1 And Not Mct.GiMctCarBank = 1 Then
            '입금건인데 거래처가 현금 거래처가 아니라면 Exit
            iRet = 1
            Return iRet
        ElseIf Mct.GiMctIO = 2 And Not Mct.GiMctCarBank = 0 Then
            '지급건인데 거래처가 현금 거래처가 아니라면 Exit
            iRet = 1
            Return iRet
        End If

        ' IO 1 moves the Misu pair and IO 2 the McSu pair. An IO outside 1 and 2 passes the gate
        ' above and changes no quantity here, yet the row is still written below.
        If Mct.GiMctIO = 1 Then '입금.
            Cms.GcCmsMisu = Cms.GcCmsMisu + (fcMcgSu * nInMi)
            Cms.GcCmsMisu2 = Cms.GcCmsMisu2 + (fcMcgSu2 * nInMi)
        End If
        If Mct.GiMctIO = 2 Then '지출
            Cms.GcCmsMcSu = Cms.GcCmsMcSu + (fcMcgSu * nInMi)
            Cms.GcCmsMcSu2 = Cms.GcCmsMcSu2 + (fcMcgSu2 * nInMi)
        End If

        ' Insert versus update comes from Twk, not from a lookup; only the year and month are
        ' passed to the SQL builders.
        If Twk = 0 Then 'Insert
            GAdoCmd.CommandText = GsCarMastInsSql(Mct.GiMctYear, Mct.GiMctMon)
        Else 'Update
            GAdoCmd.CommandText = GsCarMastUdtSql(Mct.GiMctYear, Mct.GiMctMon)
        End If
        ' The result is 1 whatever row count ExecuteNonQuery reports.
        nR = GAdoCmd.ExecuteNonQuery()

        iRet = 1

        Return iRet

    End Function

    ''' <summary>
    ''' Bank-side twin of the two-argument GiCarMastWrite: the same signed Su and Su2 go into Bms
    ''' instead of Cms, keyed by Mct.GcMctBankKey. Twk 0 or not chooses insert or update, and Bms is
    ''' taken as already loaded by the caller.
    ''' </summary>
    Private Function GiBnkMastWrite(ByVal Twk As Integer, ByVal Wrt As Integer) As Integer
        Dim iRet As Integer '반환값
        Dim nR As Long
        Dim nSq As Integer '순서
        Dim nInMi As Integer '입력 or 미출일 경우 1 반대는 -1

        iRet = 0

        If Wrt = 1 Then '반영.
            nInMi = 1 '입력
        Else
            nInMi = -1 '미출
        End If

        If (Mct.GcMctBankKey = 0 Or fcMcgGdsKey = 0) Then
            iRet = 1
            Return iRet
        End If

        ' Mirror of the GiCarMastWrite gate: receipts need CarBank 0 and payments CarBank 1.
        ' Example: IO 1 with CarBank 0 posts to BnkMast here, while GiCarMastWrite returns early
        ' for the same line.
        If Mct.GiMctIO = 1 And Not Mct.GiMctCarBank = 0 Then
            '입금건인데 은행이 어음,수표, 계좌입금 거래처가 아니라면 Exit
            iRet = 1
            Return iRet
        ElseIf Mct.GiMctIO = 2 And Not Mct.GiMctCarBank = 1 Then
            '지급건인데 은행이 어음,수표, 계좌입금 거래처가 아니라면 Exit
            iRet = 1
            Return iRet
        End If

        ' Receipts move the Misu pair and payments the McSu pair, each by Su times the sign taken
        ' from Wrt.
        If Mct.GiMctIO = 1 Then '입금.
            Bms.GcBmsMisu = Bms.GcBmsMisu + (fcMcgSu * nInMi)
            Bms.GcBmsMisu2 = Bms.GcBmsMisu2 + (fcMcgSu2 * nInMi)
        End If
        If Mct.GiMctIO = 2 Then '지출
            Bms.GcBmsMcSu = Bms.GcBmsMcSu + (fcMcgSu * nInMi)
            Bms.GcBmsMcSu2 = Bms.GcBmsMcSu2 + (fcMcgSu2 * nInMi)
        End If

        If Twk = 0 Then 'Insert
            GAdoCmd.CommandText = GsBnkMastInsSql(Mct.GiMctYear, Mct.GiMctMon)
        Else 'Update
            GAdoCmd.CommandText = GsBnkMastUdtSql(Mct.GiMctYear, Mct.GiMctMon)
        End If
        nR = GAdoCmd.ExecuteNonQuery()

        iRet = 1

        Return iRet

    End Function

    ''' <summary>
    ''' Posts the chit header totals into the PsnMast row for the personal counterparty on the
    ''' chit's date. Only Cht 1 is handled. The numeric 0 and 1 assigned to sRe are converted, so
    ''' the function returns the String "0" or "1".
    ''' </summary>
    Private Function GiPsnMastWrite(ByVal Cht As Integer, ByVal Wrt As Integer) As String
        Dim sDt As String '등록일자
        Dim iDy As Integer '일자 
        Dim cnt As Long
        Dim iRe As Integer
        Dim sRe As String '반환값
        Dim iPy, iPm As Integer '년월
        Dim nPk As Decimal '거래처코드
        Dim iCh As Integer
        Dim iWk As Integer 'Insert & Update
        Dim adoRd As SqlCeDataReader

        Dim iCht As Integer = Cht '1:매입
        Dim iWrt As Integer = Wrt '1:반영, 2:확정

        sRe = 0
        ' Wrt 1 adds the header totals; any other value subtracts them, undoing an earlier Wrt 1
        ' post of the same chit.
        If iWrt = 1 Then '반영.
            iCh = 1
        Else '확정.
            iCh = -1
        End If

        If Cht = 1 Then
            iPy = Mct.GiMctYear
            iPm = Mct.GiMctMon
            iDy = Mct.GiMctDay
            sDt = Mct.GsMctDate
            nPk = Mct.GcMctPsnKey

            ' With no personal counterparty on the chit there is nothing to post, and "1" is
            ' returned as success.
            If nPk = 0 Then sRe = 1 : Return sRe '개인거래처 없으면 나간다.

            ' Numeric keys are concatenated into the SQL text while the date goes in as the @Dt
            ' parameter; a Nothing date is sent as an empty string.
            GAdoCmd.CommandText = " Select  *  From    PsnMast  Where   PmsYear=" & iPy & _
                                  "    And   PmsMon=" & iPm & _
                                  "    And   PmsPsnKey=" & nPk & _
                                  "    And   PmsDay=" & iDy & _
                                  "    And   PmsDate=@Dt "
            GAdoCmd.Parameters.Clear()
            GAdoCmd.Parameters.Add(New SqlCeParameter("@Dt", If(sDt, "")))
            '일단 찾아본다.
            adoRd = GAdoCmd.ExecuteReader
            ' cnt counts the matching rows, each of which is loaded through GsPsnMastRget; a count
            ' above zero later selects the update path.
            cnt = 0
            While adoRd.Read
                cnt = cnt + 1 '자료가 있으면 처리
                '값을 읽어서 변수에 담는다.
                Call GsPsnMastRget(adoRd)
            End While
            ' The reader is closed and @Dt is cleared before the same GAdoCmd is reused for the
            ' insert or update, so that command runs with no leftover parameter.
            adoRd.Close()
            GAdoCmd.Parameters.Clear()

            ' With no stored row, the record is reset through GtPsnMastClear and given only its
            ' key columns. The sums below therefore build on the reset values rather than on
            ' whatever Pms last held.
            If cnt = 0 Then '없으면 코드와 일자만 세팅해준다.
                Call GtPsnMastClear() '변수 클리어
                Pms.GiPmsYear = iPy
                Pms.GiPmsMon = iPm
                Pms.GiPmsDay = iDy
                Pms.GsPmsDate = sDt
                Pms.GcPmsPsnKey = nPk
            End If

            ' Receipts (IO 1) feed the Mi columns and payments (IO 2) the Mc columns, one column
            ' per header amount; on the payment side Jikup lands in Mcsugum and Miji in Mcmisu.
            ' Example: Hab 50000 with Wrt 1 raises Meip by 50000, and the same chit with Wrt 2
            ' lowers it by 50000.
            If Mct.GiMctIO = 1 Then '입금.
                Pms.GcPmsMeip = Pms.GcPmsMeip + Mct.GcMctHab * iCh
                Pms.GcPmsMigum = Pms.GcPmsMigum + Mct.GcMctGum * iCh
                Pms.GcPmsMibuga = Pms.GcPmsMibuga + Mct.GcMctBuga * iCh
                Pms.GcPmsMintx = Pms.GcPmsMintx + Mct.GcMctNtx * iCh
                Pms.GcPmsMiztax = Pms.GcPmsMiztax + Mct.GcMctZtax * iCh
                Pms.GcPmsMidc = Pms.GcPmsMidc + Mct.GcMctDc * iCh
                Pms.GcPmsMijikup = Pms.GcPmsMijikup + Mct.GcMctJikup * iCh
                Pms.GcPmsMimiji = Pms.GcPmsMimiji + Mct.GcMctMiji * iCh
                Pms.GcPmsMibanpum = Pms.GcPmsMibanpum + Mct.GcMctBanpum * iCh
                Pms.GcPmsMipason = Pms.GcPmsMipason + Mct.GcMctPason * iCh
                Pms.GcPmsMiiik = Pms.GcPmsMiiik + Mct.GcMctIik * iCh
                Pms.GcPmsMichaek = Pms.GcPmsMichaek + Mct.GcMctChaek * iCh
                Pms.GcPmsMiunban = Pms.GcPmsMiunban + Mct.GcMctUnban * iCh
                Pms.GcPmsMisangha = Pms.GcPmsMisangha + Mct.GcMctSangha * iCh
            End If
            If Mct.GiMctIO = 2 Then '지급
                Pms.GcPmsMech = Pms.GcPmsMech + Mct.GcMctHab * iCh
                Pms.GcPmsMcgum = Pms.GcPmsMcgum + Mct.GcMctGum * iCh
                Pms.GcPmsMcbuga = Pms.GcPmsMcbuga + Mct.GcMctBuga * iCh
                Pms.GcPmsMcntx = Pms.GcPmsMcntx + Mct.GcMctNtx * iCh
                Pms.GcPmsMcztax = Pms.GcPmsMcztax + Mct.GcMctZtax * iCh
                Pms.GcPmsMcdc = Pms.GcPmsMcdc + Mct.GcMctDc * iCh
                Pms.GcPmsMcsugum = Pms.GcPmsMcsugum + Mct.GcMctJikup * iCh
                Pms.GcPmsMcmisu = Pms.GcPmsMcmisu + Mct.GcMctMiji * iCh
                Pms.GcPmsMcbanpum = Pms.GcPmsMcbanpum + Mct.GcMctBanpum * iCh
                Pms.GcPmsMcpason = Pms.GcPmsMcpason + Mct.GcMctPason * iCh
                Pms.GcPmsMciik = Pms.GcPmsMciik + Mct.GcMctIik * iCh
                Pms.GcPmsMcchaek = Pms.GcPmsMcchaek + Mct.GcMctChaek * iCh
                Pms.GcPmsMcunban = Pms.GcPmsMcunban + Mct.GcMctUnban * iCh
                Pms.GcPmsMcsangha = Pms.GcPmsMcsangha + Mct.GcMctSangha * iCh
            End If

            ' The count from the lookup picks insert or update; cnt is then reused for the
            ' ExecuteNonQuery row count, which does not affect the result.
            If cnt = 0 Then 'Insert
                GAdoCmd.CommandText = GsPsnMastInsSql(iPy, iPm)
            Else 'Update
                GAdoCmd.CommandText = GsPsnMastUdtSql(iPy, iPm)
            End If
            cnt = GAdoCmd.ExecuteNonQuery() '입력.업데이트 실행.

            sRe = 1

        Else '매입이 아니면 비정상.
            ' Any chit type other than 1 returns "0" and appends the function name to GsWrtChtErr.
            sRe = 0
            GsWrtChtErr = GsWrtChtErr + "[GiPsnMastWrite]"
        End If

        Return sRe

    End Function

    ''' <summary>
    ''' Same flow as GiPsnMastWrite, but for the TrsMast row of the representative counterparty
    ''' (Mct.GcMctTrsKey), and it returns an Integer. The steps are lookup, then load or
    ''' clear-and-key, then signed accumulation by IO, then insert or update.
    ''' </summary>
    Private Function GiTrsMastWrite(ByVal Cht As Integer, ByVal Wrt As Integer) As Integer
        Dim iRe As Integer '반환값
        Dim sDt As String '등록일자
        Dim iDy As Integer '일자 
        Dim cnt As Long
        Dim iRt As Integer
        Dim iPy, iPm As Integer '년월
        Dim nPk As Decimal '거래처코드
        Dim iCh As Integer
        Dim iWk As Integer 'Insert & Update
        Dim adoRd As SqlCeDataReader
        Dim iCht As Integer = Cht '1:매입
        Dim iWrt As Integer = Wrt '1:반영, 2:확정

        iRe = 0
        If iWrt = 1 Then '반영.
            iCh = 1
        Else '확정.
            iCh = -1
        End If

        If Cht = 1 Then
            iPy = Mct.GiMctYear
            iPm = Mct.GiMctMon
            iDy = Mct.GiMctDay
            sDt = Mct.GsMctDate
            nPk = Mct.GcMctTrsKey

            ' With no representative counterparty, the function returns 1 without touching
            ' TrsMast.
            If nPk = 0 Then iRe = 1 : Return iRe '대표거래처 없으면 나간다.

            GAdoCmd.CommandText = " Select  *  From    TrsMast  Where   TmsYear=" & iPy & _
                                  "    And   TmsMon=" & iPm & _
                                  "    And   TmsTrsKey=" & nPk & _
                                  "    And   TmsDay=" & iDy & _
                                  "    And   TmsDate=@Dt "
            GAdoCmd.Parameters.Clear()
            GAdoCmd.Parameters.Add(New SqlCeParameter("@Dt", If(sDt, "")))
            '일단 찾아본다.
            adoRd = GAdoCmd.ExecuteReader
            ' Counts the stored rows and loads each through GsTrsMastRget; a nonzero count later
            ' chooses the update SQL.
            cnt = 0
            While adoRd.Read
                cnt = cnt + 1 '자료가 있으면 처리
                '값을 읽어서 변수에 담는다.
                Call GsTrsMastRget(adoRd)
            End While
            adoRd.Close()
            GAdoCmd.Parameters.Clear()

            ' A new row gets only its year, month, day, date and key before the amounts are added.
            If cnt = 0 Then '없으면 코드와 일자만 세팅해준다.
                Call GtTrsMastClear() '변수 클리어
                Tms.GiTmsYear = iPy
                Tms.GiTmsMon = iPm
                Tms.GiTmsDay = iDy
                Tms.GsTmsDate = sDt
                Tms.GcTmsTrsKey = nPk
            End If

            ' Uses the same column mapping as PsnMast: IO 1 goes to the Mi columns and IO 2 to the
            ' Mc columns, with Jikup going to McSugum and Miji to McMisu for payments.
            If Mct.GiMctIO = 1 Then '입금.
                Tms.GcTmsMeip = Tms.GcTmsMeip + Mct.GcMctHab * iCh
                Tms.GcTmsMigum = Tms.GcTmsMigum + Mct.GcMctGum * iCh
                Tms.GcTmsMibuga = Tms.GcTmsMibuga + Mct.GcMctBuga * iCh
                Tms.GcTmsMintx = Tms.GcTmsMintx + Mct.GcMctNtx * iCh
                Tms.GcTmsMiztax = Tms.GcTmsMiztax + Mct.GcMctZtax * iCh
                Tms.GcTmsMidc = Tms.GcTmsMidc + Mct.GcMctDc * iCh
                Tms.GcTmsMijikup = Tms.GcTmsMijikup + Mct.GcMctJikup * iCh
                Tms.GcTmsMimiji = Tms.GcTmsMimiji + Mct.GcMctMiji * iCh
                Tms.GcTmsMibanpum = Tms.GcTmsMibanpum + Mct.GcMctBanpum * iCh
                Tms.GcTmsMipason = Tms.GcTmsMipason + Mct.GcMctPason * iCh
                Tms.GcTmsMiiik = Tms.GcTmsMiiik + Mct.GcMctIik * iCh
                Tms.GcTmsMichaek = Tms.GcTmsMichaek + Mct.GcMctChaek * iCh
                Tms.GcTmsMiunban = Tms.GcTmsMiunban + Mct.GcMctUnban * iCh
                Tms.GcTmsMisangha = Tms.GcTmsMisangha + Mct.GcMctSangha * iCh
            End If
            If Mct.GiMctIO = 2 Then '지출.
                Tms.GcTmsMech = Tms.GcTmsMech + Mct.GcMctHab * iCh
                Tms.GcTmsMcGum = Tms.GcTmsMcGum + Mct.GcMctGum * iCh
                Tms.GcTmsMcBuga = Tms.GcTmsMcBuga + Mct.GcMctBuga * iCh
                Tms.GcTmsMcNtx = Tms.GcTmsMcNtx + Mct.GcMctNtx * iCh
                Tms.GcTmsMcztax = Tms.GcTmsMcztax + Mct.GcMctZtax * iCh
                Tms.GcTmsMcDC = Tms.GcTmsMcDC + Mct.GcMctDc * iCh
                Tms.GcTmsMcSugum = Tms.GcTmsMcSugum + Mct.GcMctJikup * iCh
                Tms.GcTmsMcMisu = Tms.GcTmsMcMisu + Mct.GcMctMiji * iCh
                Tms.GcTmsMcBanpum = Tms.GcTmsMcBanpum + Mct.GcMctBanpum * iCh
                Tms.GcTmsMcPason = Tms.GcTmsMcPason + Mct.GcMctPason * iCh
                Tms.GcTmsMcIik = Tms.GcTmsMcIik + Mct.GcMctIik * iCh
                Tms.GcTmsMcChaek = Tms.GcTmsMcChaek + Mct.GcMctChaek * iCh
                Tms.GcTmsMcUnban = Tms.GcTmsMcUnban + Mct.GcMctUnban * iCh
                Tms.GcTmsMcSangha = Tms.GcTmsMcSangha + Mct.GcMctSangha * iCh
            End If

            If cnt = 0 Then 'Insert
                GAdoCmd.CommandText = GsTrsMastInsSql(iPy, iPm)
            Else 'Update
                GAdoCmd.CommandText = GsTrsMastUdtSql(iPy, iPm)
            End If
            cnt = GAdoCmd.ExecuteNonQuery() '입력.업데이트 실행.

            iRe = 1

        Else '매입이 아니면 비정상.
            ' Only chit type 1 is posted; any other type returns 0 and appends the function tag to
            ' GsWrtChtErr.
            iRe = 0
            GsWrtChtErr = GsWrtChtErr + "[GiTrsMastWrite]"
        End If

        Return iRe

    End Function

    ''' <summary>
    ''' Writes the module-level GcPts amounts into up to two PtsList rows for the chit date and IO:
    ''' selector 1 for the personal key and selector 2 for the representative key. Unlike the Psn
    ''' and Trs masters, IO is part of the row key, so receipts and payments keep separate rows. The
    ''' same seven amounts go into both rows, and the function always returns 1.
    ''' </summary>
    Private Function GiPtsListWrite(ByVal Wrt As Integer) As Integer
        Dim iRe As Integer '리턴값
        Dim sDt As String '등록일자
        Dim iDy As Integer '일자 
        Dim cnt As Long
        Dim iRt As Integer
        Dim iTm As Integer '반영 & 확정
        Dim iPy, iPm As Integer '년월
        Dim nPk As Decimal '거래처코드
        Dim iCh As Integer
        Dim iWk As Integer 'Insert & Update
        Dim iSl As Integer '거래처별 확정이면 개인,대표 순환
        Dim iIo As Integer 'IO
        Dim iWrt As Integer = Wrt '1:반영, 2:확정
        Dim nPt As Decimal '거래처코드
        Dim iPt As Integer '거래처별 확정이면 개인,대표
        Dim adoRd As SqlCeDataReader

        iRe = 0
        If iWrt = 1 Then '반영.
            iCh = 1
        Else '=2 확정.
            iCh = -1
        End If

        iPy = Mct.GiMctYear
        iPm = Mct.GiMctMon
        iDy = Mct.GiMctDay
        sDt = Mct.GsMctDate

        iSl = 0
        iIo = Mct.GiMctIO
        nPk = Mct.GcMctPsnKey
        nPt = Mct.GcMctTrsKey

        ' iPt is both the loop counter and the PtlSel value stored with the row. Example: PsnKey 7
        ' with TrsKey 0 writes only the selector 1 row, while PsnKey 0 with TrsKey 5 skips pass 1
        ' and writes only selector 2.
        For iPt = 1 To 2

            ' The empty branch skips pass 1 and moves on. On pass 2 a zero key ends the loop,
            ' which amounts to skipping since it is the last pass.
            If iPt = 1 And nPk = 0 Then '개인거래처코드 없으면 통과.
            ElseIf iPt = 2 And nPt = 0 Then '대표거래처코드 없으면 Exit For.
                Exit For
            Else

                '일단 찾아본다.
                GAdoCmd.CommandText = " Select  *  From    PtsList  Where   PtlYear=" & iPy & " " & _
                                        "   And   PtlMon=" & iPm & " " & _
                                        "   And   PtlSel=" & iPt & " " & _
                                        "   And   PtlIO=" & iIo & " " & _
                                        "   And   PtlPtsKey=" & IIf(iPt = 1, nPk, nPt) & " " & _
                                        "   And   PtlDay=" & iDy & " " & _
                                        "   And   PtlDate=@Dt "
                GAdoCmd.Parameters.Clear()
                GAdoCmd.Parameters.Add(New SqlCeParameter("@Dt", If(sDt, "")))
                ' Any matching row is loaded into Pts via GsPtsListRget and counted; a nonzero
                ' count later picks the update SQL.
                adoRd = GAdoCmd.ExecuteReader
                cnt = 0
                While adoRd.Read
                    cnt = cnt + 1 '자료가 있으면 처리

                    '값을 읽어서 변수에 담는다.
                    GsPtsListRget(adoRd)
                End While
                adoRd.Close()
                GAdoCmd.Parameters.Clear()

                ' A new row is reset through GtPtsListClear, then keyed with the selector, the IO
                ' and the key chosen for this pass.
                If cnt = 0 Then '없으면 코드와 일자만 세팅해준다.
                    GtPtsListClear()
                    Pts.GiPtlYear = iPy
                    Pts.GiPtlMon = iPm
                    Pts.GiPtlSel = iPt
                    Pts.GiPtlIO = iIo
                    Pts.GcPtlPtsKey = IIf(iPt = 1, nPk, nPt)
                    Pts.GiPtlDay = iDy
                    Pts.GsPtlDate = sDt
                End If

                ' Each pass adds the same GcPts totals, signed by Wrt, to the row for its own key.
                Pts.GcPtlMech = Pts.GcPtlMech + GcPtsMech * iCh
                Pts.GcPtlDc = Pts.GcPtlDc + GcPtsDc * iCh
                Pts.GcPtlPanme = Pts.GcPtlPanme + GcPtsPanme * iCh
                Pts.GcPtlSugum = Pts.GcPtlSugum + GcPtsSugum * iCh
                Pts.GcPtlMnyPan = Pts.GcPtlMnyPan + GcPtsMnyPan * iCh
                Pts.GcPtlOisPan = Pts.GcPtlOisPan + GcPtsOisPan * iCh
                Pts.GcPtlOiWhesu = Pts.GcPtlOiWhesu + GcPtsOiWhesu * iCh

                ' Insert or update is decided per pass, from that pass's own lookup count.
                If cnt = 0 Then 'Insert
                    GAdoCmd.CommandText = GsPtsListInsSql(iPy, iPm)
                Else 'Update
                    GAdoCmd.CommandText = GsPtsListUdtSql(iPy, iPm)
                End If
                cnt = GAdoCmd.ExecuteNonQuery() '입력.업데이트 실행.

            End If

        Next iPt

        iRe = 1

        Return iRe

    End Function

    ''' <summary>
    ''' Line-level CarMast writer that finds the row itself. For Cht 1 it takes the Mct header with
    ''' goods line Mcg(idx); for Cht 2 it takes the Ect header with line Ecg(idx). It looks up the
    ''' row by counterparty, goods and date, adds the line quantity into a column pair chosen by IO
    ''' or Sangha, then inserts or updates.
    ''' </summary>
    Private Function GiCarMastWrite(ByVal Cht As Integer, ByVal Wrt As Integer, ByVal idx As Long) As Integer
        Dim iRet As Integer '반환값
        Dim sDt As String '등록일자
        Dim iDy As Integer '일자 
        Dim cnt As Long
        Dim iRe As Integer
        Dim iPy, iPm As Integer '년월
        Dim nPk As Decimal '거래처코드
        Dim nGk As Decimal '거래처코드
        Dim iCh As Integer
        Dim iNo As Long '순서
        Dim iWk As Integer 'Insert & Update
        Dim nInMi As Integer '입력 or 미출일 경우 1 반대는 -1
        Dim adoRd As SqlCeDataReader
        Dim iCht As Integer = Cht '1:매입, 2:매출
        Dim iWrt As Integer = Wrt '1:반영, 2:확정
        Dim nIx As Long = idx '순서.

        iRet = 0

        ' Wrt 1 adds the line quantities; any other value subtracts them.
        If iWrt = 1 Then '반영.
            nInMi = 1 '입력
        Else
            nInMi = -1 '미출
        End If

        ' idx picks the line inside the Mcg or Ecg array for the chosen chit type, while the
        ' header supplies the date and counterparty.
        If iCht = 1 Then '매입.
            iPy = Mct.GiMctYear
            iPm = Mct.GiMctMon
            iDy = Mct.GiMctDay
            sDt = Mct.GsMctDate
            nPk = Mct.GcMctPsnKey
            nGk = Mcg(nIx).GcMcgGdsKey
        ElseIf iCht = 2 Then '매출.
            iPy = Ect.GiEctYear
            iPm = Ect.GiEctMon
            iDy = Ect.GiEctDay
            sDt = Ect.GsEctDate
            nPk = Ect.GcEctPsnKey
            nGk = Ecg(nIx).GcEcgGdsKey

        Else '매입, 매출 둘중 하나일 경우만 처리.
            ' An unknown chit type leaves through Exit Function, so the Integer result is the
            ' default 0, and the function tag is appended to GsWrtChtErr.
            iRet = 0
            GsWrtChtErr = GsWrtChtErr + "[GiCarMastWrite]"
            Exit Function
        End If
        ' A missing counterparty or goods key returns 1 with no database work.
        If nPk = 0 Or nGk = 0 Then iRet = 1 : Return iRet

        ' Purchase chits use the same CarBank gate as the two-argument overload: receipts need
        ' CarBank 1 and payments CarBank 0.
        If iCht = 1 And Mct.GiMctIO = 1 Then '입금.
            If Not Mct.GiMctCarBank = 1 Then '입금건인데 거래처가 현금 거래처가 아니라면 Exit
                iRet = 1 : Return iRet
            End If
        End If

        If iCht = 1 And Mct.GiMctIO = 2 Then '지출.
            If Not Mct.GiMctCarBank = 0 Then '지급건인데 거래처가 현금 거래처가 아니라면 Exit
                iRet = 1 : Return iRet
            End If
        End If

        ' Sales chits reach CarMast only as receipts (Ect IO 1); anything else returns 1 without
        ' writing.
        If iCht = 2 And Not Ect.GiEctIO = 1 Then '매출건은 입금일 경우만 입력.
            iRet = 1 : Return iRet
        End If

        ' The row key includes the goods key as well as the counterparty, so each goods line of a
        ' chit maps to its own CarMast row for that date; the date is bound through @Dt.
        GAdoCmd.CommandText = " Select  *  From    CarMast  Where   CmsYear=" & iPy & _
                                            "    And   CmsMon=" & iPm & _
                                            "    And   CmsPsnKey=" & nPk & _
                                            "    And   CmsGdsKey=" & nGk & _
                                            "    And   CmsDay=" & iDy & _
                                            "    And   CmsDate=@Dt "
        GAdoCmd.Parameters.Clear()
        GAdoCmd.Parameters.Add(New SqlCeParameter("@Dt", If(sDt, "")))

        '일단 찾아본다.
        adoRd = GAdoCmd.ExecuteReader
        ' Counts and loads the matching rows; zero means the row is inserted later.
        cnt = 0
        While adoRd.Read
            cnt = cnt + 1 '자료가 있으면 처리
            '값을 읽어서 변수에 담는다.
            Call GsCarMastRget(adoRd)
        End While
        adoRd.Close()
        GAdoCmd.Parameters.Clear()

        ' A new row is reset and keyed with both the counterparty and the goods key before
        ' quantities are added.
        If cnt = 0 Then '없으면 코드와 일자만 세팅해준다.
            Call GtCarMastClear() '변수 클리어
            Cms.GiCmsYear = iPy
            Cms.GiCmsMon = iPm
            Cms.GiCmsDay = iDy
            Cms.GsCmsDate = sDt
            Cms.GcCmsPsnKey = nPk
            Cms.GcCmsGdsKey = nGk
        End If

        ' For purchases, receipts go into the Misu pair and payments into the McSu pair, taken
        ' from Mcg(idx).
        If iCht = 1 Then '매입.
            If Mct.GiMctIO = 1 Then '입금.
                Cms.GcCmsMisu = Cms.GcCmsMisu + (Mcg(nIx).GcMcgSu * nInMi)
                Cms.GcCmsMisu2 = Cms.GcCmsMisu2 + (Mcg(nIx).GcMcgSu2 * nInMi)
            End If
            If Mct.GiMctIO = 2 Then '지출
                Cms.GcCmsMcSu = Cms.GcCmsMcSu + (Mcg(nIx).GcMcgSu * nInMi)
                Cms.GcCmsMcSu2 = Cms.GcCmsMcSu2 + (Mcg(nIx).GcMcgSu2 * nInMi)
            End If

        End If
        ' Sales split by Ect.GiEctSangha: 0 feeds the Sasu pair and 1 the Hasu pair. Any other
        ' value changes no quantity, but the row is still inserted or updated below. Example: Su 3
        ' with Sangha 1 and Wrt 1 raises Hasu by 3.
        If iCht = 2 Then '매출.
            If Ect.GiEctSangha = 0 Then '상온
                Cms.GcCmsSasu = Cms.GcCmsSasu + (Ecg(nIx).GcEcgSu * nInMi)
                Cms.GcCmsSasu2 = Cms.GcCmsSasu2 + (Ecg(nIx).GcEcgSu2 * nInMi)
            End If
            If Ect.GiEctSangha = 1 Then '활어
                Cms.GcCmsHasu = Cms.GcCmsHasu + (Ecg(nIx).GcEcgSu * nInMi)
                Cms.GcCmsHasu2 = Cms.GcCmsHasu2 + (Ecg(nIx).GcEcgSu2 * nInMi)
            End If
        End If

        ' Insert or update follows the lookup count here, not a caller flag as in the two-argument
        ' overload.
        If cnt = 0 Then 'Insert
            GAdoCmd.CommandText = GsCarMastInsSql(iPy, iPm)
        Else 'Update
            GAdoCmd.CommandText = GsCarMastUdtSql(iPy, iPm)
        End If
        cnt = GAdoCmd.ExecuteNonQuery() '입력.업데이트 실행.

        iRet = 1

        Return iRet

    End Function

End Module
