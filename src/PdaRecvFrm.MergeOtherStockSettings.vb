' Synchronises the handheld's ExtMast rows for one year and month with the office database, and
' also loads and saves the form's receive options. gtRecvExtMastSub opens two readers sorted on
' the same six key columns: the office reader through SAdoCmd and the handheld reader through
' GAdoCmd. It walks the two readers together like a merge and writes inserts, updates and deletes
' back through GAdoCmd, so the handheld month ends up matching the office rows. The fiPcRead and
' fiPdaRead flags carry each reader's position from one loop pass to the next. ftReadSettingRtn
' and ftWriteSettingRtn map the same settings keys to the same check boxes and month text box, one
' loading them and the other storing them.
Partial Public Class PdaRecvFrm
    Inherits System.Windows.Forms.Form


    Private Sub gtRecvExtMastSub(ByVal iYear As Integer, ByVal iMon As Integer)

        ' Flag values: 0 fetches the next row, 1 marks that reader as exhausted, and 2 keeps the
        ' current row for one more pass. Both flags start at 0, so the first pass reads one row
        ' from each side.
        fiPcRead = 0 : fiPdaRead = 0

        Dim lPdaEmsBaSu, lPcEmsBaSu As Decimal
        Dim sPdaEmsDate, sPcEmsDate As String
        Dim iPdaEmsDay, iPdaEmsIO, iPdaEmsYear, iPdaEmsMon As Integer
        Dim iPcEmsDay, iPcEmsIO, iPcEmsYear, iPcEmsMon As Integer
        Dim mPdaEmsGdsKey, mPdaEmsTrsKey, mPcEmsGdsKey, mPcEmsTrsKey As Decimal
        Dim lPdaEmsWaSu, lPcEmsWaSu As Decimal

        sPcEmsDate = ""
        sPdaEmsDate = ""

        ' With fiWelderixMultiTable = 1 the office rows come from a per-month table named ExtMast plus
        ' the GsYyMm suffix. The handheld always uses plain ExtMast.
        SAdoCmd.CommandText = _
        " Select  EmsYear, EmsMon, EmsIO, " & _
        "         EmsTrsKey, EmsGdsKey, EmsDay, " & _
        "         EmsDate, EmsBaSu, EmsWaSu " & _
        " from    ExtMast" & _
        IIf(fiWelderixMultiTable = 1, GsYyMm(iYear, iMon), "") & " " & _
        " Where   EmsYear=" & iYear & " " & _
        "   And   EmsMon=" & iMon & " " & _
        " Order by EmsYear, EmsMon, EmsIO, EmsTrsKey, EmsGdsKey, EmsDay "
        Dim rPcDataReader As System.Data.SqlClient.SqlDataReader = SAdoCmd.ExecuteReader()

        GAdoCmd.CommandText = _
        " Select  EmsYear, EmsMon, EmsIO, " & _
        "         EmsTrsKey, EmsGdsKey, EmsDay, " & _
        "         EmsDate, EmsBaSu, EmsWaSu " & _
        " from    ExtMast" & " " & _
        " Where   EmsYear=" & iYear & " " & _
        "   And   EmsMon=" & iMon & " " & _
        " Order by EmsYear, EmsMon, EmsIO, EmsTrsKey, EmsGdsKey, EmsDay "
        ' Both readers must sort by the same columns in the same order. The loop chooses between
        ' insert and delete only by which current key is smaller, so a different order on either
        ' side would delete or duplicate rows.
        Dim rPdaDataReader As System.Data.SqlServerCe.SqlCeDataReader = GAdoCmd.ExecuteReader()

        Dim nPcInsert, nPcUpdate, nPcDelete As Long

        Try

        ' The loop continues while either side still holds or may still yield a row. It ends when
        ' both flags reach 1, or through the early exit when the office rows run out.
        Do While fiPcRead = 0 Or fiPcRead = 2 Or fiPdaRead = 0 Or fiPdaRead = 2
            If fiPcRead = 0 Or fiPcRead = 2 Then
                If fiPcRead = 0 Then
                    If rPcDataReader.Read = True Then
                        iPcEmsYear = CInt(GcGetNullValueC(rPcDataReader, "EmsYear"))
                        iPcEmsMon = CInt(GcGetNullValueC(rPcDataReader, "EmsMon"))
                        iPcEmsIO = CInt(GcGetNullValueC(rPcDataReader, "EmsIO"))
                        mPcEmsTrsKey = GcGetNullValueC(rPcDataReader, "EmsTrsKey")
                        mPcEmsGdsKey = GcGetNullValueC(rPcDataReader, "EmsGdsKey")
                        iPcEmsDay = CInt(GcGetNullValueC(rPcDataReader, "EmsDay"))
                        sPcEmsDate = GsGetNullStringC(rPcDataReader, "EmsDate")
                        lPcEmsBaSu = GcGetNullValueC(rPcDataReader, "EmsBaSu")
                        lPcEmsWaSu = GcGetNullValueC(rPcDataReader, "EmsWaSu")
                    Else
                        fiPcRead = 1
                    End If
                Else
                    ' A held row goes back to state 0 without calling Read, so the values read on
                    ' an earlier pass are compared again against the other side's new row.
                    fiPcRead = 0
                End If
            End If
            If fiPdaRead = 0 Or fiPdaRead = 2 Then
                If fiPdaRead = 0 Then
                    If rPdaDataReader.Read = True Then
                        iPdaEmsYear = CInt(GcGetNullValue(rPdaDataReader, "EmsYear"))
                        iPdaEmsMon = CInt(GcGetNullValue(rPdaDataReader, "EmsMon"))
                        iPdaEmsIO = CInt(GcGetNullValue(rPdaDataReader, "EmsIO"))
                        mPdaEmsTrsKey = GcGetNullValue(rPdaDataReader, "EmsTrsKey")
                        mPdaEmsGdsKey = GcGetNullValue(rPdaDataReader, "EmsGdsKey")
                        iPdaEmsDay = CInt(GcGetNullValue(rPdaDataReader, "EmsDay"))
                        sPdaEmsDate = GsGetNullString(rPdaDataReader, "EmsDate")
                        lPdaEmsBaSu = GcGetNullValue(rPdaDataReader, "EmsBaSu")
                        lPdaEmsWaSu = GcGetNullValue(rPdaDataReader, "EmsWaSu")
                    Else
                        fiPdaRead = 1
                    End If
                Else
                    fiPdaRead = 0
                End If
            End If
            ' Both sides are exhausted at this point, so the loop stops before building commands
            ' from stale values.
            If fiPcRead = 1 And fiPdaRead = 1 Then Exit Do
            ' The command texts are rebuilt on every pass. The office values fill the inserted or
            ' updated columns, and the handheld key values pick the handheld row to change or
            ' remove.
            fsPcInsert = _
            " Insert  into ExtMast " & _
            "         ( " & _
            "          EmsYear, EmsMon, EmsIO, " & _
            "          EmsTrsKey, EmsGdsKey, EmsDay, " & _
            "          EmsDate, EmsBaSu, EmsWaSu " & _
            "         ) " & _
            " Values " & _
            " ( " & _
            "          " & iPcEmsYear & ", " & iPcEmsMon & ", " & iPcEmsIO & ", " & _
            "          " & mPcEmsTrsKey & ", " & mPcEmsGdsKey & ", " & iPcEmsDay & ", " & _
            "          '" & Replace(sPcEmsDate, "'", "''") & "', " & _
            lPcEmsBaSu & ", " & lPcEmsWaSu & " " & _
            "         ) "
            fsPcUpdate = _
            " Update  ExtMast " & _
            " Set     EmsYear=" & iPcEmsYear & ", EmsMon=" & iPcEmsMon & ", EmsIO=" & iPcEmsIO & ", " & _
            "         EmsTrsKey=" & mPcEmsTrsKey & ", EmsGdsKey=" & mPcEmsGdsKey & ", EmsDay=" & iPcEmsDay & ", " & _
            "         EmsDate='" & Replace(sPcEmsDate, "'", "''") & "', EmsBaSu=" & lPcEmsBaSu & ", EmsWaSu=" & lPcEmsWaSu & " " & _
            " Where   EmsYear=" & iPdaEmsYear & _
            " And EmsMon=" & iPdaEmsMon & _
            " And EmsIO=" & iPdaEmsIO & _
            " And EmsTrsKey=" & mPdaEmsTrsKey & _
            " And EmsGdsKey=" & mPdaEmsGdsKey & _
            " And EmsDay=" & iPdaEmsDay & " "
            fsPcDelete = _
            " Delete  from    ExtMast " & _
            " Where   EmsYear=" & iPdaEmsYear & _
            " And EmsMon=" & iPdaEmsMon & _
            " And EmsIO=" & iPdaEmsIO & _
            " And EmsTrsKey=" & mPdaEmsTrsKey & _
            " And EmsGdsKey=" & mPdaEmsGdsKey & _
            " And EmsDay=" & iPdaEmsDay & " "
            ' Deletes the current handheld row and every row after it in sort order. The outer
            ' EmsYear and EmsMon bound keeps rows of other months and years.
            fsPcNextDelt = _
            " Delete  from    ExtMast " & _
            " Where   EmsYear=" & iPdaEmsYear & " And EmsMon=" & iPdaEmsMon & " And ( " & _
            "          (EmsYear>" & iPdaEmsYear & ") Or " & _
            "          (EmsYear=" & iPdaEmsYear & " And EmsMon>" & iPdaEmsMon & ") Or " & _
            "          (EmsYear=" & iPdaEmsYear & " And EmsMon=" & iPdaEmsMon & " And EmsIO>" & iPdaEmsIO & ") Or " & _
            "          (EmsYear=" & iPdaEmsYear & " And EmsMon=" & iPdaEmsMon & " And EmsIO=" & iPdaEmsIO & " And EmsTrsKey>" & mPdaEmsTrsKey & ") Or " & _
            "          (EmsYear=" & iPdaEmsYear & " And EmsMon=" & iPdaEmsMon & " And EmsIO=" & iPdaEmsIO & " And EmsTrsKey=" & mPdaEmsTrsKey & " And EmsGdsKey>" & mPdaEmsGdsKey & ") Or " & _
            "          (EmsYear=" & iPdaEmsYear & " And EmsMon=" & iPdaEmsMon & " And EmsIO=" & iPdaEmsIO & " And EmsTrsKey=" & mPdaEmsTrsKey & " And EmsGdsKey=" & mPdaEmsGdsKey & " And EmsDay>=" & iPdaEmsDay & ") " & _
            "         ) "
            ' An office row remains but the handheld side is exhausted, so the office row is
            ' copied across. The office flag stays at 0, so the next pass reads the next office
            ' row.
            If fiPcRead = 0 And fiPdaRead = 1 Then
                GAdoCmd.CommandText = fsPcInsert : nPcInsert = GAdoCmd.ExecuteNonQuery
            ElseIf fiPcRead = 1 And fiPdaRead = 0 Then
                ' The office side is exhausted, so the current handheld row and every later one
                ' have no office match. A single range delete removes them all, and the loop ends
                ' without reading them one by one. For example, with a handheld key of IO 1,
                ' TrsKey 5, GdsKey 7, Day 3, the delete takes days 3 and later of that goods key,
                ' higher goods keys under TrsKey 5, higher TrsKeys under IO 1, and higher IO
                ' values.
                GAdoCmd.CommandText = fsPcNextDelt : nPcDelete = GAdoCmd.ExecuteNonQuery
                Exit Do
            Else
                ' Each six-part key is compared as one concatenated string. This comparison agrees
                ' with the Order By only while every GsNos piece has the same width on both sides.
                Select Case GsNos4(iPcEmsYear, 0) & GsNos2(iPcEmsMon, 0) & GsNos2(iPcEmsIO, 0) & GsNos10(mPcEmsTrsKey, 0) & GsNos10(mPcEmsGdsKey, 0) & GsNos2(iPcEmsDay, 0)
                    Case GsNos4(iPdaEmsYear, 0) & GsNos2(iPdaEmsMon, 0) & GsNos2(iPdaEmsIO, 0) & GsNos10(mPdaEmsTrsKey, 0) & GsNos10(mPdaEmsGdsKey, 0) & GsNos2(iPdaEmsDay, 0)
                        ' A change in EmsDate, EmsBaSu or EmsWaSu triggers an update.
                        If sPcEmsDate <> sPdaEmsDate Or lPcEmsBaSu <> lPdaEmsBaSu Or lPcEmsWaSu <> lPdaEmsWaSu Then
                            GAdoCmd.CommandText = fsPcUpdate : nPcUpdate = GAdoCmd.ExecuteNonQuery
                        End If
                    Case Is > GsNos4(iPdaEmsYear, 0) & GsNos2(iPdaEmsMon, 0) & GsNos2(iPdaEmsIO, 0) & GsNos10(mPdaEmsTrsKey, 0) & GsNos10(mPdaEmsGdsKey, 0) & GsNos2(iPdaEmsDay, 0)
                        ' A larger office key means the handheld row has no office counterpart.
                        ' The handheld row is deleted and the office row is held with flag 2. For
                        ' example, office day 5 against handheld day 3 deletes day 3 and compares
                        ' day 5 again against the next handheld row.
                        GAdoCmd.CommandText = fsPcDelete : nPcDelete = GAdoCmd.ExecuteNonQuery : fiPcRead = 2
                    Case Is < GsNos4(iPdaEmsYear, 0) & GsNos2(iPdaEmsMon, 0) & GsNos2(iPdaEmsIO, 0) & GsNos10(mPdaEmsTrsKey, 0) & GsNos10(mPdaEmsGdsKey, 0) & GsNos2(iPdaEmsDay, 0)
                        ' A smaller office key means the office row is missing on the handheld.
                        ' The row is inserted and the handheld row is held with flag 2, so it is
                        ' compared again against the next office row.
                        GAdoCmd.CommandText = fsPcInsert : nPcInsert = GAdoCmd.ExecuteNonQuery : fiPdaRead = 2
                End Select
            End If
        Loop

        Finally
        ' The readers are closed even when a command throws. There is no Catch, so the exception
        ' still reaches the caller.
        rPcDataReader.Close()
        rPdaDataReader.Close()
        End Try

    End Sub

    Private Sub ftReadSettingRtn()

        ' Each box is checked only when the stored value equals exactly 1. Any other stored number
        ' clears it.
        ChkComCode.Checked = IIf(GiGetRegistry("PdaRecvComCode", 1) = 1, True, False)
        ChkIdPass.Checked = IIf(GiGetRegistry("PdaRecvIdPass", 1) = 1, True, False)
        ChkManage.Checked = IIf(GiGetRegistry("PdaRecvManage", 1) = 1, True, False)
        ChkSetts.Checked = IIf(GiGetRegistry("PdaRecvSetts", 1) = 1, True, False)
        ChkGdsCode.Checked = IIf(GiGetRegistry("PdaRecvGdsCode", 1) = 1, True, False)
        ChkPsnCode.Checked = IIf(GiGetRegistry("PdaRecvPsnCode", 1) = 1, True, False)
        ChkTrsCode.Checked = IIf(GiGetRegistry("PdaRecvTrsCode", 1) = 1, True, False)
        ChkExtCode.Checked = IIf(GiGetRegistry("PdaRecvExtCode", 1) = 1, True, False)

        ChkTrsPris.Checked = IIf(GiGetRegistry("PdaRecvTrsPris", 1) = 1, True, False)
        ChkMipPris.Checked = IIf(GiGetRegistry("PdaRecvMipPris", 1) = 1, True, False)
        ChkMchPris.Checked = IIf(GiGetRegistry("PdaRecvMchPris", 1) = 1, True, False)

        ChkMipChit.Checked = IIf(GiGetRegistry("PdaRecvMipChit", 1) = 1, True, False)
        ChkMchChit.Checked = IIf(GiGetRegistry("PdaRecvMchChit", 1) = 1, True, False)
        ChkCarChit.Checked = IIf(GiGetRegistry("PdaRecvCarChit", 1) = 1, True, False)
        ChkExtChit.Checked = IIf(GiGetRegistry("PdaRecvExtChit", 1) = 1, True, False)

        ChkGdsMast.Checked = IIf(GiGetRegistry("PdaRecvGdsMast", 1) = 1, True, False)
        ChkPsnMast.Checked = IIf(GiGetRegistry("PdaRecvPsnMast", 1) = 1, True, False)
        ChkTrsMast.Checked = IIf(GiGetRegistry("PdaRecvTrsMast", 1) = 1, True, False)
        ChkCarMast.Checked = IIf(GiGetRegistry("PdaRecvCarMast", 1) = 1, True, False)
        ChkBnkMast.Checked = IIf(GiGetRegistry("PdaRecvBnkMast", 1) = 1, True, False)
        ChkExtMast.Checked = IIf(GiGetRegistry("PdaRecvExtMast", 1) = 1, True, False)

        ' The stored month count is shown as text in the month box.
        ChtMonTxt.Text = GsCstr(GiGetRegistry("PdaRecvDatMons", 1), 1)

        ' This call runs last, after the month text has been filled, so it works from the loaded
        ' value rather than the previous contents of the box.
        ftComputeStEdDate()

    End Sub
    Private Sub ftWriteSettingRtn()

        ' A checked box is stored as 1 and an unchecked box as 0, under the same keys that
        ' ftReadSettingRtn reads. A saved form therefore reloads with the same boxes ticked.
        GiUpdateRegistry("PdaRecvComCode", IIf(ChkComCode.Checked, 1, 0), 1)
        GiUpdateRegistry("PdaRecvIdPass", IIf(ChkIdPass.Checked, 1, 0), 1)
        GiUpdateRegistry("PdaRecvManage", IIf(ChkManage.Checked, 1, 0), 1)
        GiUpdateRegistry("PdaRecvSetts", IIf(ChkSetts.Checked, 1, 0), 1)
        GiUpdateRegistry("PdaRecvGdsCode", IIf(ChkGdsCode.Checked, 1, 0), 1)
        GiUpdateRegistry("PdaRecvPsnCode", IIf(ChkPsnCode.Checked, 1, 0), 1)
        GiUpdateRegistry("PdaRecvTrsCode", IIf(ChkTrsCode.Checked, 1, 0), 1)
        GiUpdateRegistry("PdaRecvExtCode", IIf(ChkExtCode.Checked, 1, 0), 1)

        GiUpdateRegistry("PdaRecvTrsPris", IIf(ChkTrsPris.Checked, 1, 0), 1)
        GiUpdateRegistry("PdaRecvMipPris", IIf(ChkMipPris.Checked, 1, 0), 1)
        GiUpdateRegistry("PdaRecvMchPris", IIf(ChkMchPris.Checked, 1, 0), 1)

        GiUpdateRegistry("PdaRecvMipChit", IIf(ChkMipChit.Checked, 1, 0), 1)
        GiUpdateRegistry("PdaRecvMchChit", IIf(ChkMchChit.Checked, 1, 0), 1)
        GiUpdateRegistry("PdaRecvCarChit", IIf(ChkCarChit.Checked, 1, 0), 1)
        GiUpdateRegistry("PdaRecvExtChit", IIf(ChkExtChit.Checked, 1, 0), 1)

        GiUpdateRegistry("PdaRecvGdsMast", IIf(ChkGdsMast.Checked, 1, 0), 1)
        GiUpdateRegistry("PdaRecvPsnMast", IIf(ChkPsnMast.Checked, 1, 0), 1)
        GiUpdateRegistry("PdaRecvTrsMast", IIf(ChkTrsMast.Checked, 1, 0), 1)
        GiUpdateRegistry("PdaRecvCarMast", IIf(ChkCarMast.Checked, 1, 0), 1)
        GiUpdateRegistry("PdaRecvBnkMast", IIf(ChkBnkMast.Checked, 1, 0), 1)
        GiUpdateRegistry("PdaRecvExtMast", IIf(ChkExtMast.Checked, 1, 0), 1)

        ' Val takes only the leading number, so "12abc" is stored as 12 and empty or non-numeric
        ' text as 0. CLng rounds halves to the even integer, so "2.5" is stored as 2 and "3.5" as
        ' 4.
        GiUpdateRegistry("PdaRecvDatMons", CLng(Val(ChtMonTxt.Text)), 1)

    End Sub

End Class
