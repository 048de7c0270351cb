' Brings the device's PtsList rows for one month in line with the server's by walking both tables
' in the same key order, like a merge join. gtRecvPtsListSub reads server rows through SAdoCmd and
' device rows through GAdoCmd, and keeps one current row from each side. It then issues inserts,
' updates and deletes only against the device, through GAdoCmd. The form-level flags fiPcRead and
' fiPdaRead carry each side's read state between loop passes, and the fsPc* strings hold the
' statements built for the current pair. GtRecvTrsMastSel walks a month range and hands each month
' to gtRecvTrsMastSub.
Imports System.Data.SqlServerCe

Partial Public Class PdaRecvFrm
    Inherits System.Windows.Forms.Form

#Region "동기화 - 입출고 목록 - basodbc.dll 사용하지 않는 경우 "

    ''' <summary>
    ''' Both readers must be ordered by the same six-part key (Year, Mon, Sel, IO, PtsKey, Day). The
    ''' merge chooses insert, update or delete only from how the two current keys compare, so a
    ''' different order on either side would make the loop delete or insert the wrong rows.
    ''' </summary>
    Private Sub gtRecvPtsListSub(ByVal iYear As Integer, ByVal iMon As Integer)
        Dim ListDr As SqlClient.SqlDataReader
        Dim PdaDr As SqlCeDataReader
        Dim iRetU As Long
        Dim iPcYear, iPcMon, iPcSel, iPcIO, iPcDay As Integer
        Dim lPcPtsKey As Decimal
        Dim sPcDate As String = ""
        Dim cPcMech, cPcDc As Decimal
        Dim cPcPanme, cPcSugum As Decimal
        Dim cPcMnyPan, cPcOisPan, cPcOiWhesu As Decimal
        Dim iPdaYear, iPdaMon, iPdaSel, iPdaIO, iPdaDay As Integer
        Dim lPdaPtsKey As Decimal
        Dim sPdaDate As String = ""
        Dim cPdaMech, cPdaDc As Decimal
        Dim cPdaPanme, cPdaSugum As Decimal
        Dim cPdaMnyPan, cPdaOisPan, cPdaOiWhesu As Decimal

        ' Read state per side: 0 means fetch the next row on this pass, 1 means the reader is
        ' exhausted, and 2 means keep the current row for one more pass without reading. A 2 is
        ' turned back into 0 at the top of the loop.
        fiPcRead = 0 : fiPdaRead = 0
        With SAdoCmd
            ' When fiWelderixMultiTable is 1, the server table name gets a per-month suffix from
            ' basDateTime.GsYyMm. The device query below always reads the plain PtsList table.
            .CommandText = " Select  PtlYear, PtlMon, PtlSel, PtlIO, " & _
                         "         PtlPtsKey, PtlDay, PtlDate, " & _
                         "         PtlMech, PtlDc, PtlPanme, PtlSugum, " & _
                         "         PtlMnyPan, PtlOisPan, PtlOiWhesu " & _
                         " from    PtsList" & IIf(fiWelderixMultiTable = 1, basDateTime.GsYyMm(iYear, iMon), "") & " " & _
                         " Where   PtlYear=" & iYear & " " & _
                         "   And   PtlMon=" & iMon & " " & _
                         " Order by PtlYear, PtlMon, PtlSel, PtlIO, PtlPtsKey, PtlDay "
            ListDr = .ExecuteReader
        End With
        With GAdoCmd
            .CommandText = " Select  PtlYear, PtlMon, PtlSel, PtlIO, " & _
                         "         PtlPtsKey, PtlDay, PtlDate, " & _
                         "         PtlMech, PtlDc, PtlPanme, PtlSugum, " & _
                         "         PtlMnyPan, PtlOisPan, PtlOiWhesu " & _
                         " from    PtsList " & _
                         " Where   PtlYear=" & iYear & " " & _
                         "   And   PtlMon=" & iMon & " " & _
                         " Order by PtlYear, PtlMon, PtlSel, PtlIO, PtlPtsKey, PtlDay "
            PdaDr = .ExecuteReader
        End With
        Try
        While True
            ' A held row (state 2) is not read again. Its values stay in the iPc/cPc locals and
            ' are compared once more against the device's next row.
            If fiPcRead = 0 Or fiPcRead = 2 Then ' No read or read and insert
                If fiPcRead = 0 Then ' 서버 읽기 단계
                    If ListDr.Read Then
                        iPcYear = Convert.ToInt32(GcGetNullValueC(ListDr, "PtlYear")) : iPcMon = Convert.ToInt32(GcGetNullValueC(ListDr, "PtlMon"))
                        iPcSel = Convert.ToInt32(GcGetNullValueC(ListDr, "PtlSel")) : iPcIO = Convert.ToInt32(GcGetNullValueC(ListDr, "PtlIO"))
                        lPcPtsKey = GcGetNullValueC(ListDr, "PtlPtsKey") : iPcDay = Convert.ToInt32(GcGetNullValueC(ListDr, "PtlDay"))
                        sPcDate = GsGetNullStringC(ListDr, "PtlDate")
                        cPcMech = GcGetNullValueC(ListDr, "PtlMech") : cPcDc = GcGetNullValueC(ListDr, "PtlDc")
                        cPcPanme = GcGetNullValueC(ListDr, "PtlPanme") : cPcSugum = GcGetNullValueC(ListDr, "PtlSugum")
                        cPcMnyPan = GcGetNullValueC(ListDr, "PtlMnyPan") : cPcOisPan = GcGetNullValueC(ListDr, "PtlOisPan")
                        cPcOiWhesu = GcGetNullValueC(ListDr, "PtlOiWhesu")
                    Else
                        fiPcRead = 1
                    End If
                Else
                    fiPcRead = 0
                End If
            End If
            If fiPdaRead = 0 Or fiPdaRead = 2 Then ' No read or read and insert
                If fiPdaRead = 0 Then
                    If PdaDr.Read Then
                        iPdaYear = Convert.ToInt32(GcGetNullValue(PdaDr, "PtlYear")) : iPdaMon = Convert.ToInt32(GcGetNullValue(PdaDr, "PtlMon"))
                        iPdaSel = Convert.ToInt32(GcGetNullValue(PdaDr, "PtlSel")) : iPdaIO = Convert.ToInt32(GcGetNullValue(PdaDr, "PtlIO"))
                        lPdaPtsKey = GcGetNullValue(PdaDr, "PtlPtsKey") : iPdaDay = Convert.ToInt32(GcGetNullValue(PdaDr, "PtlDay"))
                        sPdaDate = GsGetNullString(PdaDr, "PtlDate")
                        cPdaMech = GcGetNullValue(PdaDr, "PtlMech") : cPdaDc = GcGetNullValue(PdaDr, "PtlDc")
                        cPdaPanme = GcGetNullValue(PdaDr, "PtlPanme") : cPdaSugum = GcGetNullValue(PdaDr, "PtlSugum")
                        cPdaMnyPan = GcGetNullValue(PdaDr, "PtlMnyPan") : cPdaOisPan = GcGetNullValue(PdaDr, "PtlOisPan")
                        cPdaOiWhesu = GcGetNullValue(PdaDr, "PtlOiWhesu")
                    Else
                        fiPdaRead = 1
                    End If
                Else
                    fiPdaRead = 0
                End If
            End If
            ' The loop ends here only when both sides are exhausted, or earlier through the
            ' delete-remaining branch below.
            If fiPcRead = 1 And fiPdaRead = 1 Then Exit While ' EOF
            ' All four statements are rebuilt on every pass from the current pair, though at most
            ' one of them runs. The insert and the Set list take the server row, and the deletes
            ' take the device key. Only the date text has its single quotes doubled.
            fsPcInsert = " Insert  into PtsList" & _
                       "          (" & _
                       "           PtlYear, PtlMon, PtlSel, PtlIO," & _
                       "           PtlPtsKey, PtlDay, PtlDate," & _
                       "           PtlMech, PtlDc, PtlPanme, PtlSugum," & _
                       "           PtlMnyPan, PtlOisPan, PtlOiWhesu" & _
                       "          ) " & _
                       " Values " & _
                       " (" & _
                       "           " & iPcYear & ", " & iPcMon & ", " & iPcSel & ", " & iPcIO & "," & _
                       "           " & lPcPtsKey & ", " & iPcDay & ", '" & Replace(sPcDate, "'", "''") & "'," & _
                       "           " & cPcMech & ", " & cPcDc & ", " & cPcPanme & ", " & cPcSugum & "," & _
                       "           " & cPcMnyPan & ", " & cPcOisPan & ", " & cPcOiWhesu & _
                       "          ) "
            ' The Where uses the device key and the Set uses the server values. It only runs when
            ' both keys are equal, so in effect only the date and the amounts change.
            fsPcUpdate = " Update  PtsList " & _
                       " Set     PtlYear=" & iPcYear & ", PtlMon=" & iPcMon & ", PtlSel=" & iPcSel & ", PtlIO=" & iPcIO & "," & _
                       "          PtlPtsKey=" & lPcPtsKey & ", PtlDay=" & iPcDay & ", PtlDate='" & Replace(sPcDate, "'", "''") & "'," & _
                       "          PtlMech=" & cPcMech & ", PtlDc=" & cPcDc & ", PtlPanme=" & cPcPanme & ", PtlSugum=" & cPcSugum & "," & _
                       "          PtlMnyPan=" & cPcMnyPan & ", PtlOisPan=" & cPcOisPan & ", PtlOiWhesu=" & cPcOiWhesu & _
                       "  Where   PtlYear=" & iPdaYear & " And PtlMon=" & iPdaMon & " And PtlSel=" & iPdaSel & " And PtlIO=" & iPdaIO & _
                       " And PtlPtsKey=" & lPdaPtsKey & " And PtlDay=" & iPdaDay & " "
            ' Removes just the current device row. It is used when the server has no row with that
            ' key.
            fsPcDelete = " Delete  from    PtsList " & _
                         " Where   PtlYear=" & iPdaYear & " And PtlMon=" & iPdaMon & " And PtlSel=" & iPdaSel & " And PtlIO=" & iPdaIO & _
                         " And PtlPtsKey=" & lPdaPtsKey & " And PtlDay=" & iPdaDay & " "
            ' Deletes the current device row and every row whose key sorts after it. The order is
            ' Year, Mon, Sel, IO, PtsKey, Day, and only rows of this month are removed.
            fsPcNextDelt = " Delete  from    PtsList " & _
                         " Where   PtlYear=" & iPdaYear & " And PtlMon=" & iPdaMon & " And (" & _
                         "           (PtlYear>" & iPdaYear & ") Or" & _
                         "           (PtlYear=" & iPdaYear & " And PtlMon>" & iPdaMon & ") Or" & _
                         "           (PtlYear=" & iPdaYear & " And PtlMon=" & iPdaMon & " And PtlSel>" & iPdaSel & ") Or" & _
                         "           (PtlYear=" & iPdaYear & " And PtlMon=" & iPdaMon & " And PtlSel=" & iPdaSel & " And PtlIO>" & iPdaIO & ") Or" & _
                         "           (PtlYear=" & iPdaYear & " And PtlMon=" & iPdaMon & " And PtlSel=" & iPdaSel & " And PtlIO=" & iPdaIO & " And PtlPtsKey>" & lPdaPtsKey & ") Or" & _
                         "           (PtlYear=" & iPdaYear & " And PtlMon=" & iPdaMon & " And PtlSel=" & iPdaSel & " And PtlIO=" & iPdaIO & " And PtlPtsKey=" & lPdaPtsKey & " And PtlDay>=" & iPdaDay & ")" & _
                         "          ) "
            ' The server has a row but the device is exhausted, so the server row is missing on
            ' the device. It is inserted, and the next server row is read on the following pass.
            If fiPcRead = 0 And fiPdaRead = 1 Then
                GAdoCmd.CommandText = fsPcInsert : iRetU = GAdoCmd.ExecuteNonQuery
            ElseIf fiPcRead = 1 And fiPdaRead = 0 Then ' Delete remainding records
                ' The server is exhausted but the device still has rows, so every remaining device
                ' row of this month has no server match. One statement removes them all, and the
                ' loop ends.
                GAdoCmd.CommandText = fsPcNextDelt : iRetU = GAdoCmd.ExecuteNonQuery
                Exit While
            Else
                ' Both sides have a current row. The keys are compared as concatenated strings
                ' built by the basString helpers. This matches the numeric order of both queries
                ' only if each helper gives a fixed width for every value it receives.
                If basString.GsNos4(iPcYear) & basString.GsNos2(iPcMon) & basString.GsNos2(iPcSel) & basString.GsNos2(iPcIO) & basString.GsNos10(lPcPtsKey) & basString.GsNos2(iPcDay) = _
                   basString.GsNos4(iPdaYear) & basString.GsNos2(iPdaMon) & basString.GsNos2(iPdaSel) & basString.GsNos2(iPdaIO) & basString.GsNos10(lPdaPtsKey) & basString.GsNos2(iPdaDay) Then
                    ' Equal
                    If sPcDate <> sPdaDate Or cPcMech <> cPdaMech Or cPcDc <> cPdaDc Or _
                       cPcPanme <> cPdaPanme Or cPcSugum <> cPdaSugum Or _
                       cPcMnyPan <> cPdaMnyPan Or cPcOisPan <> cPdaOisPan Or _
                       cPcOiWhesu <> cPdaOiWhesu Then
                        ' Runs only when some non-key column differs, so unchanged rows cause no
                        ' write.
                        GAdoCmd.CommandText = fsPcUpdate : iRetU = GAdoCmd.ExecuteNonQuery
                    End If
                Else
                    ' Server key ahead: the device row has no server match. Example: server keys
                    ' A, C and device keys A, B. A matches A. Then C > B, so B is deleted and C is
                    ' held. The device reader then reaches its end, the 0/1 case inserts C, and
                    ' the next pass stops with both sides exhausted.
                    If basString.GsNos4(iPcYear) & basString.GsNos2(iPcMon) & basString.GsNos2(iPcSel) & basString.GsNos2(iPcIO) & basString.GsNos10(lPcPtsKey) & basString.GsNos2(iPcDay) > _
                       basString.GsNos4(iPdaYear) & basString.GsNos2(iPdaMon) & basString.GsNos2(iPdaSel) & basString.GsNos2(iPdaIO) & basString.GsNos10(lPdaPtsKey) & basString.GsNos2(iPdaDay) Then
                        GAdoCmd.CommandText = fsPcDelete : iRetU = GAdoCmd.ExecuteNonQuery
                        ' Holds the server row so it is compared against the next device row
                        ' instead of being skipped.
                        fiPcRead = 2 ' No more update server2PDA
                    Else
                        ' Server key behind: the server row is missing on the device.
                        If basString.GsNos4(iPcYear) & basString.GsNos2(iPcMon) & basString.GsNos2(iPcSel) & basString.GsNos2(iPcIO) & basString.GsNos10(lPcPtsKey) & basString.GsNos2(iPcDay) < _
                           basString.GsNos4(iPdaYear) & basString.GsNos2(iPdaMon) & basString.GsNos2(iPdaSel) & basString.GsNos2(iPdaIO) & basString.GsNos10(lPdaPtsKey) & basString.GsNos2(iPdaDay) Then
                            ' After the insert, the device row is held so it can be compared with
                            ' the next server row.
                            GAdoCmd.CommandText = fsPcInsert : iRetU = GAdoCmd.ExecuteNonQuery
                            fiPdaRead = 2 ' No more update server2PDA
                        End If
                    End If
                End If
            End If
        End While
        Finally
        ' Both readers are closed whether the loop ends normally or a command throws.
        ListDr.Close() : PdaDr.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Walks months from the start to the end inclusive, rolling month 13 over to January of the
    ''' next year. For example, a start of (Y, 11) and an end of (Y+1, 2) runs months 11, 12, 1 and
    ''' 2, four calls in all. The loop stops only when the counter equals the end month exactly, so
    ''' the start must not be later than the end.
    ''' </summary>
    Private Sub GtRecvTrsMastSel(ByVal iStYear As Integer, ByVal iStMon As Integer, _
                                ByVal iEdYear As Integer, ByVal iEdMon As Integer)
        Do
            ChtMsg2Lbl.Text = "거래미수"
            ' The label shows the table name with the current year and month, each cut to a fixed
            ' number of rightmost characters after zeros are prefixed.
            ChtMsg3Lbl.Text = "TrsMast[" & basString.GsRight("0000" & iStYear, 4) & "/" & basString.GsRight("00" & iStMon, 2) & "]"
            GtDoEvents()
            gtRecvTrsMastSub(iStYear, iStMon)
            ' The end check comes after the call, so the end month itself is processed before the
            ' loop exits.
            If iStYear = iEdYear And iStMon = iEdMon Then Exit Do
            iStMon = iStMon + 1
            If iStMon = 13 Then iStYear = iStYear + 1 : iStMon = 1
        Loop
    End Sub
#End Region

End Class
