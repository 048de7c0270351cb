' Builds a per-employee purchase summary for a chosen date range from the SQL Server CE connection
' GAdoCon and shows it in DataGrid1. ChtEnterCmd copies the picker dates into the fi* fields, then
' ftDisplayGdsCode builds and runs one of two UNION queries. ftDisplayNotDisp then rewrites the
' amount cells, fills the derived columns and writes sums into the row whose number is 0. foMaxRow
' is set only by ftDisplayGdsCode, and it gates the navigation buttons, the banner text and the
' column and total setup. Option and checkbox states are loaded at Load through ftReadSettingRtn
' and saved at Closed through ftWriteSettingRtn.
Option Strict Off
Option Explicit On

Imports System.Data.SqlServerCe
Public Class PsnMeipFrm
	'변수정의
	Dim fiSw As Integer
	Dim fsCc As String
	''' <summary>
	''' Extra WHERE text taken from PsnSeltFrm, appended verbatim right after "PcdKey&gt;0 " in both
	''' query branches, so any non-empty value must begin with a connective such as And; an empty
	''' string adds no filter.
	''' </summary>
	Dim fsSeltSQL As String
	''' <summary>
	''' Row count of the bound result, including the totals row; 0 before the first query and after
	''' a failed one, which makes every navigation handler and ftGotoDataGrid return at once.
	''' </summary>
	Dim foMaxRow As Long
	''' <summary>
	''' Number of column styles to build; 0 until the first query, so InitColsCmd does nothing
	''' before then, and 28 afterwards to match the 28 aliases of the SELECT.
	''' </summary>
	Dim foMaxCol As Long
	
	'조회기간 년
	Dim fiStYear As Integer
	''' <summary>
	''' Start date parts (with fiStYear above), copied from DateTimePicker1 when ChtEnterCmd is
	''' clicked and read only by ftDisplayGdsCode.
	''' </summary>
	Dim fiStMon As Integer
	Dim fiStDay As Integer
	''' <summary>
	''' End date parts, copied from DateTimePicker2 in the same handler; the query's upper bound
	''' includes this day.
	''' </summary>
	Dim fiEdYear As Integer
	Dim fiEdMon As Integer
	Dim fiEdDay As Integer
	
	''' <summary>
	''' Sets the GiRunPsnMeip flag, then loads the saved settings so the order, filter and source
	''' options are checked before any query runs. The form opens with an empty grid; nothing is
	''' queried until ChtEnterCmd is clicked.
	''' </summary>
	Private Sub PsnMeipFrm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
		'모래시계 마우스 포인터로 변경
		Call GtMouseWait(0)
		
		'광고창 읽어오기
		ChtTitleFme.Left = 0
		ChtTitleFme.Top = 2
		
		'폼 로드 상태 기록
		GiRunPsnMeip = 1
		
		'환경변수 읽어오기
		Call ftReadSettingRtn()
		
		' Clearing these makes the navigation buttons, InitColsCmd and the banner inert until a
		' query has filled the grid.
		fsSeltSQL = ""
		foMaxRow = 0
		foMaxCol = 0
        ' With Option Strict Off, the text built from GiYear, GiMon and GiDay is converted to a
        ' Date at run time, so both pickers start on the same day.
        DateTimePicker1.Value = "#" & GiYear & "/" & GiMon & "/" & GiDay & "#"
        DateTimePicker2.Value = "#" & GiYear & "/" & GiMon & "/" & GiDay & "#"
    End Sub
	
	''' <summary>
	''' Saves the current option states before clearing GiRunPsnMeip, so the next load restores
	''' them.
	''' </summary>
	Private Sub PsnMeipFrm_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Closed
		'환경변수 기록
		Call ftWriteSettingRtn()
		
		'폼 로드 상태 기록
		GiRunPsnMeip = 0
	End Sub
	
	''' <summary>
	''' Runs a query for the picked range. The button is disabled and the wait cursor set before
	''' ftDisplayGdsCode. Errors from the adapter's Fill are caught inside that routine, so the
	''' cursor and button restore below still run when the query fails.
	''' </summary>
	Private Sub ChtEnterCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtEnterCmd.Click
		
		Dim j As Integer
		Dim i As Integer
		
		' Date parts are taken from the picker values, so the device's short-date layout does not
		' affect them.
		fiStYear = DateTimePicker1.Value.Year
		fiStMon = DateTimePicker1.Value.Month
		fiStDay = DateTimePicker1.Value.Day
		
		' The end date is taken separately; nothing here checks that it is not before the start
		' date, and in that case the WHERE bounds match no dated rows.
		fiEdYear = DateTimePicker2.Value.Year
		fiEdMon = DateTimePicker2.Value.Month
		fiEdDay = DateTimePicker2.Value.Day
		
		' Hides the settings frame so the refreshed grid is not covered by it.
		ChtSetsFme.Visible = False
		
		ChtEnterCmd.Enabled = False
		
		'모래시계 마우스 포인터로 변경
		Call GtMouseWait(1)
		
		' The wait cursor and disabled button are set before the query call and undone after it
		' returns.
		Call GtDoEvents()
		
		Call ftDisplayGdsCode()
		
		'마우스 포인터 복구
		Call GtMouseWait(0)
		
		'버튼 사용 가능으로 변경
		ChtEnterCmd.Enabled = True
	End Sub
	
	''' <summary>
	''' Toggles the settings frame that holds the order, source and filter options; its state
	''' changes take effect only on the next ChtEnterCmd click.
	''' </summary>
	Private Sub ChtEditCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtEditCmd.Click
		If ChtSetsFme.Visible = False Then
			ChtSetsFme.Visible = True
		Else
			ChtSetsFme.Visible = False
		End If
	End Sub
	
	''' <summary>
	''' Opens the selection dialog only when GiRunPsnSelt shows it is not already running; otherwise
	''' GiPsnSeltFlg is forced to 0, which clears the filter. The "A." prefixes are stripped because
	''' neither query here aliases its tables, so "A.PcdNo" becomes "PcdNo". The new filter applies
	''' only on the next ChtEnterCmd click.
	''' </summary>
	Private Sub ChtSeltCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtSeltCmd.Click
		ChtSeltCmd.Enabled = False
		
		If GiRunPsnSelt = 0 Then
			GiRunPsnSelt = 1
			PsnSeltFrm.ShowDialog()
		Else
			GiPsnSeltFlg = 0
		End If
		
		If GiPsnSeltFlg = 1 Then
			fsSeltSQL = Replace(GsPsnSeltString, "A.", "")
		Else
			fsSeltSQL = ""
		End If
		
		ChtSeltCmd.Enabled = True
	End Sub
	
	Private Sub ChtSetsCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtSetsCmd.Click
	End Sub
	
	Private Sub ChtPrintCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtPrintCmd.Click
	End Sub
	
	''' <summary>
	''' Closing raises the Closed handler, which is where the settings get saved.
	''' </summary>
	Private Sub ChtExitCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtExitCmd.Click
		Me.Close()
	End Sub
	
	Private Sub ChtCloseCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtCloseCmd.Click
		ChtSetsFme.Visible = False
	End Sub
	
	''' <summary>
	''' Opens the employee on the current grid row through ftChtEnterRtn.
	''' </summary>
	Private Sub ChtViewCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtViewCmd.Click
		Call ftChtEnterRtn()
	End Sub
	
	Private Sub ChtView2Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtView2Cmd.Click
	End Sub
	
	''' <summary>
	''' Toggles the totals frame whose labels ftDisplayNotDisp fills after each query.
	''' </summary>
	Private Sub ChtTotCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtTotCmd.Click
		If ChtTotFme.Visible = False Then
			ChtTotFme.Visible = True
		Else
			ChtTotFme.Visible = False
		End If
	End Sub
	
	Private Sub ChtTotCloseCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtTotCloseCmd.Click
		ChtTotFme.Visible = False
	End Sub
	
	''' <summary>
	''' Passes the number in column 0 of the current row to mdiMain.GtRunPsnCode through
	''' GcPsnCodeNos. Rows that read 0 through Val are skipped, which covers the totals row and
	''' blank cells. The 999999 row is skipped only when its name also reads "*담당없음*". That name is
	''' never given the "'X'" prefix, because its 상태 column is always empty.
	''' </summary>
	Private Sub ftChtEnterRtn()
		
		Dim oCode As Decimal
		
		'그리드 내용이 없으면
		If DataGrid1.VisibleRowCount = 0 Then GoTo ExitProc
		
		'선택된 그리드 사원코드
		oCode = Val(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 0).ToString)
		
		'선택한 사원 로드
		If oCode = 0 Then GoTo ExitProc
		If oCode = 999999 And Trim(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 1).ToString) = "*담당없음*" Then GoTo ExitProc
		GcPsnCodeNos = oCode
		mdiMain.GtRunPsnCode(0)
		
ExitProc: 
	End Sub
	
	''' <summary>
	''' Moves the current cell to row 0 while keeping the column, unselecting the old row first so
	''' only one row stays highlighted, then refreshes the banner for the new row.
	''' </summary>
	Private Sub GotoHomeCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoHomeCmd.Click
		
		Dim oRow As Long
		Dim oCol As Long
		Dim oCell As DataGridCell
		
		'데이터가 없는경우
		If foMaxRow = 0 Then GoTo ExitProc
		
		'위치정보
		oCell = DataGrid1.CurrentCell
		oRow = oCell.RowNumber
		oCol = oCell.ColumnNumber
		
		'선택 줄 취소
		DataGrid1.UnSelect(oRow)
		
		'줄번호 첨 재설정
		oRow = 0
		
		'위치설정
		oCell = New DataGridCell(oRow, oCol)
		DataGrid1.CurrentCell = oCell
		
		'새줄 선택
		DataGrid1.Select(oRow)
		
		'선택된 광고문 만들기
		Call ftGridSeltTitle()
		
ExitProc: 
		'리턴값 처리 없음
	End Sub
	
	''' <summary>
	''' Moves ten rows up, keeping the column; the clamp below turns row 4 into -6 and then 0.
	''' </summary>
	Private Sub GotoPgUpCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoPgUpCmd.Click
		
		Dim oRow As Long
		Dim oCol As Long
		Dim oCell As DataGridCell
		
		'데이터가 없는경우
		If foMaxRow = 0 Then GoTo ExitProc
		
		'위치저장
		oCell = DataGrid1.CurrentCell
		oRow = oCell.RowNumber
		oCol = oCell.ColumnNumber
		
		'선택 줄 취소
		DataGrid1.UnSelect(oRow)
		
		'줄번호 조정
		oRow = oRow - 10
		' Row indexes below 0 would be invalid for DataGridCell, so the move stops at the first
		' row.
		If oRow < 0 Then oRow = 0
		
		'위치설정
		oCell = New DataGridCell(oRow, oCol)
		DataGrid1.CurrentCell = oCell
		
		'새줄 선택
		DataGrid1.Select(oRow)
		
		'선택된 광고문 만들기
		Call ftGridSeltTitle()
		
ExitProc: 
		'리턴값 처리 없음
	End Sub
	
	''' <summary>
	''' Moves one row up; on row 0 the result -1 is clamped back to 0, so the selection stays put.
	''' </summary>
	Private Sub GotoUpCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoUpCmd.Click
		
		Dim oRow As Long
		Dim oCol As Long
		Dim oCell As DataGridCell
		
		'데이터가 없는경우
		If foMaxRow = 0 Then GoTo ExitProc
		
		'위치저장
		oCell = DataGrid1.CurrentCell
		oRow = oCell.RowNumber
		oCol = oCell.ColumnNumber
		
		'선택 줄 취소
		DataGrid1.UnSelect(oRow)
		
		'줄번호 조정
		oRow = oRow - 1
		If oRow < 0 Then oRow = 0
		
		'위치설정
		oCell = New DataGridCell(oRow, oCol)
		DataGrid1.CurrentCell = oCell
		
		'새줄 선택
		DataGrid1.Select(oRow)
		
		'선택된 광고문 만들기
		Call ftGridSeltTitle()
		
ExitProc: 
		'리턴값 처리 없음
	End Sub
	
	''' <summary>
	''' Moves one row down; with 5 rows, row 4 becomes 5 and is clamped back to 4, the last index.
	''' </summary>
	Private Sub GotoDownCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoDownCmd.Click
		
		Dim oRow As Long
		Dim oCol As Long
		Dim oCell As DataGridCell
		
		'데이터가 없는경우
		If foMaxRow = 0 Then GoTo ExitProc
		
		'위치저장
		oCell = DataGrid1.CurrentCell
		oRow = oCell.RowNumber
		oCol = oCell.ColumnNumber
		
		'선택 줄 취소
		DataGrid1.UnSelect(oRow)
		
		'줄번호 조정
		oRow = oRow + 1
		If oRow > (foMaxRow - 1) Then oRow = foMaxRow - 1
		
		'위치설정
		oCell = New DataGridCell(oRow, oCol)
		DataGrid1.CurrentCell = oCell
		
		'새줄 선택
		DataGrid1.Select(oRow)
		
		'선택된 광고문 만들기
		Call ftGridSeltTitle()
		
ExitProc: 
		'리턴값 처리 없음
	End Sub
	
	''' <summary>
	''' Moves ten rows down; with foMaxRow 25, row 20 becomes 30 and is clamped to 24.
	''' </summary>
	Private Sub GotoPgDnCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoPgDnCmd.Click
		
		Dim oRow As Long
		Dim oCol As Long
		Dim oCell As DataGridCell
		
		'데이터가 없는경우
		If foMaxRow = 0 Then GoTo ExitProc
		
		'위치저장
		oCell = DataGrid1.CurrentCell
		oRow = oCell.RowNumber
		oCol = oCell.ColumnNumber
		
		'선택 줄 취소
		DataGrid1.UnSelect(oRow)
		
		'줄번호 조정
		oRow = oRow + 10
		If oRow > (foMaxRow - 1) Then oRow = foMaxRow - 1
		
		'위치설정
		oCell = New DataGridCell(oRow, oCol)
		DataGrid1.CurrentCell = oCell
		
		'새줄 선택
		DataGrid1.Select(oRow)
		
		'선택된 광고문 만들기
		Call ftGridSeltTitle()
		
ExitProc: 
		'리턴값 처리 없음
	End Sub
	
	''' <summary>
	''' Jumps to the last index, foMaxRow - 1, which may be the totals row or another row depending
	''' on the sort order.
	''' </summary>
	Private Sub GotoEndCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoEndCmd.Click
		
		Dim oRow As Long
		Dim oCol As Long
		Dim oCell As DataGridCell
		
		'데이터가 없는경우
		If foMaxRow = 0 Then GoTo ExitProc
		
		'위치저장
		oCell = DataGrid1.CurrentCell
		oRow = oCell.RowNumber
		oCol = oCell.ColumnNumber
		
		'선택 줄 취소
		DataGrid1.UnSelect(oRow)
		
		'줄번호 끝로 재설정
		oRow = foMaxRow - 1
		
		'위치설정
		oCell = New DataGridCell(oRow, oCol)
		DataGrid1.CurrentCell = oCell
		
		'새줄 선택
		DataGrid1.Select(oRow)
		
		'선택된 광고문 만들기
		Call ftGridSeltTitle()
		
ExitProc: 
		'리턴값 처리 없음
	End Sub
	
	''' <summary>
	''' The grid has already moved its current cell when Click fires, so the banner shows the
	''' clicked row.
	''' </summary>
	Private Sub DataGrid1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles DataGrid1.Click
		
		'줄이동
		Call ftGridSeltTitle()
	End Sub
	
	Private Sub DataGrid1_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles DataGrid1.DoubleClick
		
		'줄이동
		Call ftGridSeltTitle()
	End Sub
	
	''' <summary>
	''' Hides the banner and gives focus back to the grid.
	''' </summary>
	Private Sub ChtTitleCmd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtTitleCmd.Click
		'버튼 감추기
		ChtTitleFme.Visible = False
		
		'포커스 재설정
		DataGrid1.Focus()
	End Sub
	
	''' <summary>
	''' Builds the banner text from the current row: the number through Val, the name from column 1
	''' with every space removed, and the column 3 amount (매입금액) parsed by GcStrToCurrency and
	''' formatted by GsCurToString140. For number "12" and name "Kim A" the text starts "12 KimA "
	''' and is followed by the amount. Trim removes the trailing space, and GsGetDbLeftHan cuts the
	''' text to 32. With no rows, the frame is still shown with empty text.
	''' </summary>
	Private Sub ftGridSeltTitle()
		
		Dim oTitle As String
		
		'광고문 설정
		oTitle = ""
		If foMaxRow > 0 Then
			oTitle = oTitle & Val(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 0).ToString)
			oTitle = oTitle & " "
			oTitle = oTitle & Replace(Trim(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 1).ToString), " ", "")
			oTitle = oTitle & " "
			oTitle = oTitle & GsCurToString140(GcStrToCurrency(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 3).ToString), 0)
			oTitle = oTitle & " "
		End If
		
		'광고문 출력
		ChtTitleFme.Visible = True
		
		'광고창에 출력
		ChtTitleCmd.Text = GsGetDbLeftHan(Trim(oTitle), 32)
		
ExitProc: 
		'리턴값 처리 없음
		Exit Sub
	End Sub
	
	''' <summary>
	''' Builds the summary SQL for the fi* range, binds the result to DataGrid1, sets foMaxRow and
	''' then runs the column and total passes. Every Sum is converted to nVarChar text, so each
	''' column has the same text type in all UNION branches, including those that supply ''
	''' literals.
	''' </summary>
	Private Sub ftDisplayGdsCode()
		
		Dim oSDate As String
		Dim oEDate As String
		Dim oSQL As String
		
		Dim oAdo As SqlCeDataAdapter
		Dim oTable As DataTable
		Dim oBind As BindingSource
		
		Dim j As Integer
		Dim i As Integer
		
		'매개변수 => 날짜형식 YYYYMMDD
		oSDate = GsDate8(fiStYear, fiStMon, fiStDay, 0, 0)
		' The dates are YYYYMMDD strings; Mid(…,1,4), Mid(…,5,2) and Mid(…,7,2) below take the
		' year, month and day back out as numbers through Val.
		oEDate = GsDate8(fiEdYear, fiEdMon, fiEdDay, 0, 0)
		
		oSQL = ""
		' The first source totals PsnMast rows per employee and left-joins PtsList rows with
		' PtlIO=1 and PtlSel=1 on the same day and key, which fill the p columns. The second
		' source totals TrsMast rows through TrsCode with TcdIO=0, grouped by the employee on each
		' account.
		If ChtPtsSel1Opt.Checked = True Then
			oSQL = " Select  PcdNo As 번호,"
			oSQL = oSQL & "          PcdName As 사원명,"
			' Rows before the start date feed 이전잔액. The period columns take only rows on or after
			' the start date with a day above 0. Because fetching starts at day 00 of the start
			' month, a start on day 15 sends that month's day 0 to 14 rows into 이전잔액, and earlier
			' months are not read at all.
			oSQL = oSQL & "          Convert(nVarChar(16),Sum(Case When PmsDate<" & oSDate & " Then PmsMiMiji Else 0 End),0) As 이전잔액, "
			oSQL = oSQL & "         Convert(nVarChar(16),Sum(Case When PmsDate>=" & oSDate & " And PmsDay>0 Then PmsMeip Else 0 End),0) As 매입금액, "
			oSQL = oSQL & "         Convert(nVarChar(16),Sum(Case When PmsDate>=" & oSDate & " And PmsDay>0 Then PmsMiDc Else 0 End),0) As 할인, "
			oSQL = oSQL & "         Convert(nVarChar(16),Sum(Case When PmsDate>=" & oSDate & " And PmsDay>0 Then PmsMiJikup Else 0 End),0) As 지급금액, "
			oSQL = oSQL & "         '' As 외상매입, "
			' 현재잔액 adds 이전잔액 to each period row's purchase minus discount minus payment; with 이전잔액
			' 500, purchase 1000, discount 100 and payment 600 it gives 800.
			oSQL = oSQL & "         Convert(nVarChar(16),Sum((Case When PmsDate<" & oSDate & " Then PmsMiMiji Else 0 End)+(Case When PmsDate>=" & oSDate & " And PmsDay>0 Then PmsMeip-PmsMiDc-PmsMiJikup Else 0 End)),0) As 현재잔액, "
			oSQL = oSQL & "         Convert(nVarChar(16),Sum(Case When PmsDate>=" & oSDate & " And PmsDay>0 Then PmsMiBanpum Else 0 End),0) As 교환, "
			oSQL = oSQL & "         Convert(nVarChar(16),Sum(Case When PmsDate>=" & oSDate & " And PmsDay>0 Then PmsMiPason Else 0 End),0) As 반품, "
			oSQL = oSQL & "         '' As 예상판매, "
			oSQL = oSQL & "         Convert(nVarChar(16),Sum(Case When PmsDate>=" & oSDate & " And PmsDay>0 Then PmsMiIik Else 0 End),0) As 예상이익, "
			oSQL = oSQL & "         '' As 매익율, "
			oSQL = oSQL & "         '' As 이익율, "
			oSQL = oSQL & "         '' As 과세매입, "
			oSQL = oSQL & "         Convert(nVarChar(16),Sum(Case When PmsDate>=" & oSDate & " And PmsDay>0 Then PmsMiGum Else 0 End),0) As 공급가, "
			oSQL = oSQL & "         Convert(nVarChar(16),Sum(Case When PmsDate>=" & oSDate & " And PmsDay>0 Then PmsMiBuga Else 0 End),0) As 세액, "
			oSQL = oSQL & "         Convert(nVarChar(16),Sum(Case When PmsDate>=" & oSDate & " And PmsDay>0 Then PmsMiNtx Else 0 End),0) As 면세매입, "
			oSQL = oSQL & "         Convert(nVarChar(16),Sum(Case When PmsDate>=" & oSDate & " And PmsDay>0 Then PmsMiZtax Else 0 End),0) As 영세매입, "
			oSQL = oSQL & "         Convert(nVarChar(16),Sum(Case When PmsDate>=" & oSDate & " And PmsDay>0 Then PtlMech Else 0 End),0) As 매입금액p, "
			oSQL = oSQL & "         Convert(nVarChar(16),Sum(Case When PmsDate>=" & oSDate & " And PmsDay>0 Then PtlDc Else 0 End),0) As 할인p, "
			oSQL = oSQL & "         Convert(nVarChar(16),Sum(Case When PmsDate>=" & oSDate & " And PmsDay>0 Then PtlPanme Else 0 End),0) As 실매입액p, "
			oSQL = oSQL & "         Convert(nVarChar(16),Sum(Case When PmsDate>=" & oSDate & " And PmsDay>0 Then PtlSugum Else 0 End),0) As 지급금액p, "
			oSQL = oSQL & "         Convert(nVarChar(16),Sum(Case When PmsDate>=" & oSDate & " And PmsDay>0 Then PtlMnyPan Else 0 End),0) As 현금매입p, "
			oSQL = oSQL & "         Convert(nVarChar(16),Sum(Case When PmsDate>=" & oSDate & " And PmsDay>0 Then PtlOisPan Else 0 End),0) As 외상매입p, "
			oSQL = oSQL & "         Convert(nVarChar(16),Sum(Case When PmsDate>=" & oSDate & " And PmsDay>0 Then PtlOiWhesu Else 0 End),0) As 외상지급p, "
			' 상태 is '퇴사' for PcdSss4=1; ftDisplayNotDisp adds the "'X'" name prefix when this
			' column is not empty.
			oSQL = oSQL & "         Case When PcdSss4=1 Then '퇴사' Else '' End As 상태, "
			oSQL = oSQL & "         '' As 기타 "
			oSQL = oSQL & " from    (PsnCode Inner Join PsnMast On PcdKey=PmsPsnKey) "
			oSQL = oSQL & "         Left Outer Join PtsList "
			oSQL = oSQL & "    On  (PtlIO=1 And PtlSel=1 "
			oSQL = oSQL & "    And  PmsYear=PtlYear And PmsMon=PtlMon And PmsDay=PtlDay And PmsPsnKey=PtlPtsKey "
			oSQL = oSQL & "        ) "
			oSQL = oSQL & " Where   PcdKey>0 "
			' With SetPsnNormChk checked, only employees whose PcdSss4 is 0 or null are kept.
			oSQL = oSQL & fsSeltSQL & " " & IIf(SetPsnNormChk.Checked = True, " And ((PcdSss4=0) Or (PcdSss4 Is Null)) ", "") & " "
			' The lower bound is the start month's day 00, not the start day, so the balance rows
			' described above are fetched; the upper bound is the end date itself.
			oSQL = oSQL & "   And   PmsDate BetWeen '" & GsLeft(oSDate, 6) & "00' And '" & oEDate & "' "
			' Repeats the range on the year, month and day fields: any day of the start month,
			' including 0, passes the lower test, and days up to the end day pass the upper test.
			oSQL = oSQL & "   And   ( (PmsYear>" & Val(Mid(oSDate, 1, 4)) & ") Or (PmsYear=" & Val(Mid(oSDate, 1, 4)) & " And PmsMon>" & Val(Mid(oSDate, 5, 2)) & ") Or (PmsYear=" & Val(Mid(oSDate, 1, 4)) & " And PmsMon=" & Val(Mid(oSDate, 5, 2)) & " And PmsDay>=0) ) "
			oSQL = oSQL & "   And   ( (PmsYear<" & Val(Mid(oEDate, 1, 4)) & ") Or (PmsYear=" & Val(Mid(oEDate, 1, 4)) & " And PmsMon<" & Val(Mid(oEDate, 5, 2)) & ") Or (PmsYear=" & Val(Mid(oEDate, 1, 4)) & " And PmsMon=" & Val(Mid(oEDate, 5, 2)) & " And PmsDay<=" & Val(Mid(oEDate, 7, 2)) & ") ) "
			' PcdSss4 is in the GROUP BY so the 상태 CASE can read it per group.
			oSQL = oSQL & " Group by PcdNo, PcdName, PcdSss4 "
		Else
			oSQL = " Select  PcdNo As 번호,"
			oSQL = oSQL & "          PcdName As 사원명,"
			' In the account source each amount is the Mi field minus its Mc counterpart, so 이전잔액
			' is TmsMiMiji - TmsMcMisu; the p columns are '' since PtsList is not joined here.
			oSQL = oSQL & "          Convert(nVarChar(16),Sum(Case When TmsDate<" & oSDate & " Then TmsMiMiji-TmsMcMisu Else 0 End),0) As 이전잔액, "
			oSQL = oSQL & "         Convert(nVarChar(16),Sum(Case When TmsDate>=" & oSDate & " And TmsDay>0 Then TmsMeip-TmsMech Else 0 End),0) As 매입금액, "
			oSQL = oSQL & "         Convert(nVarChar(16),Sum(Case When TmsDate>=" & oSDate & " And TmsDay>0 Then TmsMiDc-TmsMcDc Else 0 End),0) As 할인, "
			oSQL = oSQL & "         Convert(nVarChar(16),Sum(Case When TmsDate>=" & oSDate & " And TmsDay>0 Then TmsMiJikup-TmsMcSugum Else 0 End),0) As 지급금액, "
			oSQL = oSQL & "         '' As 외상매입, "
			oSQL = oSQL & "         Convert(nVarChar(16),Sum((Case When TmsDate<" & oSDate & " Then TmsMiMiji-TmsMcMisu Else 0 End)+(Case When TmsDate>=" & oSDate & " And TmsDay>0 Then (TmsMeip-TmsMiDc-TmsMiJikup)-(TmsMech-TmsMcDc-TmsMcSugum) Else 0 End)),0) As 현재잔액, "
			oSQL = oSQL & "         Convert(nVarChar(16),Sum(Case When TmsDate>=" & oSDate & " And TmsDay>0 Then TmsMiBanpum-TmsMcBanpum Else 0 End),0) As 교환, "
			oSQL = oSQL & "         Convert(nVarChar(16),Sum(Case When TmsDate>=" & oSDate & " And TmsDay>0 Then TmsMiPason-TmsMcPason Else 0 End),0) As 반품, "
			oSQL = oSQL & "         '' As 예상판매, "
			oSQL = oSQL & "         Convert(nVarChar(16),Sum(Case When TmsDate>=" & oSDate & " And TmsDay>0 Then TmsMiIik-TmsMcIik Else 0 End),0) As 예상이익, "
			oSQL = oSQL & "         '' As 매익율, "
			oSQL = oSQL & "         '' As 이익율, "
			oSQL = oSQL & "         '' As 과세매입, "
			oSQL = oSQL & "         Convert(nVarChar(16),Sum(Case When TmsDate>=" & oSDate & " And TmsDay>0 Then TmsMiGum-TmsMcGum Else 0 End),0) As 공급가, "
			oSQL = oSQL & "         Convert(nVarChar(16),Sum(Case When TmsDate>=" & oSDate & " And TmsDay>0 Then TmsMiBuga-TmsMcBuga Else 0 End),0) As 세액, "
			oSQL = oSQL & "         Convert(nVarChar(16),Sum(Case When TmsDate>=" & oSDate & " And TmsDay>0 Then TmsMiNtx-TmsMcNtx Else 0 End),0) As 면세매입, "
			oSQL = oSQL & "         Convert(nVarChar(16),Sum(Case When TmsDate>=" & oSDate & " And TmsDay>0 Then TmsMiZtax-TmsMcZtax Else 0 End),0) As 영세매입, "
			oSQL = oSQL & "         '' As 매입금액p, "
			oSQL = oSQL & "         '' As 할인p, "
			oSQL = oSQL & "         '' As 실매입액p, "
			oSQL = oSQL & "         '' As 지급금액p, "
			oSQL = oSQL & "         '' As 현금매입p, "
			oSQL = oSQL & "         '' As 외상매입p, "
			oSQL = oSQL & "         '' As 외상지급p, "
			oSQL = oSQL & "         Case When PcdSss4=1 Then '퇴사' Else '' End As 상태, "
			oSQL = oSQL & "         '' As 기타 "
			oSQL = oSQL & " from    (TrsCode Inner Join TrsMast On TcdKey=TmsTrsKey) "
			' The inner join drops accounts with no matching PcdKey; accounts with TcdPsnKey=0 are
			' picked up by the 999999 branch below.
			oSQL = oSQL & "         Inner Join PsnCode On TcdPsnKey=PcdKey "
			oSQL = oSQL & " Where   PcdKey>0 And TcdIO=0 "
			oSQL = oSQL & fsSeltSQL & " " & IIf(SetPsnNormChk.Checked = True, " And ((PcdSss4=0) Or (PcdSss4 Is Null)) ", "") & " "
			oSQL = oSQL & "   And   TmsDate BetWeen '" & GsLeft(oSDate, 6) & "00' And '" & oEDate & "' "
			oSQL = oSQL & "   And   ( (TmsYear>" & Val(Mid(oSDate, 1, 4)) & ") Or (TmsYear=" & Val(Mid(oSDate, 1, 4)) & " And TmsMon>" & Val(Mid(oSDate, 5, 2)) & ") Or (TmsYear=" & Val(Mid(oSDate, 1, 4)) & " And TmsMon=" & Val(Mid(oSDate, 5, 2)) & " And TmsDay>=0) ) "
			oSQL = oSQL & "   And   ( (TmsYear<" & Val(Mid(oEDate, 1, 4)) & ") Or (TmsYear=" & Val(Mid(oEDate, 1, 4)) & " And TmsMon<" & Val(Mid(oEDate, 5, 2)) & ") Or (TmsYear=" & Val(Mid(oEDate, 1, 4)) & " And TmsMon=" & Val(Mid(oEDate, 5, 2)) & " And TmsDay<=" & Val(Mid(oEDate, 7, 2)) & ") ) "
			oSQL = oSQL & " Group by PcdNo, PcdName, PcdSss4 "
			
			'담당없음
			oSQL = oSQL & " Union All "
			oSQL = oSQL & " Select  999999 As 번호,"
			oSQL = oSQL & "          '*담당없음*' As 사원명,"
			oSQL = oSQL & "          Convert(nVarChar(16),Sum(Case When TmsDate<" & oSDate & " Then TmsMiMiji-TmsMcMisu Else 0 End),0) As 이전잔액,"
			oSQL = oSQL & "          Convert(nVarChar(16),Sum(Case When TmsDate>=" & oSDate & " And TmsDay>0 Then TmsMeip-TmsMech Else 0 End),0) As 매입금액,"
			oSQL = oSQL & "          Convert(nVarChar(16),Sum(Case When TmsDate>=" & oSDate & " And TmsDay>0 Then TmsMiDc-TmsMcDc Else 0 End),0) As 할인,"
			oSQL = oSQL & "          Convert(nVarChar(16),Sum(Case When TmsDate>=" & oSDate & " And TmsDay>0 Then TmsMiJikup-TmsMcSugum Else 0 End),0) As 지급금액,"
			oSQL = oSQL & "          '' As 외상매입,"
			oSQL = oSQL & "          Convert(nVarChar(16),Sum((Case When TmsDate<" & oSDate & " Then TmsMiMiji-TmsMcMisu Else 0 End)+(Case When TmsDate>=" & oSDate & " And TmsDay>0 Then (TmsMeip-TmsMiDc-TmsMiJikup)-(TmsMech-TmsMcDc-TmsMcSugum) Else 0 End)),0) As 현재잔액,"
			oSQL = oSQL & "          Convert(nVarChar(16),Sum(Case When TmsDate>=" & oSDate & " And TmsDay>0 Then TmsMiBanpum-TmsMcBanpum Else 0 End),0) As 교환,"
			oSQL = oSQL & "          Convert(nVarChar(16),Sum(Case When TmsDate>=" & oSDate & " And TmsDay>0 Then TmsMiPason-TmsMcPason Else 0 End),0) As 반품,"
			oSQL = oSQL & "          '' As 예상판매,"
			oSQL = oSQL & "          Convert(nVarChar(16),Sum(Case When TmsDate>=" & oSDate & " And TmsDay>0 Then TmsMiIik-TmsMcIik Else 0 End),0) As 예상이익,"
			oSQL = oSQL & "          '' As 매익율,"
			oSQL = oSQL & "          '' As 이익율,"
			oSQL = oSQL & "          '' As 과세매입,"
			oSQL = oSQL & "          Convert(nVarChar(16),Sum(Case When TmsDate>=" & oSDate & " And TmsDay>0 Then TmsMiGum-TmsMcGum Else 0 End),0) As 공급가,"
			oSQL = oSQL & "          Convert(nVarChar(16),Sum(Case When TmsDate>=" & oSDate & " And TmsDay>0 Then TmsMiBuga-TmsMcBuga Else 0 End),0) As 세액,"
			oSQL = oSQL & "          Convert(nVarChar(16),Sum(Case When TmsDate>=" & oSDate & " And TmsDay>0 Then TmsMiNtx-TmsMcNtx Else 0 End),0) As 면세매입,"
			oSQL = oSQL & "          Convert(nVarChar(16),Sum(Case When TmsDate>=" & oSDate & " And TmsDay>0 Then TmsMiZtax-TmsMcZtax Else 0 End),0) As 영세매입,"
			oSQL = oSQL & "          '' As 매입금액p,"
			oSQL = oSQL & "          '' As 할인p,"
			oSQL = oSQL & "          '' As 실매입액p,"
			oSQL = oSQL & "          '' As 지급금액p,"
			oSQL = oSQL & "          '' As 현금매입p,"
			oSQL = oSQL & "          '' As 외상매입p,"
			oSQL = oSQL & "          '' As 외상지급p,"
			oSQL = oSQL & "          '' As 상태,"
			oSQL = oSQL & "          '' As 기타 "
			oSQL = oSQL & " from    TrsMast Inner Join TrsCode On (TmsTrsKey=TcdKey And TcdPsnKey=0) "
			oSQL = oSQL & " Where   TcdKey>0 And TcdIO=0 "
			oSQL = oSQL & "   And   TmsDate BetWeen '" & GsLeft(oSDate, 6) & "00' And '" & oEDate & "' "
			oSQL = oSQL & "   And   ( (TmsYear>" & Val(Mid(oSDate, 1, 4)) & ") Or (TmsYear=" & Val(Mid(oSDate, 1, 4)) & " And TmsMon>" & Val(Mid(oSDate, 5, 2)) & ") Or (TmsYear=" & Val(Mid(oSDate, 1, 4)) & " And TmsMon=" & Val(Mid(oSDate, 5, 2)) & " And TmsDay>=0) ) "
			oSQL = oSQL & "   And   ( (TmsYear<" & Val(Mid(oEDate, 1, 4)) & ") Or (TmsYear=" & Val(Mid(oEDate, 1, 4)) & " And TmsMon<" & Val(Mid(oEDate, 5, 2)) & ") Or (TmsYear=" & Val(Mid(oEDate, 1, 4)) & " And TmsMon=" & Val(Mid(oEDate, 5, 2)) & " And TmsDay<=" & Val(Mid(oEDate, 7, 2)) & ") ) "
		End If
		'then union
		oSQL = oSQL & " Union All "
		oSQL = oSQL & " Select  0 As 번호,"
		oSQL = oSQL & "          '' As 사원명,"
		oSQL = oSQL & "          '' As 이전잔액,"
		oSQL = oSQL & "          '' As 매입금액,"
		oSQL = oSQL & "          '' As 할인,"
		oSQL = oSQL & "          '' As 지급금액,"
		oSQL = oSQL & "          '' As 외상매입,"
		oSQL = oSQL & "          '' As 현재잔액,"
		oSQL = oSQL & "          '' As 교환,"
		oSQL = oSQL & "          '' As 반품,"
		oSQL = oSQL & "          '' As 예상판매,"
		oSQL = oSQL & "          '' As 예상이익,"
		oSQL = oSQL & "          '' As 매익율,"
		oSQL = oSQL & "          '' As 이익율,"
		oSQL = oSQL & "          '' As 과세매입,"
		oSQL = oSQL & "          '' As 공급가,"
		oSQL = oSQL & "          '' As 세액,"
		oSQL = oSQL & "          '' As 면세매입,"
		oSQL = oSQL & "          '' As 영세매입,"
		oSQL = oSQL & "          '' As 매입금액p,"
		oSQL = oSQL & "          '' As 할인p,"
		oSQL = oSQL & "          '' As 실매입액p,"
		oSQL = oSQL & "          '' As 지급금액p,"
		oSQL = oSQL & "          '' As 현금매입p,"
		oSQL = oSQL & "          '' As 외상매입p,"
		oSQL = oSQL & "          '' As 외상지급p,"
		oSQL = oSQL & "          '' As 상태,"
		oSQL = oSQL & "          '' As 기타 "
		oSQL = oSQL & " from    ComCode "
		' ORDER BY sorts the whole UNION; with 번호 order, the 0 row sorts ahead of every positive
		' employee number. ftReadSettingRtn always checks one of the two options.
		If ChtOdr1Opt.Checked = True Then
			oSQL = oSQL & " Order By 번호 "
		End If
		If ChtOdr2Opt.Checked = True Then
			oSQL = oSQL & " Order By 사원명 "
		End If
		
		'출력 중지
		DataGrid1.Visible = False
		
		' The table name must equal the MappingName set in ftInitColsRtn, or the DataGrid ignores
		' the column styles.
		oAdo = New SqlCeDataAdapter(oSQL, GAdoCon)
		oTable = New DataTable("WelderixDataTable")
		oBind = New BindingSource
		
		'ADO 연결 통해서 출력
		Try
			oAdo.Fill(oTable)
			
			oBind.DataSource = oTable
			DataGrid1.DataSource = oBind
			' The count includes the totals row and any 999999 row.
			foMaxRow = oBind.Count
			
		Catch oExc As Exception
			
			' On failure DataSource is not reassigned, so the grid keeps its earlier rows, but
			' foMaxRow 0 skips the column and total passes and disables navigation.
			foMaxRow = 0
			MsgBox("[" & GsCstr(Err.Number, 0) & "] " & Err.Description)
			
		Finally
			' Only the adapter and its command are disposed; the filled table stays bound to the
			' grid.
			oAdo.SelectCommand.Dispose()
			oAdo.Dispose()
		End Try
		
		'최대칼럼수 설정
		foMaxCol = 28
		
		'항목이 있으면
		If foMaxRow > 0 Then
			' The styles must exist before the totals pass; both run only when rows came back.
			Call ftInitColsRtn(1)
			Call ftDisplayNotDisp()
		End If
		
		'출력 재개
		DataGrid1.Visible = True
		
		'위치조정
		Call ftGotoDataGrid(0)
		
ExitProc: 
		'리턴값 처리 없음
	End Sub
	
	''' <summary>
	''' Rewrites every row of the bound table. Each amount cell is reformatted, and columns 6, 10,
	''' 12, 13 and 14 are derived from the raw strings captured before the rewrite. Then each column
	''' is summed into the last row numbered 0 and the first six sums go to the totals labels. For
	''' purchase 1000, discount 100, payment 600 and 예상이익 200, 외상매입 is 300, 예상판매 is 1200 and 과세매입 is
	''' 공급가 plus 세액.
	''' </summary>
	Private Sub ftDisplayNotDisp()
		
		Dim oTitle1 As String
		Dim oTitle2 As String
		Dim oTitle3 As String
		Dim oTitle4 As String
		Dim oTitle5 As String
		Dim oTitle6 As String
		Dim oTitle7 As String
		
		Dim oGum1 As String
		Dim oGum2 As String
		Dim oGum3 As String
		Dim oGum4 As String
		Dim oGum5 As String
		Dim oGum6 As String
		Dim oGum7 As String
		Dim oGum8 As String
		
		Dim oGum9 As String
		Dim oGum10 As String
		Dim oGum11 As String
		Dim oGum12 As String
		Dim oGum13 As String
		Dim oGum14 As String
		Dim oGum15 As String
		Dim oGum16 As String
		Dim oGum17 As String
		Dim oGum18 As String
		Dim oGum19 As String
		Dim oGum20 As String
		Dim oGum21 As String
		Dim oGum22 As String
		Dim oGum23 As String
		Dim oGum24 As String
		Dim oGum25 As String
		Dim oGum26 As String
		Dim oGum27 As String
		
		
		Dim oTot1 As Decimal
		Dim oTot2 As Decimal
		Dim oTot3 As Decimal
		Dim oTot4 As Decimal
		Dim oTot5 As Decimal
		Dim oTot6 As Decimal
		Dim oTot7 As Decimal
		Dim oTot8 As Decimal
		Dim oTot9 As Decimal
		Dim oTot10 As Decimal
		Dim oTot11 As Decimal
		Dim oTot12 As Decimal
		Dim oTot13 As Decimal
		Dim oTot14 As Decimal
		Dim oTot15 As Decimal
		Dim oTot16 As Decimal
		Dim oTot17 As Decimal
		Dim oTot18 As Decimal
		Dim oTot19 As Decimal
		Dim oTot20 As Decimal
		Dim oTot21 As Decimal
		Dim oTot22 As Decimal
		
		Dim oRow As Long
		Dim oRowT As Long
		
		'변수초기화
		oTot1 = 0
		oTot2 = 0
		oTot3 = 0
		oTot4 = 0
		oTot5 = 0
		oTot6 = 0
		oTot7 = 0
		oTot8 = 0
		oTot9 = 0
		oTot10 = 0
		oTot11 = 0
		oTot12 = 0
		oTot13 = 0
		oTot14 = 0
		oTot15 = 0
		oTot16 = 0
		oTot17 = 0
		oTot18 = 0
		oTot19 = 0
		oTot20 = 0
		oTot21 = 0
		oTot22 = 0
		
		'하단탭 출력
		ChtTotTitle1Lbl.Text = "이전잔액"
		ChtTotTitle2Lbl.Text = "매입금액"
		ChtTotTitle3Lbl.Text = "할인"
		ChtTotTitle4Lbl.Text = "지급금액"
		ChtTotTitle5Lbl.Text = "외상매입"
		ChtTotTitle6Lbl.Text = "현재잔액"
		ChtTotTitle7Lbl.Text = ""
		
		ChtTotGum1Lbl.Text = ""
		ChtTotGum2Lbl.Text = ""
		ChtTotGum3Lbl.Text = ""
		ChtTotGum4Lbl.Text = ""
		ChtTotGum5Lbl.Text = ""
		ChtTotGum6Lbl.Text = ""
		ChtTotGum7Lbl.Text = ""
		
		'안보이는 컬럼 채우기
		oRowT = 0
		' A row whose number reads 0 through Val is recorded as the totals row, with the last such
		' row winning. If none is found, oRowT stays 0 and the first row receives the sums.
		For oRow = 0 To foMaxRow - 1
			
			'번호 구함
			oGum1 = Trim(DataGrid1.Item(oRow, 0).ToString)
			
			'합계행 찾기
			If Val(oGum1) = 0 Then oRowT = oRow
			
			'줄번호 구함
			oGum1 = Trim(DataGrid1.Item(oRow, 1).ToString)
			
			'사원명 구함
			oGum2 = Trim(DataGrid1.Item(oRow, 2).ToString)
			' Each text cell is replaced in place by its Val value formatted through
			' GsCurToString140; blank cells become the formatted form of 0.
			DataGrid1.Item(oRow, 2) = GsCurToString140(Val(DataGrid1.Item(oRow, 2).ToString), 0)
			
			'매입금액 구함
			oGum3 = Trim(DataGrid1.Item(oRow, 3).ToString)
			DataGrid1.Item(oRow, 3) = GsCurToString140(Val(DataGrid1.Item(oRow, 3).ToString), 0)
			
			'할인금액 구함
			oGum4 = Trim(DataGrid1.Item(oRow, 4).ToString)
			DataGrid1.Item(oRow, 4) = GsCurToString140(Val(DataGrid1.Item(oRow, 4).ToString), 0)
			
			'지급금액 구함
			oGum5 = Trim(DataGrid1.Item(oRow, 5).ToString)
			DataGrid1.Item(oRow, 5) = GsCurToString140(Val(DataGrid1.Item(oRow, 5).ToString), 0)
			
			'외상매입
			oGum6 = Trim(DataGrid1.Item(oRow, 6).ToString)
			
			'현재잔액 구함
			oGum7 = Trim(DataGrid1.Item(oRow, 7).ToString)
			DataGrid1.Item(oRow, 7) = GsCurToString140(Val(DataGrid1.Item(oRow, 7).ToString), 0)
			
			'교환금액 구함
			oGum8 = Trim(DataGrid1.Item(oRow, 8).ToString)
			DataGrid1.Item(oRow, 8) = GsCurToString140(Val(DataGrid1.Item(oRow, 8).ToString), 0)
			
			'반품금액 구함
			oGum9 = Trim(DataGrid1.Item(oRow, 9).ToString)
			DataGrid1.Item(oRow, 9) = GsCurToString140(Val(DataGrid1.Item(oRow, 9).ToString), 0)
			
			'예상판매 구함
			oGum10 = Trim(DataGrid1.Item(oRow, 10).ToString)
			
			'예상이익 구함
			oGum11 = Trim(DataGrid1.Item(oRow, 11).ToString)
			DataGrid1.Item(oRow, 11) = GsCurToString140(Val(DataGrid1.Item(oRow, 11).ToString), 0)
			
			'매입이익율 구함
			oGum12 = Trim(DataGrid1.Item(oRow, 12).ToString)
			' Both ratio columns come from GcWiik1 and GcWiik2 applied to the raw 예상이익 and 매입금액
			' strings, formatted through GsCurToString122.
			DataGrid1.Item(oRow, 12) = GsCurToString122(GcWiik1(Val(oGum11), Val(oGum3)), 0)
			
			'판매이익율 구함
			oGum13 = Trim(DataGrid1.Item(oRow, 13).ToString)
			DataGrid1.Item(oRow, 13) = GsCurToString122(GcWiik2(Val(oGum11), Val(oGum3)), 0)
			
			'과세매입 구함
			oGum14 = Trim(DataGrid1.Item(oRow, 14).ToString)
			
			'공급가 구함
			oGum15 = Trim(DataGrid1.Item(oRow, 15).ToString)
			DataGrid1.Item(oRow, 15) = GsCurToString140(Val(DataGrid1.Item(oRow, 15).ToString), 0)
			
			'세액 구함
			oGum16 = Trim(DataGrid1.Item(oRow, 16).ToString)
			DataGrid1.Item(oRow, 16) = GsCurToString140(Val(DataGrid1.Item(oRow, 16).ToString), 0)
			
			'면세매입 구함
			oGum17 = Trim(DataGrid1.Item(oRow, 17).ToString)
			DataGrid1.Item(oRow, 17) = GsCurToString140(Val(DataGrid1.Item(oRow, 17).ToString), 0)
			
			'영세매입 구함
			oGum18 = Trim(DataGrid1.Item(oRow, 18).ToString)
			DataGrid1.Item(oRow, 18) = GsCurToString140(Val(DataGrid1.Item(oRow, 18).ToString), 0)
			
			'매입금액p 구함
			oGum19 = Trim(DataGrid1.Item(oRow, 19).ToString)
			DataGrid1.Item(oRow, 19) = GsCurToString140(Val(DataGrid1.Item(oRow, 19).ToString), 0)
			
			'할인p 구함
			oGum20 = Trim(DataGrid1.Item(oRow, 20).ToString)
			DataGrid1.Item(oRow, 20) = GsCurToString140(Val(DataGrid1.Item(oRow, 20).ToString), 0)
			
            '실매입액p 구함
            oGum21 = Trim(DataGrid1.Item(oRow, 21).ToString)
			DataGrid1.Item(oRow, 21) = GsCurToString140(Val(DataGrid1.Item(oRow, 21).ToString), 0)
			
			'지급금액p 구함
			oGum22 = Trim(DataGrid1.Item(oRow, 22).ToString)
			DataGrid1.Item(oRow, 22) = GsCurToString140(Val(DataGrid1.Item(oRow, 22).ToString), 0)
			
			'현금매입p 구함
			oGum23 = Trim(DataGrid1.Item(oRow, 23).ToString)
			DataGrid1.Item(oRow, 23) = GsCurToString140(Val(DataGrid1.Item(oRow, 23).ToString), 0)
			
			'외상매입p 구함
			oGum24 = Trim(DataGrid1.Item(oRow, 24).ToString)
			DataGrid1.Item(oRow, 24) = GsCurToString140(Val(DataGrid1.Item(oRow, 24).ToString), 0)
			
			'외상지급p 구함
			oGum25 = Trim(DataGrid1.Item(oRow, 25).ToString)
			DataGrid1.Item(oRow, 25) = GsCurToString140(Val(DataGrid1.Item(oRow, 25).ToString), 0)
			
			'상태
			oGum26 = Trim(DataGrid1.Item(oRow, 26).ToString)
			
			'기타
			oGum27 = Trim(DataGrid1.Item(oRow, 27).ToString)
			
			' Uses oGum3, oGum4 and oGum5, which were captured before their cells were rewritten
			' above.
			DataGrid1.Item(oRow, 6) = GsCurToString140(Val(oGum3) - Val(oGum4) - Val(oGum5), 0)
			DataGrid1.Item(oRow, 10) = GsCurToString140(Val(oGum3) + Val(oGum11), 0)
			'공급가+세액
			DataGrid1.Item(oRow, 14) = GsCurToString140(Val(oGum15) + Val(oGum16), 0)
			
			'상태값이 있는경우
			If oGum26 <> "" Then
				'사원명 앞에 표시
				DataGrid1.Item(oRow, 1) = "'X'" & Trim(DataGrid1.Item(oRow, 1).ToString)
			End If
			
1: 
			'계산하기
			oTot1 = oTot1 + GcStrToCurrency(Trim(DataGrid1.Item(oRow, 2).ToString))
			' The sums read back the reformatted cells through GcStrToCurrency; the ratio columns
			' 12 and 13 are not summed but recomputed from the sums after the loop.
			oTot2 = oTot2 + GcStrToCurrency(Trim(DataGrid1.Item(oRow, 3).ToString))
			oTot3 = oTot3 + GcStrToCurrency(Trim(DataGrid1.Item(oRow, 4).ToString))
			oTot4 = oTot4 + GcStrToCurrency(Trim(DataGrid1.Item(oRow, 5).ToString))
			oTot5 = oTot5 + GcStrToCurrency(Trim(DataGrid1.Item(oRow, 6).ToString))
			oTot6 = oTot6 + GcStrToCurrency(Trim(DataGrid1.Item(oRow, 7).ToString))
			oTot7 = oTot7 + GcStrToCurrency(Trim(DataGrid1.Item(oRow, 8).ToString))
			oTot8 = oTot8 + GcStrToCurrency(Trim(DataGrid1.Item(oRow, 9).ToString))
			oTot9 = oTot9 + GcStrToCurrency(Trim(DataGrid1.Item(oRow, 10).ToString))
			oTot10 = oTot10 + GcStrToCurrency(Trim(DataGrid1.Item(oRow, 11).ToString))
			oTot11 = oTot11 + GcStrToCurrency(Trim(DataGrid1.Item(oRow, 14).ToString))
			oTot12 = oTot12 + GcStrToCurrency(Trim(DataGrid1.Item(oRow, 15).ToString))
			oTot13 = oTot13 + GcStrToCurrency(Trim(DataGrid1.Item(oRow, 16).ToString))
			oTot14 = oTot14 + GcStrToCurrency(Trim(DataGrid1.Item(oRow, 17).ToString))
			oTot15 = oTot15 + GcStrToCurrency(Trim(DataGrid1.Item(oRow, 18).ToString))
			oTot16 = oTot16 + GcStrToCurrency(Trim(DataGrid1.Item(oRow, 19).ToString))
			oTot17 = oTot17 + GcStrToCurrency(Trim(DataGrid1.Item(oRow, 20).ToString))
            oTot18 = oTot18 + GcStrToCurrency(Trim(DataGrid1.Item(oRow, 21).ToString))
            oTot19 = oTot19 + GcStrToCurrency(Trim(DataGrid1.Item(oRow, 22).ToString))
            oTot20 = oTot20 + GcStrToCurrency(Trim(DataGrid1.Item(oRow, 23).ToString))
            oTot21 = oTot21 + GcStrToCurrency(Trim(DataGrid1.Item(oRow, 24).ToString))
            oTot22 = oTot22 + GcStrToCurrency(Trim(DataGrid1.Item(oRow, 25).ToString))
        Next
2: 
		'합계행 값 구하기
		oRow = oRowT
		' The totals row's own cells are '' before this point, so they add 0 to every sum before
		' being overwritten here.
		DataGrid1.Item(oRow, 1) = "*[합  계]*"
		DataGrid1.Item(oRow, 2) = GsCurToString140(oTot1, 0)
		DataGrid1.Item(oRow, 3) = GsCurToString140(oTot2, 0)
		DataGrid1.Item(oRow, 4) = GsCurToString140(oTot3, 0)
		DataGrid1.Item(oRow, 5) = GsCurToString140(oTot4, 0)
		DataGrid1.Item(oRow, 6) = GsCurToString140(oTot5, 0)
		DataGrid1.Item(oRow, 7) = GsCurToString140(oTot6, 0)
		DataGrid1.Item(oRow, 8) = GsCurToString140(oTot7, 0)
		DataGrid1.Item(oRow, 9) = GsCurToString140(oTot8, 0)
		DataGrid1.Item(oRow, 10) = GsCurToString140(oTot9, 0)
		DataGrid1.Item(oRow, 11) = GsCurToString140(oTot10, 0)
		DataGrid1.Item(oRow, 14) = GsCurToString140(oTot11, 0)
		DataGrid1.Item(oRow, 15) = GsCurToString140(oTot12, 0)
		DataGrid1.Item(oRow, 16) = GsCurToString140(oTot13, 0)
		DataGrid1.Item(oRow, 17) = GsCurToString140(oTot14, 0)
		DataGrid1.Item(oRow, 18) = GsCurToString140(oTot15, 0)
		DataGrid1.Item(oRow, 19) = GsCurToString140(oTot16, 0)
		DataGrid1.Item(oRow, 20) = GsCurToString140(oTot17, 0)
        DataGrid1.Item(oRow, 21) = GsCurToString140(oTot18, 0)
        DataGrid1.Item(oRow, 22) = GsCurToString140(oTot19, 0)
        DataGrid1.Item(oRow, 23) = GsCurToString140(oTot20, 0)
        DataGrid1.Item(oRow, 24) = GsCurToString140(oTot21, 0)
        DataGrid1.Item(oRow, 25) = GsCurToString140(oTot22, 0)
		' Both ratios are recomputed from the summed 예상이익 and 매입금액, not averaged from the row
		' ratios.
		DataGrid1.Item(oRow, 12) = GsCurToString122(GcWiik1(oTot10, oTot2), 0)
		DataGrid1.Item(oRow, 13) = GsCurToString122(GcWiik2(oTot10, oTot2), 0)
		
		'하단탭 출력
		ChtTotGum1Lbl.Text = GsCurToString140(oTot1, 0)
		' Only the first six sums have labels in the totals frame.
		ChtTotGum2Lbl.Text = GsCurToString140(oTot2, 0)
		ChtTotGum3Lbl.Text = GsCurToString140(oTot3, 0)
		ChtTotGum4Lbl.Text = GsCurToString140(oTot4, 0)
		ChtTotGum5Lbl.Text = GsCurToString140(oTot5, 0)
		ChtTotGum6Lbl.Text = GsCurToString140(oTot6, 0)
		
ExitProc: 
		'리턴값 처리 없음
	End Sub
	
	''' <summary>
	''' Selects the given row, clamped to the last index; negative values are not clamped, and
	''' callers in this form pass 0.
	''' </summary>
	Private Sub ftGotoDataGrid(ByVal oRow As Long)
		'자료가 없을때
		If foMaxRow = 0 Then GoTo ExitProc
		
		'위치 벗어날때 값 조정
		If oRow > (foMaxRow - 1) Then oRow = foMaxRow - 1
		
		DataGrid1.CurrentCell = New DataGridCell(oRow, 0)
		DataGrid1.Select(oRow)
		
ExitProc: 
		'리턴값 처리 없음
	End Sub
	
	''' <summary>
	''' Rebuilds the styles with every width set to 30, and only after a query has set foMaxCol.
	''' </summary>
	Private Sub InitColsCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InitColsCmd.Click
		If foMaxCol > 0 Then Call ftInitColsRtn(0)
		
		'위치조정
		Call ftGotoDataGrid(0)
	End Sub
	
	''' <summary>
	''' Rebuilds the DataGrid style from oAllStr. GiGetTxtData splits the text on commas, and the
	''' pieces are then read as GsString(1) to GsString(foMaxCol). Each piece gives its text before
	''' "[" as mapping name and header, and its number inside the brackets as width. "번호[40]" yields
	''' width 40, while "사원명[]" yields 0 and falls back to 50. The mapping names must match the
	''' query's column aliases.
	''' </summary>
	Private Sub ftInitColsRtn(ByVal iSel As Integer)
		
		Dim oMapName As String
		Dim oAllStr As String
		
		Dim oWidth As Integer
		Dim oCount As Integer
		Dim oCount2 As Integer
		
		'칼럼스타일
		Dim oTableStyle As DataGridTableStyle
		Dim oColumnTextbox As DataGridTextBoxColumn
		
		'스타일생성
		oTableStyle = New DataGridTableStyle
		oTableStyle.MappingName = "WelderixDataTable"
		
		'정보취득
		oAllStr = "번호[40], 사원명[], 이전잔액[70], 매입금액[70], 할인[], 지급금액[70], 외상매입[70], 현재잔액[70], 교환[70], 반품[70], 예상판매[70], 예상이익[70], 매익율[], 이익율[], 과세매입[70], 공급가[70], 세액[70], 면세매입[70], 영세매입[70], 매입금액p[70], 할인p[], 실매입액p[70], 지급금액p[70], 현금매입p[70], 외상매입p[70], 외상지급p[70], 상태[30], 기타[] "
		oCount2 = GiGetTxtData(oAllStr, ",")
		
		oTableStyle.GridColumnStyles.Clear()
		
		For oCount = 1 To foMaxCol
			
			oColumnTextbox = New DataGridTextBoxColumn
			
			'제목 및 길이 설정
			oMapName = GsLeft(GsString(oCount), InStr(GsString(oCount), "[") - 1)
			oCount2 = GiStrToInteger3(Mid(GsString(oCount), InStr(GsString(oCount), "[") + 1))
			If (oCount2 = 0) Then oCount2 = 50
			
			oColumnTextbox.MappingName = oMapName
			oColumnTextbox.HeaderText = oMapName
			oColumnTextbox.Width = oCount2
			oColumnTextbox.NullText = ""
			
			' With iSel 0, every column width is overridden to 30, whatever value oAllStr gives.
			If iSel = 0 Then
				oColumnTextbox.Width = 30
			End If
			
			'DataGridTextBoxColumn 유지
			oTableStyle.GridColumnStyles.Add(oColumnTextbox)
		Next 
		
		'제목 갱신
		DataGrid1.TableStyles.Clear()
		' Clearing first leaves only one style for WelderixDataTable.
		DataGrid1.TableStyles.Add(oTableStyle)
		
		'포커스 재설정
		DataGrid1.Focus()
		
ExitProc: 
		'리턴값 처리 없음
	End Sub
	
	''' <summary>
	''' Loads three per-user values saved by ftWriteSettingRtn under GsUserID. An order value of 1
	''' sorts by 사원명, and any other value sorts by 번호. An employee-filter value of 0 unchecks
	''' SetPsnNormChk, and any other value checks it. A source value of 0 checks ChtPtsSel1Opt and 1
	''' checks ChtPtsSel2Opt.
	''' </summary>
	Private Sub ftReadSettingRtn()
		
		Dim oSw As Integer
		Dim oDelt As Integer
		Dim oPts As Integer
		
		'순서
		oSw = GiGetEnvironment(GsUserID, "PsnMeipOrder", 1)
		If oSw = 1 Then
			ChtOdr2Opt.Checked = True
		Else
			ChtOdr1Opt.Checked = True
		End If
		
		'정상사원조회
		oDelt = GiGetEnvironment(GsUserID, "PsnMeipDelt", 1)
		If oDelt = 0 Then
			SetPsnNormChk.Checked = False
		Else
			SetPsnNormChk.Checked = True
		End If
		
		'매입자/담당자
		oPts = GiGetEnvironment(GsUserID, "PsnMeipPts", 1)
		' Out-of-range stored values fall back to 0, so a stored 5 selects the PsnMast source.
		If (oPts < 0) Or (oPts > 1) Then oPts = 0
		
		If oPts = 0 Then
			ChtPtsSel1Opt.Checked = True
		End If
		If oPts = 1 Then
			ChtPtsSel2Opt.Checked = True
		End If
		
	End Sub
	
	''' <summary>
	''' Writes the same three keys in the encoding that ftReadSettingRtn expects, so the next load
	''' restores these states; oPts stays 0 when neither source option is checked.
	''' </summary>
	Private Sub ftWriteSettingRtn()
		
		Dim oSw As Integer
		Dim oDelt As Integer
		Dim oPts As Integer
		
		'순서
		oSw = 0
		If ChtOdr2Opt.Checked = True Then oSw = 1
		Call GiUpdateEnvironment(GsUserID, "PsnMeipOrder", oSw, 1)
		
		'정상사원조회
		If SetPsnNormChk.Checked = False Then
			oDelt = 0
		Else
			oDelt = 1
		End If
		Call GiUpdateEnvironment(GsUserID, "PsnMeipDelt", oDelt, 1)
		
		'매입자/담당자
		If ChtPtsSel1Opt.Checked = True Then oPts = 0
		If ChtPtsSel2Opt.Checked = True Then oPts = 1
		Call GiUpdateEnvironment(GsUserID, "PsnMeipPts", oPts, 1)
		
	End Sub
End Class
