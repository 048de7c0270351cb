' Lets the user change one line of a slip stored in the 1-based Mig array through the grid, move
' the grid's current row, and load a row into the goods input panel. Editing copies the row into
' form fields and snapshots them in the fcBak fields. A number is taken from the numeric keypad
' dialog, the dependent values are recomputed through the ftCompute routines, and the row is
' written back and redrawn only when the number changed. The navigation buttons move the current
' row within 0..foMaxRow-1 and refresh the title button from the newly selected row.
Option Strict Off
Option Explicit On
Imports System.Data.SqlServerCe
Partial Public Class MipChitFrm
	Inherits System.Windows.Forms.Form

	'  sGdsCode Record 담개변수 
	' End sGdsCode

	'*****************************************************************************
	'  기    능 : Datagrid 의 Cell 에 상세 Data ( 단가, 수량, 합계) 를 Display 한다.
	'  설    명 : 
	'*****************************************************************************
	Private Sub ftDataGridEdit()
		Dim liRow As Integer
		Dim liCol As Integer
		' Grid row and column are zero-based, so 1 is added to get the Mig index and a 1-based
		' column number; grid row 0, column 3 becomes Mig(1) and column 4 (quantity). Rows past
		' 150 are ignored.
		liRow = DataGrid1.CurrentCell.RowNumber + 1
		liCol = DataGrid1.CurrentCell.ColumnNumber + 1
		If ((liRow < 1) Or (liRow > 150)) Then
			Exit Sub
		End If
		'
		If Mig(liRow).GcMcgGdsKey = 0 Then
			' A goods key of 0 marks an empty row, which has nothing to edit.
			Exit Sub
		End If
		'
		fcMcgSu = Mig(liRow).GcMcgSu
		' The row is copied into form fields because the ftCompute routines are called without a
		' row, and the write-back at Display_Label reads these same fields.
		fcMcgDanga = Mig(liRow).GcMcgDanga
		fcMcgGDanga = Mig(liRow).GcMcgGDanga
		fcMcgHab = Mig(liRow).GcMcgHab
		fcMcgGum = Mig(liRow).GcMcgGum
		fcMcgBuga = Mig(liRow).GcMcgBuga
		fcMcgNtx = Mig(liRow).GcMcgNtx
		fcMcgZtax = Mig(liRow).GcMcgZtax
		fcMcgPDanga = Mig(liRow).GcMcgPDanga
		fcMcgIik = Mig(liRow).GcMcgIik
		fcMcgChaek = Mig(liRow).GcMcgChaek
		fiMcgChaChk = Mig(liRow).GiMcgChaChk
		fiGcdTax = GcdTax(liRow)
		fiGcdZtax = GcdZtax(liRow)
		fcGcdBoxSu = GcdBoxSu(liRow)
		'
		GtSuBxConvertBoxEa(fcMcgSu, fcGcdBoxSu)
		' GtSuBxConvertBoxEa leaves its results in GcBox and GcEa, so they are read straight after
		' the call, before anything else can overwrite them.
		fcMcgBox = GcBox
		fcMcgEa = GcEa
		' Snapshots taken before editing. Each column branch prefills the keypad from its snapshot
		' and compares the entered value with it, so an unchanged entry skips recomputing and
		' writing back.
		fcBakMcgSu = fcMcgSu
		fcBakMcgBox = fcMcgBox
		fcBakMcgEa = fcMcgEa
		fcBakMcgDanga = fcMcgDanga
		fcBakMcgHab = fcMcgHab
		' The editable amount is Gum + Ntx + Ztax; for example Gum 0, Ntx 5000, Ztax 0 gives 5000.
		fcMcgEdtGum = GcAdd(GcAdd(fcMcgGum, fcMcgNtx, 0), fcMcgZtax, 0)
		fcBakMcgEdtGum = fcMcgEdtGum
		fcBakMcgBuga = fcMcgBuga
		'
		If liCol = 4 Then
			' Column 4 is the quantity. The dialog opens only when GiRunKeyBoard is 0; otherwise
			' GiKeyBoardFlg is forced to 0, so no value is accepted. A flag of 1 after the dialog
			' is treated as an accepted entry.
			GsKeyBoardStr = GsCurToString122int(fcBakMcgSu, 1)
			If GiRunKeyBoard = 0 Then
				GiRunKeyBoard = 1
				KeyBoardNumFrm.ShowDialog()
			Else
				GiKeyBoardFlg = 0
			End If
			If GiKeyBoardFlg = 1 Then
				fcMcgSu = GcStrToCurrency(GsKeyBoardStr)
				If fcMcgSu <> fcBakMcgSu Then
					' New quantity: box/each split first, then amount, tax, the goods' reference
					' prices and finally ftComputeIikRtn, the same order as the other branches.
					ftComputeBoxEaRtn(1)
					ftComputeHabRtn(1)
					ftComputeGtaxRtn(1)
					ftReadGdsDangaMech(Mig(liRow).GcMcgGdsKey)
					ftComputeIikRtn(1)
					GoTo Display_Label
				End If
			End If
		End If
		'
		If liCol = 5 Then
			' Column 5 is the unit price. Quantity is unchanged, so the box/each split is not
			' recomputed, only the amount and what follows from it.
			GsKeyBoardStr = GsCurToString122int(fcBakMcgDanga, 1)
			If GiRunKeyBoard = 0 Then
				GiRunKeyBoard = 1
				KeyBoardNumFrm.ShowDialog()
			Else
				GiKeyBoardFlg = 0
			End If
			If GiKeyBoardFlg = 1 Then
				fcMcgDanga = GcStrToCurrency(GsKeyBoardStr)
				If fcMcgDanga <> fcBakMcgDanga Then
					ftComputeHabRtn(1)
					ftComputeGtaxRtn(1)
					ftReadGdsDangaMech(Mig(liRow).GcMcgGdsKey)
					ftComputeIikRtn(1)
					GoTo Display_Label
				End If
			End If
		End If
		'
		If liCol = 6 Then
			' Column 6 is the line amount. Here the unit price is derived back from it through
			' ftComputeDangaRtn instead of recomputing the amount.
			GsKeyBoardStr = GsCurToString122int(fcBakMcgHab, 1)
			If GiRunKeyBoard = 0 Then
				GiRunKeyBoard = 1
				KeyBoardNumFrm.ShowDialog()
			Else
				GiKeyBoardFlg = 0
			End If
			If GiKeyBoardFlg = 1 Then
				fcMcgHab = GcStrToCurrency(GsKeyBoardStr)
				If fcMcgHab <> fcBakMcgHab Then
					ftComputeDangaRtn(1)
					ftComputeGtaxRtn(1)
					ftReadGdsDangaMech(Mig(liRow).GcMcgGdsKey)
					ftComputeIikRtn(1)
					GoTo Display_Label
				End If
			End If
		End If
		'
		'
		If fcGcdBoxSu = 0 Then GoTo End_Display
		'
		'
		If liCol = 11 Then
			' Columns 11 (box) and 12 (each) are reached only when the goods' box size is nonzero.
			' A changed box count goes through ftComputeSuRtn to rebuild the quantity before the
			' usual recompute chain.
			GsKeyBoardStr = GsCurToString122int(fcBakMcgBox, 1)
			If GiRunKeyBoard = 0 Then
				GiRunKeyBoard = 1
				KeyBoardNumFrm.ShowDialog()
			Else
				GiKeyBoardFlg = 0
			End If
			If GiKeyBoardFlg = 1 Then
				fcMcgBox = GcStrToCurrency(GsKeyBoardStr)
				If fcMcgBox <> fcBakMcgBox Then
					ftComputeSuRtn(1)
					ftComputeHabRtn(1)
					ftComputeGtaxRtn(1)
					ftReadGdsDangaMech(Mig(liRow).GcMcgGdsKey)
					ftComputeIikRtn(1)
					GoTo Display_Label
				End If
			End If
		End If
		'
		If liCol = 12 Then
			' Column 12 follows the box branch; the quantity is rebuilt from the changed each
			' count.
			GsKeyBoardStr = GsCurToString122int(fcBakMcgEa, 1)
			If GiRunKeyBoard = 0 Then
				GiRunKeyBoard = 1
				KeyBoardNumFrm.ShowDialog()
			Else
				GiKeyBoardFlg = 0
			End If
			If GiKeyBoardFlg = 1 Then
				fcMcgEa = GcStrToCurrency(GsKeyBoardStr)
				If fcMcgEa <> fcBakMcgEa Then
					ftComputeSuRtn(1)
					ftComputeHabRtn(1)
					ftComputeGtaxRtn(1)
					ftReadGdsDangaMech(Mig(liRow).GcMcgGdsKey)
					ftComputeIikRtn(1)
					GoTo Display_Label
				End If
			End If
		End If
		'
		GoTo End_Display
		'
Display_Label:

		' Reached only when an entered value differed from its snapshot; every other path ends at
		' End_Display without touching Mig.
		Mig(liRow).GcMcgSu = fcMcgSu
		Mig(liRow).GcMcgDanga = fcMcgDanga
		Mig(liRow).GcMcgGDanga = fcMcgGDanga
		Mig(liRow).GcMcgHab = fcMcgHab
		' buga 0 아닐때 Gum 에 , zero 일때 Ntx, Ztax 에
		If fcMcgBuga <> 0 Then
			' With a nonzero Buga, the whole edited amount goes to Gum and Ntx and Ztax are
			' cleared; Gum 1000, Ntx 200 becomes Gum 1200, Ntx 0.
			Mig(liRow).GcMcgGum = fcMcgEdtGum
			Mig(liRow).GcMcgBuga = fcMcgBuga
			Mig(liRow).GcMcgNtx = 0
			Mig(liRow).GcMcgZtax = 0
		Else
			Mig(liRow).GcMcgGum = 0
			Mig(liRow).GcMcgBuga = 0
			' With Buga 0, Gum and Buga are cleared and Hab goes to Ztax only when both tax flags
			' are 1; flags 1 and 0 put Hab into Ntx.
			If fiGcdTax = 1 And fiGcdZtax = 1 Then
				Mig(liRow).GcMcgNtx = 0
				Mig(liRow).GcMcgZtax = fcMcgHab
			Else
				Mig(liRow).GcMcgNtx = fcMcgHab
				Mig(liRow).GcMcgZtax = 0
			End If
		End If
		'
		Mig(liRow).GcMcgPDanga = fcMcgPDanga
		Mig(liRow).GcMcgIik = fcMcgIik
		Mig(liRow).GcMcgChaek = fcMcgChaek
		Mig(liRow).GiMcgChaChk = fiMcgChaChk
		' Totals are recomputed after the row is stored, then that row is redrawn using its
		' zero-based grid index.
		ftComputeTotRtn()
		ftDisplayChtGods(liRow - 1)
		DataGrid1.Focus()
		'
End_Display:
		Exit Sub
	End Sub

	'*****************************************************************************
	'  기    능 : 매입, 매출 Module
	'  설    명 : sDbNameGdsCode 와 Group에 들어있는 기본정보를  Open
	'*****************************************************************************
	Private Sub ftReadGdsDangaMech(ByVal GdsKey As Decimal)
		Dim fcGcdNo As Decimal
		' Only a nonzero goods number loads prices. They are copied from the values basDbFunction
		' currently holds, since no lookup happens here; a zero number clears every reference
		' price to 0.
		fcGcdNo = GcGSkeyToGSno(GdsKey)
		' 접수 단가
		'
		If fcGcdNo = 0 Then
			fcGcdMeip = 0
			fcGcdDanga = 0
			fcGcdDanga2 = 0
			fcGcdDanga3 = 0
			fcGcdMech = 0
			fcGcdMech2 = 0
			fcGcdMech3 = 0
			fcGcdSpMech = 0
			fcGcdSpMech2 = 0
			fcGcdSpMech3 = 0
			fcGcdSome = 0
			fcGcdSome2 = 0
			fcGcdYsIrt = 0
		Else
			' Group 에 들어 있는 기본 정보의 Data Seek
			fcGcdMeip = basDbFunction.GcCdeMeip
			fcGcdDanga = basDbFunction.GcCdeDanga
			fcGcdDanga2 = basDbFunction.GcCdeDanga2
			fcGcdDanga3 = basDbFunction.GcCdeDanga3
			fcGcdMech = basDbFunction.GcCdeMech
			fcGcdMech2 = basDbFunction.GcCdeMech2
			fcGcdMech3 = basDbFunction.GcCdeMech3
			fcGcdSpMech = basDbFunction.GcCdeSpMech
			fcGcdSpMech2 = basDbFunction.GcCdeSpMech2
			fcGcdSpMech3 = basDbFunction.GcCdeSpMech3
			fcGcdSome = basDbFunction.GcCdeSome
			fcGcdSome2 = basDbFunction.GcCdeSome2
			fcGcdYsIrt = basDbFunction.GcCdeYsIrt
		End If
		'
	End Sub

	''' <summary>
	''' All six navigation handlers do nothing when the grid has no rows. Otherwise they unselect
	''' the old row, move only the row and keep the column, select the new row and refresh the
	''' title.
	''' </summary>
	Private Sub GotoHomeCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoHomeCmd.Click
		Dim lfRowNumber As Long
		Dim lfColNumber As Long
		If foMaxRow = 0 Then Exit Sub
		lfRowNumber = DataGrid1.CurrentCell.RowNumber
		lfColNumber = DataGrid1.CurrentCell.ColumnNumber
		DataGrid1.UnSelect(lfRowNumber)
		lfRowNumber = 0
		DataGrid1.CurrentCell = New DataGridCell(lfRowNumber, lfColNumber)
		DataGrid1.Select(lfRowNumber)
		ftGridSeltTitle()
	End Sub

	Private Sub GotoPgUpCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoPgUpCmd.Click
		Dim lfRowNumber As Long
		Dim lfColNumber As Long
		If foMaxRow = 0 Then Exit Sub
		lfRowNumber = DataGrid1.CurrentCell.RowNumber
		lfColNumber = DataGrid1.CurrentCell.ColumnNumber
		DataGrid1.UnSelect(lfRowNumber)
		' Moves up ten rows, clamped at the top; row 4 gives -6, which becomes 0.
		lfRowNumber = lfRowNumber - 10
		If lfRowNumber < 0 Then lfRowNumber = 0
		DataGrid1.CurrentCell = New DataGridCell(lfRowNumber, lfColNumber)
		DataGrid1.Select(lfRowNumber)
		ftGridSeltTitle()
	End Sub

	Private Sub GotoUpCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoUpCmd.Click
		Dim lfRowNumber As Long
		Dim lfColNumber As Long
		If foMaxRow = 0 Then Exit Sub
		lfRowNumber = DataGrid1.CurrentCell.RowNumber
		lfColNumber = DataGrid1.CurrentCell.ColumnNumber
		DataGrid1.UnSelect(lfRowNumber)
		lfRowNumber = lfRowNumber - 1
		If lfRowNumber < 0 Then lfRowNumber = 0
		DataGrid1.CurrentCell = New DataGridCell(lfRowNumber, lfColNumber)
		DataGrid1.Select(lfRowNumber)
		ftGridSeltTitle()
	End Sub

	Private Sub GotoDownCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoDownCmd.Click
		Dim lfRowNumber As Long
		Dim lfColNumber As Long
		If foMaxRow = 0 Then Exit Sub
		lfRowNumber = DataGrid1.CurrentCell.RowNumber
		lfColNumber = DataGrid1.CurrentCell.ColumnNumber
		DataGrid1.UnSelect(lfRowNumber)
		lfRowNumber = lfRowNumber + 1
		' Clamped to the last row; with foMaxRow 5, row 4 gives 5, which becomes 4.
		If lfRowNumber > foMaxRow - 1 Then lfRowNumber = foMaxRow - 1
		DataGrid1.CurrentCell = New DataGridCell(lfRowNumber, lfColNumber)
		DataGrid1.Select(lfRowNumber)
		ftGridSeltTitle()
	End Sub

	Private Sub GotoPgDnCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoPgDnCmd.Click
		Dim lfRowNumber As Long
		Dim lfColNumber As Long
		If foMaxRow = 0 Then Exit Sub
		lfRowNumber = DataGrid1.CurrentCell.RowNumber
		lfColNumber = DataGrid1.CurrentCell.ColumnNumber
		DataGrid1.UnSelect(lfRowNumber)
		' Moves down ten rows; with foMaxRow 8, row 3 gives 13, which is clamped to 7.
		lfRowNumber = lfRowNumber + 10
		If lfRowNumber > foMaxRow - 1 Then lfRowNumber = foMaxRow - 1
		DataGrid1.CurrentCell = New DataGridCell(lfRowNumber, lfColNumber)
		DataGrid1.Select(lfRowNumber)
		ftGridSeltTitle()
	End Sub

	Private Sub GotoEndCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoEndCmd.Click
		Dim lfRowNumber As Long
		Dim lfColNumber As Long
		If foMaxRow = 0 Then Exit Sub
		lfRowNumber = DataGrid1.CurrentCell.RowNumber
		lfColNumber = DataGrid1.CurrentCell.ColumnNumber
		DataGrid1.UnSelect(lfRowNumber)
		' Jumps to the last row, foMaxRow - 1.
		lfRowNumber = foMaxRow - 1
		DataGrid1.CurrentCell = New DataGridCell(lfRowNumber, lfColNumber)
		DataGrid1.Select(lfRowNumber)
		ftGridSeltTitle()
	End Sub

	Private Sub ftGridSeltTitle()
		Dim msg As String = ""
		If foMaxRow > 0 Then
			' The title joins the numeric value of column 0 with columns 1 and 2 after every space
			' is stripped from them, separated by single spaces. It is then trimmed and passed to
			' GsGetDbLeftHan with 32.
			msg = msg & Val(CStr(DataGrid1(DataGrid1.CurrentCell.RowNumber, 0).ToString()))
			msg = msg & " "
			msg = msg & Replace(Trim(CStr(DataGrid1(DataGrid1.CurrentCell.RowNumber, 1).ToString())), " ", "")
			msg = msg & " "
			msg = msg & Replace(Trim(CStr(DataGrid1(DataGrid1.CurrentCell.RowNumber, 2).ToString())), " ", "")
			msg = msg & " "
		End If
		ChtTitleCmd.Text = GsGetDbLeftHan(Trim(msg), 32)
	End Sub

	Private Sub ChtEdtInputCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtEdtInputCmd.Click
		ftGdsEditExecute()
	End Sub

	Private Sub ftGdsEditExecute()
		Dim lsGcdNo0 As String
		' Kept in form fields rather than locals, so the 1-based edit position outlasts this call.
		fiEditRow = DataGrid1.CurrentCell.RowNumber + 1
		fiEditCol = DataGrid1.CurrentCell.ColumnNumber + 1
		If (fiEditRow < 1 Or fiEditRow > 150) Then
			Exit Sub
		End If
		'
		Me.Enabled = False
		Call GtMouseWait(1)
		Call GtDoEvents()
		'
		fcBakGdsKey = Mig(fiEditRow).GcMcgGdsKey
		If Mig(fiEditRow).GcMcgGdsKey = 0 Then
			fiGodsInput = 0
			fcMcgGdsKey = 0
			fcMcgSu = 0
			fcMcgSu2 = 0
			fcMcgBox = 0
			fcMcgEa = 0
			fcMcgDanga = 0
			fcMcgGDanga = 0
			fcMcgHab = 0
			fcMcgGum = 0
			fcMcgBuga = 0
			fcMcgNtx = 0
			fcMcgZtax = 0
			fiMcgPasonChk = 0
			fcMcgPDanga = 0
			fcMcgIik = 0
			fcMcgChaek = 0
			fiMcgChaChk = 0
			fiMcgSss1 = 0
			fiMcgSss2 = 0
			fiMcgSss3 = 0
			fiMcgSss4 = 0
			fiMcgSss5 = 0
			fcGcdNo = 0
			fsGcdName = ""
			fsGcdKyg = ""
			fsGcdBarcode = ""
			fiGcdTax = 0
			fiGcdZtax = 0
			fcGcdBoxSu = 0
			fcTpsMeip1 = 0
			fcTpsMeip2 = 0
			fcTpsMech1 = 0
			fcTpsMech2 = 0
			fsTpsBarcode = ""
			fcLstDanga = 0
		Else
			fiGodsInput = 1
			fcMcgGdsKey = Mig(fiEditRow).GcMcgGdsKey
			fcMcgSu = Mig(fiEditRow).GcMcgSu
			fcMcgSu2 = Mig(fiEditRow).GcMcgSu2
			fcMcgDanga = Mig(fiEditRow).GcMcgDanga
			fcMcgGDanga = Mig(fiEditRow).GcMcgGDanga
			fcMcgHab = Mig(fiEditRow).GcMcgHab
			fcMcgGum = Mig(fiEditRow).GcMcgGum
			fcMcgBuga = Mig(fiEditRow).GcMcgBuga
			fcMcgNtx = Mig(fiEditRow).GcMcgNtx
			fcMcgZtax = Mig(fiEditRow).GcMcgZtax
			fiMcgPasonChk = Mig(fiEditRow).GiMcgPasonChk
			fcMcgPDanga = Mig(fiEditRow).GcMcgPDanga
			fcMcgIik = Mig(fiEditRow).GcMcgIik
			fcMcgChaek = Mig(fiEditRow).GcMcgChaek
			fiMcgChaChk = Mig(fiEditRow).GiMcgChaChk
			fiMcgSss1 = Mig(fiEditRow).GiMcgSss1
			fiMcgSss2 = Mig(fiEditRow).GiMcgSss2
			fiMcgSss3 = Mig(fiEditRow).GiMcgSss3
			fiMcgSss4 = Mig(fiEditRow).GiMcgSss4
			fiMcgSss5 = Mig(fiEditRow).GiMcgSss5
			'
			fcGcdNo = GcdNo(fiEditRow)
			fsGcdName = GcdName(fiEditRow)
			fsGcdKyg = GcdKyg(fiEditRow)
			fsGcdBarcode = GcdBarcode(fiEditRow)
			fiGcdTax = GcdTax(fiEditRow)
			fiGcdZtax = GcdZtax(fiEditRow)
			fcGcdBoxSu = GcdBoxSu(fiEditRow)
			fcTpsMeip1 = TpsMeip1(fiEditRow)
			fcTpsMeip2 = TpsMeip2(fiEditRow)
			fcTpsMech1 = TpsMech1(fiEditRow)
			fcTpsMech2 = TpsMech2(fiEditRow)
			fsTpsBarcode = TpsBarcode(fiEditRow)
			' Only a filled row needs the box/each split; the empty branch sets both to 0
			' directly.
			GtSuBxConvertBoxEa(fcMcgSu, fcGcdBoxSu)
			fcMcgBox = GcBox
			fcMcgEa = GcEa
		End If
		fcBakMcgSu = fcMcgSu
		fcBakMcgBox = fcMcgBox
		fcBakMcgEa = fcMcgEa
		fcBakMcgDanga = fcMcgDanga
		fcBakMcgHab = fcMcgHab
		fcMcgEdtGum = GcAdd(GcAdd(fcMcgGum, fcMcgNtx, 0), fcMcgZtax, 0)
		fcBakMcgEdtGum = fcMcgEdtGum
		fcBakMcgBuga = fcMcgBuga
		'
		lsGcdNo0 = GsNos10(fcGcdNo, 0)
		ChtGdsNo0Txt.Text = GsCstr(Val(GsMid(lsGcdNo0, 1, 3)), 1)
		ChtGdsNo1Txt.Text = GsCstr(Val(GsMid(lsGcdNo0, 4, 3)), 1)
		ChtGdsNo2Txt.Text = GsCstr(Val(GsMid(lsGcdNo0, 7, 4)), 1)
		'
		Call ftDisplayGdsName()
		Call ftDisplayGdsEdit()
		'
		Call GtMouseWait(0)
		Me.Enabled = True
		' The input panel is shown only after all fields are loaded, with focus on the first goods
		' number box.
		GdsInputFme.Visible = True
		ChtGdsNo0Txt.Focus()
		'
	End Sub

End Class
