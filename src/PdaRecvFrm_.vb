' Brings the handheld device's BnkMast rows for one year and month into line with the server's
' rows for the same period. It does this by walking two readers side by side, both sorted by the
' same composite key. Server rows missing on the device are inserted, device rows missing on the
' server are deleted, and matching keys are updated only when a value differs. The shared fields
' fiPcRead and fiPdaRead carry each reader's state through the loop. A second routine steps month
' by month through an inclusive range, refreshes two progress labels, and calls the ExtMast
' transfer for each month.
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
        ' Both state fields must start at 0, or a value of 1 left from an earlier call would skip
        ' reading. In each field, 0 means read the next row, 1 means the reader is exhausted, and
        ' 2 means keep the current row for one more pass without reading.
        fiPcRead = 0 : fiPdaRead = 0
        Dim dPdaBmsBiSu, dPdaBmsBoSu, dPdaBmsHaSu, dPdaBmsCibSu, dPdaBmsCiwSu As Decimal
        Dim dPdaBmsDybSu, dPdaBmsDywSu, dPdaBmsBpbSu, dPdaBmsBpwSu As Decimal
        Dim dPdaBmsBankKey, dPdaBmsGdsKey, dPdaBmsMiSu, dPdaBmsMcSu, dPdaBmsSaSu, dPdaBmsMsbSu, dPdaBmsMswSu As Decimal
        Dim dPdaBmsMcbSu, dPdaBmsMcwSu, dPdaBmsPsbSu, dPdaBmsPswSu, dPdaBmsSsbSu, dPdaBmsSswSu As Decimal
        Dim sPdaBmsDate As String
        Dim iPdaBmsYear, iPdaBmsMon As Integer
        Dim iPdaBmsDay As Integer
        Dim dPcBmsBiSu, dPcBmsBoSu, dPcBmsHaSu, dPcBmsCibSu, dPcBmsCiwSu As Decimal
        Dim dPcBmsDybSu, dPcBmsDywSu, dPcBmsBpbSu, dPcBmsBpwSu As Decimal
        Dim dPcBmsBankKey, dPcBmsGdsKey, dPcBmsMiSu, dPcBmsMcSu, dPcBmsSaSu, dPcBmsMsbSu, dPcBmsMswSu As Decimal
        Dim dPcBmsMcbSu, dPcBmsMcwSu, dPcBmsPsbSu, dPcBmsPswSu, dPcBmsSsbSu, dPcBmsSswSu As Decimal
        Dim sPcBmsDate As String = ""
        Dim iPcBmsYear, iPcBmsMon As Integer
        Dim iPcBmsDay As Integer

        sPdaBmsDate = ""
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
        ' The server query may read a month-suffixed table when fiWelderixMultiTable is 1. Its
        ' ORDER BY must match the device query column for column, because the merge below assumes
        ' both streams ascend by the same key.
        DReader = SAdoCmd.ExecuteReader
        Dim DRdr As SqlCeDataReader
        Dim fiRecCnt As Long
        ' The device query always reads the plain BnkMast table, with the same columns and order
        ' as the server query.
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
        ' Each pass either advances one or both readers or holds one of them. This keeps the two
        ' current rows aligned, so that every key on either side is visited exactly once.
        While True
            ' After this block and the device block, each state is only 0 or 1, so the branch
            ' tests further down never see 2.
            If fiPcRead = 0 Or fiPcRead = 2 Then
                If fiPcRead = 0 Then
                    If DReader.Read() Then
                        ' The server row is loaded into the dPc/iPc/sPc variables. All insert
                        ' and update values come from these.
                        iPcBmsYear = GcGetNullValueC(DReader, "BmsYear")
                        iPcBmsMon = GcGetNullValueC(DReader, "BmsMon")
                        dPcBmsBankKey = GcGetNullValueC(DReader, "BmsBankKey")
                        dPcBmsGdsKey = GcGetNullValueC(DReader, "BmsGdsKey")
                        iPcBmsDay = GcGetNullValueC(DReader, "BmsDay")
                        sPcBmsDate = GsGetNullStringC(DReader, "BmsDate")
                        dPcBmsMiSu = GcGetNullValueC(DReader, "BmsMiSu")
                        dPcBmsMcSu = GcGetNullValueC(DReader, "BmsMcSu")
                        dPcBmsBiSu = GcGetNullValueC(DReader, "BmsBiSu")
                        dPcBmsBoSu = GcGetNullValueC(DReader, "BmsBoSu")
                        dPcBmsSaSu = GcGetNullValueC(DReader, "BmsSaSu")
                        dPcBmsHaSu = GcGetNullValueC(DReader, "BmsHaSu")
                        dPcBmsMsbSu = GcGetNullValueC(DReader, "BmsMsbSu")
                        dPcBmsMswSu = GcGetNullValueC(DReader, "BmsMswSu")
                        dPcBmsMcbSu = GcGetNullValueC(DReader, "BmsMcbSu")
                        dPcBmsMcwSu = GcGetNullValueC(DReader, "BmsMcwSu")
                        dPcBmsCibSu = GcGetNullValueC(DReader, "BmsCibSu")
                        dPcBmsCiwSu = GcGetNullValueC(DReader, "BmsCiwSu")
                        dPcBmsDybSu = GcGetNullValueC(DReader, "BmsDybSu")
                        dPcBmsDywSu = GcGetNullValueC(DReader, "BmsDywSu")
                        dPcBmsBpbSu = GcGetNullValueC(DReader, "BmsBpbSu")
                        dPcBmsBpwSu = GcGetNullValueC(DReader, "BmsBpwSu")
                        dPcBmsPsbSu = GcGetNullValueC(DReader, "BmsPsbSu")
                        dPcBmsPswSu = GcGetNullValueC(DReader, "BmsPswSu")
                        dPcBmsSsbSu = GcGetNullValueC(DReader, "BmsSsbSu")
                        dPcBmsSswSu = GcGetNullValueC(DReader, "BmsSswSu")

                    Else
                        ' Once exhausted, the server side stays at 1, and the server variables
                        ' keep the last row read.
                        fiPcRead = 1
                    End If
                Else
                    ' A held server row (state 2) is reused as is. The state returns to 0 so the
                    ' next pass reads again.
                    fiPcRead = 0
                End If
            End If

            If fiPdaRead = 0 Or fiPdaRead = 2 Then
                If fiPdaRead = 0 Then
                    If DRdr.Read() Then
                        ' The device row is loaded into the dPda/iPda/sPda variables. All update and
                        ' delete WHERE clauses use this key.
                        iPdaBmsYear = GcGetNullValue(DRdr, "BmsYear")
                        iPdaBmsMon = GcGetNullValue(DRdr, "BmsMon")
                        dPdaBmsBankKey = GcGetNullValue(DRdr, "BmsBankKey")
                        dPdaBmsGdsKey = GcGetNullValue(DRdr, "BmsGdsKey")
                        iPdaBmsDay = GcGetNullValue(DRdr, "BmsDay")
                        sPdaBmsDate = GsGetNullString(DRdr, "BmsDate")
                        dPdaBmsMiSu = GcGetNullValue(DRdr, "BmsMiSu")
                        dPdaBmsMcSu = GcGetNullValue(DRdr, "BmsMcSu")
                        dPdaBmsBiSu = GcGetNullValue(DRdr, "BmsBiSu")
                        dPdaBmsBoSu = GcGetNullValue(DRdr, "BmsBoSu")
                        dPdaBmsSaSu = GcGetNullValue(DRdr, "BmsSaSu")
                        dPdaBmsHaSu = GcGetNullValue(DRdr, "BmsHaSu")
                        dPdaBmsMsbSu = GcGetNullValue(DRdr, "BmsMsbSu")
                        dPdaBmsMswSu = GcGetNullValue(DRdr, "BmsMswSu")
                        dPdaBmsMcbSu = GcGetNullValue(DRdr, "BmsMcbSu")
                        dPdaBmsMcwSu = GcGetNullValue(DRdr, "BmsMcwSu")
                        dPdaBmsCibSu = GcGetNullValue(DRdr, "BmsCibSu")
                        dPdaBmsCiwSu = GcGetNullValue(DRdr, "BmsCiwSu")
                        dPdaBmsDybSu = GcGetNullValue(DRdr, "BmsDybSu")
                        dPdaBmsDywSu = GcGetNullValue(DRdr, "BmsDywSu")
                        dPdaBmsBpbSu = GcGetNullValue(DRdr, "BmsBpbSu")
                        dPdaBmsBpwSu = GcGetNullValue(DRdr, "BmsBpwSu")
                        dPdaBmsPsbSu = GcGetNullValue(DRdr, "BmsPsbSu")
                        dPdaBmsPswSu = GcGetNullValue(DRdr, "BmsPswSu")
                        dPdaBmsSsbSu = GcGetNullValue(DRdr, "BmsSsbSu")
                        dPdaBmsSswSu = GcGetNullValue(DRdr, "BmsSswSu")
                    Else
                        fiPdaRead = 1
                    End If
                Else
                    ' A held device row is reused without reading, as on the server side.
                    fiPdaRead = 0
                End If
            End If

            ' With two empty result sets, this exits on the first pass and nothing is written.
            If fiPcRead = 1 And fiPdaRead = 1 Then : Exit While : End If
            ' All four statements are rebuilt on every pass from the current server and device
            ' rows, but at most one of them runs. The single quotes in the date are doubled so
            ' they stay inside the SQL literal.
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
                    & "           " & iPcBmsYear & ", " & iPcBmsMon & ", " & dPcBmsBankKey & ", " _
                    & "           " & dPcBmsGdsKey & ", " & iPcBmsDay & ", '" & Replace(sPcBmsDate, "'", "''") & "', " _
                    & "           " & dPcBmsMiSu & ", " & dPcBmsMcSu & ", " & dPcBmsBiSu & ", " & dPcBmsBoSu & ", " _
                    & "           " & dPcBmsSaSu & ", " & dPcBmsHaSu & ", " & dPcBmsMsbSu & ", " & dPcBmsMswSu & ", " _
                    & "           " & dPcBmsMcbSu & ", " & dPcBmsMcwSu & ", " & dPcBmsCibSu & ", " & dPcBmsCiwSu & ", " _
                    & "           " & dPcBmsDybSu & ", " & dPcBmsDywSu & ", " & dPcBmsBpbSu & ", " & dPcBmsBpwSu & ", " _
                    & "           " & dPcBmsPsbSu & ", " & dPcBmsPswSu & ", " & dPcBmsSsbSu & ", " & dPcBmsSswSu & " " _
                    & "         ) "

            ' The SET list also rewrites the key columns from the server row. This runs only when
            ' the two composite keys compare equal, so in practice the key is unchanged.
            fsPcUpdate = _
                     " Update  BnkMast " _
                     & " Set     BmsYear=" & iPcBmsYear & ", BmsMon=" & iPcBmsMon & ", BmsBankKey=" & dPcBmsBankKey & ", " _
                     & "         BmsGdsKey=" & dPcBmsGdsKey & ", BmsDay=" & iPcBmsDay & ", BmsDate='" & Replace(sPcBmsDate, "'", "''") & "', " _
                     & "         BmsMiSu=" & dPcBmsMiSu & ", BmsMcSu=" & dPcBmsMcSu & ", BmsBiSu=" & dPcBmsBiSu & ", BmsBoSu=" & dPcBmsBoSu & ", " _
                     & "         BmsSaSu=" & dPcBmsSaSu & ", BmsHaSu=" & dPcBmsHaSu & ", BmsMsbSu=" & dPcBmsMsbSu & ", BmsMswSu=" & dPcBmsMswSu & ", " _
                     & "         BmsMcbSu=" & dPcBmsMcbSu & ", BmsMcwSu=" & dPcBmsMcwSu & ", BmsCibSu=" & dPcBmsCibSu & ", BmsCiwSu=" & dPcBmsCiwSu & ", " _
                     & "         BmsDybSu=" & dPcBmsDybSu & ", BmsDywSu=" & dPcBmsDywSu & ", BmsBpbSu=" & dPcBmsBpbSu & ", BmsBpwSu=" & dPcBmsBpwSu & ", " _
                     & "         BmsPsbSu=" & dPcBmsPsbSu & ", BmsPswSu=" & dPcBmsPswSu & ", BmsSsbSu=" & dPcBmsSsbSu & ", BmsSswSu=" & dPcBmsSswSu & " " _
                     & " Where   BmsYear=" & iPdaBmsYear & " And BmsMon=" & iPdaBmsMon & " And BmsBankKey=" & dPdaBmsBankKey & " And BmsGdsKey=" & dPdaBmsGdsKey & " And BmsDay=" & iPdaBmsDay & " "

            fsPcDelete = _
                    " Delete  from    BnkMast " _
                    & " Where   BmsYear=" & iPdaBmsYear & " And BmsMon=" & iPdaBmsMon & " And BmsBankKey=" & dPdaBmsBankKey & " And BmsGdsKey=" & dPdaBmsGdsKey & " And BmsDay=" & iPdaBmsDay & " "

            ' The outer year and month test restricts the delete to this month. Within the month,
            ' it removes the current device row and every device row whose bank, goods and day key
            ' sorts after it.
            fsPcNextDelt = _
                     " Delete  from    BnkMast " _
                     & " Where   BmsYear=" & iPdaBmsYear & " And BmsMon=" & iPdaBmsMon & " And ( " _
                     & "          (BmsYear>" & iPdaBmsYear & ") " _
                     & "Or " _
                     & "          (BmsYear=" & iPdaBmsYear & " And BmsMon>" & iPdaBmsMon & ") " _
                     & "Or " _
                     & "          (BmsYear=" & iPdaBmsYear & " And BmsMon=" & iPdaBmsMon & " And BmsBankKey>" & dPdaBmsBankKey & ") " _
                     & "Or " _
                     & "          (BmsYear=" & iPdaBmsYear & " And BmsMon=" & iPdaBmsMon & " And BmsBankKey=" & dPdaBmsBankKey & " And BmsGdsKey>" & dPdaBmsGdsKey & ") " _
                     & "Or " _
                     & "          (BmsYear=" & iPdaBmsYear & " And BmsMon=" & iPdaBmsMon & " And BmsBankKey=" & dPdaBmsBankKey & " And BmsGdsKey=" & dPdaBmsGdsKey & " And BmsDay>=" & iPdaBmsDay & ")" _
                     & "         ) "
            ' Only server rows remain, so each one is inserted as it is read. The device side
            ' stays at 1 until the server side is exhausted too.
            If fiPcRead = 0 And fiPdaRead = 1 Then
                GAdoCmd.CommandText = fsPcInsert
                fiRecCnt = GAdoCmd.ExecuteNonQuery()
            ElseIf fiPcRead = 1 And fiPdaRead = 0 Then
                ' The server has no more rows, so the current device row and all later ones in
                ' this month are removed with one statement. The loop ends at once, without
                ' reading the rest of the device reader.
                GAdoCmd.CommandText = fsPcNextDelt
                fiRecCnt = GAdoCmd.ExecuteNonQuery()
                Exit While
            Else
                ' The keys are compared as concatenated strings, so their string order must agree
                ' with the numeric ORDER BY for the merge to stay in step. Example: server keys
                ' A,C and device keys B,C. Pass 1: A<B, so A is inserted and B held. Pass 2: C>B,
                ' so B is deleted and C held. Pass 3: C=C, updated only if a value differs. Pass
                ' 4: both readers are exhausted.
                If GsNos4(iPcBmsYear, 0) & GsNos2(iPcBmsMon, 0) _
                        & GsNos10(dPcBmsBankKey, 0) & GsNos10(dPcBmsGdsKey, 0) & GsNos2(iPcBmsDay, 0) _
                        = _
                   GsNos4(iPdaBmsYear, 0) & GsNos2(iPdaBmsMon, 0) _
                        & GsNos10(dPdaBmsBankKey, 0) & GsNos10(dPdaBmsGdsKey, 0) & GsNos2(iPdaBmsDay, 0) Then
                    ' BmsDate and the twenty quantity columns are compared, and equal rows are
                    ' left untouched.
                    If Not (sPcBmsDate = sPdaBmsDate) _
                    Or Not (dPcBmsMiSu = dPdaBmsMiSu) _
                    Or Not (dPcBmsMcSu = dPdaBmsMcSu) _
                    Or Not (dPcBmsBiSu = dPdaBmsBiSu) _
                    Or Not (dPcBmsBoSu = dPdaBmsBoSu) _
                    Or Not (dPcBmsSaSu = dPdaBmsSaSu) _
                    Or Not (dPcBmsHaSu = dPdaBmsHaSu) _
                    Or Not (dPcBmsMsbSu = dPdaBmsMsbSu) _
                    Or Not (dPcBmsMswSu = dPdaBmsMswSu) _
                    Or Not (dPcBmsMcbSu = dPdaBmsMcbSu) _
                    Or Not (dPcBmsMcwSu = dPdaBmsMcwSu) _
                    Or Not (dPcBmsCibSu = dPdaBmsCibSu) _
                    Or Not (dPcBmsCiwSu = dPdaBmsCiwSu) _
                    Or Not (dPcBmsDybSu = dPdaBmsDybSu) _
                    Or Not (dPcBmsDywSu = dPdaBmsDywSu) _
                    Or Not (dPcBmsBpbSu = dPdaBmsBpbSu) _
                    Or Not (dPcBmsBpwSu = dPdaBmsBpwSu) _
                    Or Not (dPcBmsPsbSu = dPdaBmsPsbSu) _
                    Or Not (dPcBmsPswSu = dPdaBmsPswSu) _
                    Or Not (dPcBmsSsbSu = dPdaBmsSsbSu) _
                    Or Not (dPcBmsSswSu = dPdaBmsSswSu) Then
                        GAdoCmd.CommandText = fsPcUpdate
                        fiRecCnt = GAdoCmd.ExecuteNonQuery()
                    End If
                Else
                    If GsNos4(iPcBmsYear, 0) & GsNos2(iPcBmsMon, 0) _
                                & GsNos10(dPcBmsBankKey, 0) & GsNos10(dPcBmsGdsKey, 0) & GsNos2(iPcBmsDay, 0) _
                                > _
                    GsNos4(iPdaBmsYear, 0) & GsNos2(iPdaBmsMon, 0) _
                                & GsNos10(dPdaBmsBankKey, 0) & GsNos10(dPdaBmsGdsKey, 0) & GsNos2(iPdaBmsDay, 0) Then
                        ' The device row's key sorts before the current server row, so no server
                        ' row has that key and it is deleted from the device.
                        GAdoCmd.CommandText = fsPcDelete
                        fiRecCnt = GAdoCmd.ExecuteNonQuery()
                        ' The server row has not been matched yet, so it is held and compared with
                        ' the next device row.
                        fiPcRead = 2
                    Else
                        If GsNos4(iPcBmsYear, 0) & GsNos2(iPcBmsMon, 0) _
                                & GsNos10(dPcBmsBankKey, 0) & GsNos10(dPcBmsGdsKey, 0) & GsNos2(iPcBmsDay, 0) _
                                < _
                        GsNos4(iPdaBmsYear, 0) & GsNos2(iPdaBmsMon, 0) _
                                & GsNos10(dPdaBmsBankKey, 0) & GsNos10(dPdaBmsGdsKey, 0) & GsNos2(iPdaBmsDay, 0) Then
                            ' The server row's key sorts before the current device row, so the
                            ' device lacks it and it is inserted.
                            GAdoCmd.CommandText = fsPcInsert
                            fiRecCnt = GAdoCmd.ExecuteNonQuery()
                            ' The device row is held so the next server row can be compared with
                            ' it.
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
    ''' Runs the ExtMast transfer once per month, from the start month to the end month inclusive.
    ''' The loop stops only when the current month equals the end month exactly, so the end month
    ''' must be reachable by stepping forward from the start.
    ''' </summary>
    Private Sub GtRecvExtMastSel _
        (ByVal iStYear As Integer, ByVal iStMon As Integer, ByVal iEdYear As Integer, ByVal iEdMon As Integer)
        While True
            ' The labels are refreshed before each month's transfer so the current year and month
            ' are shown while it runs.
            ChtMsg2Lbl.Text = "기타재고"
            ChtMsg3Lbl.Text = "ExtMast[" _
                & GsRight("0000" & iStYear, 4) & "/" _
                & GsRight("00" & iStMon, 2) & "]"
            GtDoEvents()
            gtRecvExtMastSub(iStYear, iStMon)
            ' The check comes after the call, so the end month itself is processed, and a range
            ' whose start equals its end runs exactly once.
            If iStYear = iEdYear And iStMon = iEdMon Then : Exit While : End If
            ' Month 13 rolls over to January of the next year. Example: 2005/11 to 2006/02 runs
            ' 2005/11, 2005/12, 2006/01 and 2006/02, making four calls.
            iStMon = iStMon + 1 : If iStMon = 13 Then : iStYear = iStYear + 1 : iStMon = 1 : End If
        End While
    End Sub
End Class
