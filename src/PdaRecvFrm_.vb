Imports System.Data.SqlClient
Imports System.Data.SqlServerCe
Partial Public Class PdaRecvFrm
    Inherits System.Windows.Forms.Form
#Region " Windows 폼 디자이너 생성 코드 "

    '-----------------------------------------------------------------------------------------
    ' 2006.02.  개명
    '-----------------------------------------------------------------------------------------
#End Region
    '-----------------------------------------------------------------------------------------
    ' '입출고 상화전송
    '-----------------------------------------------------------------------------------------
    Private Sub gtRecvBnkMastSub _
    (ByVal iYear As Integer, ByVal iMon As Integer)
        ' Both flags are form fields, so they must be reset before each month's merge.
        fiPcRead = 0 : fiPdaRead = 0
        Dim dPcBmsBiSu, dPcBmsBoSu, dPcBmsHaSu, dPcBmsCibSu, dPcBmsCiwSu As Decimal
        Dim dPcBmsDybSu, dPcBmsDywSu, dPcBmsBpbSu, dPcBmsBpwSu As Decimal
        Dim dPcBmsBankKey, dPcBmsGdsKey, dPcBmsMiSu, dPcBmsMcSu, dPcBmsSaSu, dPcBmsMsbSu, dPcBmsMswSu As Decimal
        Dim dPcBmsMcbSu, dPcBmsMcwSu, dPcBmsPsbSu, dPcBmsPswSu, dPcBmsSsbSu, dPcBmsSswSu As Decimal
        Dim sPcBmsDate As String
        Dim iPcBmsYear, iPcBmsMon As Integer
        Dim iPcBmsDay As Integer
        Dim dPdaBmsBiSu, dPdaBmsBoSu, dPdaBmsHaSu, dPdaBmsCibSu, dPdaBmsCiwSu As Decimal
        Dim dPdaBmsDybSu, dPdaBmsDywSu, dPdaBmsBpbSu, dPdaBmsBpwSu As Decimal
        Dim dPdaBmsBankKey, dPdaBmsGdsKey, dPdaBmsMiSu, dPdaBmsMcSu, dPdaBmsSaSu, dPdaBmsMsbSu, dPdaBmsMswSu As Decimal
        Dim dPdaBmsMcbSu, dPdaBmsMcwSu, dPdaBmsPsbSu, dPdaBmsPswSu, dPdaBmsSsbSu, dPdaBmsSswSu As Decimal
        Dim sPdaBmsDate As String = ""
        Dim iPdaBmsYear, iPdaBmsMon As Integer
        Dim iPdaBmsDay As Integer

        sPcBmsDate = ""
        Dim DReader As SqlDataReader
        '-----------------------------------------------------------------------------------------
        ' 2006.01.30. Cursor추가. Dmon엔 없는 자료이므로 CE.Reader로 이읽기.
        '-----------------------------------------------------------------------------------------
        SAdoCmd.CommandText = _
                " Select  BmsYear, BmsMon, BmsBankKey, " _
            & "         BmsGdsKey, BmsDay, BmsDate, " _
            & "         BmsMiSu, BmsMcSu, BmsBiSu, BmsBoSu, " _
            & "         BmsSaSu, BmsHaSu, BmsMsbSu, BmsMswSu, " _
            & "         BmsMcbSu, BmsMcwSu, BmsCibSu, BmsCiwSu, " _
            & "         BmsDybSu, BmsDywSu, BmsBpbSu, BmsBpwSu, " _
            & "         BmsPsbSu, BmsPswSu, BmsSsbSu, BmsSswSu " _
            & " from    BnkMast" _
            & IIf(fiWelderixMultiTable = 1, GsYyMm(iYear, iMon), "") & " " _
            & " Where   BmsYear=" & iYear & " " _
            & "   And   BmsMon=" & iMon & " " _
            & " Order by BmsYear, BmsMon, BmsBankKey, BmsGdsKey, BmsDay "
        DReader = SAdoCmd.ExecuteReader
        Dim DRdr As SqlCeDataReader
        Dim fiRecCnt As Long
        GAdoCmd.CommandText = " Select  BmsYear, BmsMon, BmsBankKey, " _
            & "         BmsGdsKey, BmsDay, BmsDate, " _
            & "         BmsMiSu, BmsMcSu, BmsBiSu, BmsBoSu, " _
            & "         BmsSaSu, BmsHaSu, BmsMsbSu, BmsMswSu, " _
            & "         BmsMcbSu, BmsMcwSu, BmsCibSu, BmsCiwSu, " _
            & "         BmsDybSu, BmsDywSu, BmsBpbSu, BmsBpwSu, " _
            & "         BmsPsbSu, BmsPswSu, BmsSsbSu, BmsSswSu " _
            & " from    BnkMast " _
            & " Where   BmsYear=" & iYear _
            & "    And   BmsMon=" & iMon _
            & "  Order by BmsYear, BmsMon, BmsBankKey, BmsGdsKey, BmsDay "
        DRdr = GAdoCmd.ExecuteReader()
        Try
        While True
            ' fiPcRead follows the SqlDataReader on the server, and fiPdaRead follows the device
            ' reader. 0 reads the next row, 1 marks the reader as exhausted, and 2 keeps the
            ' current row for one more pass. A 2 is turned back to 0 here, so after these blocks
            ' only 0 or 1 remain.
            If fiPcRead = 0 Or fiPcRead = 2 Then
                If fiPcRead = 0 Then
                    If DReader.Read() Then
                        ' The server row is loaded into the dPda/iPda/sPda variables. All insert
                        ' and update values come from these.
                        iPdaBmsYear = GcGetNullValueC(DReader, "BmsYear")
                        iPdaBmsMon = GcGetNullValueC(DReader, "BmsMon")
                        dPdaBmsBankKey = GcGetNullValueC(DReader, "BmsBankKey")
                        dPdaBmsGdsKey = GcGetNullValueC(DReader, "BmsGdsKey")
                        iPdaBmsDay = GcGetNullValueC(DReader, "BmsDay")
                        sPdaBmsDate = GsGetNullStringC(DReader, "BmsDate")
                        dPdaBmsMiSu = GcGetNullValueC(DReader, "BmsMiSu")
                        dPdaBmsMcSu = GcGetNullValueC(DReader, "BmsMcSu")
                        dPdaBmsBiSu = GcGetNullValueC(DReader, "BmsBiSu")
                        dPdaBmsBoSu = GcGetNullValueC(DReader, "BmsBoSu")
                        dPdaBmsSaSu = GcGetNullValueC(DReader, "BmsSaSu")
                        dPdaBmsHaSu = GcGetNullValueC(DReader, "BmsHaSu")
                        dPdaBmsMsbSu = GcGetNullValueC(DReader, "BmsMsbSu")
                        dPdaBmsMswSu = GcGetNullValueC(DReader, "BmsMswSu")
                        dPdaBmsMcbSu = GcGetNullValueC(DReader, "BmsMcbSu")
                        dPdaBmsMcwSu = GcGetNullValueC(DReader, "BmsMcwSu")
                        dPdaBmsCibSu = GcGetNullValueC(DReader, "BmsCibSu")
                        dPdaBmsCiwSu = GcGetNullValueC(DReader, "BmsCiwSu")
                        dPdaBmsDybSu = GcGetNullValueC(DReader, "BmsDybSu")
                        dPdaBmsDywSu = GcGetNullValueC(DReader, "BmsDywSu")
                        dPdaBmsBpbSu = GcGetNullValueC(DReader, "BmsBpbSu")
                        dPdaBmsBpwSu = GcGetNullValueC(DReader, "BmsBpwSu")
                        dPdaBmsPsbSu = GcGetNullValueC(DReader, "BmsPsbSu")
                        dPdaBmsPswSu = GcGetNullValueC(DReader, "BmsPswSu")
                        dPdaBmsSsbSu = GcGetNullValueC(DReader, "BmsSsbSu")
                        dPdaBmsSswSu = GcGetNullValueC(DReader, "BmsSswSu")

                    Else
                        fiPcRead = 1
                    End If
                Else
                    fiPcRead = 0
                End If
            End If

            If fiPdaRead = 0 Or fiPdaRead = 2 Then
                If fiPdaRead = 0 Then
                    If DRdr.Read() Then
                        ' The device row is loaded into the dPc/iPc/sPc variables. All update and
                        ' delete WHERE clauses use this key.
                        iPcBmsYear = GcGetNullValue(DRdr, "BmsYear")
                        iPcBmsMon = GcGetNullValue(DRdr, "BmsMon")
                        dPcBmsBankKey = GcGetNullValue(DRdr, "BmsBankKey")
                        dPcBmsGdsKey = GcGetNullValue(DRdr, "BmsGdsKey")
                        iPcBmsDay = GcGetNullValue(DRdr, "BmsDay")
                        sPcBmsDate = GsGetNullString(DRdr, "BmsDate")
                        dPcBmsMiSu = GcGetNullValue(DRdr, "BmsMiSu")
                        dPcBmsMcSu = GcGetNullValue(DRdr, "BmsMcSu")
                        dPcBmsBiSu = GcGetNullValue(DRdr, "BmsBiSu")
                        dPcBmsBoSu = GcGetNullValue(DRdr, "BmsBoSu")
                        dPcBmsSaSu = GcGetNullValue(DRdr, "BmsSaSu")
                        dPcBmsHaSu = GcGetNullValue(DRdr, "BmsHaSu")
                        dPcBmsMsbSu = GcGetNullValue(DRdr, "BmsMsbSu")
                        dPcBmsMswSu = GcGetNullValue(DRdr, "BmsMswSu")
                        dPcBmsMcbSu = GcGetNullValue(DRdr, "BmsMcbSu")
                        dPcBmsMcwSu = GcGetNullValue(DRdr, "BmsMcwSu")
                        dPcBmsCibSu = GcGetNullValue(DRdr, "BmsCibSu")
                        dPcBmsCiwSu = GcGetNullValue(DRdr, "BmsCiwSu")
                        dPcBmsDybSu = GcGetNullValue(DRdr, "BmsDybSu")
                        dPcBmsDywSu = GcGetNullValue(DRdr, "BmsDywSu")
                        dPcBmsBpbSu = GcGetNullValue(DRdr, "BmsBpbSu")
                        dPcBmsBpwSu = GcGetNullValue(DRdr, "BmsBpwSu")
                        dPcBmsPsbSu = GcGetNullValue(DRdr, "BmsPsbSu")
                        dPcBmsPswSu = GcGetNullValue(DRdr, "BmsPswSu")
                        dPcBmsSsbSu = GcGetNullValue(DRdr, "BmsSsbSu")
                        dPcBmsSswSu = GcGetNullValue(DRdr, "BmsSswSu")
                    Else
                        fiPdaRead = 1
                    End If
                Else
                    fiPdaRead = 0
                End If
            End If

            ' The loop ends only when both readers are exhausted, or through the trailing delete
            ' below.
            If fiPcRead = 1 And fiPdaRead = 1 Then : Exit While : End If
            ' All four statements are rebuilt on every pass from the current pair of rows, and at
            ' most one of them runs. Numbers are placed directly into the SQL text.
            fsPcInsert = _
                    " Insert  into BnkMast " _
                    & "         ( " _
                    & "           BmsYear, BmsMon, BmsBankKey, " _
                    & "           BmsGdsKey, BmsDay, BmsDate, " _
                    & "           BmsMiSu, BmsMcSu, BmsBiSu, BmsBoSu, " _
                    & "           BmsSaSu, BmsHaSu, BmsMsbSu, BmsMswSu, " _
                    & "           BmsMcbSu, BmsMcwSu, BmsCibSu, BmsCiwSu, " _
                    & "           BmsDybSu, BmsDywSu, BmsBpbSu, BmsBpwSu, " _
                    & "           BmsPsbSu, BmsPswSu, BmsSsbSu, BmsSswSu " _
                    & "         ) " _
                    & " Values " _
                    & " ( " _
                    & "           " & iPdaBmsYear & ", " & iPdaBmsMon & ", " & dPdaBmsBankKey & ", " _
                    & "           " & dPdaBmsGdsKey & ", " & iPdaBmsDay & ", '" & Replace(sPdaBmsDate, "'", "''") & "', " _
                    & "           " & dPdaBmsMiSu & ", " & dPdaBmsMcSu & ", " & dPdaBmsBiSu & ", " & dPdaBmsBoSu & ", " _
                    & "           " & dPdaBmsSaSu & ", " & dPdaBmsHaSu & ", " & dPdaBmsMsbSu & ", " & dPdaBmsMswSu & ", " _
                    & "           " & dPdaBmsMcbSu & ", " & dPdaBmsMcwSu & ", " & dPdaBmsCibSu & ", " & dPdaBmsCiwSu & ", " _
                    & "           " & dPdaBmsDybSu & ", " & dPdaBmsDywSu & ", " & dPdaBmsBpbSu & ", " & dPdaBmsBpwSu & ", " _
                    & "           " & dPdaBmsPsbSu & ", " & dPdaBmsPswSu & ", " & dPdaBmsSsbSu & ", " & dPdaBmsSswSu & " " _
                    & "         ) "

            fsPcUpdate = _
                     " Update  BnkMast " _
                     & " Set     BmsYear=" & iPdaBmsYear & ", BmsMon=" & iPdaBmsMon & ", BmsBankKey=" & dPdaBmsBankKey & ", " _
                     & "         BmsGdsKey=" & dPdaBmsGdsKey & ", BmsDay=" & iPdaBmsDay & ", BmsDate='" & Replace(sPdaBmsDate, "'", "''") & "', " _
                     & "         BmsMiSu=" & dPdaBmsMiSu & ", BmsMcSu=" & dPdaBmsMcSu & ", BmsBiSu=" & dPdaBmsBiSu & ", BmsBoSu=" & dPdaBmsBoSu & ", " _
                     & "         BmsSaSu=" & dPdaBmsSaSu & ", BmsHaSu=" & dPdaBmsHaSu & ", BmsMsbSu=" & dPdaBmsMsbSu & ", BmsMswSu=" & dPdaBmsMswSu & ", " _
                     & "         BmsMcbSu=" & dPdaBmsMcbSu & ", BmsMcwSu=" & dPdaBmsMcwSu & ", BmsCibSu=" & dPdaBmsCibSu & ", BmsCiwSu=" & dPdaBmsCiwSu & ", " _
                     & "         BmsDybSu=" & dPdaBmsDybSu & ", BmsDywSu=" & dPdaBmsDywSu & ", BmsBpbSu=" & dPdaBmsBpbSu & ", BmsBpwSu=" & dPdaBmsBpwSu & ", " _
                     & "         BmsPsbSu=" & dPdaBmsPsbSu & ", BmsPswSu=" & dPdaBmsPswSu & ", BmsSsbSu=" & dPdaBmsSsbSu & ", BmsSswSu=" & dPdaBmsSswSu & " " _
                     & " Where   BmsYear=" & iPcBmsYear & " And BmsMon=" & iPcBmsMon & " And BmsBankKey=" & dPcBmsBankKey & " And BmsGdsKey=" & dPcBmsGdsKey & " And BmsDay=" & iPcBmsDay & " "

            fsPcDelete = _
                    " Delete  from    BnkMast " _
                    & " Where   BmsYear=" & iPcBmsYear & " And BmsMon=" & iPcBmsMon & " And BmsBankKey=" & dPcBmsBankKey & " And BmsGdsKey=" & dPcBmsGdsKey & " And BmsDay=" & iPcBmsDay & " "

            fsPcNextDelt = _
                     " Delete  from    BnkMast " _
                     & " Where   BmsYear=" & iPcBmsYear & " And BmsMon=" & iPcBmsMon & " And ( " _
                     & "          (BmsYear>" & iPcBmsYear & ") " _
                     & "Or " _
                     & "          (BmsYear=" & iPcBmsYear & " And BmsMon>" & iPcBmsMon & ") " _
                     & "Or " _
                     & "          (BmsYear=" & iPcBmsYear & " And BmsMon=" & iPcBmsMon & " And BmsBankKey>" & dPcBmsBankKey & ") " _
                     & "Or " _
                     & "          (BmsYear=" & iPcBmsYear & " And BmsMon=" & iPcBmsMon & " And BmsBankKey=" & dPcBmsBankKey & " And BmsGdsKey>" & dPcBmsGdsKey & ") " _
                     & "Or " _
                     & "          (BmsYear=" & iPcBmsYear & " And BmsMon=" & iPcBmsMon & " And BmsBankKey=" & dPcBmsBankKey & " And BmsGdsKey=" & dPcBmsGdsKey & " And BmsDay>=" & iPcBmsDay & ")" _
                     & "         ) "
            ' Only the server has rows left, so each one is inserted as it is read.
            If fiPcRead = 0 And fiPdaRead = 1 Then
                GAdoCmd.CommandText = fsPcInsert
                fiRecCnt = GAdoCmd.ExecuteNonQuery()
            ElseIf fiPcRead = 1 And fiPdaRead = 0 Then
                GAdoCmd.CommandText = fsPcNextDelt
                fiRecCnt = GAdoCmd.ExecuteNonQuery()
                Exit While
            Else
                ' Rows are matched by string comparison of the concatenated key parts. This only
                ' follows the SQL Order by if every GsNos piece has a fixed width for all key
                ' values in use. Otherwise the two readers fall out of step.
                If GsNos4(iPdaBmsYear, 0) & GsNos2(iPdaBmsMon, 0) _
                        & GsNos10(dPdaBmsBankKey, 0) & GsNos10(dPdaBmsGdsKey, 0) & GsNos2(iPdaBmsDay, 0) _
                        = _
                   GsNos4(iPcBmsYear, 0) & GsNos2(iPcBmsMon, 0) _
                        & GsNos10(dPcBmsBankKey, 0) & GsNos10(dPcBmsGdsKey, 0) & GsNos2(iPcBmsDay, 0) Then
                    ' BmsDate and the twenty quantity columns are compared, and equal rows are
                    ' left untouched.
                    If Not (sPdaBmsDate = sPcBmsDate) _
                    Or Not (dPdaBmsMiSu = dPcBmsMiSu) _
                    Or Not (dPdaBmsMcSu = dPcBmsMcSu) _
                    Or Not (dPdaBmsBiSu = dPcBmsBiSu) _
                    Or Not (dPdaBmsBoSu = dPcBmsBoSu) _
                    Or Not (dPdaBmsSaSu = dPcBmsSaSu) _
                    Or Not (dPdaBmsHaSu = dPcBmsHaSu) _
                    Or Not (dPdaBmsMsbSu = dPcBmsMsbSu) _
                    Or Not (dPdaBmsMswSu = dPcBmsMswSu) _
                    Or Not (dPdaBmsMcbSu = dPcBmsMcbSu) _
                    Or Not (dPdaBmsMcwSu = dPcBmsMcwSu) _
                    Or Not (dPdaBmsCibSu = dPcBmsCibSu) _
                    Or Not (dPdaBmsCiwSu = dPcBmsCiwSu) _
                    Or Not (dPdaBmsDybSu = dPcBmsDybSu) _
                    Or Not (dPdaBmsDywSu = dPcBmsDywSu) _
                    Or Not (dPdaBmsBpbSu = dPcBmsBpbSu) _
                    Or Not (dPdaBmsBpwSu = dPcBmsBpwSu) _
                    Or Not (dPdaBmsPsbSu = dPcBmsPsbSu) _
                    Or Not (dPdaBmsPswSu = dPcBmsPswSu) _
                    Or Not (dPdaBmsSsbSu = dPcBmsSsbSu) _
                    Or Not (dPdaBmsSswSu = dPcBmsSswSu) Then
                        GAdoCmd.CommandText = fsPcUpdate
                        fiRecCnt = GAdoCmd.ExecuteNonQuery()
                    End If
                Else
                    ' The server key is greater, so the device row has no server match. It is
                    ' deleted, and the server row is held (fiPcRead = 2) to be compared with the
                    ' next device row.
                    If GsNos4(iPdaBmsYear, 0) & GsNos2(iPdaBmsMon, 0) _
                                & GsNos10(dPdaBmsBankKey, 0) & GsNos10(dPdaBmsGdsKey, 0) & GsNos2(iPdaBmsDay, 0) _
                                > _
                    GsNos4(iPcBmsYear, 0) & GsNos2(iPcBmsMon, 0) _
                                & GsNos10(dPcBmsBankKey, 0) & GsNos10(dPcBmsGdsKey, 0) & GsNos2(iPcBmsDay, 0) Then
                        GAdoCmd.CommandText = fsPcDelete
                        fiRecCnt = GAdoCmd.ExecuteNonQuery()
                        fiPcRead = 2
                    Else
                        ' The server key is smaller, so the server row is missing on the device.
                        ' It is inserted, and the device row is held (fiPdaRead = 2) for the next
                        ' comparison.
                        If GsNos4(iPdaBmsYear, 0) & GsNos2(iPdaBmsMon, 0) _
                                & GsNos10(dPdaBmsBankKey, 0) & GsNos10(dPdaBmsGdsKey, 0) & GsNos2(iPdaBmsDay, 0) _
                                < _
                        GsNos4(iPcBmsYear, 0) & GsNos2(iPcBmsMon, 0) _
                                & GsNos10(dPcBmsBankKey, 0) & GsNos10(dPcBmsGdsKey, 0) & GsNos2(iPcBmsDay, 0) Then
                            GAdoCmd.CommandText = fsPcInsert
                            fiRecCnt = GAdoCmd.ExecuteNonQuery()
                            fiPdaRead = 2
                        End If
                    End If
                End If
            End If
        End While
        Finally
        ' Both readers are closed after the loop, or when a statement fails, so they stay open
        ' while the device statements run.
        DReader.Close()
        DRdr.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Syncs each month from the start month to the end month, both included. Going from month 11
    ''' of one year to month 2 of the next gives four calls: 11, 12, 1 and 2. The end must be
    ''' reachable by stepping forward from the start with the month in 1 to 12, or the loop never
    ''' stops.
    ''' </summary>
    Private Sub GtRecvExtMastSel _
        (ByVal iStYear As Integer, ByVal iStMon As Integer, ByVal iEdYear As Integer, ByVal iEdMon As Integer)
        While True
            ' The labels are set before the month is processed, so they name the month in
            ' progress.
            ChtMsg2Lbl.Text = "기타재고"
            ChtMsg3Lbl.Text = "ExtMast[" _
                & GsRight("0000" & iStYear, 4) & "/" _
                & GsRight("00" & iStMon, 2) & "]"
            GtDoEvents()
            gtRecvExtMastSub(iStYear, iStMon)
            If iStYear = iEdYear And iStMon = iEdMon Then : Exit While : End If
            ' Month 13 rolls over to month 1 of the following year.
            iStMon = iStMon + 1 : If iStMon = 13 Then : iStYear = iStYear + 1 : iStMon = 1 : End If
        End While
    End Sub
End Class
