' Holds the shared chit-writing state (the Mct header, the Mcg line array with usable slots 1 to
' 150, the Ect/Ecg pair and their copies) and writes one chit through GtMipChitInsert inside a
' single SQL CE transaction. The insert records the caller's chit number and runs
' GtComputePtsList. It then probes MipChit until it finds an unused chit number and inserts the
' header and each non-empty line. Next it builds a text log of the chit, may call GiMipMastAdd,
' and writes the log through GsInsertChtLogs. It commits only when every step succeeds, otherwise
' it rolls back, and in both cases it puts the original chit number back into Mct.
Partial Module basChitWrite
    ' 전표작성 관련 모듈

    '///////////////////////////////////////////////////////////////
    '전표작성관련 주요변수 선언(전역변수)
    '///////////////////////////////////////////////////////////////
    Public Mct As MipChit, Mcg(150) As MipGods, Ect As ExtChit, Ecg(150) As ExtGods              '전표작성용 검색/반환멤버
    Dim BkMct As MipChit, BkMcg(150) As MipGods, BkEct As ExtChit, BkEcg(150) As ExtGods        '전표작성용 원본복사멤버
    Dim BackMct As MipChit, BackMcg(150) As MipGods, BackEct As ExtChit, BackEcg(150) As ExtGods '전표작성용 백업멤버
    Public GwMipChit As Integer, GwExtChit As Integer                   '전표종류 (11:매입1231:매입12주문 21:외입1221:외입12주문 22:외포)
    Public Gms As GdsMast, Pms As PsnMast, Tms As TrsMast, Cms As CarMast, Bms As BnkMast, Ems As ExtMast  '화면변환용 검색/반환멤버
    Public Pts As PtsList                                               '포인트계산용 검색/반환멤버
    ''' <summary>
    ''' Cleared at the start of each insert; on any failure "[GsMipChitInsert]" is appended, so the
    ''' text also holds whatever the called routines added.
    ''' </summary>
    Public GsWrtChtErr As String                                        '전표작성 오류메시지
    ''' <summary>
    ''' After an insert this is nonzero only when the chit was committed under a number different
    ''' from the one the caller supplied; it is zero on failure or when the number did not change.
    ''' </summary>
    Public GoWrtChtNo As Long
    ''' <summary>
    ''' The caller's chit number, restored into Mct.GoMctChtNo at the end of every insert, whether
    ''' it succeeded or failed.
    ''' </summary>
    Private foBackChtNo As Long

    Public GcPtsMech As Decimal, GcPtsDc As Decimal                     '포인트 결과 (이익권1,적립금2,할인금3)
    Public GcPtsPanme As Decimal, GcPtsSugum As Decimal                 '포인트 결과 (이익권1,적립금2,할인금3)
    Public GcPtsMnyPan As Decimal, GcPtsOisPan As Decimal               '포인트 결과 (이익권1,적립금2,할인금3)
    Public GcPtsOiWhesu As Decimal                                      '포인트 결과 (이익권1,적립금2,할인금3)

    '///////////////////////////////////////////////////////////////
    '바로반품처리용 전역변수
    '///////////////////////////////////////////////////////////////
    Private fcMcgGdsKey As Decimal
    Private fcMcgSu As Decimal
    Private fcMcgSu2 As Decimal
    Private fcMcgHab As Decimal
    Private fcMcgSuBanpum As Decimal
    Private fcMcgSuPason As Decimal
    Private fcMcgSu2Banpum As Decimal
    Private fcMcgSu2Pason As Decimal
    Private fcMcgGum As Decimal
    Private fcMcgBuga As Decimal
    Private fcMcgNtx As Decimal
    Private fcMcgZtax As Decimal
    Private fcMcgIik As Decimal
    Private fcMcgChaek As Decimal
    Private fcMcgBanpum As Decimal
    Private fcMcgPason As Decimal

    '///////////////////////////////////////////////////////////////
    '납품 출력용 전역변수 및 출력용 Template1 필드설정 읽기 (138자 MAX)
    '///////////////////////////////////////////////////////////////
    Public GsClgText As String
    ''' <summary>
    ''' Log fields for GsInsertChtLogs: iClgChit becomes 11 for IO 1, 12 for IO 2 and stays 0
    ''' otherwise, and iClgSel is always 0 here.
    ''' </summary>
    Private iClgChit As Integer, iClgSel As Integer, sClgText As String   '재고잔고 출력용


    ''' <summary>
    ''' Returns "" on commit, or "number : description" on failure; the result starts as "?" and is
    ''' only cleared after every write has succeeded.
    ''' </summary>
    Public Function GtMipChitInsert() As String
        '///////////////////////////////////////////////////////////////
        '전표기록
        '///////////////////////////////////////////////////////////////
        Dim Rs As SqlServerCe.SqlCeDataReader, iX As Long, m As Integer, sRes As String
        Dim Tran As SqlServerCe.SqlCeTransaction = basCommon.GAdoCon.BeginTransaction()
        ' Any runtime error from here on jumps to Rtn900, which rolls back everything written so
        ' far.
        On Error GoTo Rtn900
        sRes = "?"
        GsWrtChtErr = ""

        '///////////////////////////////////////////////////////////////
        '트랜잭션 설정후 전표번호 순차증가
        '///////////////////////////////////////////////////////////////
        GoWrtChtNo = Mct.GoMctChtNo : foBackChtNo = Mct.GoMctChtNo
        GtMoveMctToBack() : GtMoveMcgToBack()
        ' Binding the shared command to the transaction makes the probe, inserts and later writes
        ' through GAdoCmd part of one unit of work.
        basCommon.GAdoCmd.Transaction = Tran

        '///////////////////////////////////////////////////////////////
        '이익금액 계산 및 재확인 (외포 포함)
        '///////////////////////////////////////////////////////////////
        Call GtComputePtsList(Mct.GcMctHab, Mct.GcMctDc, Mct.GcMctJikup) '포인트실행

        '///////////////////////////////////////////////////////////////
        '전표번호,기록일자,기록자 생성/확인
        '///////////////////////////////////////////////////////////////
        Do
            ' Probes for a row with the full key (year, month, IO, day, date, number); the date
            ' goes in as a parameter, and Nothing is sent as an empty string.
            basCommon.GAdoCmd.CommandText = " Select  *  From    MipChit " & _
            " Where   MctYear=" & Mct.GiMctYear & _
            "    And   MctMon=" & Mct.GiMctMon & _
            "    And   MctIO=" & Mct.GiMctIO & _
            "    And   MctDay=" & Mct.GiMctDay & _
            "    And   MctDate=@MctDate" & _
            "    And   MctChtNo=" & Mct.GoMctChtNo & " "
            basCommon.GAdoCmd.Parameters.Clear()
            basCommon.GAdoCmd.Parameters.AddWithValue("@MctDate", If(Mct.GsMctDate, ""))

            ' Rows are counted by reading them through; a count of zero means the number is free.
            Rs = basCommon.GAdoCmd.ExecuteReader() : iX = 0 : Do While Rs.Read
                iX = iX + 1 : Loop : Rs.Close()
            basCommon.GAdoCmd.Parameters.Clear()
            If iX <= 0 Then
                Exit Do
            Else
                ' A taken number is replaced with foMipFindLastNo's result, and the loop probes
                ' that number again on the next pass.
                Mct.GoMctChtNo = foMipFindLastNo()
                GoWrtChtNo = Mct.GoMctChtNo
            End If
        Loop
        Mct.GoMctChtNo = GoWrtChtNo
        ' The write date and time are stamped once the final number is fixed, so the header insert
        ' and the log both carry the same values.
        Mct.GsMctWrtDate = basDateTime.GsNowDate8(0) : Mct.GsMctWrtTime = basDateTime.GsNowTime6(0)

        '///////////////////////////////////////////////////////////////
        '전표기록,출력용정보취득
        '///////////////////////////////////////////////////////////////
        basCommon.GAdoCmd.CommandText = GsMipChitInsSql() : iX = basCommon.GAdoCmd.ExecuteNonQuery()
        ' Slot 0 is never written, and a slot whose goods key is 0 counts as empty; for example,
        ' with slots 1 and 3 filled, exactly two line rows are inserted.
        For m = 1 To 150
            If Mcg(m).GcMcgGdsKey <> 0 Then basCommon.GAdoCmd.CommandText = GsMipGodsInsSql(m) : iX = basCommon.GAdoCmd.ExecuteNonQuery()
        Next

        ' The log text is rebuilt from scratch for each chit, so nothing from an earlier insert
        ' leaks into it.
        iClgChit = 0 : iClgSel = 0 : sClgText = ""
        sClgText = sClgText & "* 전표번호: " & Mct.GoMctChtNo & ControlChars.NewLine
        sClgText = sClgText & "[[ PDA -> " & basString.GsGetDbLeftHan(basCommon.GiDBA_Selt & ":" & basCommon.GsDB_Bigo & "[" & basCommon.GsUserName & "]", 30) & " ]]" & ControlChars.NewLine
        sClgText = sClgText & ControlChars.NewLine
        If Mct.GiMctIO = 1 Then iClgChit = 11
        If Mct.GiMctIO = 2 Then iClgChit = 12
        sClgText = sClgText & "+ 전표구분: " & Mct.GiMctGubun & ControlChars.NewLine
        sClgText = sClgText & ControlChars.NewLine
        ' The state line appears only for IO 2: Sss10 = 0 prints normal, and any other value
        ' prints order.
        If Mct.GiMctIO = 2 Then
            If Mct.GiMctSss10 = 0 Then sClgText = sClgText & "+ 전표상태: 정상" & ControlChars.NewLine
            If Mct.GiMctSss10 <> 0 Then sClgText = sClgText & "+ 전표상태: 주문" & ControlChars.NewLine
        End If
        sClgText = sClgText & "+ 담당사원: " & Mct.GcMctPsnKey & ControlChars.NewLine
        sClgText = sClgText & "+ 거래처명: " & Mct.GcMctTrsKey & ControlChars.NewLine
        sClgText = sClgText & "+ 창 고 명: " & Mct.GcMctBankKey & ControlChars.NewLine
        sClgText = sClgText & ControlChars.NewLine
        sClgText = sClgText & "+ 합계금액: " & basValue.GsCurToString140(Mct.GcMctHab, 0) & ControlChars.NewLine
        sClgText = sClgText & "+ 공급가액: " & basValue.GsCurToString140(Mct.GcMctGum, 0) & ControlChars.NewLine
        sClgText = sClgText & "+ 세    액: " & basValue.GsCurToString140(Mct.GcMctBuga, 0) & ControlChars.NewLine
        sClgText = sClgText & "+ 면세금액: " & basValue.GsCurToString140(Mct.GcMctNtx, 0) & ControlChars.NewLine
        sClgText = sClgText & "+ 영세금액: " & basValue.GsCurToString140(Mct.GcMctZtax, 0) & ControlChars.NewLine
        sClgText = sClgText & ControlChars.NewLine
        sClgText = sClgText & "+ 할인금액: " & basValue.GsCurToString140(Mct.GcMctDc, 0) & ControlChars.NewLine
        sClgText = sClgText & "+ 지급수금: " & basValue.GsCurToString140(Mct.GcMctJikup, 0) & ControlChars.NewLine
        sClgText = sClgText & "+ 미지미수: " & basValue.GsCurToString140(Mct.GcMctMiji, 0) & ControlChars.NewLine
        sClgText = sClgText & ControlChars.NewLine
        sClgText = sClgText & "+ 교환금액: " & basValue.GsCurToString140(Mct.GcMctBanpum, 0) & ControlChars.NewLine
        sClgText = sClgText & "+ 반품금액: " & basValue.GsCurToString140(Mct.GcMctPason, 0) & ControlChars.NewLine
        sClgText = sClgText & ControlChars.NewLine
        sClgText = sClgText & "+ 이익금액: " & basValue.GsCurToString140(Mct.GcMctIik, 0) & ControlChars.NewLine
        sClgText = sClgText & "+ 이익율#1: " & basValue.GsCurToString122(Mct.GcMctIrt1, 0) & ControlChars.NewLine
        sClgText = sClgText & "+ 이익율#2: " & basValue.GsCurToString122(Mct.GcMctIrt2, 0) & ControlChars.NewLine
        sClgText = sClgText & ControlChars.NewLine & "+ 비  고#1: " & Mct.GsMctBigo1 & ControlChars.NewLine
        sClgText = sClgText & "+ 비  고#2: " & Mct.GsMctBigo2 & ControlChars.NewLine & ControlChars.NewLine
        sClgText = sClgText & "+ 전표일자: " & Mct.GiMctYear & "-" & Mct.GiMctMon & "-" & Mct.GiMctDay & ControlChars.NewLine
        sClgText = sClgText & "+ 전표번호: " & Mct.GoMctChtNo & ControlChars.NewLine
        sClgText = sClgText & "+ 기록일자: " & Mct.GsMctWrtDate & ControlChars.NewLine
        sClgText = sClgText & "+ 기록시간: " & Mct.GsMctWrtTime & ControlChars.NewLine & ControlChars.NewLine
        ' Uses the same empty-slot rule as the inserts, so the log lists exactly the lines that
        ' were written.
        For m = 1 To 150
            If Mcg(m).GcMcgGdsKey <> 0 Then
                sClgText = sClgText & "+ 등록번호: " & m & ControlChars.NewLine
                sClgText = sClgText & "+ 상 품 명: " & Mcg(m).GcMcgGdsKey & ControlChars.NewLine
                sClgText = sClgText & "+ 수    량: " & basValue.GsCurToString122(Mcg(m).GcMcgSu, 0) & ControlChars.NewLine
                sClgText = sClgText & "+ 수   량2: " & basValue.GsCurToString122(Mcg(m).GcMcgSu2, 0) & ControlChars.NewLine
                sClgText = sClgText & "+ 단    가: " & basValue.GsCurToString122(Mcg(m).GcMcgDanga, 0) & ControlChars.NewLine
                sClgText = sClgText & "+ 공급단가: " & basValue.GsCurToString122(Mcg(m).GcMcgGDanga, 0) & ControlChars.NewLine
                sClgText = sClgText & "+ 합    계: " & basValue.GsCurToString140(Mcg(m).GcMcgHab, 0) & ControlChars.NewLine
                sClgText = sClgText & "+ 공급가액: " & basValue.GsCurToString140(Mcg(m).GcMcgGum, 0) & ControlChars.NewLine
                sClgText = sClgText & "+ 세    액: " & basValue.GsCurToString140(Mcg(m).GcMcgBuga, 0) & ControlChars.NewLine
                sClgText = sClgText & "+ 면세금액: " & basValue.GsCurToString140(Mcg(m).GcMcgNtx, 0) & ControlChars.NewLine
                sClgText = sClgText & "+ 영세금액: " & basValue.GsCurToString140(Mcg(m).GcMcgZtax, 0) & ControlChars.NewLine
                sClgText = sClgText & "+ 반품구분: " & Mcg(m).GiMcgPasonChk & ControlChars.NewLine
                sClgText = sClgText & "+ 단가매가: " & basValue.GsCurToString122(Mcg(m).GcMcgPDanga, 0) & ControlChars.NewLine
                sClgText = sClgText & "+ 이    익: " & basValue.GsCurToString140(Mcg(m).GcMcgIik, 0) & ControlChars.NewLine
                sClgText = sClgText & "+ 차    액: " & basValue.GsCurToString140(Mcg(m).GcMcgChaek, 0) & ControlChars.NewLine & ControlChars.NewLine
            End If
        Next

        ' And binds tighter than Or, so this reads as IO = 1 Or (IO = 2 And Sss10 = 0); chits with
        ' IO 2 and a nonzero Sss10 never touch the master. Any return other than 1 fails the whole
        ' chit.
        If Mct.GiMctIO = 1 Or Mct.GiMctIO = 2 And Mct.GiMctSss10 = 0 Then
            If GiMipMastAdd() <> 1 Then GoTo Rtn900
        End If

        ' GsInsertChtLogs signals success with an empty string; any other text rolls the chit
        ' back.
        If Not GsInsertChtLogs(Mct.GiMctYear, Mct.GiMctMon, Mct.GiMctDay, iClgChit, iClgSel, Mct.GoMctChtNo, sClgText) = "" Then GoTo Rtn900

        ' Clearing the number when it did not change lets the caller read a nonzero GoWrtChtNo as
        ' "saved under a new number".
        If GoWrtChtNo = foBackChtNo Then GoWrtChtNo = 0
        sRes = ""
        Tran.Commit()
        GoTo Rtn999
' Failure path. When it is reached by GoTo instead of by an error, Err.Number is 0, so the result
' reads "0 : " plus the description, which is still a non-empty string.
Rtn900:
        GoWrtChtNo = 0
        ' Str puts a leading space before non-negative numbers, and Trim removes it.
        sRes = Trim(Str(Err.Number)) & " : " & Err.Description
        GsWrtChtErr = GsWrtChtErr & "[GsMipChitInsert]"
        ' Rolling back undoes the header, the lines, any master update and the log together.
        Tran.Rollback()
' Both paths end here: the transaction is disposed and Mct gets its original number back, while
' the number actually used is left in GoWrtChtNo.
Rtn999:
        Tran.Dispose()
        Mct.GoMctChtNo = foBackChtNo
        GtMipChitInsert = sRes
    End Function

End Module
