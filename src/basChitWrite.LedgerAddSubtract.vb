' Posts one chit's per-goods totals to the ledger master tables, either adding them or, with the
' sign reversed, taking them back out. GiMipMastAdd and GiMipMastSubtract follow the same
' sequence. First come the customer, transaction-master and transfer-list writes. Then one grouped
' query over MipGods copies each goods key's totals into module-level fc fields, and the GdsMast,
' CarMast and BnkMast rows for that key are each read or created before their write function runs.
' State passes through shared globals: the chit header Mct, the record buffers Gms, Cms and Bms,
' the fc totals, and the single command GAdoCmd, which every query reuses. GiExtMastAdd and
' GiExtMastSubtract repeat three master writes for counters 1 to 150.
Option Strict Off
Option Explicit On

Imports System.Data.SqlServerCe

Partial Module basChitWrite

    '*****************************************************************************
    '입고외주입력에 따른 MipGoods 입력후 관련화일 입력을 처리한다.
    '   2. [GdsMast] Write(년계,월계,일계)
    '   3. [CarMast] Write(년,월,일,거래처)
    '   4. [BnkMast] Write(년,월,일,은행)
    '* (O)FUNCTION 성공여부   Success=1,Failure=0
    '*MODULE : MipGoodsAdd
    '*DESC. : 1)Pcom을 위한 화일전송지시 PtsList Insert
    '*****************************************************************************
    Public Function GiMipMastAdd() As Integer
        ' Returns 1 when the chit is skipped or every step completes, and 0 as soon as any called
        ' write returns a value other than 1. LiBadChk carries whether the current master row was
        ' found (1, update) or not (0, insert) into the write calls.
        Dim BadChk As Integer, LiBadChk As Integer
        Dim rdMcgSum As SqlCeDataReader, rdMast As SqlCeDataReader
        ' nMcgcnt counts the goods groups read; ncount counts the rows each master lookup returned
        ' and decides between update and insert.
        Dim nMcgcnt As Long, ncount As Long
        '*****************************************************************************
        BadChk = 0
        'Step 0.출고이면 return
        If Mct.GiMctIO = 3 Then GoTo Record_Chk_0

        'Step 1.거래처 가산 Job=1
        If GiPsnMastWrite(1, 1) <> 1 Then GoTo Record_Chk_1

        '운영팀과협의결과 년/월/일/거래처/은행계에 대한 금액/수량은
        '외주장부에서 미적용된 금액/수량은 집계하지 않는다.
        '1)년/월/은행 Trs-Mast 검색 없으면 Insert,있으면 Update 한다.
        If GiTrsMastWrite(1, 1) <> 1 Then GoTo Record_Chk_1

        '2)거래처원장 Read-Next 상품별로 별로로 Processing
        If GiPtsListWrite(1) <> 1 Then GoTo Record_Chk_1
        ' Groups the chit's MipGods rows by goods key. Plain sums give net totals, the Banpum
        ' columns add only values that are zero or negative, and the Pason columns add only rows
        ' whose McgPasonChk is non-zero. Example: rows McgSu 5 (PasonChk 0) and -2 (PasonChk 1)
        ' give McgSu 3, McgSuBanpum -2 and McgSuPason -2.
        GAdoCmd.CommandText = " Select  McgGdsKey, Sum(McgSu) As McgSu, Sum(McgSu2) As McgSu2, Sum(McgHab) As McgHab," _
             & "          Sum(McgIik) As McgIik, Sum(McgChaek) As McgChaek," _
             & "          Sum(McgGum) As McgGum, Sum(McgBuga) As McgBuga, Sum(McgNtx) As McgNtx, Sum(McgZtax) As McgZtax," _
             & "          Sum(Case When McgSu>0 Then 0 Else McgSu End) As McgSuBanpum," _
             & "          Sum(Case When McgSu2>0 Then 0 Else McgSu2 End) As McgSu2Banpum," _
             & "          Sum(Case When McgHab>0 Then 0 Else McgHab End) As McgBanpum," _
             & "          Sum(Case When McgPasonChk=0 Then 0 Else McgSu End) As McgSuPason," _
             & "          Sum(Case When McgPasonChk=0 Then 0 Else McgSu2 End) As McgSu2Pason," _
             & "          Sum(Case When McgPasonChk=0 Then 0 Else McgHab End) As McgPason " _
             & " From    MipGods " _
             & " Where   McgYear=" & Mct.GiMctYear _
             & "    And   McgMon=" & Mct.GiMctMon _
             & "    And   McgIO=" & Mct.GiMctIO _
             & "    And   McgDay=" & Mct.GiMctDay _
             & "    And   McgDate=@McgDate" _
             & "    And   McgChtNo=" & Mct.GoMctChtNo _
             & "  Group By McgGdsKey "
        ' The command object is shared, so parameters left from an earlier statement are removed
        ' before the date is bound; only the date goes in as a parameter, and the numeric keys are
        ' concatenated into the text.
        GAdoCmd.Parameters.Clear()
        GAdoCmd.Parameters.AddWithValue("@McgDate", Mct.GsMctDate)
        rdMcgSum = GAdoCmd.ExecuteReader
        ' The Finally block closes both readers on every exit from this block, including the GoTo
        ' jumps taken when a write fails.
        Try
        ' Clearing right after execution leaves GAdoCmd ready for the per-goods lookups, which it
        ' runs while this reader stays open.
        GAdoCmd.Parameters.Clear()

        nMcgcnt = 0
        Do While rdMcgSum.Read
            nMcgcnt = nMcgcnt + 1
            ' Each group's totals are copied into module-level fc fields because GiGdsMastWrite
            ' reads them from there rather than taking them as arguments, so they must be set
            ' before the write calls below.
            fcMcgGdsKey = GcGetNullValue(rdMcgSum, "McgGdsKey") : fcMcgSu = GcGetNullValue(rdMcgSum, "McgSu")
            fcMcgSuBanpum = GcGetNullValue(rdMcgSum, "McgSuBanpum") : fcMcgSuPason = GcGetNullValue(rdMcgSum, "McgSuPason")

            fcMcgSu2 = GcGetNullValue(rdMcgSum, "McgSu2")
            fcMcgSu2Banpum = GcGetNullValue(rdMcgSum, "McgSu2Banpum") : fcMcgSu2Pason = GcGetNullValue(rdMcgSum, "McgSu2Pason")

            fcMcgHab = GcGetNullValue(rdMcgSum, "McgHab")
            fcMcgGum = GcGetNullValue(rdMcgSum, "McgGum") : fcMcgBuga = GcGetNullValue(rdMcgSum, "McgBuga") : fcMcgNtx = GcGetNullValue(rdMcgSum, "McgNtx") : fcMcgZtax = GcGetNullValue(rdMcgSum, "McgZtax")

            fcMcgIik = GcGetNullValue(rdMcgSum, "McgIik") : fcMcgChaek = GcGetNullValue(rdMcgSum, "McgChaek")
            fcMcgBanpum = GcGetNullValue(rdMcgSum, "McgBanpum") : fcMcgPason = GcGetNullValue(rdMcgSum, "McgPason")


            '3-1.GdsMast Get Chk
            GAdoCmd.CommandText = " Select  GmsYear,GmsMon,GmsDay,GmsDate,GmsGdsKey," _
                 & "          GmsMiSu,GmsMiSuBapu,GmsMiSuPaso,GmsMiSu2,GmsMiSuBapu2,GmsMiSuPaso2," _
                 & "          GmsMiDanga,GmsMiGDanga,GmsMiHab," _
                 & "          GmsMiGum,GmsMiBuga,GmsMiNtx,GmsMiZtax,GmsMiBanpum,GmsMiPason," _
                 & "          GmsMiIik,GmsMiChaek,GmsMiAvIik," _
                 & "         GmsMcSu,GmsMcSuBapu,GmsMcSuPaso,GmsMcSu2,GmsMcSuBapu2,GmsMcSuPaso2," _
                 & "          GmsMcDanga,GmsMcgDanga,GmsMcHab," _
                 & "         GmsMcGum,GmsMcBuga,GmsMcNtx,GmsMcZtax,GmsMcBanpum,GmsMcPason," _
                 & "          GmsMcIik,GmsMcChaek,GmsMcAvIik" _
                 & "  from    GdsMast" _
                 & "  Where   GmsYear=" & Mct.GiMctYear _
                 & "    And   GmsMon=" & Mct.GiMctMon _
                 & "    And   GmsGdsKey=" & fcMcgGdsKey _
                 & "    And   GmsDay=" & Mct.GiMctDay _
                 & "    And   GmsDate=@GmsDate "

            GAdoCmd.Parameters.Clear()
            GAdoCmd.Parameters.AddWithValue("@GmsDate", Mct.GsMctDate)
            rdMast = GAdoCmd.ExecuteReader
            GAdoCmd.Parameters.Clear()

            ' If the day's GdsMast row for this goods key exists, GsGdsMastRget loads it into Gms
            ' and LiBadChk becomes 1, so the later write updates that row with the chit added on
            ' top.
            ncount = 0
            Do While rdMast.Read
                ncount = ncount + 1
                LiBadChk = 1
                Call GsGdsMastRget(rdMast)
            Loop
            rdMast.Close()

            ' No row found: Gms is cleared and given only its key fields, and LiBadChk 0 makes
            ' GiGdsMastWrite insert. The totals then start from whatever GtGdsMastClear leaves.
            If ncount = 0 Then
                LiBadChk = 0
                Call GtGdsMastClear()

                Gms.GiGmsYear = Mct.GiMctYear
                Gms.GiGmsMon = Mct.GiMctMon
                Gms.GiGmsDay = Mct.GiMctDay
                Gms.GsGmsDate = Mct.GsMctDate
                Gms.GcGmsGdsKey = fcMcgGdsKey
            End If

            '3-2.GdsMast Edit
            If GiGdsMastWrite(LiBadChk, 1) <> 1 Then _
                 rdMcgSum.Close() : GoTo Record_Chk_1

            '4-1.CarMast Get Chk
            GAdoCmd.CommandText = " Select  CmsYear,CmsMon,CmsDay,CmsDate,CmsPsnKey,CmsGdsKey," _
                 & "          CmsMiSu,CmsMiSu2,CmsMcSu,CmsMcSu2," _
                 & "          CmsSaSu,CmsSaSu2,CmsHaSu,CmsHaSu2" _
                 & "  from    CarMast" _
                 & "  Where   CmsYear=" & Mct.GiMctYear _
                 & "    And   CmsMon=" & Mct.GiMctMon _
                 & "    And   CmsPsnKey=" & Mct.GcMctPsnKey _
                 & "    And   CmsGdsKey=" & fcMcgGdsKey _
                 & "    And   CmsDay=" & Mct.GiMctDay _
                 & "    And   CmsDate=@CmsDate "

            ' Same shared-command pattern for CarMast, whose row is additionally keyed by the
            ' chit's customer key Mct.GcMctPsnKey.
            GAdoCmd.Parameters.Clear()
            GAdoCmd.Parameters.AddWithValue("@CmsDate", Mct.GsMctDate)
            rdMast = GAdoCmd.ExecuteReader
            GAdoCmd.Parameters.Clear()

            ncount = 0
            Do While rdMast.Read
                ncount = ncount + 1
                LiBadChk = 1
                Call GsCarMastRget(rdMast)
            Loop
            rdMast.Close()

            ' Missing CarMast row: the customer and goods keys are set on the cleared buffer, and
            ' LiBadChk 0 is passed on so an insert follows.
            If ncount = 0 Then
                LiBadChk = 0
                Call GtCarMastClear()

                Cms.GiCmsYear = Mct.GiMctYear
                Cms.GiCmsMon = Mct.GiMctMon
                Cms.GiCmsDay = Mct.GiMctDay
                Cms.GsCmsDate = Mct.GsMctDate
                Cms.GcCmsPsnKey = Mct.GcMctPsnKey
                Cms.GcCmsGdsKey = fcMcgGdsKey
            End If

            '4-2.CarMast Edit
            If GiCarMastWrite(LiBadChk, 1) <> 1 Then rdMcgSum.Close() : GoTo Record_Chk_1

            '5-1.BnkMast Get Chk
            GAdoCmd.CommandText = " Select  BmsYear,BmsMon,BmsDay,BmsDate,BmsBankKey,BmsGdsKey," _
                 & "          BmsMiSu,BmsMiSu2,BmsMcSu,BmsMcSu2," _
                 & "          BmsBiSu,BmsBiSu2,BmsBoSu,BmsBoSu2," _
                 & "          BmsSaSu,BmsSaSu2,BmsHaSu,BmsHaSu2," _
                 & "          BmsMsbSu,BmsMsbSu2,BmsMswSu,BmsMswSu2," _
                 & "          BmsMcbSu,BmsMcbSu2,BmsMcwSu,BmsMcwSu2," _
                 & "          BmsCibSu,BmsCibSu2,BmsCiwSu,BmsCiwSu2," _
                 & "          BmsDybSu,BmsDybSu2,BmsDywSu,BmsDywSu2," _
                 & "          BmsBpbSu,BmsBpbSu2,BmsBpwSu,BmsBpwSu2," _
                 & "          BmsPsbSu,BmsPsbSu2,BmsPswSu,BmsPswSu2," _
                 & "          BmsSsbSu,BmsSsbSu2,BmsSswSu,BmsSswSu2" _
                 & "  from    BnkMast" _
                 & "  Where   BmsYear=" & Mct.GiMctYear _
                 & "    And   BmsMon=" & Mct.GiMctMon _
                 & "    And   BmsBankKey=" & Mct.GcMctBankKey _
                 & "    And   BmsGdsKey=" & fcMcgGdsKey _
                 & "    And   BmsDay=" & Mct.GiMctDay _
                 & "    And   BmsDate=@BmsDate "

            ' BnkMast lookup keyed by the chit's bank key Mct.GcMctBankKey as well as goods key
            ' and date.
            GAdoCmd.Parameters.Clear()
            GAdoCmd.Parameters.AddWithValue("@BmsDate", Mct.GsMctDate)
            rdMast = GAdoCmd.ExecuteReader
            GAdoCmd.Parameters.Clear()

            ncount = 0
            Do While rdMast.Read
                ncount = ncount + 1
                LiBadChk = 1
                Call GsBnkMastRget(rdMast)
            Loop
            rdMast.Close()

            ' Missing BnkMast row: the cleared buffer gets the bank and goods keys before the
            ' insert.
            If ncount = 0 Then
                LiBadChk = 0
                Call GtBnkMastClear()

                Bms.GiBmsYear = Mct.GiMctYear
                Bms.GiBmsMon = Mct.GiMctMon
                Bms.GiBmsDay = Mct.GiMctDay
                Bms.GsBmsDate = Mct.GsMctDate
                Bms.GcBmsBankKey = Mct.GcMctBankKey
                Bms.GcBmsGdsKey = fcMcgGdsKey
            End If

            '5-2.BnkMast Edit
            If GiBnkMastWrite(LiBadChk, 1) <> 1 Then rdMcgSum.Close() : GoTo Record_Chk_1
        Loop
        ' Normal end of the groups. Control leaves the Try, the Finally closes the readers, and
        ' execution falls through into Record_Chk_0, so a full pass returns 1 just like the IO 3
        ' skip.
        rdMcgSum.Close()
        Finally
            If rdMast IsNot Nothing Then rdMast.Close()
            rdMcgSum.Close()
        End Try


' Reached either by the IO 3 skip or by falling out of the completed loop; both mean success.
Record_Chk_0:
        BadChk = 1
        GoTo Record_End

' Reached only through a GoTo after a failed write call, so the function returns 0.
Record_Chk_1:
        BadChk = 0

Record_End:
        Return BadChk
        '*****************************************************************************
    End Function
    '*****************************************************************************
    '*MODULE : MipGoodsSubtract
    '*DESC. : 1)Pcom을 위한 화일전송지시 PtsList Insert
    '*****************************************************************************
    Public Function GiMipMastSubtract() As Integer
        ' Mirror of GiMipMastAdd: the reads and lookups are the same, but every write gets job 2,
        ' which in GiGdsMastWrite turns the sign negative so the chit's totals are taken back out
        ' of the masters.
        Dim BadChk As Integer, LiBadChk As Integer
        Dim rdMcgSum As SqlCeDataReader, rdMast As SqlCeDataReader
        Dim nMcgcnt As Long, ncount As Long

        '*****************************************************************************
        BadChk = 0
        'Step 0.출고이면 return
        If Mct.GiMctIO = 3 Then GoTo Record_Chk_0s


        'Step 1.거래처 차감 Job=2
        If GiPsnMastWrite(1, 2) <> 1 Then GoTo Record_Chk_1s

        '운영팀과협의결과 년/월/일/거래처/은행계에 대한 금액/수량은
        '외주장부에서 미적용된 금액/수량은 집계하지 않는다.
        '1)년/월/은행 Trs-Mast 검색 없으면 Insert,있으면 Update 한다.
        If GiTrsMastWrite(1, 2) <> 1 Then GoTo Record_Chk_1s

        '2)거래처원장 Read-Next 상품별로 별로로 Processing
        If GiPtsListWrite(2) <> 1 Then GoTo Record_Chk_1s
        ' Same grouping as in GiMipMastAdd, so for one chit the amounts removed equal those added,
        ' as long as its MipGods rows have not changed in between.
        GAdoCmd.CommandText = " Select  McgGdsKey, Sum(McgSu) As McgSu, Sum(McgSu2) As McgSu2, Sum(McgHab) As McgHab," _
             & "          Sum(McgIik) As McgIik, Sum(McgChaek) As McgChaek," _
             & "          Sum(McgGum) As McgGum, Sum(McgBuga) As McgBuga, Sum(McgNtx) As McgNtx, Sum(McgZtax) As McgZtax," _
             & "          Sum(Case When McgSu>0 Then 0 Else McgSu End) As McgSuBanpum," _
             & "          Sum(Case When McgSu2>0 Then 0 Else McgSu2 End) As McgSu2Banpum," _
             & "          Sum(Case When McgHab>0 Then 0 Else McgHab End) As McgBanpum," _
             & "          Sum(Case When McgPasonChk=0 Then 0 Else McgSu End) As McgSuPason," _
             & "          Sum(Case When McgPasonChk=0 Then 0 Else McgSu2 End) As McgSu2Pason," _
             & "          Sum(Case When McgPasonChk=0 Then 0 Else McgHab End) As McgPason " _
             & " From    MipGods " _
             & " Where   McgYear=" & Mct.GiMctYear _
             & "    And   McgMon=" & Mct.GiMctMon _
             & "    And   McgIO=" & Mct.GiMctIO _
             & "    And   McgDay=" & Mct.GiMctDay _
             & "    And   McgDate=@McgDate" _
             & "    And   McgChtNo=" & Mct.GoMctChtNo _
             & "  Group By McgGdsKey "
        GAdoCmd.Parameters.Clear()
        GAdoCmd.Parameters.AddWithValue("@McgDate", Mct.GsMctDate)
        rdMcgSum = GAdoCmd.ExecuteReader
        ' Both readers are closed in Finally on every exit, including the failure jumps to
        ' Record_Chk_1s.
        Try
        GAdoCmd.Parameters.Clear()

        nMcgcnt = 0
        ' One pass per goods key; the fc fields are overwritten each time, so each write sees only
        ' the current group.
        Do While rdMcgSum.Read
            nMcgcnt = nMcgcnt + 1
            fcMcgGdsKey = GcGetNullValue(rdMcgSum, "McgGdsKey") : fcMcgSu = GcGetNullValue(rdMcgSum, "McgSu")
            fcMcgSuBanpum = GcGetNullValue(rdMcgSum, "McgSuBanpum") : fcMcgSuPason = GcGetNullValue(rdMcgSum, "McgSuPason")

            fcMcgSu2 = GcGetNullValue(rdMcgSum, "McgSu2")
            fcMcgSu2Banpum = GcGetNullValue(rdMcgSum, "McgSu2Banpum") : fcMcgSu2Pason = GcGetNullValue(rdMcgSum, "McgSu2Pason")

            fcMcgHab = GcGetNullValue(rdMcgSum, "McgHab")
            fcMcgGum = GcGetNullValue(rdMcgSum, "McgGum") : fcMcgBuga = GcGetNullValue(rdMcgSum, "McgBuga") : fcMcgNtx = GcGetNullValue(rdMcgSum, "McgNtx") : fcMcgZtax = GcGetNullValue(rdMcgSum, "McgZtax")

            fcMcgIik = GcGetNullValue(rdMcgSum, "McgIik") : fcMcgChaek = GcGetNullValue(rdMcgSum, "McgChaek")
            fcMcgBanpum = GcGetNullValue(rdMcgSum, "McgBanpum") : fcMcgPason = GcGetNullValue(rdMcgSum, "McgPason")


            '3-1.GdsMast Get Chk
            GAdoCmd.CommandText = " Select  GmsYear,GmsMon,GmsDay,GmsDate,GmsGdsKey," _
                 & "          GmsMiSu,GmsMiSuBapu,GmsMiSuPaso,GmsMiSu2,GmsMiSuBapu2,GmsMiSuPaso2," _
                 & "          GmsMiDanga,GmsMiGDanga,GmsMiHab," _
                 & "          GmsMiGum,GmsMiBuga,GmsMiNtx,GmsMiZtax,GmsMiBanpum,GmsMiPason," _
                 & "          GmsMiIik,GmsMiChaek,GmsMiAvIik," _
                 & "         GmsMcSu,GmsMcSuBapu,GmsMcSuPaso,GmsMcSu2,GmsMcSuBapu2,GmsMcSuPaso2," _
                 & "          GmsMcDanga,GmsMcGDanga,GmsMcHab," _
                 & "         GmsMcGum,GmsMcBuga,GmsMcNtx,GmsMcZtax,GmsMcBanpum,GmsMcPason," _
                 & "          GmsMcIik,GmsMcChaek,GmsMcAvIik" _
                 & "  from    GdsMast" _
                 & "  Where   GmsYear=" & Mct.GiMctYear _
                 & "    And   GmsMon=" & Mct.GiMctMon _
                 & "    And   GmsGdsKey=" & fcMcgGdsKey _
                 & "    And   GmsDay=" & Mct.GiMctDay _
                 & "    And   GmsDate=@GmsDate "

            GAdoCmd.Parameters.Clear()
            GAdoCmd.Parameters.AddWithValue("@GmsDate", Mct.GsMctDate)
            rdMast = GAdoCmd.ExecuteReader
            GAdoCmd.Parameters.Clear()

            ' An existing GdsMast row is loaded so the subtraction works from its stored totals.
            ' If none exists, the cleared buffer is inserted with the negated amounts.
            ncount = 0
            Do While rdMast.Read
                ncount = ncount + 1
                LiBadChk = 1
                Call GsGdsMastRget(rdMast)
            Loop
            rdMast.Close()

            If ncount = 0 Then
                LiBadChk = 0
                Call GtGdsMastClear()

                Gms.GiGmsYear = Mct.GiMctYear
                Gms.GiGmsMon = Mct.GiMctMon
                Gms.GiGmsDay = Mct.GiMctDay
                Gms.GsGmsDate = Mct.GsMctDate
                Gms.GcGmsGdsKey = fcMcgGdsKey
            End If

            '3-2.GdsMast Edit
            If GiGdsMastWrite(LiBadChk, 2) <> 1 Then _
                 rdMcgSum.Close() : GoTo Record_Chk_1s

            '4-1.CarMast Get Chk
            GAdoCmd.CommandText = " Select  CmsYear,CmsMon,CmsDay,CmsDate,CmsPsnKey,CmsGdsKey," _
                 & "          CmsMisu,CmsMisu2,CmsMcSu,CmsMcSu2," _
                 & "          CmsSaSu,CmsSaSu2,CmsHaSu,CmsHaSu2" _
                 & "  from    CarMast" _
                 & "  Where   CmsYear=" & Mct.GiMctYear _
                 & "    And   CmsMon=" & Mct.GiMctMon _
                 & "    And   CmsPsnKey=" & Mct.GcMctPsnKey _
                 & "    And   CmsGdsKey=" & fcMcgGdsKey _
                 & "    And   CmsDay=" & Mct.GiMctDay _
                 & "    And   CmsDate=@CmsDate "

            GAdoCmd.Parameters.Clear()
            GAdoCmd.Parameters.AddWithValue("@CmsDate", Mct.GsMctDate)
            rdMast = GAdoCmd.ExecuteReader
            GAdoCmd.Parameters.Clear()

            ncount = 0
            Do While rdMast.Read
                ncount = ncount + 1
                LiBadChk = 1
                Call GsCarMastRget(rdMast)
            Loop
            rdMast.Close()

            ' Missing CarMast row for this customer and goods: only the key fields are set before
            ' the subtracting insert.
            If ncount = 0 Then
                LiBadChk = 0
                Call GtCarMastClear()

                Cms.GiCmsYear = Mct.GiMctYear
                Cms.GiCmsMon = Mct.GiMctMon
                Cms.GiCmsDay = Mct.GiMctDay
                Cms.GsCmsDate = Mct.GsMctDate
                Cms.GcCmsPsnKey = Mct.GcMctPsnKey
                Cms.GcCmsGdsKey = fcMcgGdsKey
            End If

            '4-2.CarMast Edit
            If GiCarMastWrite(LiBadChk, 2) <> 1 Then rdMcgSum.Close() : GoTo Record_Chk_1s

            '5-1.BnkMast Get Chk
            GAdoCmd.CommandText = " Select  BmsYear,BmsMon,BmsDay,BmsDate,BmsBankKey,BmsGdsKey," _
                 & "          BmsMiSu,BmsMiSu2,BmsMcSu,BmsMcSu2," _
                 & "          BmsBiSu,BmsBiSu2,BmsBoSu,BmsBoSu2," _
                 & "          BmsSaSu,BmsSaSu2,BmsHaSu,BmsHaSu2," _
                 & "          BmsMsbSu,BmsMsbSu2,BmsMswSu,BmsMswSu2," _
                 & "          BmsMcbSu,BmsMcbSu2,BmsMcwSu,BmsMcwSu2," _
                 & "          BmsCibSu,BmsCibSu2,BmsCiwSu,BmsCiwSu2," _
                 & "          BmsDybSu,BmsDybSu2,BmsDywSu,BmsDywSu2," _
                 & "          BmsBpbSu,BmsBpbSu2,BmsBpwSu,BmsBpwSu2," _
                 & "          BmsPsbSu,BmsPsbSu2,BmsPswSu,BmsPswSu2," _
                 & "          BmsSsbSu,BmsSsbSu2,BmsSswSu,BmsSswSu2" _
                 & "  from    BnkMast" _
                 & "  Where   BmsYear=" & Mct.GiMctYear _
                 & "    And   BmsMon=" & Mct.GiMctMon _
                 & "    And   BmsBankKey=" & Mct.GcMctBankKey _
                 & "    And   BmsGdsKey=" & fcMcgGdsKey _
                 & "    And   BmsDay=" & Mct.GiMctDay _
                 & "    And   BmsDate=@BmsDate "

            GAdoCmd.Parameters.Clear()
            GAdoCmd.Parameters.AddWithValue("@BmsDate", Mct.GsMctDate)
            rdMast = GAdoCmd.ExecuteReader
            GAdoCmd.Parameters.Clear()

            ncount = 0
            Do While rdMast.Read
                ncount = ncount + 1
                LiBadChk = 1
                Call GsBnkMastRget(rdMast)
            Loop
            rdMast.Close()

            ' Missing BnkMast row for this bank and goods: only the key fields are set before the
            ' subtracting insert.
            If ncount = 0 Then
                LiBadChk = 0
                Call GtBnkMastClear()

                Bms.GiBmsYear = Mct.GiMctYear
                Bms.GiBmsMon = Mct.GiMctMon
                Bms.GiBmsDay = Mct.GiMctDay
                Bms.GsBmsDate = Mct.GsMctDate
                Bms.GcBmsBankKey = Mct.GcMctBankKey
                Bms.GcBmsGdsKey = fcMcgGdsKey
            End If

            '5-2.BnkMast Edit
            If GiBnkMastWrite(LiBadChk, 2) <> 1 Then rdMcgSum.Close() : GoTo Record_Chk_1s
        Loop
        ' A completed loop falls through to Record_Chk_0s and returns 1; only a failed write
        ' reaches Record_Chk_1s.
        rdMcgSum.Close()
        Finally
            If rdMast IsNot Nothing Then rdMast.Close()
            rdMcgSum.Close()
        End Try


Record_Chk_0s:
        BadChk = 1
        GoTo Record_End_s

' Failure exit for any write that did not return 1.
Record_Chk_1s:
        BadChk = 0

Record_End_s:
        Return BadChk

        '*****************************************************************************
    End Function
    '*****************************************************************************
    '*Function : GiExtMastAdd(Add)
    '*DESC. : 1)[CarMast]
    '*     2)[BnkMast]
    '*****************************************************************************
    Public Function GiExtMastAdd() As Integer
        ' For each counter from 1 through 150, calls the CarMast, BnkMast and ExtMast writes with
        ' first argument 2 and job 1. It stops at the first call that does not return 1.
        Dim BadChk As Integer
        Dim nCntr As Long

        '*****************************************************************************
        BadChk = 0

        'Cnt.본사
        For nCntr = 1 To 150
            ' The counter is passed as the third argument. Its meaning is decided inside the write
            ' functions, not here.
            If GiCarMastWrite(2, 1, nCntr) <> 1 Then _
                 GoTo Record_Chk_2

            If GiBnkMastWrite(2, 1, nCntr) <> 1 Then _
                 GoTo Record_Chk_2

            If GiExtMastWrite(2, 1, nCntr) <> 1 Then _
                 GoTo Record_Chk_2
        Next nCntr
        ' Reached only when all 150 rounds of three writes have returned 1.
        BadChk = 1
        GoTo Record_End_2


' Any single failed call ends the loop early, and the function returns 0.
Record_Chk_2:
        BadChk = 0

Record_End_2:
        Return BadChk

        '*****************************************************************************
    End Function
    '*****************************************************************************
    '*Function : GiExtMastSubtract(Subtract)
    '*DESC. : 1)[CarMast]
    '*     2)[BnkMast]
    '*****************************************************************************
    Private Function GiExtMastSubtract() As Integer
        ' Same 150-round loop as GiExtMastAdd, but with job 2 for each write.
        Dim BadChk As Integer
        Dim nCntr As Long

        '*****************************************************************************
        BadChk = 0

        'Cnt.본사
        For nCntr = 1 To 150
            If GiCarMastWrite(2, 2, nCntr) <> 1 Then _
                 GoTo Record_Chk_3

            If GiBnkMastWrite(2, 2, nCntr) <> 1 Then _
                 GoTo Record_Chk_3

            If GiExtMastWrite(2, 2, nCntr) <> 1 Then _
                 GoTo Record_Chk_3
        Next nCntr
        ' Reached only when every round returned 1.
        BadChk = 1
        GoTo Record_End_3


' Reached on the first write that did not return 1; later counters are not attempted.
Record_Chk_3:
        BadChk = 0

Record_End_3:
        Return BadChk

        '*****************************************************************************
    End Function
    '*****************************************************************************
    '*Function : GiGdsMastWrite(년월계)
    '*****************************************************************************
    Private Function GiGdsMastWrite(ByVal Twk As Integer, ByVal Wrt As Integer) As Integer
        ' Applies the current fc totals to the Gms buffer and writes it. Twk 0 inserts and any
        ' other value updates; Wrt 1 adds and any other value subtracts.
        Dim LiRtnVal As Long
        Dim BadChk As Integer
        Dim nSign As Integer

        '*****************************************************************************
        BadChk = 0
        ' Example: Wrt 2 gives nSign -1, so a GcGmsMisu of 10 with fcMcgSu 4 becomes 6; with Wrt 1
        ' it becomes 14.
        If Wrt = 1 Then nSign = 1 Else nSign = -1
        ' A zero goods key is treated as success: Gms is left untouched and no SQL runs.
        If fcMcgGdsKey = 0 Then BadChk = 1 : GoTo Record_Chk_4s

        '1.Write Area
        If Mct.GiMctIO = 1 Then
            ' IO 1 totals accumulate into the Mi columns. The Banpum and Pason figures were
            ' already filtered by the grouping query, so each is added to its own column alongside
            ' the net quantity.
            Gms.GcGmsMisu = Gms.GcGmsMisu + (fcMcgSu * nSign)
            Gms.GcGmsMisubapu = Gms.GcGmsMisubapu + (fcMcgSuBanpum * nSign)
            Gms.GcGmsMisupaso = Gms.GcGmsMisupaso + (fcMcgSuPason * nSign)

            Gms.GcGmsMisu2 = Gms.GcGmsMisu2 + (fcMcgSu2 * nSign)
            Gms.GcGmsMisubapu2 = Gms.GcGmsMisubapu2 + (fcMcgSu2Banpum * nSign)
            Gms.GcGmsMisupaso2 = Gms.GcGmsMisupaso2 + (fcMcgSu2Pason * nSign)


            ' The Hab total is kept separately from Gum, Buga, Ntx and Ztax because the unit
            ' prices below are derived from it and from Gum plus Ntx.
            Gms.GcGmsMihab = Gms.GcGmsMihab + (fcMcgHab * nSign)

            Gms.GcGmsMigum = Gms.GcGmsMigum + (fcMcgGum * nSign)
            Gms.GcGmsMibuga = Gms.GcGmsMibuga + (fcMcgBuga * nSign)
            Gms.GcGmsMintx = Gms.GcGmsMintx + (fcMcgNtx * nSign)
            Gms.GcGmsMiztax = Gms.GcGmsMiztax + (fcMcgZtax * nSign)

            Gms.GcGmsMibanpum = Gms.GcGmsMibanpum + (fcMcgBanpum * nSign)
            Gms.GcGmsMipason = Gms.GcGmsMipason + (fcMcgPason * nSign)

            Gms.GcGmsMiiik = Gms.GcGmsMiiik + (fcMcgIik * nSign)
            Gms.GcGmsMichaek = Gms.GcGmsMichaek + (fcMcgChaek * nSign)

            ' Unit prices are not accumulated but recomputed by GcDiv from the updated running
            ' totals, so they describe the whole row after this chit. The first uses Hab and the
            ' second uses Gum plus Ntx, both over the Mi quantity.
            Gms.GcGmsMidanga = GcDiv(Gms.GcGmsMihab, Gms.GcGmsMisu, 2)
            Gms.GcGmsMigdanga = GcDiv(Gms.GcGmsMigum + Gms.GcGmsMintx, Gms.GcGmsMisu, 2)
        End If

        ' IO 2 totals go to the Mc columns by the same rules. For an IO other than 1 or 2, no
        ' field changes, but the row is still written below.
        If Mct.GiMctIO = 2 Then
            Gms.GcGmsMcSu = Gms.GcGmsMcSu + (fcMcgSu * nSign)
            Gms.GcGmsMcsubapu = Gms.GcGmsMcsubapu + (fcMcgSuBanpum * nSign)
            Gms.GcGmsMcsupaso = Gms.GcGmsMcsupaso + (fcMcgSuPason * nSign)

            Gms.GcGmsMcSu2 = Gms.GcGmsMcSu2 + (fcMcgSu2 * nSign)
            Gms.GcGmsMcsubapu2 = Gms.GcGmsMcsubapu2 + (fcMcgSu2Banpum * nSign)
            Gms.GcGmsMcsupaso2 = Gms.GcGmsMcsupaso2 + (fcMcgSu2Pason * nSign)


            Gms.GcGmsMchab = Gms.GcGmsMchab + (fcMcgHab * nSign)

            Gms.GcGmsMcGum = Gms.GcGmsMcGum + (fcMcgGum * nSign)
            Gms.GcGmsMcBuga = Gms.GcGmsMcBuga + (fcMcgBuga * nSign)
            Gms.GcGmsMcNtx = Gms.GcGmsMcNtx + (fcMcgNtx * nSign)
            Gms.GcGmsMcztax = Gms.GcGmsMcztax + (fcMcgZtax * nSign)

            Gms.GcGmsMcbanpum = Gms.GcGmsMcbanpum + (fcMcgBanpum * nSign)
            Gms.GcGmsMcpason = Gms.GcGmsMcpason + (fcMcgPason * nSign)

            Gms.GcGmsMcIik = Gms.GcGmsMcIik + (fcMcgIik * nSign)
            Gms.GcGmsMcChaek = Gms.GcGmsMcChaek + (fcMcgChaek * nSign)

            ' Mc unit prices are recomputed the same way from the Mc running totals after the
            ' update.
            Gms.GcGmsMcdanga = GcDiv(Gms.GcGmsMchab, Gms.GcGmsMcSu, 2)
            Gms.GcGmsMcgdanga = GcDiv(Gms.GcGmsMcGum + Gms.GcGmsMcNtx, Gms.GcGmsMcSu, 2)
        End If


        '화일 Update control
        If Twk = 0 Then
            ' The statement text comes from GsGdsMastInsSql or GsGdsMastUdtSql for the chit's year
            ' and month. In this file the callers pass 0 only when their lookup found no row.
            GAdoCmd.CommandText = GsGdsMastInsSql(Mct.GiMctYear, Mct.GiMctMon)
        Else
            GAdoCmd.CommandText = GsGdsMastUdtSql(Mct.GiMctYear, Mct.GiMctMon)
        End If

        ' Returns 1 once the statement has executed. An exception from ExecuteNonQuery reaches the
        ' caller instead of producing 0.
        LiRtnVal = GAdoCmd.ExecuteNonQuery
        BadChk = 1


' The zero-key shortcut jumps here with BadChk already set to 1.
Record_Chk_4s:
        Return BadChk

        '*****************************************************************************
    End Function

End Module
