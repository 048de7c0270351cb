' Brings the handheld's SQL Server CE copy of MipGods in line with the office SQL Server data, one
' month and one McgIO kind at a time, and drives the same month-by-month walk for ExtChit.
' GtRecvMipGodsSel steps through an inclusive month range, updates the progress labels and calls
' gtRecvMipGodsSub once per month. gtRecvMipGodsSub opens one ordered reader on each side and
' merges them like two sorted lists, using the fields fiPcRead and fiPdaRead as the state of each
' side. Inserts, updates and deletes run only against the handheld connection through GAdoCmd; the
' office side is only read through SAdoCmd. GtRecvExtChitSel walks months the same way but hands
' each month to gtRecvExtChitSub.
Imports System.Data.SqlClient
Imports System.Data.SqlServerCe
Imports bbpdaapi

Partial Public Class PdaRecvFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' iSel = 1 selects the first caption and McgIO = 1 rows; any other value selects McgIO = 2.
    ''' The loop stops only when the current month equals the end month, so the start month must not
    ''' be after the end month.
    ''' </summary>
    Private Sub GtRecvMipGodsSel(ByVal iStYear As Integer, ByVal iStMon As Integer, ByVal iEdYear As Integer, ByVal iEdMon As Integer, ByVal iSel As Integer)
        Do While True
            If iSel = 1 Then
                ChtMsg2Lbl.Text = "매입전표"
            Else
                ChtMsg2Lbl.Text = "매출전표"
            End If
            ChtMsg3Lbl.Text = "MipGods[" & basString.GsRight("0000" & iStYear, 4) & "/" & basString.GsRight("00" & iStMon, 2) & "]"
            basCommon.GtDoEvents()
            Call gtRecvMipGodsSub(iStYear, iStMon, iSel)
            ' The exit test comes after the call, so the end month is processed too. For example,
            ' a range from 2023/11 to 2024/02 makes four calls: 11, 12, then 2024/1 and 2024/2.
            If iStYear = iEdYear And iStMon = iEdMon Then Exit Do
            iStMon += 1
            ' Month 12 plus one becomes month 1 of the next year, keeping the year and month pair
            ' aligned with the end values tested above.
            If iStMon = 13 Then
                iStYear += 1
                iStMon = 1
            End If
        Loop
    End Sub

    ''' <summary>
    ''' Merges one month of office rows into the handheld table by key (McgYear, McgMon, McgIO,
    ''' McgDay, McgChtNo, McgSeq). Each pass of the loop reads at most one new row per side,
    ''' compares the current pair and runs at most one statement on the handheld. Missing rows are
    ''' inserted, changed rows are updated and extra rows are deleted.
    ''' </summary>
    Private Sub gtRecvMipGodsSub(ByVal iYear As Integer, ByVal iMon As Integer, ByVal iSel As Integer)
        ' These are form fields, so they must be reset on every call. 0 means read the next row, 1
        ' means that side is exhausted, and 2 means keep the current row for one more comparison.
        fiPcRead = 0
        fiPdaRead = 0
        Dim SqlRd As SqlDataReader
        Dim CeRd As SqlCeDataReader
        Dim iInsCnt As Long
        Dim iUpdCnt As Long
        Dim iDelCnt As Long
        Dim dPcBuga As Decimal
        Dim dPcNtx As Decimal
        Dim iPcChaek As Decimal
        Dim iPcChaChk As Long
        Dim dPcIik As Decimal
        Dim dPcPdanga As Decimal
        Dim iPcPasonChk As Long
        Dim dPcZtax As Decimal
        Dim iPcSeq As Integer
        Dim iPcChtNo As Long
        Dim sPcDate As String = ""
        Dim iPcDay As Integer
        Dim iPcGdsKey As Decimal
        Dim dPcSu As Decimal
        Dim dPcDanga As Decimal
        Dim dPcGdanga As Decimal
        Dim dPcHab As Decimal
        Dim dPcGum As Decimal
        Dim iPcIO As Integer
        Dim iPcMon As Integer
        Dim iPcYear As Integer

        Dim dPdBuga As Decimal
        Dim dPdNtx As Decimal
        Dim iPdChaek As Decimal
        Dim iPdChaChk As Long
        Dim dPdIik As Decimal
        Dim dPdPdanga As Decimal
        Dim iPdPasonChk As Long
        Dim dPdZtax As Decimal
        Dim iPdSeq As Integer
        Dim iPdChtNo As Long
        Dim sPdDate As String = ""
        Dim iPdDay As Integer
        Dim iPdGdsKey As Decimal
        Dim dPdSu As Decimal
        Dim dPdDanga As Decimal
        Dim dPdGdanga As Decimal
        Dim dPdHab As Decimal
        Dim dPdGum As Decimal
        Dim iPdIO As Integer
        Dim iPdMon As Integer
        Dim iPdYear As Integer

        Dim iPcSss1 As Long
        Dim iPcSss2 As Long
        Dim iPcSss3 As Long
        Dim iPcSss4 As Long
        Dim iPcSss5 As Long

        Dim iPdSss1 As Long
        Dim iPdSss2 As Long
        Dim iPdSss3 As Long
        Dim iPdSss4 As Long
        Dim iPdSss5 As Long

        ' When fiWelderixMultiTable is 1, the office side reads a per-month table whose name gets the
        ' GsYyMm suffix. The handheld side always reads the single MipGods table. Both queries
        ' must keep the same ORDER BY for the merge to work.
        SAdoCmd.CommandText = " Select  McgYear, McgMon, McgIO, McgDay, " & _
                              "         McgDate, McgChtNo, McgSeq, " & _
                              "         McgGdsKey, McgSu, McgDanga, McgGdanga, " & _
                              "         McgHab, McgGum, McgBuga, McgNtx, McgZtax, " & _
                              "         McgPasonChk, McgPdanga, McgIik, McgChaek, McgChaChk, " & _
                              "         McgSss1, McgSss2, McgSss3, McgSss4, McgSss5 " & _
                              " from    MipGods" & IIf(fiWelderixMultiTable = 1, basDateTime.GsYyMm(iYear, iMon), "") & " " & _
                              " Where   McgYear=" & iYear & " " & _
                              "   And   McgMon=" & iMon & " " & _
                              "   And   McgIO=" & IIf(iSel = 1, 1, 2) & " " & _
                              " Order by McgYear, McgMon, McgIO, McgDay, McgChtNo, McgSeq "
        ' The office reader stays open for the whole merge while handheld statements run.
        SqlRd = SAdoCmd.ExecuteReader()

        GAdoCmd.CommandText = " Select  McgYear, McgMon, McgIO, McgDay, " & _
                              "         McgDate, McgChtNo, McgSeq, " & _
                              "         McgGdsKey, McgSu, McgDanga, McgGdanga, " & _
                              "         McgHab, McgGum, McgBuga, McgNtx, McgZtax, " & _
                              "         McgPasonChk, McgPdanga, McgIik, McgChaek, McgChaChk, " & _
                              "         McgSss1, McgSss2, McgSss3, McgSss4, McgSss5 " & _
                              " from    MipGods " & _
                              " Where   McgYear=" & iYear & " " & _
                              "   And   McgMon=" & iMon & " " & _
                              "   And   McgIO=" & IIf(iSel = 1, 1, 2) & " " & _
                              " Order by McgYear, McgMon, McgIO, McgDay, McgChtNo, McgSeq "
        ' Both readers are closed in the Finally block below, on normal exit and on an exception.
        CeRd = GAdoCmd.ExecuteReader()

        Try
        Do While True
            ' State 2 skips the read and drops back to 0. The row held from the previous pass is
            ' then compared against the other side's newly read row.
            If fiPcRead = 0 Or fiPcRead = 2 Then
                If fiPcRead = 0 Then
                    If SqlRd.Read = True Then
                        iPcYear = Convert.ToInt32(basCommon.GcGetNullValueC(SqlRd, "McgYear")) : iPcMon = Convert.ToInt32(basCommon.GcGetNullValueC(SqlRd, "McgMon")) : iPcIO = Convert.ToInt32(basCommon.GcGetNullValueC(SqlRd, "McgIO"))
                        iPcDay = Convert.ToInt32(basCommon.GcGetNullValueC(SqlRd, "McgDay")) : sPcDate = basCommon.GsGetNullStringC(SqlRd, "McgDate") : iPcChtNo = Convert.ToInt64(basCommon.GcGetNullValueC(SqlRd, "McgChtNo")) : iPcSeq = Convert.ToInt32(basCommon.GcGetNullValueC(SqlRd, "McgSeq"))
                        iPcGdsKey = basCommon.GcGetNullValueC(SqlRd, "McgGdsKey") : dPcSu = basCommon.GcGetNullValueC(SqlRd, "McgSu") : dPcDanga = basCommon.GcGetNullValueC(SqlRd, "McgDanga") : dPcGdanga = basCommon.GcGetNullValueC(SqlRd, "McgGdanga")
                        dPcHab = basCommon.GcGetNullValueC(SqlRd, "McgHab") : dPcGum = basCommon.GcGetNullValueC(SqlRd, "McgGum") : dPcBuga = basCommon.GcGetNullValueC(SqlRd, "McgBuga") : dPcNtx = basCommon.GcGetNullValueC(SqlRd, "McgNtx") : dPcZtax = basCommon.GcGetNullValueC(SqlRd, "McgZtax")
                        iPcPasonChk = Convert.ToInt64(basCommon.GiGetNullBitC(SqlRd, "McgPasonChk")) : dPcPdanga = basCommon.GcGetNullValueC(SqlRd, "McgPdanga") : dPcIik = basCommon.GcGetNullValueC(SqlRd, "McgIik") : iPcChaek = basCommon.GcGetNullValueC(SqlRd, "McgChaek")
                        iPcChaChk = Convert.ToInt64(basCommon.GcGetNullValueC(SqlRd, "McgChaChk")) : iPcSss1 = Convert.ToInt64(basCommon.GcGetNullValueC(SqlRd, "McgSss1")) : iPcSss2 = Convert.ToInt64(basCommon.GcGetNullValueC(SqlRd, "McgSss2")) : iPcSss3 = Convert.ToInt64(basCommon.GcGetNullValueC(SqlRd, "McgSss3"))
                        iPcSss4 = Convert.ToInt64(basCommon.GcGetNullValueC(SqlRd, "McgSss4")) : iPcSss5 = Convert.ToInt64(basCommon.GcGetNullValueC(SqlRd, "McgSss5"))
                    Else
                        ' Once exhausted, the office variables keep the last row's values. Only
                        ' the handheld values are used from then on.
                        fiPcRead = 1
                    End If
                Else
                    fiPcRead = 0
                End If
            End If

            If fiPdaRead = 0 Or fiPdaRead = 2 Then
                If fiPdaRead = 0 Then
                    ' The handheld side reads through GcGetNullValue and GsGetNullString, and the
                    ' office side through the C-suffixed helpers. Both fill the same set of
                    ' columns in the same order.
                    If CeRd.Read = True Then
                        iPdYear = Convert.ToInt32(basCommon.GcGetNullValue(CeRd, "McgYear")) : iPdMon = Convert.ToInt32(basCommon.GcGetNullValue(CeRd, "McgMon")) : iPdIO = Convert.ToInt32(basCommon.GcGetNullValue(CeRd, "McgIO"))
                        iPdDay = Convert.ToInt32(basCommon.GcGetNullValue(CeRd, "McgDay")) : sPdDate = basCommon.GsGetNullString(CeRd, "McgDate") : iPdChtNo = Convert.ToInt64(basCommon.GcGetNullValue(CeRd, "McgChtNo")) : iPdSeq = Convert.ToInt32(basCommon.GcGetNullValue(CeRd, "McgSeq"))
                        iPdGdsKey = basCommon.GcGetNullValue(CeRd, "McgGdsKey") : dPdSu = basCommon.GcGetNullValue(CeRd, "McgSu") : dPdDanga = basCommon.GcGetNullValue(CeRd, "McgDanga") : dPdGdanga = basCommon.GcGetNullValue(CeRd, "McgGdanga")
                        dPdHab = basCommon.GcGetNullValue(CeRd, "McgHab") : dPdGum = basCommon.GcGetNullValue(CeRd, "McgGum") : dPdBuga = basCommon.GcGetNullValue(CeRd, "McgBuga") : dPdNtx = basCommon.GcGetNullValue(CeRd, "McgNtx") : dPdZtax = basCommon.GcGetNullValue(CeRd, "McgZtax")
                        iPdPasonChk = Convert.ToInt64(basCommon.GcGetNullValue(CeRd, "McgPasonChk")) : dPdPdanga = basCommon.GcGetNullValue(CeRd, "McgPdanga") : dPdIik = basCommon.GcGetNullValue(CeRd, "McgIik") : iPdChaek = basCommon.GcGetNullValue(CeRd, "McgChaek")
                        iPdChaChk = Convert.ToInt64(basCommon.GcGetNullValue(CeRd, "McgChaChk")) : iPdSss1 = Convert.ToInt64(basCommon.GcGetNullValue(CeRd, "McgSss1")) : iPdSss2 = Convert.ToInt64(basCommon.GcGetNullValue(CeRd, "McgSss2")) : iPdSss3 = Convert.ToInt64(basCommon.GcGetNullValue(CeRd, "McgSss3"))
                        iPdSss4 = Convert.ToInt64(basCommon.GcGetNullValue(CeRd, "McgSss4")) : iPdSss5 = Convert.ToInt64(basCommon.GcGetNullValue(CeRd, "McgSss5"))
                    Else
                        fiPdaRead = 1
                    End If
                Else
                    fiPdaRead = 0
                End If
            End If
            ' Both sides exhausted ends the merge. This also covers a month that is empty on both
            ' sides, where no statement runs.
            If fiPcRead = 1 And fiPdaRead = 1 Then Exit Do

            ' All statements are rebuilt on every pass from the current row pair. The insert
            ' copies the office row, while the update and delete target the handheld row by its
            ' own key.
            fsPcInsert = " Insert  into MipGods " & _
                         "         (           McgYear, McgMon, McgIO, McgDay, " & _
                         "          McgDate, McgChtNo, McgSeq, " & _
                         "          McgGdsKey, McgSu, McgDanga, McgGdanga, " & _
                         "          McgHab, McgGum, McgBuga, McgNtx, McgZtax, " & _
                         "          McgPasonChk, McgPdanga, McgIik, McgChaek, McgChaChk, " & _
                         "          McgSss1, McgSss2, McgSss3, McgSss4, McgSss5 " & _
                         "         )  Values  (           " & iPcYear & ", " & iPcMon & ", " & iPcIO & ", " & iPcDay & ", " & _
                         "          '" & Replace(sPcDate, "'", "''") & "', " & iPcChtNo & ", " & iPcSeq & ", " & _
                         "          " & iPcGdsKey & ", " & dPcSu & ", " & dPcDanga & ", " & dPcGdanga & ", " & _
                         "          " & dPcHab & ", " & dPcGum & ", " & dPcBuga & ", " & dPcNtx & ", " & dPcZtax & ", " & _
                         "          " & iPcPasonChk & ", " & dPcPdanga & ", " & dPcIik & ", " & iPcChaek & ", " & iPcChaChk & ", " & _
                         "          " & iPcSss1 & ", " & iPcSss2 & ", " & iPcSss3 & ", " & iPcSss4 & ", " & iPcSss5 & _
                         "          ) "

            ' Key columns are rewritten too. This update runs only when both keys are equal, so
            ' the WHERE clause finds the same row whose key it sets.
            fsPcUpdate = " Update  MipGods " & _
                         " Set     McgYear=" & iPcYear & ", McgMon=" & iPcMon & ", McgIO=" & iPcIO & ", McgDay=" & iPcDay & ", " & _
                         "         McgDate='" & Replace(sPcDate, "'", "''") & "', McgChtNo=" & iPcChtNo & ", McgSeq=" & iPcSeq & ", " & _
                         "         McgGdsKey=" & iPcGdsKey & ", McgSu=" & dPcSu & ", McgDanga=" & dPcDanga & ", McgGdanga=" & dPcGdanga & ", " & _
                         "         McgHab=" & dPcHab & ", McgGum=" & dPcGum & ", McgBuga=" & dPcBuga & ", McgNtx=" & dPcNtx & ", McgZtax=" & dPcZtax & ", " & _
                         "         McgPasonChk=" & iPcPasonChk & ", McgPdanga=" & dPcPdanga & ", McgIik=" & dPcIik & ", McgChaek=" & iPcChaek & ", McgChaChk=" & iPcChaChk & ", " & _
                         "         McgSss1=" & iPcSss1 & ", McgSss2=" & iPcSss2 & ", McgSss3=" & iPcSss3 & ", McgSss4=" & iPcSss4 & ", McgSss5=" & iPcSss5 & " " & _
                         " Where   McgYear=" & iPdYear & " And McgMon=" & iPdMon & " And McgIO=" & iPdIO & " And McgDay=" & iPdDay & " And McgChtNo=" & iPdChtNo & " And McgSeq=" & iPdSeq & " "

            ' Removes just the current handheld row, used when that row has no office counterpart.
            fsPcDelete = " Delete  from    MipGods " & _
                         " Where   McgYear=" & iPdYear & " And McgMon=" & iPdMon & " And McgIO=" & iPdIO & " And McgDay=" & iPdDay & " And McgChtNo=" & iPdChtNo & " And McgSeq=" & iPdSeq & " "

            ' This delete is limited to the month and McgIO value of the current handheld row. It
            ' removes every handheld row of that month and kind whose key is at or after the
            ' current handheld row.
            fsPcNextDelt = " Delete  from    MipGods " & _
                           " Where   McgYear=" & iPdYear & " And McgMon=" & iPdMon & " And McgIO=" & iPdIO & " And " & _
                           "         (           (McgDay>" & iPdDay & ") Or " & _
                           "          (McgDay=" & iPdDay & " And McgChtNo>" & iPdChtNo & ") Or " & _
                           "          (McgDay=" & iPdDay & " And McgChtNo=" & iPdChtNo & " And McgSeq>=" & iPdSeq & ") " & _
                           "         ) "

            ' The office still has rows but the handheld is exhausted, so every remaining office
            ' row is inserted, one per pass.
            If fiPcRead = 0 And fiPdaRead = 1 Then
                GAdoCmd.CommandText = fsPcInsert
                iInsCnt = GAdoCmd.ExecuteNonQuery()
            ElseIf fiPcRead = 1 And fiPdaRead = 0 Then
                ' The office is exhausted but handheld rows remain. One range delete removes the
                ' current handheld row and every later one in this month and kind, so the loop can
                ' stop without reading further.
                GAdoCmd.CommandText = fsPcNextDelt
                iDelCnt = GAdoCmd.ExecuteNonQuery()
                Exit Do
            Else
                ' Both sides are compared as one string built by concatenating the formatted key
                ' parts. The merge is correct only while this string order agrees with the ORDER
                ' BY used in both queries.
                If basString.GsNos4(iPcYear, 0) & basString.GsNos2(iPcMon, 0) & basString.GsNos2(iPcIO, 0) & basString.GsNos2(iPcDay, 0) & basString.GsNos6(iPcChtNo, 0) & basString.GsNos3(iPcSeq, 0) = basString.GsNos4(iPdYear, 0) & basString.GsNos2(iPdMon, 0) & basString.GsNos2(iPdIO, 0) & basString.GsNos2(iPdDay, 0) & basString.GsNos6(iPdChtNo, 0) & basString.GsNos3(iPdSeq, 0) Then
                    ' When the keys match, the handheld row is rewritten only if some non-key
                    ' column differs, so unchanged rows cost no write. Both sides then advance on
                    ' the next pass.
                    If iPcGdsKey <> iPdGdsKey Or dPcSu <> dPdSu Or dPcDanga <> dPdDanga Or dPcGdanga <> dPdGdanga Or _
                       dPcHab <> dPdHab Or dPcGum <> dPdGum Or dPcBuga <> dPdBuga Or dPcNtx <> dPdNtx Or dPcZtax <> dPdZtax Or iPcPasonChk <> iPdPasonChk Or dPcPdanga <> dPdPdanga Or _
                       dPcIik <> dPdIik Or iPcChaek <> iPdChaek Or iPcSss1 <> iPdSss1 Or iPcSss2 <> iPdSss2 Or iPcSss3 <> iPdSss3 Or iPcSss4 <> iPdSss4 Or iPcSss5 <> iPdSss5 Or _
                       sPcDate <> sPdDate Or iPcChaChk <> iPdChaChk Then
                        GAdoCmd.CommandText = fsPcUpdate
                        iUpdCnt = GAdoCmd.ExecuteNonQuery()
                    End If
                Else
                    ' The office key sorts after the handheld key, so the handheld row has no
                    ' office match and is deleted. The office row is held (state 2) to be compared
                    ' with the next handheld row.
                    If basString.GsNos4(iPcYear, 0) & basString.GsNos2(iPcMon, 0) & basString.GsNos2(iPcIO, 0) & basString.GsNos2(iPcDay, 0) & basString.GsNos6(iPcChtNo, 0) & basString.GsNos3(iPcSeq, 0) > basString.GsNos4(iPdYear, 0) & basString.GsNos2(iPdMon, 0) & basString.GsNos2(iPdIO, 0) & basString.GsNos2(iPdDay, 0) & basString.GsNos6(iPdChtNo, 0) & basString.GsNos3(iPdSeq, 0) Then
                        GAdoCmd.CommandText = fsPcDelete
                        iDelCnt = GAdoCmd.ExecuteNonQuery()
                        fiPcRead = 2
                    Else
                        ' The office key sorts before the handheld key, so the office row is
                        ' missing on the handheld and is inserted, and the handheld row is held.
                        ' For example, office seq 1 and 2 against handheld seq 2 gives an insert
                        ' of seq 1, then an equal-key check on seq 2.
                        If basString.GsNos4(iPcYear, 0) & basString.GsNos2(iPcMon, 0) & basString.GsNos2(iPcIO, 0) & basString.GsNos2(iPcDay, 0) & basString.GsNos6(iPcChtNo, 0) & basString.GsNos3(iPcSeq, 0) < basString.GsNos4(iPdYear, 0) & basString.GsNos2(iPdMon, 0) & basString.GsNos2(iPdIO, 0) & basString.GsNos2(iPdDay, 0) & basString.GsNos6(iPdChtNo, 0) & basString.GsNos3(iPdSeq, 0) Then
                            GAdoCmd.CommandText = fsPcInsert
                            iInsCnt = GAdoCmd.ExecuteNonQuery()
                            fiPdaRead = 2
                        End If
                    End If
                End If
            End If
        Loop
        Finally
            ' Runs even when a handheld statement throws. The exception still reaches the caller,
            ' and later months are then not processed.
            SqlRd.Close()
            CeRd.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Same inclusive month walk as GtRecvMipGodsSel, with its own captions. iSel = 1 selects the
    ''' first caption, and iSel is passed through unchanged to gtRecvExtChitSub.
    ''' </summary>
    Private Sub GtRecvExtChitSel(ByVal iStYear As Integer, ByVal iStMon As Integer, ByVal iEdYear As Integer, ByVal iEdMon As Integer, ByVal iSel As Integer)
        Do While True
            If iSel = 1 Then
                ChtMsg2Lbl.Text = "차량전표"
            Else
                ChtMsg2Lbl.Text = "기타전표"
            End If
            ChtMsg3Lbl.Text = "ExtChit[" & basString.GsRight("0000" & iStYear, 4) & "/" & basString.GsRight("00" & iStMon, 2) & "]"
            basCommon.GtDoEvents()
            Call gtRecvExtChitSub(iStYear, iStMon, iSel)
            ' As above, the end month is handled before the exit, and the start month must not be
            ' after the end month or the loop does not stop.
            If iStYear = iEdYear And iStMon = iEdMon Then Exit Do
            iStMon += 1
            If iStMon = 13 Then
                iStYear += 1
                iStMon = 1
            End If
        Loop
    End Sub

End Class
