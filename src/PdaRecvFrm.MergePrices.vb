' Makes three tables in the SqlServerCe (compact) database match the same tables read through
' SqlClient, and steps a per-month routine across a range of months. Each table routine opens both
' tables sorted on the same two-part key and walks them together as a merge. When the keys match,
' a changed row is updated. A key found only on the SqlClient side is inserted, and a key found
' only on the compact side is deleted. The form-level flags fiPcRead and fiPdaRead carry each
' reader's state between passes (0 read next, 1 exhausted, 2 keep current row for one pass), and
' the fs strings hold the SQL built for the current pair of rows. Every write goes through
' basCommon.GAdoCmd, the same command that opened the compact reader, and both readers are closed
' in Finally.
Imports System.Data.SqlClient
Imports System.Data.SqlServerCe
Imports System.IO.Ports
Imports System.String
Imports bbpdaapi.PdaApi

Partial Public Class PdaRecvFrm
    Inherits System.Windows.Forms.Form

#Region "Receive Trs Prispls"
    ''' <summary>
    ''' Makes the compact TrsPris match the SqlClient TrsPris, keyed on (TpsTrsKey, TpsGdsKey); the
    ''' values compared are the four Meip/Mech amounts and the barcode.
    ''' </summary>
    Private Sub GtRecvTrsPrisSel()
        ChtMsg2Lbl.Text = "지정가"
        ChtMsg3Lbl.Text = "TrsPris"
        basCommon.GtDoEvents()
        ' Both flags must start at 0 so the first pass reads one row from each side; a 1 or 2 left
        ' over from another table's merge would skip those reads.
        fiPcRead = 0
        fiPdaRead = 0
        Dim ChtCnt As Long
        Dim PcRdr As SqlClient.SqlDataReader
        Dim PdaRdr As SqlServerCe.SqlCeDataReader
        Dim PcTrsKey, PcGdsKey, PcMeip1, PcMech1, PcMeip2, PcMech2 As Decimal
        Dim PdaTrsKey, PdaGdsKey, PdaMeip1, PdaMech1, PdaMeip2, PdaMech2 As Decimal
        Dim PcBcd As String = ""
        Dim PdaBcd As String = ""
        '-------------------------------------------------------------------------------------
        basCommon.SAdoCmd.CommandText = _
            " Select " & _
            " TpsTrsKey, TpsGdsKey, " & _
            "         TpsMeip1, TpsMeip2, TpsMech1, TpsMech2, TpsBarcode " & _
            " from    TrsPris " & _
            " Order by TpsTrsKey, TpsGdsKey "
        ' SqlClient side of the merge; both queries must share the same Order by so the loop can
        ' always tell which side is behind.
        PcRdr = basCommon.SAdoCmd.ExecuteReader
        '----- Open PDA Prispls
        basCommon.GAdoCmd.CommandText = _
            " Select " & _
            " TpsTrsKey, TpsGdsKey, " & _
            "         TpsMeip1, TpsMeip2, TpsMech1, TpsMech2, TpsBarcode " & _
            " from    TrsPris " & _
            " Order by TpsTrsKey, TpsGdsKey "
        ' Compact side, opened through GAdoCmd, which is reused below for every Insert, Update and
        ' Delete while this reader stays open.
        PdaRdr = basCommon.GAdoCmd.ExecuteReader
        '-------------------------------------------------------------------------------------
        Try
        ' Trace, assuming the key strings sort like the numbers: PC (1,1),(1,2),(2,1) against PDA
        ' (1,1),(1,3) gives a compare on (1,1), an insert of (1,2) with the PDA row held, a delete
        ' of (1,3) with the PC row held, an insert of (2,1) once PDA is exhausted, and then an
        ' exit.
        Do
            ' Flag 2 means the loaded row is still unmatched, so it is reset to 0 without reading
            ' and compared again with the other side's next row.
            If fiPcRead = 0 Or fiPcRead = 2 Then
                If fiPcRead = 0 Then
                    If PcRdr.Read Then
                        PcTrsKey = basCommon.GcGetNullValueC(PcRdr, "TpsTrsKey")
                        PcGdsKey = basCommon.GcGetNullValueC(PcRdr, "TpsGdsKey")
                        PcMeip1 = basCommon.GcGetNullValueC(PcRdr, "TpsMeip1")
                        PcMeip2 = basCommon.GcGetNullValueC(PcRdr, "TpsMeip2")
                        PcMech1 = basCommon.GcGetNullValueC(PcRdr, "TpsMech1")
                        PcMech2 = basCommon.GcGetNullValueC(PcRdr, "TpsMech2")
                        PcBcd = basCommon.GsGetNullStringC(PcRdr, "TpsBarcode")
                    Else
                        ' Flag 1 is final for this reader; the stale Pc values left in the
                        ' variables are not used by the branch that runs once the PC side is done.
                        fiPcRead = 1
                    End If
                Else
                    fiPcRead = 0
                End If
            End If
            If fiPdaRead = 0 Or fiPdaRead = 2 Then
                If fiPdaRead = 0 Then
                    If PdaRdr.Read Then
                        PdaTrsKey = basCommon.GcGetNullValue(PdaRdr, "TpsTrsKey")
                        PdaGdsKey = basCommon.GcGetNullValue(PdaRdr, "TpsGdsKey")
                        PdaMeip1 = basCommon.GcGetNullValue(PdaRdr, "TpsMeip1")
                        PdaMeip2 = basCommon.GcGetNullValue(PdaRdr, "TpsMeip2")
                        PdaMech1 = basCommon.GcGetNullValue(PdaRdr, "TpsMech1")
                        PdaMech2 = basCommon.GcGetNullValue(PdaRdr, "TpsMech2")
                        PdaBcd = basCommon.GsGetNullString(PdaRdr, "TpsBarcode")
                    Else
                        fiPdaRead = 1
                    End If
                Else
                    fiPdaRead = 0
                End If
            End If
            '-------------------------------------------------------------------------------------
            If fiPcRead = 1 And fiPdaRead = 1 Then Exit Do
            ' Built from the current PC row; numbers are concatenated directly and single quotes
            ' in the barcode are doubled so it stays one SQL string literal.
            fsPcInsert = " Insert " & _
               " into TrsPris " & _
               "         ( " & _
               "         TpsTrsKey, TpsGdsKey, " & _
               "         TpsMeip1, TpsMeip2, TpsMech1, TpsMech2, TpsBarcode " & _
               "         ) " & _
               " Values " & _
               " ( " & _
               "         " & PcTrsKey & ", " & PcGdsKey & ", " & _
               "         " & PcMeip1 & ", " & PcMeip2 & ", " & PcMech1 & ", " & PcMech2 & ", " & _
               "'" & Strings.Replace(PcBcd, "'", "''") & "'" & _
               "         ) "
            ' Takes its values from the PC row but finds the row by the Pda keys; it runs only
            ' when the two keys are equal, so both pairs address the same row.
            fsPcUpdate = " Update  TrsPris " & _
             " Set     TpsMeip1=" & PcMeip1 & ", TpsMeip2=" & PcMeip2 & ", TpsMech1=" & PcMech1 & ", TpsMech2=" & PcMech2 & ", TpsBarcode='" & Strings.Replace(PcBcd, "'", "''") & "' " & _
             " Where   TpsTrsKey=" & PdaTrsKey & " And TpsGdsKey=" & PdaGdsKey & " "
            ' Removes just the current Pda row, for a key that the PC side skipped over.
            fsPcDelete = " Delete " & _
             " from    TrsPris " & _
             " Where   TpsTrsKey=" & PdaTrsKey & " And TpsGdsKey=" & PdaGdsKey & " "
            ' Deletes the current Pda row and every later one in sort order; for example, Pda at
            ' (5,3) removes (5,3), (5,9) and (6,1) but keeps (4,8). Once the PC reader is done,
            ' none of these rows can still find a match.
            fsPcNextDelt = " Delete " & _
                " from    TrsPris " & _
                " Where   ( " & _
                "         (TpsTrsKey>" & PdaTrsKey & ") Or " & _
                "         (TpsTrsKey=" & PdaTrsKey & " And TpsGdsKey>=" & PdaGdsKey & ") " & _
                "         ) "

            '-------------------------------------------------------------------------------------
            If fiPcRead = 0 And fiPdaRead = 1 Then      '----- PC Insert
                ' The compact side is exhausted, so every remaining PC row is new; a row whose
                ' four amounts are zero and whose barcode is empty is not copied.
                If PcMeip1 <> 0 Or PcMeip2 <> 0 Or PcMech1 <> 0 Or PcMech2 <> 0 Or _
                    PcBcd <> "" Then
                    basCommon.GAdoCmd.CommandText = fsPcInsert
                    ChtCnt = basCommon.GAdoCmd.ExecuteNonQuery
                End If
            ElseIf fiPcRead = 1 And fiPdaRead = 0 Then      '----- PDA Delete
                ' One range delete takes the place of deleting the remaining compact rows one by
                ' one, so the loop can end at once.
                basCommon.GAdoCmd.CommandText = fsPcNextDelt
                ChtCnt = basCommon.GAdoCmd.ExecuteNonQuery
                Exit Do
            Else
                ' Keys are compared as one string made from the two GsNos10 results. The merge
                ' depends on this string order agreeing with the numeric Order by of both queries;
                ' otherwise rows would be deleted and inserted instead of matched.
                If basString.GsNos10(PcTrsKey, 0) & basString.GsNos10(PcGdsKey, 0) = _
                        basString.GsNos10(PdaTrsKey, 0) & basString.GsNos10(PdaGdsKey, 0) Then    '----- Update
                    ' Equal keys: write only when some value differs. Both flags stay 0, so both
                    ' readers advance on the next pass.
                    If PcMeip1 <> PdaMeip1 Or PcMeip2 <> PdaMeip2 Or PcMech1 <> PdaMech1 Or PcMech2 <> PdaMech2 Or _
                         PcBcd <> PdaBcd Then
                        basCommon.GAdoCmd.CommandText = fsPcUpdate
                        ChtCnt = basCommon.GAdoCmd.ExecuteNonQuery
                    End If
                ElseIf basString.GsNos10(PcTrsKey, 0) & basString.GsNos10(PcGdsKey, 0) > _
                        basString.GsNos10(PdaTrsKey, 0) & basString.GsNos10(PdaGdsKey, 0) Then    '----- PDA Delete
                    ' The PC key is ahead, so this Pda row falls in a gap of the PC sequence and
                    ' is deleted; flag 2 holds the PC row for comparison with the next Pda row.
                    basCommon.GAdoCmd.CommandText = fsPcDelete
                    ChtCnt = basCommon.GAdoCmd.ExecuteNonQuery
                    fiPcRead = 2        '----- Next PC Read
                ElseIf basString.GsNos10(PcTrsKey, 0) & basString.GsNos10(PcGdsKey, 0) < _
                        basString.GsNos10(PdaTrsKey, 0) & basString.GsNos10(PdaGdsKey, 0) Then    '----- PC Insert
                    ' The PC key is behind, so the row is missing on the compact side and is
                    ' added; the Pda row is held until the PC side catches up to it.
                    basCommon.GAdoCmd.CommandText = fsPcInsert
                    ChtCnt = basCommon.GAdoCmd.ExecuteNonQuery
                    fiPdaRead = 2       '----- Next PDA Read
                End If
            End If
        Loop
        Finally
            ' Runs on normal exit and also when any Execute call in the loop throws, so neither
            ' reader is left open.
            PcRdr.Close()
            PdaRdr.Close()
        End Try
    End Sub
#End Region
#Region "Receive GdsLmip"
    ''' <summary>
    ''' Same merge for GdsLmip keyed on (LmiKey, LmiTrsKey), comparing date, chit number, sequence
    ''' and unit price.
    ''' </summary>
    Private Sub GtRecvGdsLmipSel()
        ChtMsg2Lbl.Text = "최종매입"
        ChtMsg3Lbl.Text = "GdsLmip"
        basCommon.GtDoEvents()
        ' Reset for the same reason as in the TrsPris merge, since the flags are shared across
        ' these routines.
        fiPcRead = 0
        fiPdaRead = 0
        Dim ChtCnt As Long
        Dim PcRdr As SqlClient.SqlDataReader
        Dim PdaRdr As SqlServerCe.SqlCeDataReader
        Dim PcKey, PcTrsKey, PcDanga As Decimal
        Dim PdaKey, PdaTrsKey, PdaDanga As Decimal
        Dim PcChtNo As Long
        Dim PcSeq As Integer
        Dim PdaChtNo As Long
        Dim PdaSeq As Integer
        Dim PcDat As String = ""
        Dim PdaDat As String = ""
        '-------------------------------------------------------------------------------------
        basCommon.SAdoCmd.CommandText = _
            " Select " & _
            " LmiKey, LmiTrsKey, " & _
            "         LmiDate, LmiChtNo, LmiSeq, LmiDanga " & _
            " from    GdsLmip " & _
            " Order by LmiKey, LmiTrsKey "
        PcRdr = basCommon.SAdoCmd.ExecuteReader
        '----- Open PDA GdsLmip
        basCommon.GAdoCmd.CommandText = _
            " Select " & _
            " LmiKey, LmiTrsKey, " & _
            "         LmiDate, LmiChtNo, LmiSeq, LmiDanga " & _
            " from    GdsLmip " & _
            " Order by LmiKey, LmiTrsKey "
        PdaRdr = basCommon.GAdoCmd.ExecuteReader
        '-------------------------------------------------------------------------------------
        Try
        Do
            If fiPcRead = 0 Or fiPcRead = 2 Then
                If fiPcRead = 0 Then
                    If PcRdr.Read Then
                        PcKey = basCommon.GcGetNullValueC(PcRdr, "LmiKey")
                        PcTrsKey = basCommon.GcGetNullValueC(PcRdr, "LmiTrsKey")
                        PcDat = basCommon.GsGetNullStringC(PcRdr, "LmiDate")
                        ' Convert.ToInt64 and ToInt32 round a fractional decimal to the nearest
                        ' even integer and throw OverflowException when the value is out of range;
                        ' the Finally still closes both readers.
                        PcChtNo = Convert.ToInt64(basCommon.GcGetNullValueC(PcRdr, "LmiChtNo"))
                        PcSeq = Convert.ToInt32(basCommon.GcGetNullValueC(PcRdr, "LmiSeq"))
                        PcDanga = basCommon.GcGetNullValueC(PcRdr, "LmiDanga")
                    Else
                        fiPcRead = 1
                    End If
                Else
                    fiPcRead = 0
                End If
            End If
            If fiPdaRead = 0 Or fiPdaRead = 2 Then
                If fiPdaRead = 0 Then
                    If PdaRdr.Read Then
                        ' The compact reader uses the helpers without the C suffix; the C-suffixed
                        ' ones are given the SqlClient reader.
                        PdaKey = basCommon.GcGetNullValue(PdaRdr, "LmiKey")
                        PdaTrsKey = basCommon.GcGetNullValue(PdaRdr, "LmiTrsKey")
                        PdaDat = basCommon.GsGetNullString(PdaRdr, "LmiDate")
                        PdaChtNo = Convert.ToInt64(basCommon.GcGetNullValue(PdaRdr, "LmiChtNo"))
                        PdaSeq = Convert.ToInt32(basCommon.GcGetNullValue(PdaRdr, "LmiSeq"))
                        PdaDanga = basCommon.GcGetNullValue(PdaRdr, "LmiDanga")
                    Else
                        fiPdaRead = 1
                    End If
                Else
                    fiPdaRead = 0
                End If
            End If
            '-------------------------------------------------------------------------------------
            If fiPcRead = 1 And fiPdaRead = 1 Then Exit Do
            fsPcInsert = " Insert " & _
               " into GdsLmip " & _
               "         ( " & _
               "         LmiKey, LmiTrsKey, " & _
               "         LmiDate, LmiChtNo, LmiSeq, LmiDanga " & _
               "         ) " & _
               " Values " & _
               " ( " & _
               "         " & PcKey & ", " & PcTrsKey & ", " & _
               "         '" & Strings.Replace(PcDat, "'", "''") & "', " & PcChtNo & ", " & PcSeq & ", " & PcDanga & _
               "         ) "
            ' Unlike the TrsPris update, this one also rewrites the key columns. In the only
            ' branch that runs it, those keys equal the Pda keys in the Where clause.
            fsPcUpdate = " Update  GdsLmip " & _
                " Set     LmiKey=" & PcKey & ", LmiTrsKey=" & PcTrsKey & _
                ",          LmiDate='" & Strings.Replace(PcDat, "'", "''") & "', LmiChtNo=" & PcChtNo & ", LmiSeq=" & PcSeq & ", LmiDanga=" & PcDanga & _
                "  Where   LmiKey=" & PdaKey & " And LmiTrsKey=" & PdaTrsKey & " "
            fsPcDelete = " Delete " & _
                " from    GdsLmip " & _
                " Where   LmiKey=" & PdaKey & " And LmiTrsKey=" & PdaTrsKey & " "
            ' Removes the current Pda row and every later one in (LmiKey, LmiTrsKey) order, for
            ' use once the PC side is exhausted.
            fsPcNextDelt = " Delete " & _
                " from    GdsLmip " & _
                " Where   ( " & _
                "         (LmiKey>" & PdaKey & ") Or " & _
                "         (LmiKey=" & PdaKey & " And LmiTrsKey>=" & PdaTrsKey & ") " & _
                "         ) "
            '-------------------------------------------------------------------------------------
            If fiPcRead = 0 And fiPdaRead = 1 Then      '----- PC Insert
                ' A PC row with an empty date and a zero chit number, sequence and price is not
                ' copied.
                If PcDat <> "" Or PcChtNo <> 0 Or PcSeq <> 0 Or PcDanga <> 0 Then
                    basCommon.GAdoCmd.CommandText = fsPcInsert
                    ChtCnt = basCommon.GAdoCmd.ExecuteNonQuery
                End If
            ElseIf fiPcRead = 1 And fiPdaRead = 0 Then      '----- PDA Delete
                basCommon.GAdoCmd.CommandText = fsPcNextDelt
                ChtCnt = basCommon.GAdoCmd.ExecuteNonQuery
                Exit Do
            Else
                ' The Else is reached only when both sides hold a row; the same string-order
                ' requirement on GsNos10 applies here.
                If basString.GsNos10(PcKey, 0) & basString.GsNos10(PcTrsKey, 0) = _
                        basString.GsNos10(PdaKey, 0) & basString.GsNos10(PdaTrsKey, 0) Then    '----- Update
                    If PcDat <> PdaDat Or PcChtNo <> PdaChtNo Or PcSeq <> PdaSeq Or PcDanga <> PdaDanga Then
                        basCommon.GAdoCmd.CommandText = fsPcUpdate
                        ChtCnt = basCommon.GAdoCmd.ExecuteNonQuery
                    End If
                ElseIf basString.GsNos10(PcKey, 0) & basString.GsNos10(PcTrsKey, 0) > _
                        basString.GsNos10(PdaKey, 0) & basString.GsNos10(PdaTrsKey, 0) Then    '----- PDA Delete
                    basCommon.GAdoCmd.CommandText = fsPcDelete
                    ChtCnt = basCommon.GAdoCmd.ExecuteNonQuery
                    ' The PC row is held, and the next pass reads only the compact side.
                    fiPcRead = 2        '----- Next PC Read
                ElseIf basString.GsNos10(PcKey, 0) & basString.GsNos10(PcTrsKey, 0) < _
                        basString.GsNos10(PdaKey, 0) & basString.GsNos10(PdaTrsKey, 0) Then    '----- PC Insert
                    basCommon.GAdoCmd.CommandText = fsPcInsert
                    ChtCnt = basCommon.GAdoCmd.ExecuteNonQuery
                    ' The Pda row is held, and the next pass reads only the PC side.
                    fiPdaRead = 2       '----- Next PDA Read
                End If
            End If
        Loop
        Finally
            ' Closes both readers, including when an Insert, Update or Delete throws.
            PcRdr.Close()
            PdaRdr.Close()
        End Try
    End Sub
#End Region
#Region "Receive GdsLmch"
    ''' <summary>
    ''' Same merge for GdsLmch keyed on (LmcKey, LmcTrsKey); apart from the table name and column
    ''' prefix, the body is line-for-line the same as the GdsLmip routine.
    ''' </summary>
    Private Sub GtRecvGdsLmchSel()
        ChtMsg2Lbl.Text = "최종매출"
        ChtMsg3Lbl.Text = "GdsLmch"
        basCommon.GtDoEvents()
        ' Both flags start at 0 so the first pass loads a row from each reader.
        fiPcRead = 0
        fiPdaRead = 0
        Dim ChtCnt As Long
        Dim PcRdr As SqlClient.SqlDataReader
        Dim PdaRdr As SqlServerCe.SqlCeDataReader
        Dim PcKey, PcTrsKey, PcDanga As Decimal
        Dim PdaKey, PdaTrsKey, PdaDanga As Decimal
        Dim PcChtNo As Long
        Dim PcSeq As Integer
        Dim PdaChtNo As Long
        Dim PdaSeq As Integer
        Dim PcDat As String = ""
        Dim PdaDat As String = ""
        '-------------------------------------------------------------------------------------
        basCommon.SAdoCmd.CommandText = _
            " Select " & _
            " LmcKey, LmcTrsKey, " & _
            "         LmcDate, LmcChtNo, LmcSeq, LmcDanga " & _
            " from    GdsLmch " & _
            " Order by LmcKey, LmcTrsKey "
        PcRdr = basCommon.SAdoCmd.ExecuteReader
        '----- Open PDA GdsLmch
        basCommon.GAdoCmd.CommandText = _
            " Select " & _
            " LmcKey, LmcTrsKey, " & _
            "         LmcDate, LmcChtNo, LmcSeq, LmcDanga " & _
            " from    GdsLmch " & _
            " Order by LmcKey, LmcTrsKey "
        PdaRdr = basCommon.GAdoCmd.ExecuteReader
        '-------------------------------------------------------------------------------------
        Try
        Do
            If fiPcRead = 0 Or fiPcRead = 2 Then
                If fiPcRead = 0 Then
                    If PcRdr.Read Then
                        PcKey = basCommon.GcGetNullValueC(PcRdr, "LmcKey")
                        PcTrsKey = basCommon.GcGetNullValueC(PcRdr, "LmcTrsKey")
                        PcDat = basCommon.GsGetNullStringC(PcRdr, "LmcDate")
                        ' A chit number or sequence outside the Int64 or Int32 range throws here
                        ' and ends the merge.
                        PcChtNo = Convert.ToInt64(basCommon.GcGetNullValueC(PcRdr, "LmcChtNo"))
                        PcSeq = Convert.ToInt32(basCommon.GcGetNullValueC(PcRdr, "LmcSeq"))
                        PcDanga = basCommon.GcGetNullValueC(PcRdr, "LmcDanga")
                    Else
                        fiPcRead = 1
                    End If
                Else
                    fiPcRead = 0
                End If
            End If
            If fiPdaRead = 0 Or fiPdaRead = 2 Then
                If fiPdaRead = 0 Then
                    If PdaRdr.Read Then
                        PdaKey = basCommon.GcGetNullValue(PdaRdr, "LmcKey")
                        PdaTrsKey = basCommon.GcGetNullValue(PdaRdr, "LmcTrsKey")
                        PdaDat = basCommon.GsGetNullString(PdaRdr, "LmcDate")
                        PdaChtNo = Convert.ToInt64(basCommon.GcGetNullValue(PdaRdr, "LmcChtNo"))
                        PdaSeq = Convert.ToInt32(basCommon.GcGetNullValue(PdaRdr, "LmcSeq"))
                        PdaDanga = basCommon.GcGetNullValue(PdaRdr, "LmcDanga")
                    Else
                        fiPdaRead = 1
                    End If
                Else
                    fiPdaRead = 0
                End If
            End If
            '-------------------------------------------------------------------------------------
            If fiPcRead = 1 And fiPdaRead = 1 Then Exit Do
            ' Built on every pass, even when another branch runs; only the branch taken decides
            ' which of the four statements is executed.
            fsPcInsert = " Insert " & _
               " into GdsLmch " & _
               "         ( " & _
               "         LmcKey, LmcTrsKey, " & _
               "         LmcDate, LmcChtNo, LmcSeq, LmcDanga " & _
               "         ) " & _
               " Values " & _
               " ( " & _
               "         " & PcKey & ", " & PcTrsKey & ", " & _
               "         '" & Strings.Replace(PcDat, "'", "''") & "', " & PcChtNo & ", " & PcSeq & ", " & PcDanga & _
               "         ) "
            fsPcUpdate = " Update  GdsLmch " & _
                " Set     LmcKey=" & PcKey & ", LmcTrsKey=" & PcTrsKey & _
                ",          LmcDate='" & Strings.Replace(PcDat, "'", "''") & "', LmcChtNo=" & PcChtNo & ", LmcSeq=" & PcSeq & ", LmcDanga=" & PcDanga & _
                "  Where   LmcKey=" & PdaKey & " And LmcTrsKey=" & PdaTrsKey & " "
            fsPcDelete = " Delete " & _
                " from    GdsLmch " & _
                " Where   LmcKey=" & PdaKey & " And LmcTrsKey=" & PdaTrsKey & " "
            ' Range delete from the current Pda key onward in (LmcKey, LmcTrsKey) order.
            fsPcNextDelt = " Delete " & _
                " from    GdsLmch " & _
                " Where   ( " & _
                "         (LmcKey>" & PdaKey & ") Or " & _
                "         (LmcKey=" & PdaKey & " And LmcTrsKey>=" & PdaTrsKey & ") " & _
                "         ) "
            '-------------------------------------------------------------------------------------
            If fiPcRead = 0 And fiPdaRead = 1 Then      '----- PC Insert
                ' The compact side is exhausted; a PC row is copied only if at least one of its
                ' value columns is non-empty or non-zero.
                If PcDat <> "" Or PcChtNo <> 0 Or PcSeq <> 0 Or PcDanga <> 0 Then
                    basCommon.GAdoCmd.CommandText = fsPcInsert
                    ChtCnt = basCommon.GAdoCmd.ExecuteNonQuery
                End If
            ElseIf fiPcRead = 1 And fiPdaRead = 0 Then      '----- PDA Delete
                ' The PC side is exhausted: all remaining compact rows go in one statement, and
                ' the loop ends without reading them.
                basCommon.GAdoCmd.CommandText = fsPcNextDelt
                ChtCnt = basCommon.GAdoCmd.ExecuteNonQuery
                Exit Do
            Else
                ' Equal keys lead to a value comparison, and unequal keys decide which side
                ' advances.
                If basString.GsNos10(PcKey, 0) & basString.GsNos10(PcTrsKey, 0) = _
                        basString.GsNos10(PdaKey, 0) & basString.GsNos10(PdaTrsKey, 0) Then    '----- Update
                    If PcDat <> PdaDat Or PcChtNo <> PdaChtNo Or PcSeq <> PdaSeq Or PcDanga <> PdaDanga Then
                        basCommon.GAdoCmd.CommandText = fsPcUpdate
                        ChtCnt = basCommon.GAdoCmd.ExecuteNonQuery
                    End If
                ElseIf basString.GsNos10(PcKey, 0) & basString.GsNos10(PcTrsKey, 0) > _
                        basString.GsNos10(PdaKey, 0) & basString.GsNos10(PdaTrsKey, 0) Then    '----- PDA Delete
                    ' The compact row has no PC counterpart and is deleted; the PC row is kept for
                    ' the next pass.
                    basCommon.GAdoCmd.CommandText = fsPcDelete
                    ChtCnt = basCommon.GAdoCmd.ExecuteNonQuery
                    fiPcRead = 2        '----- Next PC Read
                ElseIf basString.GsNos10(PcKey, 0) & basString.GsNos10(PcTrsKey, 0) < _
                        basString.GsNos10(PdaKey, 0) & basString.GsNos10(PdaTrsKey, 0) Then    '----- PC Insert
                    ' The PC row is inserted, and the compact row waits for the next PC row.
                    basCommon.GAdoCmd.CommandText = fsPcInsert
                    ChtCnt = basCommon.GAdoCmd.ExecuteNonQuery
                    fiPdaRead = 2       '----- Next PDA Read
                End If
            End If
        Loop
        Finally
            ' Both readers are released whether the loop exits normally or throws.
            PcRdr.Close()
            PdaRdr.Close()
        End Try
    End Sub
#End Region
#Region "Receive Mip/Chit"
    ''' <summary>
    ''' Calls gtRecvMipChitSub once for each month from the start month to the end month inclusive.
    ''' An iSel of 1 labels the run as purchase chits, and any other value labels it as sales chits;
    ''' iSel is passed through unchanged.
    ''' </summary>
    Private Sub GtRecvMipChitSel(ByVal iStYear As Integer, ByVal iStMon As Integer, _
                    ByVal iEdYear As Integer, ByVal iEdMon As Integer, ByVal iSel As Integer)
        Do
            If iSel = 1 Then
                ChtMsg2Lbl.Text = "매입전표"
            Else
                ChtMsg2Lbl.Text = "매출전표"
            End If
            ' The label is updated before each month's call, showing which month is being
            ' received.
            ChtMsg3Lbl.Text = "MipChit[" & basString.GsRight("0000" & iStYear, 4) & "/" & basString.GsRight("00" & iStMon, 2) & "]"
            basCommon.GtDoEvents()
            gtRecvMipChitSub(iStYear, iStMon, iSel)
            ' The check comes after the call, so the end month is processed too. The loop stops
            ' only when year and month both equal the end values, so the start must not be later
            ' than the end.
            If iStYear = iEdYear And iStMon = iEdMon Then Exit Do
            iStMon = iStMon + 1
            ' Month 12 plus one rolls over to month 1 of the next year. For example, a start of
            ' (Y, 11) and an end of (Y+1, 2) run months 11, 12, 1 and 2.
            If iStMon = 13 Then
                iStYear = iStYear + 1
                iStMon = 1
            End If
        Loop
    End Sub
#End Region
End Class
