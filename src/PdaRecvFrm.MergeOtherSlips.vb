' Brings one month of the handheld's local SQL Server CE ExtChit rows into line with the matching
' SQL Server rows, and steps a second routine over a range of months. gtRecvExtChitSub opens one
' reader on each database, both sorted by the same five-part key, and walks them together as a
' merge. A server row missing locally is inserted, a local row missing on the server is deleted,
' and a matching pair is updated when its compared data differs. Every write goes through
' basCommon.GAdoCmd, so only the local side changes. The flags fiPcRead and fiPdaRead carry the
' merge state, and fsPcInsert, fsPcUpdate, fsPcDelete and fsPcNextDelt are rebuilt on each pass
' from the current pair of rows. GtRecvExtGodsSel drives gtRecvExtGodsSub across a year/month
' range and shows progress in two labels.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Imports System.Data.SqlServerCe
Partial Public Class PdaRecvFrm
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Merges one month's ExtChit rows for one EctIO group: iSel = 1 selects EctIO = 1, and any
	''' other value selects EctIO &gt; 1. Both readers must return rows in the same key order (year,
	''' month, IO, day, slip number), because the loop only ever advances the side whose key is
	''' smaller. Example: server keys 1, 2, 4 against handheld keys 2, 3 give insert 1, compare 2
	''' with 2, delete 3, insert 4, then stop once both sides are exhausted.
	''' </summary>
	Private Sub gtRecvExtChitSub(ByVal iYear As Integer, ByVal iMon As Integer, ByVal iSel As Integer)

		' Server reader (SQL Server). Its current row is loaded into the variables ending in _p.
		Dim SAdoRs As SqlDataReader
		' Handheld reader (SQL Server CE). Its current row is loaded into the unsuffixed
		' variables.
		Dim GAdoRs As SqlCeDataReader

        Dim miRecvCount As Long

		' Read state for each side: 0 means read the next row this pass, 2 means keep the current
		' row for one more pass, and 1 means the reader is exhausted. Both flags start at 0, so
		' the first pass reads one row from each side.
		fiPcRead = 0 
		fiPdaRead = 0
		
' Local Variable Definition Begin
		Dim viBank2Key As Decimal    
		Dim viBankKey As Decimal     

		Dim viPsnKey As Decimal      
		Dim viTrsKey As Decimal      

		Dim vsBigo1 As String        
		Dim vsBigo2 As String
		
		Dim viSss1 As Long
		Dim viSss2 As Long
		Dim viSss3 As Long
		Dim viSss4 As Long
		Dim viSss5 As Long
		Dim viSss6 As Long
		Dim viSss7 As Long
		Dim viSss8 As Long
		Dim viSss9 As Long
		Dim viSss10 As Long
		
		Dim viYear As Integer        
		Dim viMon As Integer         
		Dim viDay As Integer         
		Dim viIO As Integer          
		
		Dim VsDate As String         
		Dim viChtNo As Long      
		Dim viSangHa As Integer

		Dim vsWrtDate As String       
		Dim vsWrtTime As String       
		
		Dim ViYear_p As Integer        
		Dim ViMon_p As Integer         
		Dim ViDay_p As Integer         
		Dim ViIO_p As Integer          
		
		Dim VsDate_p As String         
		Dim ViChtNo_p As Long      

		Dim viBank2Key_p As Decimal   
		Dim viBankKey_p As Decimal    
		Dim viPsnKey_p As Decimal     
		Dim viTrsKey_p As Decimal     
		Dim vsBigo1_p As String 
		Dim vsBigo2_p As String
		Dim viSangHa_p As Integer
		
		Dim vsWrtDate_p As String       
		Dim vsWrtTime_p As String      

		Dim viSss1_p As Long
		Dim viSss2_p As Long
		Dim viSss3_p As Long
		Dim viSss4_p As Long
		Dim viSss5_p As Long
		Dim viSss6_p As Long
		Dim viSss7_p As Long
		Dim viSss8_p As Long
		Dim viSss9_p As Long
		Dim viSss10_p As Long


		' Strings start empty because the insert and update text is built on every pass, even
		' while one side has not yet produced a row.
		VsDate = ""
		VsDate_p = ""
		vsBigo1_p = ""
		vsBigo2_p = ""		

		vsBigo1 = ""
		vsBigo2 = ""

		vsWrtDate_p = ""
		vsWrtDate = ""
		vsWrtTime_p = ""
		vsWrtTime = ""

' Local Variable Definition End.
        basCommon.SAdoCmd.CommandText = " Select  EctYear, EctMon, EctIO, EctDay, " & _
                         "         EctDate, EctChtNo, EctSangHa, " & _
                         "         EctPsnKey, EctTrsKey, EctBankKey, EctBank2Key, " & _
                         "         EctBigo1, EctBigo2, EctWrtDate, EctWrtTime, " & _
                         "         EctSss1, EctSss2, EctSss3, EctSss4, EctSss5, " & _
                         "         EctSss6, EctSss7, EctSss8, EctSss9, EctSss10 " & _
                         " from    ExtChit" & IIf(fiWelderixMultiTable = 1, basDateTime.GsYyMm(iYear, iMon), "") & " " & _
                         " Where   EctYear=" & iYear & " " & _
                         "   And   EctMon=" & iMon & " " & _
                         "   And   " & IIf(iSel = 1, "EctIO=1", "EctIO>1") & " " & _
                         " Order by EctYear, EctMon, EctIO, EctDay, EctChtNo "

		' When fiWelderixMultiTable = 1, the server query reads a table whose name is ExtChit
		' followed by the text from basDateTime.GsYyMm for the month. The handheld query always
		' reads ExtChit.
		SAdoRs = basCommon.SAdoCmd.ExecuteReader

        ' Uses the same columns, filter and ORDER BY as the server query, so the two row streams
        ' line up key by key.
        basCommon.GAdoCmd.CommandText = " Select  EctYear, EctMon, EctIO, EctDay, " & _
                                        "         EctDate, EctChtNo, EctSangHa, " & _
                                        "         EctPsnKey, EctTrsKey, EctBankKey, EctBank2Key, " & _
                                        "         EctBigo1, EctBigo2, EctWrtDate, EctWrtTime, " & _
                                        "         EctSss1, EctSss2, EctSss3, EctSss4, EctSss5, " & _
                                        "         EctSss6, EctSss7, EctSss8, EctSss9, EctSss10 " & _
                                        " from    ExtChit " & _
                                        " Where   EctYear=" & iYear & " " & _
                                         "   And   EctMon=" & iMon & " " & _
                                         "   And   " & IIf(iSel = 1, "EctIO=1", "EctIO>1") & " " & _
                                         " Order by EctYear, EctMon, EctIO, EctDay, EctChtNo "

		GAdoRs = basCommon.GAdoCmd.ExecuteReader

		Try

        
        
		' Each pass first refills whichever side is marked for reading, then acts on the current
		' pair. After the two read blocks, each flag is only 0 (row present) or 1 (exhausted),
		' since a 2 is turned back into 0 without reading.
		Do While True

			If fiPcRead = 0 Or fiPcRead = 2 Then 
				
				If fiPcRead = 0 Then 
					If SAdoRs.Read = True Then 
						viYear_p = Convert.ToInt32(basCommon.GcGetNullValueC(SAdoRs, "EctYear"))            
						viMon_p = Convert.ToInt32(basCommon.GcGetNullValueC(SAdoRs, "EctMon"))             
						viIO_p = Convert.ToInt32(basCommon.GcGetNullValueC(SAdoRs, "EctIO"))              
						viDay_p = Convert.ToInt32(basCommon.GcGetNullValueC(SAdoRs, "EctDay"))             
						VsDate_p = basCommon.GsGetNullStringC(SAdoRs, "EctDate")           
						viChtNo_p = Convert.ToInt64(basCommon.GcGetNullValueC(SAdoRs, "EctChtNo"))         
						viSangHa_p = Convert.ToInt32(basCommon.GiGetNullBitC(SAdoRs, "EctSangHa"))

						viPsnKey_p = basCommon.GcGetNullValueC(SAdoRs, "EctPsnKey")        
						viTrsKey_p = basCommon.GcGetNullValueC(SAdoRs, "EctTrsKey")         
						viBankKey_p = basCommon.GcGetNullValueC(SAdoRs, "EctBankKey")        
						viBank2Key_p = basCommon.GcGetNullValueC(SAdoRs, "EctBank2Key")        
						vsBigo1_p = basCommon.GsGetNullStringC(SAdoRs, "EctBigo1")
						vsBigo2_p = basCommon.GsGetNullStringC(SAdoRs, "EctBigo2")
						vsWrtDate_p = basCommon.GsGetNullStringC(SAdoRs, "EctWrtDate")      
						vsWrtTime_p = basCommon.GsGetNullStringC(SAdoRs, "EctWrtTime")      

						viSss1_p = Convert.ToInt64(basCommon.GcGetNullValueC(SAdoRs, "EctSss1"))
						viSss2_p = Convert.ToInt64(basCommon.GcGetNullValueC(SAdoRs, "EctSss2"))
						viSss3_p = Convert.ToInt64(basCommon.GcGetNullValueC(SAdoRs, "EctSss3"))
						viSss4_p = Convert.ToInt64(basCommon.GcGetNullValueC(SAdoRs, "EctSss4"))
						viSss5_p = Convert.ToInt64(basCommon.GcGetNullValueC(SAdoRs, "EctSss5"))
						viSss6_p = Convert.ToInt64(basCommon.GcGetNullValueC(SAdoRs, "EctSss6"))
						viSss7_p = Convert.ToInt64(basCommon.GcGetNullValueC(SAdoRs, "EctSss7"))
						viSss8_p = Convert.ToInt64(basCommon.GcGetNullValueC(SAdoRs, "EctSss8"))
						viSss9_p = Convert.ToInt64(basCommon.GcGetNullValueC(SAdoRs, "EctSss9"))
						viSss10_p = Convert.ToInt64(basCommon.GcGetNullValueC(SAdoRs, "EctSss10"))

						viSss1_p = 0

					Else
						' Server rows are used up. The flag stays 1 from here on, because neither
						' read block changes a 1.
						fiPcRead = 1
					End If
				Else
					' Held row: skip the read this pass and read again on the next one.
					fiPcRead = 0
				End If
			End If
			 
			If fiPdaRead = 0 Or fiPdaRead = 2 Then 
				If fiPdaRead = 0 Then 
					If GAdoRs.Read = True Then 
						viYear = Convert.ToInt32(basCommon.GcGetNullValue(GAdoRs, "EctYear"))             
						viMon = Convert.ToInt32(basCommon.GcGetNullValue(GAdoRs, "EctMon"))              
						viIO = Convert.ToInt32(basCommon.GcGetNullValue(GAdoRs, "EctIO"))               
						viDay = Convert.ToInt32(basCommon.GcGetNullValue(GAdoRs, "EctDay"))              
						VsDate = basCommon.GsGetNullString(GAdoRs, "EctDate")                
						viChtNo = Convert.ToInt64(basCommon.GcGetNullValue(GAdoRs, "EctChtNo"))            
						viSangHa = Convert.ToInt32(basCommon.GcGetNullValue(GAdoRs, "EctSangHa"))

						viPsnKey = basCommon.GcGetNullValue(GAdoRs, "EctPsnKey")         
						viTrsKey = basCommon.GcGetNullValue(GAdoRs, "EctTrsKey")          
						viBankKey = basCommon.GcGetNullValue(GAdoRs, "EctBankKey")         
						viBank2Key = basCommon.GcGetNullValue(GAdoRs, "EctBank2Key")         
						vsBigo1 = basCommon.GsGetNullString(GAdoRs, "EctBigo1")    
						vsBigo2 = basCommon.GsGetNullString(GAdoRs, "EctBigo2")
						vsWrtDate = basCommon.GsGetNullString(GAdoRs, "EctWrtDate")      
						vsWrtTime = basCommon.GsGetNullString(GAdoRs, "EctWrtTime")      

						viSss1 = Convert.ToInt64(basCommon.GcGetNullValue(GAdoRs, "EctSss1"))
						viSss2 = Convert.ToInt64(basCommon.GcGetNullValue(GAdoRs, "EctSss2"))
						viSss3 = Convert.ToInt64(basCommon.GcGetNullValue(GAdoRs, "EctSss3"))
						viSss4 = Convert.ToInt64(basCommon.GcGetNullValue(GAdoRs, "EctSss4"))
						viSss5 = Convert.ToInt64(basCommon.GcGetNullValue(GAdoRs, "EctSss5"))
						viSss6 = Convert.ToInt64(basCommon.GcGetNullValue(GAdoRs, "EctSss6"))
						viSss7 = Convert.ToInt64(basCommon.GcGetNullValue(GAdoRs, "EctSss7"))
						viSss8 = Convert.ToInt64(basCommon.GcGetNullValue(GAdoRs, "EctSss8"))
						viSss9 = Convert.ToInt64(basCommon.GcGetNullValue(GAdoRs, "EctSss9"))
						viSss10 = Convert.ToInt64(basCommon.GcGetNullValue(GAdoRs, "EctSss10"))
					Else
						fiPdaRead = 1
					End If
				Else
					fiPdaRead = 0
				End If
			End If

			' Normal end, reached when every row on both sides has been consumed, before any
			' statement is built from the last pair.
			If fiPcRead = 1 And fiPdaRead = 1 Then
				Exit Do
			End If

			' The insert uses only the server row's values. Text values have their single quotes
			' doubled so they stay inside their SQL literals, and numbers are concatenated as they
			' stand.
			fsPcInsert = " Insert  into ExtChit " & _
						 "         ( " & _
						 "          EctYear, EctMon, EctIO, EctDay, " & _
						 "          EctDate, EctChtNo, EctSangHa, " & _
						 "          EctPsnKey, EctTrsKey, EctBankKey, EctBank2Key, " & _
						 "          EctBigo1, EctBigo2, EctWrtDate, EctWrtTime, " & _
						 "          EctSss1, EctSss2, EctSss3, EctSss4, EctSss5, " & _
						 "          EctSss6, EctSss7, EctSss8, EctSss9, EctSss10 " & _
						 "         ) " & _
						 " Values " & _
						 " ( " & _
						 "          " & viYear_p & ", " & viMon_p & ", " & viIO_p & ", " & viDay_p & ", " & _
						 "          '" & Replace(VsDate_p, "'", "''") & "', " & viChtNo_p & ", " & viSangHa_p & ", " & _
						 "          " & viPsnKey_p & ", " & viTrsKey_p & ", " & viBankKey_p & ", " & viBank2Key_p & ", " & _
						 "          '" & Replace(vsBigo1_p, "'", "''") & "', '" & Replace(vsBigo2_p, "'", "''") & "', '" & Replace(vsWrtDate_p, "'", "''") & "', '" & Replace(vsWrtTime_p, "'", "''") & "', " & _
						 "          " & viSss1_p & ", " & viSss2_p & ", " & viSss3_p & ", " & viSss4_p & ", " & viSss5_p & ", " & _
						 "          " & viSss6_p & ", " & viSss7_p & ", " & viSss8_p & ", " & viSss9_p & ", " & viSss10_p & " " & _
						 "         ) "
						 

			' Copies every server column onto the handheld row found by the handheld key. It runs
			' only when the two keys are equal, so the key columns are rewritten with the same
			' values.
			fsPcUpdate = " Update  ExtChit " & _
						 " Set     EctYear=" & viYear_p & ", EctMon=" & viMon_p & ", EctIO=" & viIO_p & ", EctDay=" & viDay_p & ", " & _
						 "         EctDate='" & Replace(VsDate_p, "'", "''") & "', EctChtNo=" & viChtNo_p & ", EctSangHa=" & viSangHa_p & ", " & _
						 "         EctPsnKey=" & viPsnKey_p & ", EctTrsKey=" & viTrsKey_p & ", EctBankKey=" & viBankKey_p & ", EctBank2Key=" & viBank2Key_p & ", " & _
						 "         EctBigo1='" & Replace(vsBigo1_p, "'", "''") & "', EctBigo2='" & Replace(vsBigo2_p, "'", "''") & "', EctWrtDate='" & Replace(vsWrtDate_p, "'", "''") & "', EctWrtTime='" & Replace(vsWrtTime_p, "'", "''") & "', " & _
						 "         EctSss1=" & viSss1_p & ", EctSss2=" & viSss2_p & ", EctSss3=" & viSss3_p & ", EctSss4=" & viSss4_p & ", EctSss5=" & viSss5_p & ", " & _
						 "         EctSss6=" & viSss6_p & ", EctSss7=" & viSss7_p & ", EctSss8=" & viSss8_p & ", EctSss9=" & viSss9_p & ", EctSss10=" & viSss10_p & " " & _
						 " Where   EctYear=" & viYear & " And EctMon=" & viMon & " And EctIO=" & viIO & " And EctDay=" & viDay & " And EctChtNo=" & viChtNo & " "

			' Removes just the current handheld row, located by its own key.
			fsPcDelete = " Delete  from    ExtChit " & _
						 " Where   EctYear=" & viYear & " And EctMon=" & viMon & " And EctIO=" & viIO & " And EctDay=" & viDay & " And EctChtNo=" & viChtNo & " "

			' Covers every handheld row of this month and EctIO group whose key is at or after the
			' current handheld row.
			fsPcNextDelt = " Delete  from    ExtChit " & _
						  " Where   EctYear=" & iYear & " And EctMon=" & iMon & " And " & IIf(iSel = 1, "EctIO=1", "EctIO>1") & " And ( " & _
						  "          (EctYear>" & viYear & ") Or " & _
						  "          (EctYear=" & viYear & " And EctMon>" & viMon & ") Or " & _
						  "          (EctYear=" & viYear & " And EctMon=" & viMon & " And EctIO>" & viIO & ") Or " & _
						  "          (EctYear=" & viYear & " And EctMon=" & viMon & " And EctIO=" & viIO & " And EctDay>" & viDay & ") Or " & _
						  "          (EctYear=" & viYear & " And EctMon=" & viMon & " And EctIO=" & viIO & " And EctDay=" & viDay & " And EctChtNo>=" & viChtNo & ") " & _
						  "         ) "

			' The handheld side is exhausted but a server row remains, so that row is added.
			' fiPcRead stays 0, so the next server row is read on the next pass.
			If fiPcRead = 0 And fiPdaRead = 1 Then
                basCommon.GAdoCmd.CommandText = (fsPcInsert)
                miRecvCount = basCommon.GAdoCmd.ExecuteNonQuery
            ElseIf fiPcRead = 1 And fiPdaRead = 0 Then
                ' The server side is exhausted while a handheld row remains. Every remaining
                ' handheld row in this month and group is removed in one statement, so the loop
                ' can end at once instead of deleting row by row.
                basCommon.GAdoCmd.CommandText = (fsPcNextDelt)
                miRecvCount = basCommon.GAdoCmd.ExecuteNonQuery
                Exit Do
            Else
                ' Both sides have a row here. Keys are compared as concatenated strings of year,
                ' month, IO, day and slip number. This ordering agrees with the ORDER BY only
                ' while each formatted part comes out at a fixed width.
                If (basString.GsNos4(viYear_p, 0) & basString.GsNos2(viMon_p, 0) & basString.GsNos2(viIO_p, 0) & basString.GsNos2(viDay_p, 0) & basString.GsNos6(viChtNo_p, 0)) = (basString.GsNos4(viYear, 0) & basString.GsNos2(viMon, 0) & basString.GsNos2(viIO, 0) & basString.GsNos2(viDay, 0) & basString.GsNos6(viChtNo, 0)) Then
                    ' Same key. The row is rewritten only when a compared field differs.
                    ' EctWrtDate and EctWrtTime are not compared, so a change in only those fields
                    ' is not sent.
                    If VsDate_p <> VsDate _
                          Or viSangHa_p <> viSangHa _
                          Or viPsnKey_p <> viPsnKey _
                          Or viTrsKey_p <> viTrsKey _
                          Or viBankKey_p <> viBankKey _
                          Or viBank2Key_p <> viBank2Key _
                          Or vsBigo1_p <> vsBigo1 _
                          Or vsBigo2_p <> vsBigo2 _
                          Or viSss1_p <> viSss1 _
                          Or viSss2_p <> viSss2 _
                          Or viSss3_p <> viSss3 _
                          Or viSss4_p <> viSss4 _
                          Or viSss5_p <> viSss5 _
                          Or viSss6_p <> viSss6 _
                          Or viSss7_p <> viSss7 _
                          Or viSss8_p <> viSss8 _
                          Or viSss9_p <> viSss9 _
                          Or viSss10_p <> viSss10 _
                          Then
                        basCommon.GAdoCmd.CommandText = (fsPcUpdate)
                        miRecvCount = basCommon.GAdoCmd.ExecuteNonQuery
                    End If
                Else
                    ' The server key is larger, so the handheld row has no server match: delete
                    ' it. The server row is held (flag 2) so it is compared with the next handheld
                    ' row.
                    If (basString.GsNos4(viYear_p, 0) & basString.GsNos2(viMon_p, 0) & basString.GsNos2(viIO_p, 0) & basString.GsNos2(viDay_p, 0) & basString.GsNos6(viChtNo_p, 0)) > (basString.GsNos4(viYear, 0) & basString.GsNos2(viMon, 0) & basString.GsNos2(viIO, 0) & basString.GsNos2(viDay, 0) & basString.GsNos6(viChtNo, 0)) Then
                        basCommon.GAdoCmd.CommandText = (fsPcDelete)
                        miRecvCount = basCommon.GAdoCmd.ExecuteNonQuery

                        fiPcRead = 2
                    Else
                        ' The server key is smaller, so the server row is missing locally: insert
                        ' it. The handheld row is held (flag 2) for the next comparison.
                        If (basString.GsNos4(viYear_p, 0) & basString.GsNos2(viMon_p, 0) & basString.GsNos2(viIO_p, 0) & basString.GsNos2(viDay_p, 0) & basString.GsNos6(viChtNo_p, 0)) < (basString.GsNos4(viYear, 0) & basString.GsNos2(viMon, 0) & basString.GsNos2(viIO, 0) & basString.GsNos2(viDay, 0) & basString.GsNos6(viChtNo, 0)) Then
                            basCommon.GAdoCmd.CommandText = (fsPcInsert)
                            miRecvCount = basCommon.GAdoCmd.ExecuteNonQuery

                            fiPdaRead = 2
                        End If
                    End If
                End If
            End If
		Loop

		Finally
			' Closes both readers whether the loop ends by Exit Do or by an exception.
			SAdoRs.Close()
			GAdoRs.Close()
		End Try
	End Sub
	
	''' <summary>
	''' Runs gtRecvExtGodsSub once for each month from the start month to the end month inclusive,
	''' passing iSel through unchanged. The end must be reachable by stepping forward from the
	''' start, because the exit test checks only for an exact match. Example: 2023/11 to 2024/02
	''' runs 2023/11, 2023/12, 2024/01 and 2024/02.
	''' </summary>
	Private Sub GtRecvExtGodsSel(ByVal iStYear As Integer, ByVal iStMon As Integer, ByVal iEdYear As Integer, ByVal iEdMon As Integer, ByVal iSel As Integer)
		Do While True
			' iSel = 1 shows the first caption, and any other value shows the second.
			If iSel = 1 Then
				ChtMsg2Lbl.Text = "차량전표"
			Else
				ChtMsg2Lbl.Text = "기타전표"
			End If

			' Progress label for the current month, built from zero-prefixed year and month text
			' passed to basString.GsRight with widths 4 and 2.
			ChtMsg3Lbl.Text = "ExtGods[" & basString.GsRight("0000" & CStr(iStYear), 4) & "/" & basString.GsRight("00" & CStr(iStMon), 2) & "]"
			basCommon.GtDoEvents()

			gtRecvExtGodsSub(iStYear, iStMon, iSel)

			' The exit test comes after the call, so the end month itself is processed.
			If (iStYear = iEdYear) And (iStMon = iEdMon) Then Exit Do

			iStMon = iStMon + 1
			' Month 13 rolls over to month 1 of the next year.
			If iStMon = 13 Then
				iStYear = iStYear + 1
				iStMon = 1
			End If
		Loop
	End Sub

	
End Class
