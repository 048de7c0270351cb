' Deletes a stored MipChit slip with its MipGods lines, and inserts an ExtChit slip with its goods
' lines. Each function runs in one SqlCe transaction on the shared basCommon connection and
' command, and works on the module-level Mct/Mcg or Ect/Ecg records. Each builds a text log of the
' slip and commits only when the master update and the log write both succeed; otherwise it rolls
' back. Both return "" on success and an error text otherwise, and append their tag to
' GsWrtChtErr. GtComputePtsList splits the slip total into shared GcPts amounts and is called on
' the delete path before the master subtraction.
Imports System.Data.SqlServerCe
Imports bbPDAapi
Partial Module basChitWrite
	'----------------------------------------------------------------------------------------------
	Public Function GtMipChitDelete() As String
		Dim rdMipChit As SqlCeDataReader = Nothing
		Dim GlRowCount As Long
		Dim iGoods As Integer
		Dim sRes As String
		Dim Tran As SqlCeTransaction
		'----------------------------------------------------------------------------------------------
		Tran = basCommon.GAdoCon.BeginTransaction()
		sRes = "?"
		GsWrtChtErr = ""
		GoWrtChtNo = 0									' 전표번호 클리어	
		' These backup calls run before GtMipChitClear, GtMipGodsClear and the reader loops below,
		' which refill the slip records.
		Call GtMoveMctToBack()
		Call GtMoveMcgToBack()
		'-------------------------------------------------------------------------- MipChit 자료잇는지 검사
		basCommon.GAdoCmd.Transaction = Tran
		' The slip is matched on all its key fields. The date is quoted with apostrophes doubled;
		' numeric fields are concatenated directly.
		basCommon.GAdoCmd.CommandText = " Select " & _
			" * " & _
			" From " & _
			"   MipChit " & _
			" Where " & _
			"  MctYear=" & Mct.GiMctYear & _
			"    And   MctMon=" & Mct.GiMctMon & _
			"    And   MctIO=" & Mct.GiMctIO & _
			"    And   MctDay=" & Mct.GiMctDay & _
			"    And   MctDate='" & Replace(Mct.GsMctDate, "'", "''") & "'" & _
			"    And   MctChtNo=" & Mct.GoMctChtNo & _
			" "
		Try
		rdMipChit = basCommon.GAdoCmd.ExecuteReader()
		Call GtMipChitClear()
		Call GtMipGodsClear()
		'----------------------------------------------------------------------------------------------
		GlRowCount = 0
		' Each row is handed to GsMipChitRget. The row count only serves as an existence check for
		' the slip.
		Do Until Not rdMipChit.Read
			GlRowCount = GlRowCount + 1
			Call GsMipChitRget(rdMipChit)
		Loop
		rdMipChit.Close()
		If GlRowCount <> 0 Then													' MipChit 자료 있음
			' Computed from the loaded slip's total, discount and paid amounts, before any master
			' subtraction.
			Call GtComputePtsList(Mct.GcMctHab, Mct.GcMctDc, Mct.GcMctJikup)
			'-------------------------------------------------------------------- MipGdos 자료잇는지 검사
			basCommon.GAdoCmd.CommandText = " Select " & _
				" * " & _
				" From " & _
				"   MipGods " & _
				" Where " & _
				"  McgYear=" & Mct.GiMctYear & " " & _
				"   And   McgMon=" & Mct.GiMctMon & " " & _
				"   And   McgIO=" & IIf(Mct.GiMctIO = 2 And Mct.GiMctSss10 = 1, 3, Mct.GiMctIO) & " " & _
				"   And   McgDay=" & Mct.GiMctDay & " " & _
				"   And   McgDate='" & Replace(Mct.GsMctDate, "'", "''") & "' " & _
				"   And   McgChtNo=" & Mct.GoMctChtNo & " "
			' Goods lines are selected with the IO value mapped the same way as in the delete
			' below. With IO 2 and Sss10 1 the query uses 3; with IO 2 and Sss10 0 it uses 2; any
			' other IO passes through unchanged.
			rdMipChit = basCommon.GAdoCmd.ExecuteReader()
			'----------------------------------------------------------------------------------------------
			GlRowCount = 0
			Do Until Not rdMipChit.Read
				GlRowCount = GlRowCount + 1
				' The running row count is passed as the slot index, so goods lines fill Mcg from
				' slot 1 upward.
				Call GsMipGodsRget(rdMipChit, GlRowCount)
			Loop
			rdMipChit.Close()
			'------------------------------------------------- MipMast 갱신 대상이 아니거나 갱신이 성공하면
			If Not (Mct.GiMctIO = 1 Or (Mct.GiMctIO = 2 And Mct.GiMctSss10 = 0)) _
			OrElse GiMipMastSubtract() = 1 Then
				' This point is reached when no master subtraction applies, or when
				' GiMipMastSubtract returned 1. Subtraction applies for IO 1, or IO 2 with Sss10
				' 0. OrElse skips the call otherwise, so IO 2 with Sss10 1 deletes without
				' subtracting.
				basCommon.GAdoCmd.CommandText = GsMipChitDelSql()
				GlRowCount = basCommon.GAdoCmd.ExecuteNonQuery()
				' The same IO mapping as the goods select, so the delete targets the rows that
				' were just read.
				basCommon.GAdoCmd.CommandText = GsMipGodsDelSql(CInt(IIf(Mct.GiMctIO = 2 And Mct.GiMctSss10 = 1, 3, Mct.GiMctIO)))
				GlRowCount = basCommon.GAdoCmd.ExecuteNonQuery()
				'-----------------------------------------------------------------------------------------------
				iClgChit = 0 : iClgSel = 0 : sClgText = ""
				sClgText = sClgText & "* 전표번호: " & Mct.GoMctChtNo & vbCrLf
				sClgText = sClgText & "[[ PDA -> " & _
					   GsGetDbLeftHan(GiDBA_Selt & ":" & GsDB_Bigo & "[" & GsUserName & "]", 30) & " ]]" & vbCrLf
				sClgText = sClgText & vbCrLf
				If Mct.GiMctIO = 1 Then
					iClgChit = 11
				End If
				If Mct.GiMctIO = 2 Then
					iClgChit = 12
				End If
				sClgText = sClgText & "- 전표구분: " & Mct.GiMctGubun & vbCrLf & vbCrLf
				' The state line is written only for IO 2, chosen by Sss10 (0 gives the normal
				' wording, anything else the order wording).
				If Mct.GiMctIO = 2 Then
					If Mct.GiMctSss10 = 0 Then
						sClgText = sClgText & "- 전표상태: 정상" & vbCrLf
					Else
						sClgText = sClgText & "- 전표상태: 주문" & vbCrLf
					End If
				End If
				sClgText = sClgText & "- 담당사원: " & Mct.GcMctPsnKey & vbCrLf
				sClgText = sClgText & "- 거래처명: " & Mct.GcMctTrsKey & vbCrLf
				sClgText = sClgText & "- 창 고 명: " & Mct.GcMctBankKey & vbCrLf & vbCrLf

				sClgText = sClgText & "- 합계금액: " & GsCurToString140(Mct.GcMctHab, 0) & vbCrLf
				sClgText = sClgText & "- 공급가액: " & GsCurToString140(Mct.GcMctGum, 0) & vbCrLf
				sClgText = sClgText & "- 세    액: " & GsCurToString140(Mct.GcMctBuga, 0) & vbCrLf
				sClgText = sClgText & "- 면세금액: " & GsCurToString140(Mct.GcMctNtx, 0) & vbCrLf
				sClgText = sClgText & "- 영세금액: " & GsCurToString140(Mct.GcMctZtax, 0) & vbCrLf & vbCrLf
				sClgText = sClgText & "- 할인금액: " & GsCurToString140(Mct.GcMctDc, 0) & vbCrLf
				sClgText = sClgText & "- 지급수금: " & GsCurToString140(Mct.GcMctJikup, 0) & vbCrLf
				sClgText = sClgText & "- 미지미수: " & GsCurToString140(Mct.GcMctMiji, 0) & vbCrLf & vbCrLf
				sClgText = sClgText & "- 교환금액: " & GsCurToString140(Mct.GcMctBanpum, 0) & vbCrLf
				sClgText = sClgText & "- 반품금액: " & GsCurToString140(Mct.GcMctPason, 0) & vbCrLf & vbCrLf
				sClgText = sClgText & "- 이익금액: " & GsCurToString140(Mct.GcMctIik, 0) & vbCrLf
				sClgText = sClgText & "- 이익율#1: " & GsCurToString122(Mct.GcMctIrt1, 0) & vbCrLf
				sClgText = sClgText & "- 이익율#2: " & GsCurToString122(Mct.GcMctIrt2, 0) & vbCrLf & vbCrLf
				sClgText = sClgText & "- 비  고#1: " & Mct.GsMctBigo1 & vbCrLf
				sClgText = sClgText & "- 비  고#2: " & Mct.GsMctBigo2 & vbCrLf & vbCrLf

				sClgText = sClgText & "- 전표일자: " & Mct.GiMctYear & "-" & Mct.GiMctMon & "-" & Mct.GiMctDay & vbCrLf
				sClgText = sClgText & "- 전표번호: " & Mct.GoMctChtNo & vbCrLf
				sClgText = sClgText & "- 기록일자: " & Mct.GsMctWrtDate & vbCrLf
				sClgText = sClgText & "- 기록시간: " & Mct.GsMctWrtTime & vbCrLf & vbCrLf

				' Walks the fixed slots 1 to 150. Slots whose goods key is 0 are treated as empty
				' and skipped.
				For iGoods = 1 To 150
					If Mcg(iGoods).GcMcgGdsKey = 0 Then Continue For
					sClgText = sClgText & "- 등록번호: " & iGoods & vbCrLf
					sClgText = sClgText & "- 상 품 명: " & Mcg(iGoods).GcMcgGdsKey & vbCrLf
					sClgText = sClgText & "- 수    량: " & GsCurToString122(Mcg(iGoods).GcMcgSu, 0) & vbCrLf
					sClgText = sClgText & "- 수   량2: " & GsCurToString122(Mcg(iGoods).GcMcgSu2, 0) & vbCrLf
					sClgText = sClgText & "- 단    가: " & GsCurToString122(Mcg(iGoods).GcMcgDanga, 0) & vbCrLf
					sClgText = sClgText & "- 공급단가: " & GsCurToString122(Mcg(iGoods).GcMcgGDanga, 0) & vbCrLf
					sClgText = sClgText & "- 합    계: " & GsCurToString140(Mcg(iGoods).GcMcgHab, 0) & vbCrLf
					sClgText = sClgText & "- 공급가액: " & GsCurToString140(Mcg(iGoods).GcMcgGum, 0) & vbCrLf
					sClgText = sClgText & "- 세    액: " & GsCurToString140(Mcg(iGoods).GcMcgBuga, 0) & vbCrLf
					sClgText = sClgText & "- 면세금액: " & GsCurToString140(Mcg(iGoods).GcMcgNtx, 0) & vbCrLf
					sClgText = sClgText & "- 영세금액: " & GsCurToString140(Mcg(iGoods).GcMcgZtax, 0) & vbCrLf
					sClgText = sClgText & "- 반품구분: " & Mcg(iGoods).GiMcgPasonChk & vbCrLf
					sClgText = sClgText & "- 단가매가: " & GsCurToString122(Mcg(iGoods).GcMcgPDanga, 0) & vbCrLf
					sClgText = sClgText & "- 이    익: " & GsCurToString140(Mcg(iGoods).GcMcgIik, 0) & vbCrLf
					sClgText = sClgText & "- 차    액: " & GsCurToString140(Mcg(iGoods).GcMcgChaek, 0) & vbCrLf & vbCrLf
				Next iGoods
				' The transaction commits only when the log writer returns an empty string.
				If GsDeleteChtLogs(Mct.GiMctYear, Mct.GiMctMon, Mct.GiMctDay, _
								   iClgChit, iClgSel, Mct.GoMctChtNo, sClgText) = "" _
				Then
					sRes = ""
					Tran.Commit()
					Tran.Dispose()
					GtMipChitDelete = sRes
					Exit Function
				End If
			End If
			' Reached when the master subtraction or the log write did not succeed. The text comes
			' from the VB Err object, and the rollback below follows.
			sRes = Trim(Str(Err.Number)) & " : " & Err.Description
			GsWrtChtErr = GsWrtChtErr + "[GsMipChitDelete]"
		End If
		Catch ex As Exception
			' Closes a reader that an exception may have left open, so the rollback below can run.
			If rdMipChit IsNot Nothing Then rdMipChit.Close()
			sRes = ex.Message
			GsWrtChtErr = GsWrtChtErr + "[GsMipChitDelete]"
		End Try
		Tran.Rollback()
		Tran.Dispose()
		GtMipChitDelete = sRes
	End Function
	'----------------------------------------------------------------------------------------------
	Public Sub GtComputePtsList(ByVal cMech As Decimal, ByVal cDc As Decimal, ByVal cSugum As Decimal)
		' Inputs are stored in shared GcPts fields, and the derived parts are written there too,
		' for use after this call. GcPtsPanme is the GcSub of total and discount, and its sign
		' picks the branch.
		GcPtsMech = cMech
		GcPtsDc = cDc
		GcPtsSugum = cSugum
		GcPtsPanme = GcSub(GcPtsMech, GcPtsDc, 0)
		' With a positive Panme, the paid amount is compared with it. If less is paid, the
		' remainder goes to GcPtsOisPan. Otherwise the excess goes to GcPtsOiWhesu and OisPan is
		' 0.
		If GcPtsPanme > 0 Then
			If GcPtsPanme > GcPtsSugum Then
				GcPtsOisPan = GcSub(GcPtsPanme, GcPtsSugum, 0)
				GcPtsOiWhesu = 0
			Else
				GcPtsOisPan = 0
				GcPtsOiWhesu = GcSub(GcPtsSugum, GcPtsPanme, 0)
			End If
		End If
		' With a negative Panme and a positive paid amount, both values are carried over
		' unchanged. Otherwise OisPan takes their GcSub and OiWhesu is 0.
		If GcPtsPanme < 0 Then
			If GcPtsSugum > 0 Then
				GcPtsOisPan = GcPtsPanme
				GcPtsOiWhesu = GcPtsSugum
			Else
				GcPtsOisPan = GcSub(GcPtsPanme, GcPtsSugum, 0)
				GcPtsOiWhesu = 0
			End If
		End If
		' With Panme 0, OisPan is 0 and OiWhesu is derived from the paid amount alone.
		If GcPtsPanme = 0 Then
			GcPtsOisPan = 0
			GcPtsOiWhesu = GcSub(GcPtsSugum, GcPtsPanme, 0)
		End If
		' Whichever branch ran, GcPtsMnyPan is the GcSub of Panme and the OisPan chosen above.
		GcPtsMnyPan = GcSub(GcPtsPanme, GcPtsOisPan, 0)
	End Sub
	'----------------------------------------------------------------------------------------------
	Public Function GtExtChitInsert() As String
		Dim rdExtChit As SqlCeDataReader
		Dim GlRowCount As Long
		Dim iGoods As Integer
		Dim sRes As String
		Dim Tran As SqlCeTransaction
		'----------------------------------------------------------------------------------------------
		Tran = basCommon.GAdoCon.BeginTransaction()
		sRes = "?"
		GsWrtChtErr = ""
		' The requested number is kept in foBackChtNo and put back into Ect at the end. Callers
		' therefore read any replacement number from GoWrtChtNo.
		GoWrtChtNo = Ect.GoEctChtNo										' 전표번호 저장	
		foBackChtNo = Ect.GoEctChtNo										' 전표번호 Backup	
		Call GtMoveEctToBack()
		Call GtMoveEcgToBack()
		'-------------------------------------------------------------------------- ExtChit 자료잇는지 검사
		basCommon.GAdoCmd.Transaction = Tran
		' Repeats until no ExtChit row has this key. On each collision it takes the number from
		' foExtFindLastNo and checks again.
		Do
			basCommon.GAdoCmd.CommandText = " Select " & _
				" * " & _
				" From " & _
				"   ExtChit " & _
				" Where " & _
				"  EctYear=" & Ect.GiEctYear & _
				"    And   EctMon=" & Ect.GiEctMon & _
				"    And   EctIO=" & Ect.GiEctIO & _
				"    And   EctDay=" & Ect.GiEctDay & _
				"    And   EctDate='" & Replace(Ect.GsEctDate, "'", "''") & "'" & _
				"    And   EctChtNo=" & Ect.GoEctChtNo & _
				" "
			rdExtChit = basCommon.GAdoCmd.ExecuteReader()
			GlRowCount = 0
			Do Until Not rdExtChit.Read
				GlRowCount = GlRowCount + 1
			Loop
			rdExtChit.Close()
			If GlRowCount <= 0 Then
				Exit Do
			Else
				Ect.GoEctChtNo = foExtFindLastNo()
				GoWrtChtNo = Ect.GoEctChtNo										' 전표번호 다시 저장	
			End If
		Loop
		Ect.GoEctChtNo = GoWrtChtNo										' 전표번호 다시 저장	
		' The write date and time are stamped before GsExtChitInsSql builds the insert.
		Ect.GsEctWrtDate = GsNowDate8(0)										' 데이터기록일자
		Ect.GsEctWrtTime = GsNowTime6(0)										' 데이터기록시간
		'----------------------------------------------------------------------------------------------
		Try
		basCommon.GAdoCmd.CommandText = GsExtChitInsSql()
		GlRowCount = basCommon.GAdoCmd.ExecuteNonQuery()
		' Only slots with a nonzero goods key are inserted, matching the log loop below.
		For iGoods = 1 To 150
			If Ecg(iGoods).GcEcgGdsKey <> 0 Then
				basCommon.GAdoCmd.CommandText = GsExtGodsInsSql(iGoods)
				GlRowCount = basCommon.GAdoCmd.ExecuteNonQuery()
			End If
		Next iGoods
		'-----------------------------------------------------------------------------------------------
		iClgChit = 0 : iClgSel = 0 : sClgText = ""
		sClgText = sClgText & "* 전표번호: " & Ect.GoEctChtNo & vbCrLf
		sClgText = sClgText & "[[ PDA -> " & _
			   GsGetDbLeftHan(GiDBA_Selt & ":" & GsDB_Bigo & "[" & GsUserName & "]", 30) & " ]]" & vbCrLf
		sClgText = sClgText & vbCrLf
		' Unlike the delete path, the log category is the IO value itself and the selector is the
		' Sangha value.
		iClgChit = Ect.GiEctIO
		iClgSel = Ect.GiEctSangha
		sClgText = sClgText & "+ 전표구분: " & Ect.GiEctSangha & vbCrLf & vbCrLf
		sClgText = sClgText & "+ 담당사원: " & Ect.GcEctPsnKey & vbCrLf
		sClgText = sClgText & "+ 거래처명: " & Ect.GcEctTrsKey & vbCrLf
		sClgText = sClgText & "+ 창 고 명: " & Ect.GcEctBankKey & vbCrLf
		sClgText = sClgText & "+ 입고창고: " & Ect.GcEctBank2Key & vbCrLf & vbCrLf
		sClgText = sClgText & "+ 비  고#1: " & Ect.GsEctBigo1 & vbCrLf
		sClgText = sClgText & "+ 비  고#2: " & Ect.GsEctBigo2 & vbCrLf & vbCrLf

		sClgText = sClgText & "+ 전표일자: " & Ect.GiEctYear & "-" & Ect.GiEctMon & "-" & Ect.GiEctDay & vbCrLf
		sClgText = sClgText & "+ 전표번호: " & Ect.GoEctChtNo & vbCrLf
		sClgText = sClgText & "+ 기록일자: " & Ect.GsEctWrtDate & vbCrLf
		sClgText = sClgText & "+ 기록시간: " & Ect.GsEctWrtTime & vbCrLf & vbCrLf

		For iGoods = 1 To 150
			If Ecg(iGoods).GcEcgGdsKey = 0 Then Continue For
			sClgText = sClgText & "+ 등록번호: " & iGoods & vbCrLf
			sClgText = sClgText & "+ 상 품 명: " & Ecg(iGoods).GcEcgGdsKey & vbCrLf
			sClgText = sClgText & "+ 수    량: " & GsCurToString122(Ecg(iGoods).GcEcgSu, 0) & vbCrLf
			sClgText = sClgText & "+ 수   량2: " & GsCurToString122(Ecg(iGoods).GcEcgSu2, 0) & vbCrLf & vbCrLf
		Next iGoods
		' AndAlso means the log is written only after GiExtMastAdd returns 1.
		If GiExtMastAdd() = 1 AndAlso GsInsertChtLogs(Ect.GiEctYear, Ect.GiEctMon, Ect.GiEctDay, iClgChit, iClgSel, Ect.GoEctChtNo, sClgText) = "" Then
			' GoWrtChtNo stays nonzero only when a new number replaced the requested one. Example:
			' requested 15 is free, so it ends at 0. If 15 was taken and foExtFindLastNo gave 16,
			' it stays 16.
			If GoWrtChtNo = foBackChtNo Then GoWrtChtNo = 0
			sRes = ""
			Tran.Commit()
		Else
			' On any failure GoWrtChtNo is cleared, so callers see no number assigned.
			GoWrtChtNo = 0
			sRes = Trim(Str(Err.Number)) & " : " & Err.Description
			GsWrtChtErr = GsWrtChtErr + "[GsExtChitInsert]"
			Tran.Rollback()
		End If
		Catch ex As Exception
			GoWrtChtNo = 0
			sRes = ex.Message
			GsWrtChtErr = GsWrtChtErr + "[GsExtChitInsert]"
			Tran.Rollback()
		End Try
		Tran.Dispose()
		' Restores the requested number into Ect, whatever happened above.
		Ect.GoEctChtNo = foBackChtNo
		GtExtChitInsert = sRes
	End Function
End Module
