' Edits or deletes a stored ExtChit voucher and its ExtGods item rows, with master stock changes
' and a ChtLogs entry all inside one SqlCe transaction. Both public functions first call the
' routines the code marks as backup, then look up the stored voucher by year, month, IO, day, date
' and number, and read it and its item rows into the shared Ect/Ecg records. Next they subtract
' its quantities from the master and delete its rows. An update then restores the pending values,
' reinserts them, adds the master quantities back and logs before/after lines; a delete logs every
' removed value. The result is an empty string on commit, otherwise error text after rollback.
Option Strict Off
Option Explicit On

Imports System.Data.SqlServerCe

Partial Module basChitWrite

    ''' <summary>
    ''' Returns "" on success. Returns "?" when no stored voucher matches the key. Otherwise returns
    ''' "number : message" built from the VB Err object or the caught exception, and appends a tag
    ''' to GsWrtChtErr.
    ''' </summary>
    Public Function GtExtChitUpdate() As String
        '
        Dim Tran As SqlCeTransaction = GAdoCon.BeginTransaction()
        Dim Rtn As String = "?" '리턴값
        ' Everything from the backups to the log insert sits in this Try, so any exception falls
        ' through to the single rollback after End Try.
        Try

        GsWrtChtErr = ""
        GoWrtChtNo = 0 '초기화
        '-----------------------------------------------------------------------
        '       백업
        '-----------------------------------------------------------------------
        GtMoveEctToBack()
        ' The backup calls come before the lookup because the reader below clears Ect/Ecg and
        ' refills them from the database.
        GtMoveEcgToBack()
        '-----------------------------------------------------------------------
        '-----------------------------------------------------------------------
        '       전표확인
        '-----------------------------------------------------------------------
        Dim lCnt As Long
        Dim oRd As SqlCeDataReader

        ' The transaction is attached to the shared command once. Every later command on GAdoCmd
        ' runs in it, including the deletes, the inserts and the ChtLogs insert made by
        ' GtChtLogsInsert, so they all commit or roll back together.
        GAdoCmd.Transaction = Tran
        GAdoCmd.CommandText = " Select  *  From    ExtChit  Where   EctYear=" & Ect.GiEctYear & _
                              "    And   EctMon=" & Ect.GiEctMon & _
                              "    And   EctIO=" & Ect.GiEctIO & _
                              "    And   EctDay=" & Ect.GiEctDay & _
                              "    And   EctDate='" & Ect.GsEctDate & "'" & _
                              "    And   EctChtNo=" & Ect.GoEctChtNo & " "
        ' The key values are joined straight into the SQL text, so a field such as GsEctDate must
        ' hold a valid literal, without quotes of its own.
        oRd = GAdoCmd.ExecuteReader
        '
        GtExtChitClear() '공백으로
        GtExtGodsClear() '공백으로
        lCnt = 0
        ' The loop is expected to read at most one voucher row; lCnt only records whether any row
        ' matched.
        Do While oRd.Read
            lCnt = lCnt + 1
            GsExtChitRget(oRd)
        Loop
        oRd.Close()

        ' The rest of the work is done only for an existing voucher. When nothing matches, Rtn
        ' keeps "?" and the transaction is rolled back.
        If lCnt <> 0 Then '해당번호 전표 존재함 ---> 수정

            GAdoCmd.CommandText = " Select  *  From    ExtGods  Where   EcgYear=" & Ect.GiEctYear & _
                                  "    And   EcgMon=" & Ect.GiEctMon & _
                                  "    And   EcgIO=" & Ect.GiEctIO & _
                                  "    And   EcgDay=" & Ect.GiEctDay & _
                                  "    And   EcgDate='" & Ect.GsEctDate & "'" & _
                                  "    And   EcgChtNo=" & Ect.GoEctChtNo & " "
            oRd = GAdoCmd.ExecuteReader
            '
            lCnt = 0
            Do While oRd.Read
                lCnt = lCnt + 1
                ' Rows are passed with a 1-based counter, which lines up with the 1 to 150 Ecg
                ' slots walked by the loops below.
                GsExtGodsRget(oRd, lCnt)
            Loop
            oRd.Close()

            ' The stored voucher's quantities are taken out of the master before its rows are
            ' deleted. Any result other than 1 skips straight to the error path.
            If GiExtMastSubtract() = 1 Then '마스타 수불 빼기.

                '-----------------------------------------------------------------------
                '   전표 삭제(그동안의 수정방법)
                '-----------------------------------------------------------------------
                GAdoCmd.CommandText = GsExtChitDelSql() '전표 삭제
                ' The affected-row counts from these deletes are not checked; lCnt is simply
                ' overwritten.
                lCnt = GAdoCmd.ExecuteNonQuery()
                '
                GAdoCmd.CommandText = GsExtGodsDelSql() '상품 삭제
                lCnt = GAdoCmd.ExecuteNonQuery()
                '-----------------------------------------------------------------------
                GtMoveEctToBack2() '백업 옮기기
                ' The order matters. The stored rows are set aside first, then the pending edit is
                ' brought back into Ect/Ecg, so the inserts below write the new values and not the
                ' ones just read.
                GtMoveEcgToBack2() '백업 옮기기
                '
                GtMoveBackToEct() '되살리기 : 마스타
                GtMoveBackToEcg() '되살리기 : 마스타
                ' The voucher is stamped with the current write date and time after it is restored
                ' and before the insert SQL is built. The log below compares these stamps against
                ' BackEct.
                Ect.GsEctWrtDate = basDateTime.GsNowDate8(0) '기록일자
                Ect.GsEctWrtTime = basDateTime.GsNowTime6(0) '기록시간
                '
                '-----------------------------------------------------------------------
                '       전표수정 : 자료 추가를 위한
                '-----------------------------------------------------------------------
                GAdoCmd.CommandText = GsExtChitInsSql() '전표 추가
                lCnt = GAdoCmd.ExecuteNonQuery()
                ' Only slots with a non-zero goods key are inserted, so empty slots among the 150
                ' produce no ExtGods rows.
                For i As Integer = 1 To 150
                    If Ecg(i).GcEcgGdsKey <> 0 Then '상품 있음
                        GAdoCmd.CommandText = GsExtGodsInsSql(i)
                        lCnt = GAdoCmd.ExecuteNonQuery()
                    End If
                Next
                '-----------------------------------------------------------------------
                '   변경로그
                '-----------------------------------------------------------------------
                iClgChit = 0
                iClgSel = 0
                sClgText = ""
                sClgText &= "* 전표번호: " & Ect.GoEctChtNo & vbCrLf '
                ' The PDA label, made from the selection, database note and user name, is passed
                ' through GsGetDbLeftHan with a limit of 30.
                sClgText &= "[[ PDA -> " & basString.GsGetDbLeftHan(GiDBA_Selt & ":" & GsDB_Bigo & "[" & GsUserName & "]", 30) & " ]]" & vbCrLf
                sClgText &= vbCrLf '
                iClgChit = Ect.GiEctIO '구분
                iClgSel = Ect.GiEctSangha '구분
                ' Sangha, the second warehouse, the remarks and the write stamps get "+"/"-" lines
                ' only when they differ. Person, trader and warehouse always get both lines, even
                ' when unchanged.
                If Ect.GiEctSangha <> BackEct.GiEctSangha Then
                    sClgText &= "+" & " 전표구분: " & Ect.GiEctSangha & vbCrLf
                    sClgText &= "-" & " 전표구분: " & BackEct.GiEctSangha & vbCrLf
                End If
                sClgText &= "+" & " 담당사원: " & Ect.GcEctPsnKey & vbCrLf
                sClgText &= "-" & " 담당사원: " & BackEct.GcEctPsnKey & vbCrLf
                sClgText &= "+" & " 거래처명: " & Ect.GcEctTrsKey & vbCrLf
                sClgText &= "-" & " 거래처명: " & BackEct.GcEctTrsKey & vbCrLf
                sClgText &= "+" & " 창 고 명: " & Ect.GcEctBankKey & vbCrLf
                sClgText &= "-" & " 창 고 명: " & BackEct.GcEctBankKey & vbCrLf
                If Ect.GcEctBank2Key <> BackEct.GcEctBank2Key Then
                    sClgText &= "+" & " 입고창고: " & Ect.GcEctBank2Key & vbCrLf
                    sClgText &= "-" & " 입고창고: " & BackEct.GcEctBank2Key & vbCrLf
                End If
                If Trim(Ect.GsEctBigo1) <> Trim(BackEct.GsEctBigo1) Then
                    sClgText &= "+" & " 비  고#1: " & Ect.GsEctBigo1 & vbCrLf
                    sClgText &= "-" & " 비  고#1: " & BackEct.GsEctBigo1 & vbCrLf
                End If
                If Trim(Ect.GsEctBigo2) <> Trim(BackEct.GsEctBigo2) Then
                    sClgText &= "+" & " 비  고#2: " & Ect.GsEctBigo2 & vbCrLf
                    sClgText &= "-" & " 비  고#2: " & BackEct.GsEctBigo2 & vbCrLf
                End If
                sClgText &= "+" & " 전표일자: " & Ect.GiEctYear & "-" & Ect.GiEctMon & "-" & Ect.GiEctDay & vbCrLf
                sClgText &= "+" & " 전표번호: " & Ect.GoEctChtNo & vbCrLf '
                If Trim(Ect.GsEctWrtDate) <> Trim(BackEct.GsEctWrtDate) Then
                    sClgText &= "+" & " 기록일자: " & Ect.GsEctWrtDate & vbCrLf
                    sClgText &= "-" & " 기록일자: " & BackEct.GsEctWrtDate & vbCrLf
                End If
                If Trim(Ect.GsEctWrtTime) <> Trim(BackEct.GsEctWrtTime) Then
                    sClgText &= "+" & " 기록시간: " & Ect.GsEctWrtTime & vbCrLf
                    sClgText &= "-" & " 기록시간: " & BackEct.GsEctWrtTime & vbCrLf
                End If
                '-----------------------------------------------------------------------
                '       상품(순번 매김)
                '-----------------------------------------------------------------------
                For i As Integer = 1 To 150
                    ' A slot is looked at if either the new or the backup side holds goods, so
                    ' added, removed and changed items are all caught. For example, if slot 3
                    ' keeps key 120 but its quantity goes from 5 to 7, the log gets "+ 등록번호: 3",
                    ' "+ 상 품 명: 120", "+ 수량: 7" and "- 수량: 5".
                    If Ecg(i).GcEcgGdsKey <> 0 Or BackEcg(i).GcEcgGdsKey <> 0 Then
                        If Ecg(i).GcEcgGdsKey <> BackEcg(i).GcEcgGdsKey Or _
                            Ecg(i).GcEcgSu <> BackEcg(i).GcEcgSu Or _
                            Ecg(i).GcEcgSu2 <> BackEcg(i).GcEcgSu2 Then '' 상품 수정
                            sClgText &= "+ 등록번호: " & i & vbCrLf '
                            sClgText &= "+ 상 품 명: " & Ecg(i).GcEcgGdsKey & vbCrLf
                            If Ecg(i).GcEcgGdsKey <> BackEcg(i).GcEcgGdsKey Then
                                sClgText &= "- 상 품 명: " & BackEcg(i).GcEcgGdsKey & vbCrLf
                            End If
                            If Ecg(i).GcEcgSu <> BackEcg(i).GcEcgSu Then
                                sClgText &= "+" & " 수    량: " & basValue.GsCurToString122(Ecg(i).GcEcgSu, 0) & vbCrLf
                                sClgText &= "-" & " 수    량: " & basValue.GsCurToString122(BackEcg(i).GcEcgSu, 0) & vbCrLf
                            End If
                            If Ecg(i).GcEcgSu2 <> BackEcg(i).GcEcgSu2 Then
                                sClgText &= "+" & " 수   량2: " & basValue.GsCurToString122(Ecg(i).GcEcgSu2, 0) & vbCrLf
                                sClgText &= "-" & " 수   량2: " & basValue.GsCurToString122(BackEcg(i).GcEcgSu2, 0) & vbCrLf
                            End If
                        End If
                    End If
                Next
                '-----------------------------------------------------------------------------------
                '   입력경지사항
                '-----------------------------------------------------------------------------------
                If GiExtMastAdd() = 1 Then '마스타 수불 더하기.
                    If GsUpdateChtLogs(Ect.GiEctYear, Ect.GiEctMon, Ect.GiEctDay, iClgChit, iClgSel, Ect.GoEctChtNo, sClgText) = "" Then
                        Rtn = "" '정상
                        Tran.Commit()
                        ' The jump to lpX skips the rollback that follows, so the transaction is
                        ' disposed of already committed.
                        GoTo lpX
                    End If
                End If
            End If
            '
            Rtn = Trim(Str(Err.Number)) & " : " & Err.Description
            GsWrtChtErr &= "[GsExtChitUpdate]"
        End If
        Catch ex As Exception
            Rtn = Trim(Str(Err.Number)) & " : " & ex.Message
            GsWrtChtErr &= "[GsExtChitUpdate]"
        End Try
        ' Every path that does not jump to lpX ends here, whether the voucher was not found, a
        ' step failed or an exception was caught.
        Tran.Rollback()
lpX:
        Tran.Dispose()
        GtExtChitUpdate = Rtn

    End Function
    ''' <summary>
    ''' Uses the same return contract as GtExtChitUpdate. It removes the stored voucher and its
    ''' items, takes their quantities out of the master and writes a delete log, with nothing
    ''' reinserted.
    ''' </summary>
    Public Function GtExtChitDelete() As String
        '
        Dim Tran As SqlCeTransaction = GAdoCon.BeginTransaction()

        Dim Rtn As String = "?" '리턴값
        Try
        GsWrtChtErr = ""
        GoWrtChtNo = 0 '초기화
        '-----------------------------------------------------------------------
        '       백업
        '-----------------------------------------------------------------------
        GtMoveEctToBack()
        ' The same backup calls as in the update are made here, although no later step in this
        ' function restores them.
        GtMoveEcgToBack()
        '-----------------------------------------------------------------------
        '-----------------------------------------------------------------------
        '       전표확인
        '-----------------------------------------------------------------------
        Dim lCnt As Long
        Dim oRd As SqlCeDataReader

        GAdoCmd.Transaction = Tran
        GAdoCmd.CommandText = " Select  *  From    ExtChit  Where   EctYear=" & Ect.GiEctYear & _
                              "    And   EctMon=" & Ect.GiEctMon & _
                              "    And   EctIO=" & Ect.GiEctIO & _
                              "    And   EctDay=" & Ect.GiEctDay & _
                              "    And   EctDate='" & Ect.GsEctDate & "'" & _
                              "    And   EctChtNo=" & Ect.GoEctChtNo & " "
        oRd = GAdoCmd.ExecuteReader
        '
        GtExtChitClear() '공백으로
        GtExtGodsClear() '공백으로
        lCnt = 0
        Do While oRd.Read
            lCnt = lCnt + 1
            GsExtChitRget(oRd)
        Loop
        oRd.Close()

        ' As in the update, nothing is deleted when the key matches no voucher, and "?" is
        ' returned after rollback.
        If lCnt <> 0 Then '해당번호 전표 존재함

            GAdoCmd.CommandText = " Select  *  From    ExtGods  Where   EcgYear=" & Ect.GiEctYear & _
                                  "    And   EcgMon=" & Ect.GiEctMon & _
                                  "    And   EcgIO=" & Ect.GiEctIO & _
                                  "    And   EcgDay=" & Ect.GiEctDay & _
                                  "    And   EcgDate='" & Ect.GsEctDate & "'" & _
                                  "    And   EcgChtNo=" & Ect.GoEctChtNo & " "
            oRd = GAdoCmd.ExecuteReader
            '
            lCnt = 0
            Do While oRd.Read
                lCnt = lCnt + 1
                GsExtGodsRget(oRd, lCnt)
            Loop
            oRd.Close()

            ' The master is reduced before the rows go. If this does not return 1, neither delete
            ' runs and the error path is taken.
            If GiExtMastSubtract() = 1 Then '마스타 수불 빼기.

                GAdoCmd.CommandText = GsExtChitDelSql() '전표 삭제
                lCnt = GAdoCmd.ExecuteNonQuery()
                '
                GAdoCmd.CommandText = GsExtGodsDelSql() '상품 삭제
                lCnt = GAdoCmd.ExecuteNonQuery()
                '-----------------------------------------------------------------------------------
                '   입력경지사항
                '-----------------------------------------------------------------------------------
                iClgChit = 0
                iClgSel = 0
                sClgText = ""
                ' Every field is written as a "-" line with its stored value, because there is no
                ' new state to compare against. Blank lines separate the groups.
                sClgText &= "* 전표번호: " & Ect.GoEctChtNo & vbCrLf '
                sClgText &= "[[ PDA -> " & basString.GsGetDbLeftHan(GiDBA_Selt & ":" & GsDB_Bigo & "[" & GsUserName & "]", 30) & " ]]" & vbCrLf
                sClgText &= vbCrLf '
                iClgChit = Ect.GiEctIO '구분
                iClgSel = Ect.GiEctSangha '구분
                '
                sClgText &= "-" & " 전표구분: " & Ect.GiEctSangha & vbCrLf & vbCrLf
                '
                sClgText &= "-" & " 담당사원: " & Ect.GcEctPsnKey & vbCrLf
                sClgText &= "-" & " 거래처명: " & Ect.GcEctTrsKey & vbCrLf
                sClgText &= "-" & " 창 고 명: " & Ect.GcEctBankKey & vbCrLf
                sClgText &= "-" & " 입고창고: " & Ect.GcEctBank2Key & vbCrLf & vbCrLf
                '
                sClgText &= "-" & " 비  고#1: " & Ect.GsEctBigo1 & vbCrLf
                sClgText &= "-" & " 비  고#2: " & Ect.GsEctBigo2 & vbCrLf & vbCrLf
                '
                sClgText &= "-" & " 전표일자: " & Ect.GiEctYear & "-" & Ect.GiEctMon & "-" & Ect.GiEctDay & vbCrLf
                sClgText &= "-" & " 전표번호: " & Ect.GoEctChtNo & vbCrLf '
                sClgText &= "-" & " 기록일자: " & Ect.GsEctWrtDate & vbCrLf
                sClgText &= "-" & " 기록시간: " & Ect.GsEctWrtTime & vbCrLf & vbCrLf
                '
                For i As Integer = 1 To 150
                    If Ecg(i).GcEcgGdsKey <> 0 Then
                        sClgText &= "- 등록번호: " & i & vbCrLf '
                        sClgText &= "- 상 품 명: " & Ecg(i).GcEcgGdsKey & vbCrLf
                        sClgText &= "- 수    량: " & basValue.GsCurToString122(Ecg(i).GcEcgSu, 0) & vbCrLf
                        sClgText &= "- 수   량2: " & basValue.GsCurToString122(Ecg(i).GcEcgSu2, 0) & vbCrLf & vbCrLf
                    End If
                Next
                '-----------------------------------------------------------------------------------
                '   입력경지사항
                '-----------------------------------------------------------------------------------
                If GsDeleteChtLogs(Ect.GiEctYear, Ect.GiEctMon, Ect.GiEctDay, iClgChit, iClgSel, Ect.GoEctChtNo, sClgText) = "" Then
                    Rtn = "" '정상
                    Tran.Commit()
                    GoTo lpX
                End If
            End If
            '
            Rtn = Trim(Str(Err.Number)) & " : " & Err.Description
            GsWrtChtErr &= "[GsExtChitDelete]"
        End If
        Catch ex As Exception
            Rtn = Trim(Str(Err.Number)) & " : " & ex.Message
            GsWrtChtErr &= "[GsExtChitDelete]"
        End Try
        Tran.Rollback()
lpX:
        Tran.Dispose()
        GtExtChitDelete = Rtn
    End Function


#Region "   전표 로그"

    ''' <summary>
    ''' Logs with work code 1, against 2 for update and 3 for delete. It always returns "", so a
    ''' caller's check against "" passes whether a row was written or not.
    ''' </summary>
    Private Function GsInsertChtLogs( _
              ByVal iYear As Integer, _
              ByVal iMon As Integer, _
              ByVal iDay As Integer, _
              ByVal IO As Integer, _
              ByVal Sel As Integer, _
              ByVal oChit As Long, _
              ByVal sText As String) As String
        '
        GsInsertChtLogs = ""
        ' An IO of 0 means no log row is written for the voucher.
        If IO = 0 Then Exit Function ' 입출구분명 없으면

        ' CR/LF pairs become "<BR>" so the multi-line text is stored in a single column.
        GtChtLogsInsert(1, iYear, iMon, iDay, IO, Sel, oChit, Replace(sText, vbCrLf, "<BR>"))
    End Function

    Private Function GsUpdateChtLogs( _
              ByVal iYear As Integer, _
              ByVal iMon As Integer, _
              ByVal iDay As Integer, _
              ByVal IO As Integer, _
              ByVal Sel As Integer, _
              ByVal oChit As Long, _
              ByVal sText As String) As String
        '
        GsUpdateChtLogs = ""
        If IO = 0 Then Exit Function ' 입출구분명 없으면

        ' Work code 2 marks the row as an update; the text conversion is the same as for inserts.
        GtChtLogsInsert(2, iYear, iMon, iDay, IO, Sel, oChit, Replace(sText, vbCrLf, "<BR>"))
    End Function

    Private Function GsDeleteChtLogs( _
              ByVal iYear As Integer, _
              ByVal iMon As Integer, _
              ByVal iDay As Integer, _
              ByVal IO As Integer, _
              ByVal Sel As Integer, _
              ByVal oChit As Long, _
              ByVal sText As String) As String
        '
        GsDeleteChtLogs = ""
        If IO = 0 Then Exit Function ' 입출구분명 없으면

        ' Work code 3 marks the row as a delete.
        GtChtLogsInsert(3, iYear, iMon, iDay, IO, Sel, oChit, Replace(sText, vbCrLf, "<BR>"))
    End Function

    ''' <summary>
    ''' Writes one ChtLogs row for a voucher. Wrk goes to ClgGubun, Sel goes to ClgSss1, and the
    ''' sequence is one past the largest ClgSeq already stored for the same year, month, IO, day and
    ''' voucher number. It uses the shared GAdoCmd, so it joins whatever transaction that command
    ''' already carries.
    ''' </summary>
    Public Sub GtChtLogsInsert( _
              ByVal Wrk As Integer, _
              ByVal iYear As Integer, _
              ByVal iMon As Integer, _
              ByVal iDay As Integer, _
              ByVal IO As Integer, _
              ByVal Sel As Integer, _
              ByVal oChit As Long, _
              ByVal sText As String)
        '
        Dim wrtdate As String = basDateTime.GsNowDate8(0)
        Dim wrttime As String = basDateTime.GsNowTime6(0)
        ' The PDA number goes into the ClgCom column, and the user name and ID are cut with a
        ' limit of 10 before being stored.
        Dim pdano As Integer = GiDB_PdaNo
        Dim pdaname As String = basString.GsGetDbLeftHanTrim(GsUserName, 10)
        Dim pdaid As String = basString.GsGetDbLeftHanTrim(GsUserID, 10)
        '
        '순번 가져오기
        '
        Dim oRd As SqlCeDataReader
        Dim ClgCnt As Long
        Dim ClgSeq As Long
        '
        GAdoCmd.CommandText = " Select  Max(ClgSeq) As ClgSeq" & _
                              "  From    ChtLogs" & _
                              "  Where   ClgYear=" & iYear & _
                              "    And   ClgMon=" & iMon & _
                              "    And   ClgIO=" & IO & _
                              "    And   ClgDay=" & iDay & _
                              "    And   ClgChtNo=" & oChit & " "
        '
        oRd = GAdoCmd.ExecuteReader
        '
        ClgCnt = 0
        ClgSeq = 0
        Do While oRd.Read
            ClgCnt = ClgCnt + 1
            ' MAX returns a single row, so this loop reads one value at most, with nulls passed
            ' through GcGetNullValue.
            ClgSeq = basCommon.GcGetNullValue(oRd, "ClgSeq")
        Loop
        oRd.Close()
        ' For example, if rows 1 to 3 already exist for the voucher, MAX gives 3 and the new row
        ' gets 4. Two writers doing this at once could compute the same number.
        ClgSeq = ClgSeq + 1
        '
        GAdoCmd.CommandText = " Insert into ChtLogs (         ClgYear, ClgMon, ClgIO, ClgDay, ClgDate, ClgChtNo, ClgSeq," & _
                              "         ClgGubun, ClgOrgYear, ClgOrgMon, ClgOrgDay, ClgOrgChtNo," & _
                              "         ClgText1, ClgText2, ClgText3," & _
                              "         ClgWrtDate, ClgWrtTime, ClgCom, ClgPsn, ClgID," & _
                              "         ClgSss1, ClgSss2, ClgSss3, ClgSss4, ClgSss5  )  Values (" & _
                              "         " & iYear & ", " & iMon & ", " & IO & ", " & iDay & ", @ClgDate" & _
                                        ", " & oChit & ", " & ClgSeq & "," & _
                              "         " & Wrk & ", 0, 0, 0, 0," & _
                              "         @ClgText1, '', ''," & _
                              "         @ClgWrtDate, @ClgWrtTime, " & pdano & ", @ClgPsn, @ClgID," & _
                              "         " & Sel & ", 1, 0, 0, 0  ) "
        ' Parameters are cleared before and after the insert so no stale parameters are left on
        ' the shared command, which the voucher SQL elsewhere builds without parameters.
        GAdoCmd.Parameters.Clear()
        ' ClgDate is built from the voucher's own year, month and day, not from the current date,
        ' which goes into ClgWrtDate.
        GAdoCmd.Parameters.Add(New SqlCeParameter("@ClgDate", basDateChange.GsDate8(iYear, iMon, iDay, 0, 0)))
        GAdoCmd.Parameters.Add(New SqlCeParameter("@ClgText1", sText))
        GAdoCmd.Parameters.Add(New SqlCeParameter("@ClgWrtDate", wrtdate))
        GAdoCmd.Parameters.Add(New SqlCeParameter("@ClgWrtTime", wrttime))
        GAdoCmd.Parameters.Add(New SqlCeParameter("@ClgPsn", pdaname))
        GAdoCmd.Parameters.Add(New SqlCeParameter("@ClgID", pdaid))
        ' The row count from the insert is not checked, so a failed insert surfaces only as an
        ' exception to the caller's Catch.
        ClgCnt = GAdoCmd.ExecuteNonQuery()
        GAdoCmd.Parameters.Clear()
        '
    End Sub

#End Region
End Module
