' Brings the handheld's ExtGods rows for one year, month and in/out group into line with the
' office SQL Server rows, then steps a stock-master refresh through a range of months. The merge
' walks two readers, both sorted by the same six key columns, in one loop driven by the read
' states fiPcRead and fiPdaRead. Office rows missing from the handheld are inserted, handheld rows
' missing from the office are deleted, and matching keys are updated when any other column
' differs. Every write goes through GAdoCmd, the same command that opened the handheld reader.
Imports System
Imports System.IO.StringWriter
Imports System.Security.Cryptography
Imports System.Data.SqlClient
Imports System.Data.SqlServerCe

Partial Public Class PdaRecvFrm
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "
#End Region

    ''' <summary>
    ''' Merge-join of office (SdrPc) and handheld (RdrPda) rows; iSel=1 takes EcgIO=1 and any other
    ''' value takes EcgIO&gt;1. Trace with office keys k1,k3 and handheld keys k1,k2,k3: k1 equals
    ''' k1 and is updated if it differs; k3&gt;k2 deletes k2 and holds k3; the next handheld read
    ''' gives k3, which matches; then both readers hit the end and the loop exits.
    ''' </summary>
    Private Sub gtRecvExtGodsSub(ByVal iYear As Integer, ByVal iMon As Integer, ByVal iSel As Integer)
        ' State 2 means hold: the next pass skips Read and only resets to 0, so the held row's
        ' values stay in the variables for one more comparison.
        fiPcRead = 0                            'PC REAE STATUS (0:FIRST,1:EOF,2:READ DELT)
        fiPdaRead = 0                           'PDA REAE STATUS (0:FIRST,1:EOF,2:READ DELT)

        Dim SdrPc As SqlClient.SqlDataReader
        Dim iPcEcgYear As Int32                     '재고년도
        Dim iPcEcgMon As Int32                      '재고월
        Dim iPcEcgIO As Int32                       '출입고구분
        Dim iPcEcgDay As Int32                      '일자
        Dim sPcEcgDate As String                      '변경전표의 일자
        Dim lPcEcgChtNo As Int64                    '전표번호
        Dim iPcEcgSeq As Int32                      '전표순번
        Dim sPcEcgGdsKey As Decimal                   '상품번호
        Dim sPcEcgSu As Decimal                       '수량
        Dim lPcEcgSss1 As Int64                     '입고단가
        Dim lPcEcgSss2 As Int64                     '원가단가
        Dim lPcEcgSss3 As Int64                     '판매단가
        Dim lPcEcgSss4 As Int64                     '매입금액
        Dim lPcEcgSss5 As Int64                     '판매금액

        Dim RdrPda As SqlServerCe.SqlCeDataReader
        Dim iPdaEcgYear As Int32                    '재고년도
        Dim iPdaEcgMon As Int32                     '재고월
        Dim iPdaEcgIO As Int32                      '출입고구분
        Dim iPdaEcgDay As Int32                     '일자
        Dim sPdaEcgDate As String                     '변경전표의 일자
        Dim lPdaEcgChtNo As Int64                   '전표번호
        Dim iPdaEcgSeq As Int32                     '전표순번
        Dim sPdaEcgGdsKey As Decimal                  '상품번호
        Dim sPdaEcgSu As Decimal                      '수량
        Dim lPdaEcgSss1 As Int64                    '입고단가
        Dim lPdaEcgSss2 As Int64                    '원가단가
        Dim lPdaEcgSss3 As Int64                    '판매단가
        Dim lPdaEcgSss4 As Int64                    '매입금액
        Dim lPdaEcgSss5 As Int64                    '판매금액
        Dim sNos As String
        Dim lRecCnt As Int64
        sPcEcgDate = ""
        sPdaEcgDate = ""
        ' When fiWelderixMultiTable is 1 the office rows come from a per-month table named with
        ' the GsYyMm suffix; the handheld side always reads plain ExtGods.
        SAdoCmd.CommandText = " Select  EcgYear, EcgMon, EcgIO, EcgDay, " &
                            "         EcgDate, EcgChtNo, EcgSeq, EcgGdsKey, EcgSu, " &
                            "         EcgSss1, EcgSss2, EcgSss3, EcgSss4, EcgSss5 " &
                            " from    ExtGods" & IIf(fiWelderixMultiTable = 1, GsYyMm(iYear, iMon), "") & " " &
                            " Where   EcgYear=" & iYear & " " &
                            "   And   EcgMon=" & iMon & " " &
                            "   And   " & IIf(iSel = 1, "EcgIO=1", "EcgIO>1") & " " &
                            " Order by EcgYear, EcgMon, EcgIO, EcgDay, EcgChtNo, EcgSeq "
        SdrPc = SAdoCmd.ExecuteReader

        ' Both queries must sort by the same six columns in the same order, because the merge
        ' decides insert or delete only by comparing the current keys.
        GAdoCmd.CommandText = " Select  EcgYear, EcgMon, EcgIO, EcgDay, " &
                            "         EcgDate, EcgChtNo, EcgSeq, EcgGdsKey, EcgSu, " &
                            "         EcgSss1, EcgSss2, EcgSss3, EcgSss4, EcgSss5 " &
                            " from    ExtGods " &
                            " Where   EcgYear=" & iYear & " " &
                            "   And   EcgMon=" & iMon & " " &
                            "   And   " & IIf(iSel = 1, "EcgIO=1", "EcgIO>1") & " " &
                            " Order by EcgYear, EcgMon, EcgIO, EcgDay, EcgChtNo, EcgSeq "
        RdrPda = GAdoCmd.ExecuteReader

        ' The Finally closes both readers even when a command throws; the exception still passes
        ' to the caller.
        Try
        Do
            If fiPcRead = 0 Or fiPcRead = 2 Then   'READ PC DATA
                If fiPcRead = 0 Then
                    If SdrPc.Read Then
                        iPcEcgYear = GcGetNullValueC(SdrPc, "EcgYear")  '재고년도
                        iPcEcgMon = GcGetNullValueC(SdrPc, "EcgMon")  '재고월
                        iPcEcgIO = GcGetNullValueC(SdrPc, "EcgIO")  '출입고구분
                        iPcEcgDay = GcGetNullValueC(SdrPc, "EcgDay")  '일자
                        sPcEcgDate = GsGetNullStringC(SdrPc, "EcgDate")  '변경전표의 일자
                        lPcEcgChtNo = GcGetNullValueC(SdrPc, "EcgChtNo")  '전표번호
                        iPcEcgSeq = GcGetNullValueC(SdrPc, "EcgSeq")  '전표순번
                        sPcEcgGdsKey = GcGetNullValueC(SdrPc, "EcgGdsKey")  '상품번호
                        sPcEcgSu = GcGetNullValueC(SdrPc, "EcgSu")  '수량
                        lPcEcgSss1 = GcGetNullValueC(SdrPc, "EcgSss1")  '입고단가
                        lPcEcgSss2 = GcGetNullValueC(SdrPc, "EcgSss2")  '원가단가
                        lPcEcgSss3 = GcGetNullValueC(SdrPc, "EcgSss3")  '판매단가
                        lPcEcgSss4 = GcGetNullValueC(SdrPc, "EcgSss4")  '매입금액
                        lPcEcgSss5 = GcGetNullValueC(SdrPc, "EcgSss5")  '판매금액
                    Else
                        fiPcRead = 1
                    End If
                Else
                    ' Second pass for a held row: no new row is read, so the row that was compared
                    ' last time is compared again with the other side's next row.
                    fiPcRead = 0
                End If
            End If

            If fiPdaRead = 0 Or fiPdaRead = 2 Then   'READ PDA DATA
                If fiPdaRead = 0 Then
                    If RdrPda.Read Then
                        iPdaEcgYear = GcGetNullValue(RdrPda, "EcgYear")  '재고년도
                        iPdaEcgMon = GcGetNullValue(RdrPda, "EcgMon")  '재고월
                        iPdaEcgIO = GcGetNullValue(RdrPda, "EcgIO")  '출입고구분
                        iPdaEcgDay = GcGetNullValue(RdrPda, "EcgDay")  '일자
                        sPdaEcgDate = GsGetNullString(RdrPda, "EcgDate")  '변경전표의 일자
                        lPdaEcgChtNo = GcGetNullValue(RdrPda, "EcgChtNo")  '전표번호
                        iPdaEcgSeq = GcGetNullValue(RdrPda, "EcgSeq")  '전표순번
                        sPdaEcgGdsKey = GcGetNullValue(RdrPda, "EcgGdsKey")  '상품번호
                        sPdaEcgSu = GcGetNullValue(RdrPda, "EcgSu")  '수량
                        lPdaEcgSss1 = GcGetNullValue(RdrPda, "EcgSss1")  '입고단가
                        lPdaEcgSss2 = GcGetNullValue(RdrPda, "EcgSss2")  '원가단가
                        lPdaEcgSss3 = GcGetNullValue(RdrPda, "EcgSss3")  '판매단가
                        lPdaEcgSss4 = GcGetNullValue(RdrPda, "EcgSss4")  '매입금액
                        lPdaEcgSss5 = GcGetNullValue(RdrPda, "EcgSss5")  '판매금액
                    Else
                        fiPdaRead = 1
                    End If
                Else
                    fiPdaRead = 0
                End If
            End If

            ' Reached only after both readers have reported end of data.
            If fiPcRead = 1 And fiPdaRead = 1 Then    'PC, PDA 모두 EOF이면 빠져나감..
                Exit Do
            End If

            ' All four statements are rebuilt on every pass from the current variables, but at
            ' most one of them runs. Only EcgDate is quoted, with single quotes doubled; every
            ' other value is put into the text as a number.
            fsPcInsert = " Insert  into ExtGods " &
                            "         ( " &
                            "          EcgYear, EcgMon, EcgIO, EcgDay, " &
                            "          EcgDate, EcgChtNo, EcgSeq, EcgGdsKey, EcgSu, " &
                            "          EcgSss1, EcgSss2, EcgSss3, EcgSss4, EcgSss5 " &
                            "         ) " &
                            " Values " &
                            " ( " &
                            "          " & iPcEcgYear & ", " & iPcEcgMon & ", " & iPcEcgIO & ", " & iPcEcgDay & ", " &
                            "          '" & Replace(sPcEcgDate, "'", "''") & "', " & lPcEcgChtNo & ", " & iPcEcgSeq & ", " & sPcEcgGdsKey & ", " & sPcEcgSu & ", " &
                            "          " & lPcEcgSss1 & ", " & lPcEcgSss2 & ", " & lPcEcgSss3 & ", " & lPcEcgSss4 & ", " & lPcEcgSss5 & " " &
                            "         ) "
            ' The Where uses the handheld key. This statement runs only when both keys are equal,
            ' so it rewrites that same row with the office values.
            fsPcUpdate = " Update  ExtGods " &
                            " Set     EcgYear=" & iPcEcgYear & ", EcgMon=" & iPcEcgMon & ", EcgIO=" & iPcEcgIO & ", EcgDay=" & iPcEcgDay & ", " &
                            "         EcgDate='" & Replace(sPcEcgDate, "'", "''") & "', EcgChtNo=" & lPcEcgChtNo & ", EcgSeq=" & iPcEcgSeq & ", EcgGdsKey=" & sPcEcgGdsKey & ", EcgSu=" & sPcEcgSu & ", " &
                            "         EcgSss1=" & lPcEcgSss1 & ", EcgSss2=" & lPcEcgSss2 & ", EcgSss3=" & lPcEcgSss3 & ", EcgSss4=" & lPcEcgSss4 & ", EcgSss5=" & lPcEcgSss5 & " " &
                            " Where   EcgYear=" & iPdaEcgYear & " And EcgMon=" & iPdaEcgMon & " And EcgIO=" & iPdaEcgIO & " And EcgDay=" & iPdaEcgDay &
                            " And EcgChtNo=" & lPdaEcgChtNo & " And EcgSeq=" & iPdaEcgSeq & " "
            fsPcDelete = " Delete  from    ExtGods " &
                        " Where   EcgYear=" & iPdaEcgYear & " And EcgMon=" & iPdaEcgMon & " And EcgIO=" & iPdaEcgIO & " And EcgDay=" & iPdaEcgDay &
                        " And EcgChtNo=" & lPdaEcgChtNo & " And EcgSeq=" & iPdaEcgSeq & " "
            ' Deletes the current handheld row and every row after it in key order within this
            ' month and in/out group (EcgSeq>= includes the current one). It runs once, when the
            ' office side ends first, and then the loop stops.
            fsPcNextDelt = " Delete  from    ExtGods " &
                            " Where   EcgYear=" & iYear & " And EcgMon=" & iMon & " And " & IIf(iSel = 1, "EcgIO=1", "EcgIO>1") & " And ( " &
                            "          (EcgYear>" & iPdaEcgYear & ") Or " &
                            "          (EcgYear=" & iPdaEcgYear & " And EcgMon>" & iPdaEcgMon & ") Or " &
                            "          (EcgYear=" & iPdaEcgYear & " And EcgMon=" & iPdaEcgMon & " And EcgIO>" & iPdaEcgIO & ") Or " &
                            "          (EcgYear=" & iPdaEcgYear & " And EcgMon=" & iPdaEcgMon & " And EcgIO=" & iPdaEcgIO & " And EcgDay>" & iPdaEcgDay & ") Or " &
                            "          (EcgYear=" & iPdaEcgYear & " And EcgMon=" & iPdaEcgMon & " And EcgIO=" & iPdaEcgIO & " And EcgDay=" & iPdaEcgDay & " And EcgChtNo>" & lPdaEcgChtNo & ") Or " &
                            "          (EcgYear=" & iPdaEcgYear & " And EcgMon=" & iPdaEcgMon & " And EcgIO=" & iPdaEcgIO & " And EcgDay=" & iPdaEcgDay & " And EcgChtNo=" & lPdaEcgChtNo & " And EcgSeq>=" & iPdaEcgSeq & ") " &
                            "         ) "
            ' At this point each state is 0 (row in hand) or 1 (end), because state 2 was reset to
            ' 0 in the read step above. Office row with the handheld at its end: the office row is
            ' inserted and the loop goes on reading office rows.
            If fiPcRead = 0 And fiPdaRead = 1 Then        'PC DATA를 INSERT
                GAdoCmd.CommandText = fsPcInsert
                lRecCnt = GAdoCmd.ExecuteNonQuery

            ElseIf fiPcRead = 1 And fiPdaRead = 0 Then
                ' Handheld row with the office at its end: this removes the current handheld row
                ' and all later ones at once, so no further reads are needed.
                GAdoCmd.CommandText = fsPcNextDelt   'PDA DATA를 DELETE
                lRecCnt = GAdoCmd.ExecuteNonQuery
                Exit Do

            Else
                ' Both rows are in hand. Each key is turned into one string with the GsNos helpers
                ' so it can be tested with =, > and <. The ordering tests match the queries' Order
                ' by only if those strings sort the same way as the numeric columns.
                sNos = GsNos4(iPcEcgYear, 0) & GsNos2(iPcEcgMon, 0) & GsNos2(iPcEcgIO, 0) & GsNos2(iPcEcgDay, 0) & GsNos6(lPcEcgChtNo, 0) & GsNos3(iPcEcgSeq, 0)
                If sNos = GsNos4(iPdaEcgYear, 0) & GsNos2(iPdaEcgMon, 0) & GsNos2(iPdaEcgIO, 0) & GsNos2(iPdaEcgDay, 0) & GsNos6(lPdaEcgChtNo, 0) & GsNos3(iPdaEcgSeq, 0) Then
                    ' Equal keys: the update runs only when a non-key column differs. Both states
                    ' stay 0, so both sides advance on the next pass.
                    If sPcEcgDate <> sPdaEcgDate Or sPcEcgGdsKey <> sPdaEcgGdsKey Or sPcEcgSu <> sPdaEcgSu Or lPcEcgSss1 <> lPdaEcgSss1 Or lPcEcgSss2 <> lPdaEcgSss2 Or lPcEcgSss3 <> lPdaEcgSss3 Or lPcEcgSss4 <> lPdaEcgSss4 Or lPcEcgSss5 <> lPdaEcgSss5 Then
                        GAdoCmd.CommandText = fsPcUpdate 'PC DATA로 PDA DATA를 UPDATE
                        lRecCnt = GAdoCmd.ExecuteNonQuery
                    End If
                ElseIf sNos > GsNos4(iPdaEcgYear, 0) & GsNos2(iPdaEcgMon, 0) & GsNos2(iPdaEcgIO, 0) & GsNos2(iPdaEcgDay, 0) & GsNos6(lPdaEcgChtNo, 0) & GsNos3(iPdaEcgSeq, 0) Then
                    ' Office key is greater, so the handheld has a row that the office lacks. That
                    ' row is deleted, and the office row is held to be compared with the next
                    ' handheld row.
                    GAdoCmd.CommandText = fsPcDelete    'PDA DATA를 DELETE
                    lRecCnt = GAdoCmd.ExecuteNonQuery
                    fiPcRead = 2
                ElseIf sNos < GsNos4(iPdaEcgYear, 0) & GsNos2(iPdaEcgMon, 0) & GsNos2(iPdaEcgIO, 0) & GsNos2(iPdaEcgDay, 0) & GsNos6(lPdaEcgChtNo, 0) & GsNos3(iPdaEcgSeq, 0) Then
                    ' Office key is smaller, so the office has a row that the handheld lacks. The
                    ' office row is inserted, and the handheld row is held for the next office
                    ' row.
                    GAdoCmd.CommandText = fsPcInsert    'PC DATA를 INSERT
                    lRecCnt = GAdoCmd.ExecuteNonQuery
                    fiPdaRead = 2
                End If
            End If
        Loop

        Finally
        ' The readers are closed here, but the commands and their connections are left open for
        ' the caller.
        SdrPc.Close()
        RdrPda.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Calls gtRecvGdsMastSub once for each month from start to end, both included. Example: start
    ''' month 11 of year Y and end month 2 of Y+1 gives four calls: 11 and 12 of Y, then 1 and 2 of
    ''' Y+1.
    ''' </summary>
    Private Sub GtRecvGdsMastSel(ByVal iStYear As Integer, ByVal iStMon As Integer, ByVal iEdYear As Integer, ByVal iEdMon As Integer)
        Do While True
            ChtMsg2Lbl.Text = "상품재고"
            ' Shows the month being processed as a padded year/month inside brackets.
            ChtMsg3Lbl.Text = "GdsMast[" & GsRight("0000" & iStYear, 4) & "/" & GsRight("00" & iStMon, 2) & "]"
            ' Lets the form repaint the labels before the next month's work blocks the thread.
            GtDoEvents()

            gtRecvGdsMastSub(iStYear, iStMon)    'GODS MAST TABLE UPDATE
            ' The loop stops only on an exact match with the end month, so the start must not be
            ' later than the end.
            If iStYear = iEdYear And iStMon = iEdMon Then Exit Do

            iStMon += 1
            ' After month 12 the month wraps to 1 and the year goes up by one.
            If iStMon = 13 Then iStYear += 1 : iStMon = 1
        Loop
    End Sub

End Class
