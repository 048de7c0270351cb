' Brings the local CarMast rows for one month into line with the server's rows by merging two
' sorted readers, and steps through a month range for the BnkMast counterpart. gtRecvCarMastSub
' reads both tables in the same key order and walks them together. It inserts, updates or deletes
' local rows through GAdoCmd so that the local month ends up matching the server month. The fields
' fiPcRead and fiPdaRead carry each reader's state between loop passes, and the fsPc* fields hold
' the SQL built for the current pair of rows. GtRecvBnkMastSel calls gtRecvBnkMastSub once for
' each month from the start month to the end month, inclusive.
Option Strict Off

Imports System.Data.SqlClient
Imports System.Data.SqlServerCe

Partial Public Class PdaRecvFrm
	Inherits System.Windows.Forms.Form
	
    ''' <summary>
    ''' Every change is executed through GAdoCmd against the local table, so the server month is
    ''' only read here.
    ''' </summary>
    Private Sub gtRecvCarMastSub(ByVal iYear As Integer, ByVal iMon As Integer)
        
        Dim iPcYear As Integer
        Dim iPcMon As Integer
        Dim dPcPsnKey As Decimal
        Dim dPcGdsKey As Decimal
        Dim iPcDay As Integer
        Dim sPcDate As String
        Dim dPcMiSu As Decimal
        Dim dPcMcSu As Decimal
        Dim dPcSaSu As Decimal
        Dim dPcHaSu As Decimal

        Dim rsPc As SqlDataReader
        Dim rsPda As SqlCeDataReader

        Dim lRow As Long

        Dim iPdaYear As Integer
        Dim iPdaMon As Integer
        Dim dPdaPsnKey As Decimal
        Dim dPdaGdsKey As Decimal
        Dim iPdaDay As Integer
        Dim sPdaDate As String
        Dim dPdaMiSu As Decimal
        Dim dPdaMcSu As Decimal
        Dim dPdaSaSu As Decimal
        Dim dPdaHaSu As Decimal
        
        Dim sPcKey As String
        Dim sPdaKey As String

        ' Reader states are 0 to read the next row, 1 when the reader is exhausted, and 2 to keep
        ' the current row for one more pass. Both start at 0 so the first pass reads a row from
        ' each side.
        fiPcRead = 0
        fiPdaRead = 0

        sPcDate = ""
        sPdaDate = ""

        ' The server table name gets a month suffix when fiWelderixMultiTable is 1, but the local table
        ' is always CarMast.
        SAdoCmd.CommandText = " Select  CmsYear, CmsMon, CmsPsnKey, " & _
                                     "         CmsGdsKey, CmsDay, CmsDate, " & _
                                     "         CmsMiSu, CmsMcSu, CmsSaSu, CmsHaSu " & _
                              " from    CarMast" & IIf(fiWelderixMultiTable = 1, GsYyMm(iYear, iMon), "") & " " & _
                              " Where   CmsYear=" & iYear & " " & _
                              "   And   CmsMon=" & iMon & " " & _
                              " Order by CmsYear, CmsMon, CmsPsnKey, CmsGdsKey, CmsDay "
        ' Both queries sort by the same five-part key, so the loop below can merge them in one
        ' forward pass, like merging two sorted lists.
        rsPc = SAdoCmd.ExecuteReader

        GAdoCmd.CommandText = " Select  CmsYear, CmsMon, CmsPsnKey, " & _
                              "         CmsGdsKey, CmsDay, CmsDate, " & _
                              "         CmsMiSu, CmsMcSu, CmsSaSu, CmsHaSu " & _
                              " from    CarMast " & _
                              " Where   CmsYear=" & iYear & " " & _
                              "   And   CmsMon=" & iMon & " " & _
                              " Order by CmsYear, CmsMon, CmsPsnKey, CmsGdsKey, CmsDay "
        rsPda = GAdoCmd.ExecuteReader

        Try

        Do
            ' A state of 2 skips the read once and resets to 0, so the row held from the last pass
            ' is compared again against the other side's next row.
            If fiPcRead = 0 Or fiPcRead = 2 Then
                If fiPcRead = 0 Then
                    If rsPc.Read Then
                        iPcYear = GcGetNullValueC(rsPc, "CmsYear")
                        iPcMon = GcGetNullValueC(rsPc, "CmsMon")
                        dPcPsnKey = GcGetNullValueC(rsPc, "CmsPsnKey")
                        dPcGdsKey = GcGetNullValueC(rsPc, "CmsGdsKey")
                        iPcDay = GcGetNullValueC(rsPc, "CmsDay")
                        sPcDate = GsGetNullStringC(rsPc, "CmsDate")
                        dPcMiSu = GcGetNullValueC(rsPc, "CmsMiSu")
                        dPcMcSu = GcGetNullValueC(rsPc, "CmsMcSu")
                        dPcSaSu = GcGetNullValueC(rsPc, "CmsSaSu")
                        dPcHaSu = GcGetNullValueC(rsPc, "CmsHaSu")
                    Else
                        ' Once a reader is exhausted its state stays 1, and no further reads
                        ' happen because the outer condition no longer holds.
                        fiPcRead = 1
                    End If
                Else
                    fiPcRead = 0
                End If
            End If

            If fiPdaRead = 0 Or fiPdaRead = 2 Then
                If fiPdaRead = 0 Then
                    If rsPda.Read Then
                        iPdaYear = GcGetNullValue(rsPda, "CmsYear")
                        iPdaMon = GcGetNullValue(rsPda, "CmsMon")
                        dPdaPsnKey = GcGetNullValue(rsPda, "CmsPsnKey")
                        dPdaGdsKey = GcGetNullValue(rsPda, "CmsGdsKey")
                        iPdaDay = GcGetNullValue(rsPda, "CmsDay")
                        sPdaDate = GsGetNullString(rsPda, "CmsDate")
                        dPdaMiSu = GcGetNullValue(rsPda, "CmsMiSu")
                        dPdaMcSu = GcGetNullValue(rsPda, "CmsMcSu")
                        dPdaSaSu = GcGetNullValue(rsPda, "CmsSaSu")
                        dPdaHaSu = GcGetNullValue(rsPda, "CmsHaSu")
                    Else
                        fiPdaRead = 1
                    End If
                Else
                    fiPdaRead = 0
                End If
            End If

            ' If both months are empty, this exits on the first pass without running any SQL.
            If fiPcRead = 1 And fiPdaRead = 1 Then
                Exit Do
            End If

            ' 입력 SQL문
            fsPcInsert = " Insert  into CarMast " & _
                         "         ( " & _
                         "          CmsYear, CmsMon, CmsPsnKey, " & _
                         "          CmsGdsKey, CmsDay, CmsDate, " & _
                         "          CmsMiSu, CmsMcSu, CmsSaSu, CmsHaSu " & _
                         "         ) " & _
                         " Values " & _
                         " ( " & _
                         "          " & iPcYear & ", " & iPcMon & ", " & dPcPsnKey & ", " & _
                         "          " & dPcGdsKey & ", " & iPcDay & ", '" & sPcDate & "', " & _
                         "          " & dPcMiSu & ", " & dPcMcSu & ", " & dPcSaSu & ", " & dPcHaSu & " " & _
                         "         ) "
            ' 수정 SQL문
            fsPcUpdate = " Update  CarMast " & _
                         " Set     CmsYear=" & iPcYear & ", CmsMon=" & iPcMon & ", CmsPsnKey=" & dPcPsnKey & ", " & _
                         "         CmsGdsKey=" & dPcGdsKey & ", CmsDay=" & iPcDay & ", CmsDate='" & sPcDate & "', " & _
                         "         CmsMiSu=" & dPcMiSu & ", CmsMcSu=" & dPcMcSu & ", CmsSaSu=" & dPcSaSu & ", CmsHaSu=" & dPcHaSu & " " & _
                         " Where   CmsYear=" & iPdaYear & " And CmsMon=" & iPdaMon & " And CmsPsnKey=" & dPdaPsnKey & " And CmsGdsKey=" & dPdaGdsKey & " And CmsDay=" & iPdaDay & " "
            ' 삭제 SQL문
            fsPcDelete = " Delete  from    CarMast " & _
                         " Where   CmsYear=" & iPdaYear & " And CmsMon=" & iPdaMon & " And CmsPsnKey=" & dPdaPsnKey & " And CmsGdsKey=" & dPdaGdsKey & " And CmsDay=" & iPdaDay & " "
            ' 삭제 SQL문
            fsPcNextDelt = " Delete  from    CarMast " & _
                           " Where   CmsYear=" & iPdaYear & " And CmsMon=" & iPdaMon & " And ( " & _
                                    "          (CmsYear>" & iPdaYear & ") Or " & _
                                    "          (CmsYear=" & iPdaYear & " And CmsMon>" & iPdaMon & ") Or " & _
                                    "          (CmsYear=" & iPdaYear & " And CmsMon=" & iPdaMon & " And CmsPsnKey>" & dPdaPsnKey & ") Or " & _
                                    "          (CmsYear=" & iPdaYear & " And CmsMon=" & iPdaMon & " And CmsPsnKey=" & dPdaPsnKey & " And CmsGdsKey>" & dPdaGdsKey & ") Or " & _
                                    "          (CmsYear=" & iPdaYear & " And CmsMon=" & iPdaMon & " And CmsPsnKey=" & dPdaPsnKey & " And CmsGdsKey=" & dPdaGdsKey & " And CmsDay>=" & iPdaDay & ")" & _
                                    "          ) "

            ' Only the server side still has a row, so it is inserted with its own values. The
            ' local state stays 1, and each later pass inserts the next server row.
            If fiPcRead = 0 And fiPdaRead = 1 Then
                GAdoCmd.CommandText = fsPcInsert
                lRow = GAdoCmd.ExecuteNonQuery
            ElseIf fiPcRead = 1 And fiPdaRead = 0 Then
                ' The server is exhausted, so this local row and every later one of this month in
                ' key order is deleted in one statement, and the loop ends.
                GAdoCmd.CommandText = fsPcNextDelt
                lRow = GAdoCmd.ExecuteNonQuery
                Exit Do
            Else
                ' The key strings join the five key parts in ORDER BY order. Comparing them as
                ' strings follows that order only if each GsNos piece has a fixed width.
                sPcKey = GsNos4(iPcYear, 0) & GsNos2(iPcMon, 0) & GsNos10(dPcPsnKey, 0) & GsNos10(dPcGdsKey, 0) & GsNos2(iPcDay, 0)
                sPdaKey = GsNos4(iPdaYear, 0) & GsNos2(iPdaMon, 0) & GsNos10(dPdaPsnKey, 0) & GsNos10(dPdaGdsKey, 0) & GsNos2(iPdaDay, 0)

                ' When the keys match, both states stay 0, so both sides advance on the next pass.
                If sPcKey = sPdaKey Then
                    ' CmsDate and the four quantities are compared, so a difference in any of
                    ' them is sent to the local table.
                    If sPcDate <> sPdaDate Or dPcMiSu <> dPdaMiSu Or dPcMcSu <> dPdaMcSu Or dPcSaSu <> dPdaSaSu Or dPcHaSu <> dPdaHaSu Then
                        ' The update sets every column from the server row and finds the local row
                        ' by the local key, which is equal here.
                        GAdoCmd.CommandText = fsPcUpdate
                        lRow = GAdoCmd.ExecuteNonQuery
                    End If
                Else
                    sPcKey = GsNos4(iPcYear, 0) & GsNos2(iPcMon, 0) & GsNos10(dPcPsnKey, 0) & GsNos10(dPcGdsKey, 0) & GsNos2(iPcDay, 0)
                    sPdaKey = GsNos4(iPdaYear, 0) & GsNos2(iPdaMon, 0) & GsNos10(dPdaPsnKey, 0) & GsNos10(dPdaGdsKey, 0) & GsNos2(iPdaDay, 0)

                    ' For example, take server days 1 and 3 and local days 2 and 3, with the other
                    ' key parts equal. On pass one, 1 is below 2, so day 1 is inserted and local
                    ' day 2 is held. On pass two, 3 is above 2, so day 2 is deleted and server day
                    ' 3 is held. On pass three, 3 matches 3 and is updated only if its data
                    ' differs. On pass four, both readers are exhausted and the loop ends.
                    If sPcKey > sPdaKey Then
                        ' The local row sorts before the current server row, so it has no server
                        ' match and is deleted by its own key. Setting fiPcRead to 2 keeps the
                        ' server row for comparison with the next local row.
                        GAdoCmd.CommandText = fsPcDelete
                        lRow = GAdoCmd.ExecuteNonQuery
                        fiPcRead = 2
                    Else
                        sPcKey = GsNos4(iPcYear, 0) & GsNos2(iPcMon, 0) & GsNos10(dPcPsnKey, 0) & GsNos10(dPcGdsKey, 0) & GsNos2(iPcDay, 0)
                        sPdaKey = GsNos4(iPdaYear, 0) & GsNos2(iPdaMon, 0) & GsNos10(dPdaPsnKey, 0) & GsNos10(dPdaGdsKey, 0) & GsNos2(iPdaDay, 0)

                        If sPcKey < sPdaKey Then
                            ' The server row sorts before the current local row, so it is missing
                            ' locally and is inserted. Setting fiPdaRead to 2 keeps the local row
                            ' so the next server row is compared with it.
                            GAdoCmd.CommandText = fsPcInsert
                            lRow = GAdoCmd.ExecuteNonQuery

                            fiPdaRead = 2
                        End If
                    End If
                End If
            End If
        Loop
        Finally
        ' The readers are closed in Finally, so this also runs when a statement inside the loop
        ' throws.
        rsPc.Close()
        rsPda.Close()
        End Try
    End Sub
    
	
	''' <summary>
	''' Months are stepped from the start month to the end month inclusive, rolling December into
	''' January of the next year. For 2023/11 to 2024/02, gtRecvBnkMastSub runs for 2023/11,
	''' 2023/12, 2024/01 and 2024/02.
	''' </summary>
	Private Sub GtRecvBnkMastSel(ByVal iStYear As Integer, ByVal iStMon As Integer, ByVal iEdYear As Integer, ByVal iEdMon As Integer)
		Do 
			ChtMsg2Lbl.Text = "창고재고"
            ' The labels are set before the call for that month, so they name the month about to
            ' be processed.
            ChtMsg3Lbl.Text = "BnkMast[" & GsRight("0000" & iStYear, 4) & "/" & GsRight("00" & iStMon, 2) & "]"
			GtDoEvents()

			Call gtRecvBnkMastSub(iStYear, iStMon)

			' The end check comes after the call, so the end month itself is processed, and a
			' range whose start equals its end runs exactly once.
			If iStYear = iEdYear And iStMon = iEdMon Then
				Exit Do
			End If

			iStMon = iStMon + 1
			If iStMon = 13 Then
				iStYear = iStYear + 1
				iStMon = 1
			End If
		Loop 
	End Sub
End Class
