' Rewrites one stored chit and its item lines inside a single SqlCe transaction, then records a
' before/after change log. The header is found by year, month, IO, day, date and chit number, and
' its item rows are loaded into the shared Mct and Mcg records. Depending on the IO and Sss10
' values and on GiMipMastSubtract, the old rows are deleted and the current Mct and Mcg contents
' are inserted in their place. A text diff against BackMct and BackMcg is then built, and
' GiMipMastAdd and GsUpdateChtLogs run. The function commits and returns "" only when every step
' succeeds; every other path rolls back and returns error text, or "?" when no header matched.
Imports System.Data.SqlServerCe

Partial Module basChitWrite


    Public Function GtMipChitUpdate() As String

        Dim AdoTran As SqlCeTransaction
        Dim oRd As SqlCeDataReader = Nothing
        Dim totRd As Long, i As Integer
        Dim sChtLogErr As String = ""

        ' The transaction is begun before the Try, so a failure to begin it is not caught here.
        ' Every later exit either commits it or falls through to the Rollback after End Try.
        AdoTran = GAdoCon.BeginTransaction
        Try
        ' "?" is the result left when no header row matches; success overwrites it with "".
        GtMipChitUpdate = "?"
        GsWrtChtErr = ""
        Err.Clear()
        ' GoWrtChtNo is reset on each call, whatever path follows.
        GoWrtChtNo = 0
        ' Both move calls run before the clear and read steps below, which refill the same shared
        ' records from the database rows.
        GtMoveMctToBack()
        GtMoveMcgToBack()
        ' GAdoCmd is shared, so it is bound to this transaction before any statement runs. Every
        ' query, delete and insert below then runs inside the transaction.
        GAdoCmd.Transaction = AdoTran
        ' The numeric keys are concatenated into the SQL. Only the date is passed as a parameter.
        GAdoCmd.CommandText = " Select  *  From    MipChit " _
                                & " Where   MctYear=" & Mct.GiMctYear _
                                & "    And   MctMon=" & Mct.GiMctMon _
                                & "    And   MctIO=" & Mct.GiMctIO _
                                & "    And   MctDay=" & Mct.GiMctDay _
                                & "    And   MctDate=@MctDate" _
                                & "    And   MctChtNo=" & Mct.GoMctChtNo _
                                & " "
        ' Parameters on the shared command are cleared both before and right after each reader
        ' opens. This stops a stale @MctDate or @McgDate from reaching the delete and insert
        ' statements that reuse GAdoCmd.
        GAdoCmd.Parameters.Clear()
        GAdoCmd.Parameters.Add(New SqlCeParameter("@MctDate", Mct.GsMctDate))
        oRd = GAdoCmd.ExecuteReader
        GAdoCmd.Parameters.Clear()
        ' Both record sets are cleared before reading, so slots not filled by a row keep their
        ' cleared values rather than data from an earlier chit.
        Call GtMipChitClear()
        Call GtMipGodsClear()
        ' totRd counts header rows here and is reused later for item rows and affected-row counts.
        totRd = 0
        While oRd.Read
            totRd += 1
            Call GsMipChitRget(oRd)
        End While
        oRd.Close()

        ' Zero header rows skips the whole update and the error-text block. The result stays "?"
        ' and control reaches the Rollback.
        If totRd <> 0 Then
            '==매입매출대장 구성
            Call GtComputePtsList(Mct.GcMctHab, Mct.GcMctDc, Mct.GcMctJikup)
            '==mipgods 읽기
            GAdoCmd.CommandText = " Select  *  From    MipGods " _
                                    & " Where   McgYear=" & Mct.GiMctYear & " " _
                                    & "   And   McgMon=" & Mct.GiMctMon & " " _
                                    & "   And   McgIO=" & IIf(Mct.GiMctIO = 2 And Mct.GiMctSss10 = 1, 3, Mct.GiMctIO) _
                               & " " _
                               & "   And   McgDay=" & Mct.GiMctDay & " " _
                               & "   And   McgDate=@McgDate " _
                               & "   And   McgChtNo=" & Mct.GoMctChtNo & " " _
                               & ""
            GAdoCmd.Parameters.Clear()
            GAdoCmd.Parameters.Add(New SqlCeParameter("@McgDate", Mct.GsMctDate))
            oRd = GAdoCmd.ExecuteReader
            GAdoCmd.Parameters.Clear()
            totRd = 0
            While oRd.Read
                totRd += 1
                ' The running count is passed as the slot number, so the first item row goes to
                ' slot 1, the second to slot 2, and so on.
                Call GsMipGodsRget(oRd, totRd)
            End While
            oRd.Close()
            '_delete sql
            If (Mct.GiMctIO = 1 Or Mct.GiMctIO = 2 And Mct.GiMctSss10 = 0) AndAlso GiMipMastSubtract() <> 1 Then
            Else
                ' In VB, And binds tighter than Or, so the guard above reads IO=1 Or (IO=2 And
                ' Sss10=0). Because of AndAlso, GiMipMastSubtract is called only when that holds.
                ' If it returns anything but 1, the empty Then branch skips deleting and inserting
                ' and only the error text is set. For example, IO=2 with Sss10=1 comes straight
                ' here without calling it.
                GAdoCmd.CommandText = GsMipChitDelSql()
                totRd = GAdoCmd.ExecuteNonQuery()
                ' Header rows are deleted before item rows, and both deletes come before any
                ' insert, all in the same transaction.
                GAdoCmd.CommandText = GsMipGodsDelSql(IIf(Mct.GiMctIO = 2 And Mct.GiMctSss10 = 1, 3, Mct.GiMctIO))
                totRd = GAdoCmd.ExecuteNonQuery()
                Call GtMoveMctToBack2()
                Call GtMoveMcgToBack2()
                Call GtMoveBackToMct()
                Call GtMoveBackToMcg()
                ' The totals are recomputed after the four move calls, so the inserted header
                ' reflects the values now held in Mct and Mcg.
                Call GtComputePtsList(Mct.GcMctHab, Mct.GcMctDc, Mct.GcMctJikup)
                '_insert sql
                Mct.GsMctWrtDate = GsNowDate8(0)     '04/06/24
                ' The write date and time are stamped here, just before the insert. This is why
                ' the log's write-date and write-time lines usually differ from BackMct.
                Mct.GsMctWrtTime = GsNowTime6(0)     '04/06/24
                GAdoCmd.CommandText = GsMipChitInsSql()
                totRd = GAdoCmd.ExecuteNonQuery()
                ' All 150 slots are scanned and only those with a nonzero goods key are inserted.
                ' Empty slots between filled ones are allowed and simply skipped.
                For i = 1 To 150
                    If Mcg(i).GcMcgGdsKey <> 0 Then
                        GAdoCmd.CommandText = GsMipGodsInsSql(i)
                        totRd = GAdoCmd.ExecuteNonQuery()
                    End If
                Next
                '==log
                iClgChit = 0
                ' iClgSel stays 0 on every path here. iClgChit becomes 11 for IO 1, 12 for IO 2,
                ' and stays 0 for any other IO.
                iClgSel = 0
                sClgText = ""
                sClgText = sClgText & "* 전표번호: " & Mct.GoMctChtNo & vbCrLf
                ' The header line joins GiDBA_Selt, GsDB_Bigo and the user name in brackets,
                ' passed through GsGetDbLeftHan with 30.
                sClgText = sClgText & "[[ PDA -> " & GsGetDbLeftHan(GiDBA_Selt & ":" & GsDB_Bigo & "[" & GsUserName & "]", 30) & " ]]" & vbCrLf
                sClgText += vbCrLf
                If Mct.GiMctIO = 1 Then
                    iClgChit = 11
                End If
                If Mct.GiMctIO = 2 Then
                    iClgChit = 12
                End If
                ' The status line is written only for an IO 2 chit, separately for the new (+) and
                ' old (-) sides. A chit whose IO differs between Mct and BackMct therefore logs
                ' only one side.
                If Mct.GiMctIO = 2 Then
                    If Mct.GiMctSss10 = 0 Then
                        sClgText += "+ 전표상태: 정상" & vbCrLf
                    Else
                        sClgText += "+ 전표상태: 주문" & vbCrLf
                    End If
                End If

                If BackMct.GiMctIO = 2 Then
                    If BackMct.GiMctSss10 = 0 Then
                        sClgText += "- 전표상태: 정상" & vbCrLf
                    Else
                        sClgText += "- 전표상태: 주문" & vbCrLf
                    End If
                End If

                ' The staff, trading-partner and warehouse keys are always logged on both sides.
                ' The amount fields below are logged only when they differ.
                sClgText = sClgText & "+ 담당사원: " & Mct.GcMctPsnKey & vbCrLf
                sClgText = sClgText & "- 담당사원: " & BackMct.GcMctPsnKey & vbCrLf
                sClgText = sClgText & "+ 거래처명: " & Mct.GcMctTrsKey & vbCrLf
                sClgText = sClgText & "- 거래처명: " & BackMct.GcMctTrsKey & vbCrLf
                sClgText = sClgText & "+ 창 고 명: " & Mct.GcMctBankKey & vbCrLf
                sClgText = sClgText & "- 창 고 명: " & BackMct.GcMctBankKey & vbCrLf
                If Mct.GcMctHab <> BackMct.GcMctHab Then
                    sClgText = sClgText & "+ 합계금액: " & GsCurToString140(Mct.GcMctHab, 0) & vbCrLf
                    sClgText = sClgText & "- 합계금액: " & GsCurToString140(BackMct.GcMctHab, 0) & vbCrLf
                End If
                If Mct.GcMctGum <> BackMct.GcMctGum Then
                    sClgText = sClgText & "+ 공급가액: " & GsCurToString140(Mct.GcMctGum, 0) & vbCrLf
                    sClgText = sClgText & "- 공급가액: " & GsCurToString140(BackMct.GcMctGum, 0) & vbCrLf
                End If
                If Mct.GcMctBuga <> BackMct.GcMctBuga Then
                    sClgText = sClgText & "+ 세    액: " & GsCurToString140(Mct.GcMctBuga, 0) & vbCrLf
                    sClgText = sClgText & "- 세    액: " & GsCurToString140(BackMct.GcMctBuga, 0) & vbCrLf
                End If
                If Mct.GcMctNtx <> BackMct.GcMctNtx Then
                    sClgText = sClgText & "+ 면세금액: " & GsCurToString140(Mct.GcMctNtx, 0) & vbCrLf
                    sClgText = sClgText & "- 면세금액: " & GsCurToString140(BackMct.GcMctNtx, 0) & vbCrLf
                End If
                If Mct.GcMctZtax <> BackMct.GcMctZtax Then
                    sClgText = sClgText & "+ 영세금액: " & GsCurToString140(Mct.GcMctZtax, 0) & vbCrLf
                    sClgText = sClgText & "- 영세금액: " & GsCurToString140(BackMct.GcMctZtax, 0) & vbCrLf
                End If
                If Mct.GcMctDc <> BackMct.GcMctDc Then
                    sClgText = sClgText & "+ 할인금액: " & GsCurToString140(Mct.GcMctDc, 0) & vbCrLf
                    sClgText = sClgText & "- 할인금액: " & GsCurToString140(BackMct.GcMctDc, 0) & vbCrLf
                End If
                If Mct.GcMctJikup <> BackMct.GcMctJikup Then
                    sClgText = sClgText & "+ 지급수금: " & GsCurToString140(Mct.GcMctJikup, 0) & vbCrLf
                    sClgText = sClgText & "- 지급수금: " & GsCurToString140(BackMct.GcMctJikup, 0) & vbCrLf
                End If
                If Mct.GcMctMiji <> BackMct.GcMctMiji Then
                    sClgText = sClgText & "+ 미지미수: " & GsCurToString140(Mct.GcMctMiji, 0) & vbCrLf
                    sClgText = sClgText & "- 미지미수: " & GsCurToString140(BackMct.GcMctMiji, 0) & vbCrLf
                End If
                If Mct.GcMctBanpum <> BackMct.GcMctBanpum Then
                    sClgText = sClgText & "+ 교환금액: " & GsCurToString140(Mct.GcMctBanpum, 0) & vbCrLf
                    sClgText = sClgText & "- 교환금액: " & GsCurToString140(BackMct.GcMctBanpum, 0) & vbCrLf
                End If
                If Mct.GcMctPason <> BackMct.GcMctPason Then
                    sClgText = sClgText & "+ 반품금액: " & GsCurToString140(Mct.GcMctPason, 0) & vbCrLf
                    sClgText = sClgText & "- 반품금액: " & GsCurToString140(BackMct.GcMctPason, 0) & vbCrLf
                End If
                If Mct.GcMctIik <> BackMct.GcMctIik Then
                    sClgText = sClgText & "+ 이익금액: " & GsCurToString140(Mct.GcMctIik, 0) & vbCrLf
                    sClgText = sClgText & "- 이익금액: " & GsCurToString140(BackMct.GcMctIik, 0) & vbCrLf
                End If
                ' The two rate fields use GsCurToString122 while the amount fields use
                ' GsCurToString140, so they are formatted differently.
                If Mct.GcMctIrt1 <> BackMct.GcMctIrt1 Then
                    sClgText = sClgText & "+ 이익율#1: " & GsCurToString122(Mct.GcMctIrt1, 0) & vbCrLf
                    sClgText = sClgText & "- 이익율#1: " & GsCurToString122(BackMct.GcMctIrt1, 0) & vbCrLf
                End If
                If Mct.GcMctIrt2 <> BackMct.GcMctIrt2 Then
                    sClgText = sClgText & "+ 이익율#2: " & GsCurToString122(Mct.GcMctIrt2, 0) & vbCrLf
                    sClgText = sClgText & "- 이익율#2: " & GsCurToString122(BackMct.GcMctIrt2, 0) & vbCrLf
                End If
                ' The comparison trims both notes, so "A " and "A" count as equal, but the logged
                ' values are the untrimmed originals.
                If Trim(Mct.GsMctBigo1) <> Trim(BackMct.GsMctBigo1) Then
                    sClgText = sClgText & "+ 비  고#1: " & Mct.GsMctBigo1 & vbCrLf
                    sClgText = sClgText & "- 비  고#1: " & BackMct.GsMctBigo1 & vbCrLf
                End If
                If Trim(Mct.GsMctBigo2) <> Trim(BackMct.GsMctBigo2) Then
                    sClgText = sClgText & "+ 비  고#2: " & Mct.GsMctBigo2 & vbCrLf
                    sClgText = sClgText & "- 비  고#2: " & BackMct.GsMctBigo2 & vbCrLf
                End If
                ' The chit date and number are always logged, and only with "+".
                sClgText = sClgText & "+ 전표일자: " & Mct.GiMctYear & "-" & Mct.GiMctMon & "-" & Mct.GiMctDay & vbCrLf
                sClgText = sClgText & "+ 전표번호: " & Mct.GoMctChtNo & vbCrLf
                If Trim(Mct.GsMctWrtDate) <> Trim(BackMct.GsMctWrtDate) Then
                    sClgText = sClgText & "+ 기록일자: " & Mct.GsMctWrtDate & vbCrLf
                    sClgText = sClgText & "- 기록일자: " & BackMct.GsMctWrtDate & vbCrLf
                End If
                If Trim(Mct.GsMctWrtTime) <> Trim(BackMct.GsMctWrtTime) Then
                    sClgText = sClgText & "+ 기록시간: " & Mct.GsMctWrtTime & vbCrLf
                    sClgText = sClgText & "- 기록시간: " & BackMct.GsMctWrtTime & vbCrLf
                End If
                ' Item lines are compared slot by slot, not by goods key. A line that moved from
                ' slot 3 to slot 4 shows as changes in both slots. Slots empty on both sides are
                ' skipped.
                For i = 1 To 150
                    If Mcg(i).GcMcgGdsKey <> 0 Or BackMcg(i).GcMcgGdsKey <> 0 Then
                        ' A slot is logged when any one of the fourteen listed fields differs.
                        If (Mcg(i).GcMcgGdsKey = BackMcg(i).GcMcgGdsKey _
                                And Mcg(i).GcMcgSu = BackMcg(i).GcMcgSu _
                                And Mcg(i).GcMcgSu2 = BackMcg(i).GcMcgSu2 _
                                And Mcg(i).GcMcgDanga = BackMcg(i).GcMcgDanga _
                                And Mcg(i).GcMcgGDanga = BackMcg(i).GcMcgGDanga _
                                And Mcg(i).GcMcgHab = BackMcg(i).GcMcgHab _
                                And Mcg(i).GcMcgGum = BackMcg(i).GcMcgGum _
                                And Mcg(i).GcMcgBuga = BackMcg(i).GcMcgBuga _
                                And Mcg(i).GcMcgNtx = BackMcg(i).GcMcgNtx _
                                And Mcg(i).GcMcgZtax = BackMcg(i).GcMcgZtax _
                                And Mcg(i).GiMcgPasonChk = BackMcg(i).GiMcgPasonChk _
                                And Mcg(i).GcMcgPDanga = BackMcg(i).GcMcgPDanga _
                                And Mcg(i).GcMcgIik = BackMcg(i).GcMcgIik _
                                And Mcg(i).GcMcgChaek = BackMcg(i).GcMcgChaek) _
                           = False Then
                            ' Each changed slot logs its slot number and new goods key. The old
                            ' key is added only when the key itself changed.
                            sClgText = sClgText & "+ 등록번호: " & i & vbCrLf
                            sClgText = sClgText & "+ 상 품 명: " & Mcg(i).GcMcgGdsKey & vbCrLf
                            If Mcg(i).GcMcgGdsKey <> BackMcg(i).GcMcgGdsKey Then
                                sClgText = sClgText & "- 상 품 명: " & BackMcg(i).GcMcgGdsKey & vbCrLf
                            End If
                            If Mcg(i).GcMcgSu <> BackMcg(i).GcMcgSu Then
                                sClgText = sClgText & "+ 수    량: " & GsCurToString122(Mcg(i).GcMcgSu, 0) & vbCrLf
                                sClgText = sClgText & "- 수    량: " & GsCurToString122(BackMcg(i).GcMcgSu, 0) & vbCrLf
                            End If
                            If Mcg(i).GcMcgSu2 <> BackMcg(i).GcMcgSu2 Then
                                sClgText = sClgText & "+ 수   량2: " & GsCurToString122(Mcg(i).GcMcgSu2, 0) & vbCrLf
                                sClgText = sClgText & "- 수   량2: " & GsCurToString122(BackMcg(i).GcMcgSu2, 0) & vbCrLf
                            End If
                            If Mcg(i).GcMcgDanga <> BackMcg(i).GcMcgDanga Then
                                sClgText = sClgText & "+ 단    가: " & GsCurToString122(Mcg(i).GcMcgDanga, 0) & vbCrLf
                                sClgText = sClgText & "- 단    가: " & GsCurToString122(BackMcg(i).GcMcgDanga, 0) & vbCrLf
                            End If
                            If Mcg(i).GcMcgGDanga <> BackMcg(i).GcMcgGDanga Then
                                sClgText = sClgText & "+ 공급단가: " & GsCurToString122(Mcg(i).GcMcgGDanga, 0) & vbCrLf
                                sClgText = sClgText & "- 공급단가: " & GsCurToString122(BackMcg(i).GcMcgGDanga, 0) & vbCrLf
                            End If
                            If Mcg(i).GcMcgHab <> BackMcg(i).GcMcgHab Then
                                sClgText = sClgText & "+ 합    계: " & GsCurToString140(Mcg(i).GcMcgHab, 0) & vbCrLf
                                sClgText = sClgText & "- 합    계: " & GsCurToString140(BackMcg(i).GcMcgHab, 0) & vbCrLf
                            End If
                            If Mcg(i).GcMcgGum <> BackMcg(i).GcMcgGum Then
                                sClgText = sClgText & "+ 공급가액: " & GsCurToString140(Mcg(i).GcMcgGum, 0) & vbCrLf
                                sClgText = sClgText & "- 공급가액: " & GsCurToString140(BackMcg(i).GcMcgGum, 0) & vbCrLf
                            End If
                            If Mcg(i).GcMcgBuga <> BackMcg(i).GcMcgBuga Then
                                sClgText = sClgText & "+ 세    액: " & GsCurToString140(Mcg(i).GcMcgBuga, 0) & vbCrLf
                                sClgText = sClgText & "- 세    액: " & GsCurToString140(BackMcg(i).GcMcgBuga, 0) & vbCrLf
                            End If
                            If Mcg(i).GcMcgNtx <> BackMcg(i).GcMcgNtx Then
                                sClgText = sClgText & "+ 면세금액: " & GsCurToString140(Mcg(i).GcMcgNtx, 0) & vbCrLf
                                sClgText = sClgText & "- 면세금액: " & GsCurToString140(BackMcg(i).GcMcgNtx, 0) & vbCrLf
                            End If
                            If Mcg(i).GcMcgZtax <> BackMcg(i).GcMcgZtax Then
                                sClgText = sClgText & "+ 영세금액: " & GsCurToString140(Mcg(i).GcMcgZtax, 0) & vbCrLf
                                sClgText = sClgText & "- 영세금액: " & GsCurToString140(BackMcg(i).GcMcgZtax, 0) & vbCrLf
                            End If
                            ' The PasonChk value is logged as its raw integer, without currency
                            ' formatting.
                            If Mcg(i).GiMcgPasonChk <> BackMcg(i).GiMcgPasonChk Then
                                sClgText = sClgText & "+ 반품구분: " & Mcg(i).GiMcgPasonChk & vbCrLf
                                sClgText = sClgText & "- 반품구분: " & BackMcg(i).GiMcgPasonChk & vbCrLf
                            End If
                            If Mcg(i).GcMcgPDanga <> BackMcg(i).GcMcgPDanga Then
                                sClgText = sClgText & "+ 단가매가: " & GsCurToString122(Mcg(i).GcMcgPDanga, 0) & vbCrLf
                                sClgText = sClgText & "- 단가매가: " & GsCurToString122(BackMcg(i).GcMcgPDanga, 0) & vbCrLf
                            End If
                            If Mcg(i).GcMcgIik <> BackMcg(i).GcMcgIik Then
                                sClgText = sClgText & "+ 이    익: " & GsCurToString140(Mcg(i).GcMcgIik, 0) & vbCrLf
                                sClgText = sClgText & "- 이    익: " & GsCurToString140(BackMcg(i).GcMcgIik, 0) & vbCrLf
                            End If
                            If Mcg(i).GcMcgChaek <> BackMcg(i).GcMcgChaek Then
                                sClgText = sClgText & "+ 차    액: " & GsCurToString140(Mcg(i).GcMcgChaek, 0) & vbCrLf
                                sClgText = sClgText & "- 차    액: " & GsCurToString140(BackMcg(i).GcMcgChaek, 0) & vbCrLf
                            End If
                        End If
                    End If
                Next

                '============================================================================================================

                If (Mct.GiMctIO = 1 Or Mct.GiMctIO = 2 And Mct.GiMctSss10 = 0) AndAlso GiMipMastAdd() <> 1 Then
                Else
                    ' The same IO and Sss10 guard decides whether GiMipMastAdd is called. The log
                    ' is written only when that guard is false or the add returns 1.
                    ' GsUpdateChtLogs returns "" on success, and only then does the function
                    ' commit.
                    sChtLogErr = GsUpdateChtLogs(Mct.GiMctYear, Mct.GiMctMon, Mct.GiMctDay, iClgChit, iClgSel, Mct.GoMctChtNo, sClgText)
                    If sChtLogErr = "" Then
                        GtMipChitUpdate = ""
                        Call AdoTran.Commit()
                        ' The jump skips the Rollback below, so a committed transaction is only
                        ' disposed.
                        GoTo L_GoFinish
                    End If
                End If

                '============================================================================================================

            End If
            ' The text comes from the log write when it returned one, else from Err, else from
            ' GsWrtChtErr.
            If sChtLogErr <> "" Then
                ' A non-empty log error wins even when Err is also set.
                GtMipChitUpdate = sChtLogErr
            ElseIf Err.Number <> 0 Then
                ' Str puts a leading space before a non-negative number, which Trim removes. For
                ' example, Err.Number 5 with description D gives "5 : D".
                GtMipChitUpdate = Trim(Str(Err.Number)) & " : " & Err.Description
            Else
                GtMipChitUpdate = "0 : " & GsWrtChtErr
            End If
            ' The tag is appended to GsWrtChtErr on every failure path inside the matched-header
            ' branch and in the Catch, so callers see which routine failed.
            GsWrtChtErr = GsWrtChtErr & "[GsMipChitUpdate]"
        End If
        Catch ex As Exception
            ' An exception may come while a reader is still open, so it is closed here. The shared
            ' command's parameters are also cleared before the Rollback runs after End Try.
            If oRd IsNot Nothing Then oRd.Close()
            GAdoCmd.Parameters.Clear()
            ' The exception message is reported with the current Err number in the same "number :
            ' text" form as the normal failure path.
            GtMipChitUpdate = Trim(Str(Err.Number)) & " : " & ex.Message
            GsWrtChtErr = GsWrtChtErr & "[GsMipChitUpdate]"
        End Try
        ' This is reached on every path except a commit: no header found, a guard or log failure,
        ' or an exception.
        Call AdoTran.Rollback()
L_GoFinish:
        ' Disposal runs on both the committed and the rolled-back paths.
        Call AdoTran.Dispose()
    End Function

End Module
