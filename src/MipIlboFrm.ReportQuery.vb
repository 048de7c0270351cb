' Builds and runs one aggregate query against the local SQL Server Compact database and binds the
' result to DataGrid1, giving per-day or per-month totals plus one grand-total row for the chosen
' date range. Two form options pick the query: ChtPtsSel1Opt chooses between the PsnMast and
' TrsMast summary tables (each left-joined to PtsList with a different PtlSel value), and
' SetMonViewChk chooses day or month grouping. The start and end dates come from the form fields
' fiStYear/fiStMon/fiStDay and fiEdYear/fiEdMon/fiEdDay, and an optional single key comes from
' fcSetPsnKey or fcSetTrsKey. After loading, the routine sets foMaxRow and foMaxCol for the column
' setup and display helpers that run next.
Option Strict Off
Option Explicit On
Imports System.Data.Sql
Imports System.Data.SqlClient
Imports System.Data.SqlServerCe
Partial Public Class MipIlboFrm
  Inherits System.Windows.Forms.Form
#Region "Display Routine"
  '-----------------------------------------------------------------------
  '--거래처 코드별로 읽어서 보여준다
  '-----------------------------------------------------------------------
  Private Sub ftDisplayPsnCode()
    ' The whole statement is put together as one string with the date parts and key inserted as
    ' text, so every branch below must end with the same 28 columns in the same order for the
    ' Union All and for the later column setup.
    Dim pcSql As String
    ' The adapter is created after the SQL is built and is disposed in the Finally block, whether
    ' the fill succeeds or not.
    Dim loDataAdp As SqlCeDataAdapter
    ' The table receives the raw result; every summed amount arrives as nvarchar text, not as a
    ' number, because of the Convert calls in the query.
    Dim loDataTbl As DataTable
    ' Sits between the table and DataGrid1, and its Count is what the routine reports as the row
    ' total.
    Dim loBindSrc As BindingSource

    ' The code later reads characters 1–4, 5–6 and 7–8 of this string as year, month and day
    ' through Mid and Val, so GsDate8 must return the date in that fixed eight-character layout
    ' for the range filter to work.
    Dim lcDateFr As String = GsDate8(fiStYear, fiStMon, fiStDay, 0, 0)
    ' Same layout rule as the start string; the end day is used with <= so the last day of the
    ' range is included.
    Dim lcDateTo As String = GsDate8(fiEdYear, fiEdMon, fiEdDay, 0, 0)

    ' Sql 문장 생성
    If ChtPtsSel1Opt.Checked = True Then
      ' With the first option checked, the source is PsnMast joined to PtsList rows with PtlIO=1
      ' and PtlSel=1, matched on year, month, day and PmsPsnKey=PtlPtsKey. With SetMonViewChk
      ' unchecked, rows are grouped by year, month and day, so each day in range gives one line.
      If SetMonViewChk.Checked = False Then
        ' The range is tested twice: once with BETWEEN on the PmsDate text, and again with a
        ' lexicographic year/month/day test. For example, a start of year Y, month 3, day 5 admits
        ' rows with PmsYear>Y, or PmsYear=Y and PmsMon>3, or PmsYear=Y, PmsMon=3 and PmsDay>=5.
        ' PtlDay>0 in the WHERE clause also drops PsnMast rows that have no matching PtsList row,
        ' because PtlDay is null for them. A nonzero fcSetPsnKey narrows the query to that one
        ' key; zero keeps all keys above 0.
        pcSql = " Select  PmsYear As 연도, " & _
                "         PmsMon As 월, " & _
                "         PmsDay As 일, " & _
                "         '' As 요일, " & _
                "         Convert(nVarChar(16),Sum(PmsMeip),0) As 매입금액, " & _
                "         Convert(nVarChar(16),Sum(PmsMiDc),0) As 할인, " & _
                "         Convert(nVarChar(16),Sum(PmsMiJikup),0) As 지급금액, " & _
                "         Convert(nVarChar(16),Sum(PmsMiMiji),0) As 외상매입, " & _
                "         '' As 현재잔액, " & _
                "         Convert(nVarChar(16),Sum(PmsMiBanpum),0) As 교환, " & _
                "         Convert(nVarChar(16),Sum(PmsMiPason),0) As 반품, " & _
                "         '' As 예상판매, " & _
                "         Convert(nVarChar(16),Sum(PmsMiIik),0) As 예상이익, " & _
                "         '' As 매익율, " & _
                "         '' As 이익율, " & _
                "         Convert(nVarChar(16),Sum(PmsMiGum+PmsMiBuga),0) As 과세매입, " & _
                "         Convert(nVarChar(16),Sum(PmsMiGum),0) As 공급가, " & _
                "         Convert(nVarChar(16),Sum(PmsMiBuga),0) As 세액, " & _
                "         Convert(nVarChar(16),Sum(PmsMiNtx),0) As 면세매입, " & _
                "         Convert(nVarChar(16),Sum(PmsMiZtax),0) As 영세매입, " & _
                "         Convert(nVarChar(16),Sum(PtlMech),0) As 매입금액p, " & _
                "         Convert(nVarChar(16),Sum(PtlDc),0) As 할인p, " & _
                "         Convert(nVarChar(16),Sum(PtlPanme),0) As 실매입액p, " & _
                "         Convert(nVarChar(16),Sum(PtlSugum),0) As 지급금액p, " & _
                "         Convert(nVarChar(16),Sum(PtlMnyPan),0) As 현금매입p, " & _
                "         Convert(nVarChar(16),Sum(PtlOisPan),0) As 외상매입p, " & _
                "         Convert(nVarChar(16),Sum(PtlOiWhesu),0) As 외상지급p, " & _
                "         '' As 기타 " & _
                " From    PsnMast Left Outer Join PtsList " & _
                "    On  (PtlIO=1 And PtlSel=1 " & _
                "    And  PmsYear=PtlYear And PmsMon=PtlMon And PmsDay=PtlDay And PmsPsnKey=PtlPtsKey " & _
                "        ) " & _
                " Where   PmsPsnKey>0 " & _
                IIf(fcSetPsnKey <> 0, " And PmsPsnKey = " & fcSetPsnKey & "", "") & " " & _
                "   And   PmsDate BetWeen '" & lcDateFr & "' And '" & lcDateTo & "' " & _
                "   And   ( ( PmsYear>" & Val(Mid(lcDateFr, 1, 4)) & " ) Or ( PmsYear=" & Val(Mid(lcDateFr, 1, 4)) & " And PmsMon>" & Val(Mid(lcDateFr, 5, 2)) & " ) Or ( PmsYear=" & Val(Mid(lcDateFr, 1, 4)) & " And PmsMon=" & Val(Mid(lcDateFr, 5, 2)) & " And PmsDay>=" & Val(Mid(lcDateFr, 7, 2)) & " ) ) " & _
                "   And   ( ( PmsYear<" & Val(Mid(lcDateTo, 1, 4)) & " ) Or ( PmsYear=" & Val(Mid(lcDateTo, 1, 4)) & " And PmsMon<" & Val(Mid(lcDateTo, 5, 2)) & " ) Or ( PmsYear=" & Val(Mid(lcDateTo, 1, 4)) & " And PmsMon=" & Val(Mid(lcDateTo, 5, 2)) & " And PmsDay<=" & Val(Mid(lcDateTo, 7, 2)) & " ) ) " & _
                "   And   PmsDay>0 And PtlDay>0 " & _
                " Group By PmsYear, PmsMon, PmsDay "
      Else
        ' Monthly variant: grouping drops the day, and the 일 column is the constant 0. Each month
        ' in range then gives one line, and the filters are the same as in the daily query.
        pcSql = " Select  PmsYear As 연도, " & _
                "         PmsMon As 월, " & _
                "         0 As 일, " & _
                "         '' As 요일, " & _
                "         Convert(nVarChar(16),Sum(PmsMeip),0) As 매입금액, " & _
                "         Convert(nVarChar(16),Sum(PmsMiDc),0) As 할인, " & _
                "         Convert(nVarChar(16),Sum(PmsMiJikup),0) As 지급금액, " & _
                "         Convert(nVarChar(16),Sum(PmsMiMiji),0) As 외상매입, " & _
                "         '' As 현재잔액, " & _
                "         Convert(nVarChar(16),Sum(PmsMiBanpum),0) As 교환, " & _
                "         Convert(nVarChar(16),Sum(PmsMiPason),0) As 반품, " & _
                "         '' As 예상판매, " & _
                "         Convert(nVarChar(16),Sum(PmsMiIik),0) As 예상이익, " & _
                "         '' As 매익율, " & _
                "         '' As 이익율, " & _
                "         Convert(nVarChar(16),Sum(PmsMiGum+PmsMiBuga),0) As 과세매입, " & _
                "         Convert(nVarChar(16),Sum(PmsMiGum),0) As 공급가, " & _
                "         Convert(nVarChar(16),Sum(PmsMiBuga),0) As 세액, " & _
                "         Convert(nVarChar(16),Sum(PmsMiNtx),0) As 면세매입, " & _
                "         Convert(nVarChar(16),Sum(PmsMiZtax),0) As 영세매입, " & _
                "         Convert(nVarChar(16),Sum(PtlMech),0) As 매입금액p, " & _
                "         Convert(nVarChar(16),Sum(PtlDc),0) As 할인p, " & _
                "         Convert(nVarChar(16),Sum(PtlPanme),0) As 실매입액p, " & _
                "         Convert(nVarChar(16),Sum(PtlSugum),0) As 지급금액p, " & _
                "         Convert(nVarChar(16),Sum(PtlMnyPan),0) As 현금매입p, " & _
                "         Convert(nVarChar(16),Sum(PtlOisPan),0) As 외상매입p, " & _
                "         Convert(nVarChar(16),Sum(PtlOiWhesu),0) As 외상지급p, " & _
                "         '' As 기타 " & _
                " From    PsnMast Left Outer Join PtsList " & _
                "    On  (PtlIO=1 And PtlSel=1 " & _
                "    And  PmsYear=PtlYear And PmsMon=PtlMon And PmsDay=PtlDay And PmsPsnKey=PtlPtsKey " & _
                "        ) " & _
                " Where   PmsPsnKey>0 " & _
                IIf(fcSetPsnKey <> 0, " And PmsPsnKey = " & fcSetPsnKey & "", "") & " " & _
                "   And   PmsDate BetWeen '" & lcDateFr & "' And '" & lcDateTo & "' " & _
                "   And   ( ( PmsYear>" & Val(Mid(lcDateFr, 1, 4)) & " ) Or ( PmsYear=" & Val(Mid(lcDateFr, 1, 4)) & " And PmsMon>" & Val(Mid(lcDateFr, 5, 2)) & " ) Or ( PmsYear=" & Val(Mid(lcDateFr, 1, 4)) & " And PmsMon=" & Val(Mid(lcDateFr, 5, 2)) & " And PmsDay>=" & Val(Mid(lcDateFr, 7, 2)) & " ) ) " & _
                "   And   ( ( PmsYear<" & Val(Mid(lcDateTo, 1, 4)) & " ) Or ( PmsYear=" & Val(Mid(lcDateTo, 1, 4)) & " And PmsMon<" & Val(Mid(lcDateTo, 5, 2)) & " ) Or ( PmsYear=" & Val(Mid(lcDateTo, 1, 4)) & " And PmsMon=" & Val(Mid(lcDateTo, 5, 2)) & " And PmsDay<=" & Val(Mid(lcDateTo, 7, 2)) & " ) ) " & _
                "   And   PmsDay>0 And PtlDay>0 " & _
                " Group By PmsYear, PmsMon "
      End If

      ' Appends a single ungrouped aggregate with year, month and day all 0 that repeats the same
      ' filters, so it holds the totals over the whole range. An aggregate with no Group By always
      ' returns exactly one row, even when nothing matches (its sums are then null). So a
      ' successful fill always has at least this row.
      pcSql = pcSql & " Union All " & _
                   " Select  0 As 연도, " & _
                   "         0 As 월, " & _
                   "         0 As 일, " & _
                   "         '' As 요일, " & _
                   "         Convert(nVarChar(16),Sum(PmsMeip),0) As 매입금액, " & _
                   "         Convert(nVarChar(16),Sum(PmsMiDc),0) As 할인, " & _
                   "         Convert(nVarChar(16),Sum(PmsMiJikup),0) As 지급금액, " & _
                   "         Convert(nVarChar(16),Sum(PmsMiMiji),0) As 외상매입, " & _
                   "         '' As 현재잔액, " & _
                   "         Convert(nVarChar(16),Sum(PmsMiBanpum),0) As 교환, " & _
                   "         Convert(nVarChar(16),Sum(PmsMiPason),0) As 반품, " & _
                   "         '' As 예상판매, " & _
                   "         Convert(nVarChar(16),Sum(PmsMiIik),0) As 예상이익, " & _
                   "         '' As 매익율, " & _
                   "         '' As 이익율, " & _
                   "         Convert(nVarChar(16),Sum(PmsMiGum+PmsMiBuga),0) As 과세매입, " & _
                   "         Convert(nVarChar(16),Sum(PmsMiGum),0) As 공급가, " & _
                   "         Convert(nVarChar(16),Sum(PmsMiBuga),0) As 세액, " & _
                   "         Convert(nVarChar(16),Sum(PmsMiNtx),0) As 면세매입, " & _
                   "         Convert(nVarChar(16),Sum(PmsMiZtax),0) As 영세매입, " & _
                   "         Convert(nVarChar(16),Sum(PtlMech),0) As 매입금액p, " & _
                   "         Convert(nVarChar(16),Sum(PtlDc),0) As 할인p, " & _
                   "         Convert(nVarChar(16),Sum(PtlPanme),0) As 실매입액p, " & _
                   "         Convert(nVarChar(16),Sum(PtlSugum),0) As 지급금액p, " & _
                   "         Convert(nVarChar(16),Sum(PtlMnyPan),0) As 현금매입p, " & _
                   "         Convert(nVarChar(16),Sum(PtlOisPan),0) As 외상매입p, " & _
                   "         Convert(nVarChar(16),Sum(PtlOiWhesu),0) As 외상지급p, " & _
                   "         '' As 기타 " & _
                   " From    PsnMast Left Outer Join PtsList " & _
                   "    On  (PtlIO=1 And PtlSel=1 " & _
                   "    And  PmsYear=PtlYear And PmsMon=PtlMon And PmsDay=PtlDay And PmsPsnKey=PtlPtsKey " & _
                   "        ) " & _
                   " Where   PmsPsnKey>0 " & _
                   IIf(fcSetPsnKey <> 0, " And PmsPsnKey = " & fcSetPsnKey & "", "") & " " & _
                   "   And   PmsDate BetWeen '" & lcDateFr & "' And '" & lcDateTo & "' " & _
                   "   And   ( ( PmsYear>" & Val(Mid(lcDateFr, 1, 4)) & " ) Or ( PmsYear=" & Val(Mid(lcDateFr, 1, 4)) & " And PmsMon>" & Val(Mid(lcDateFr, 5, 2)) & " ) Or ( PmsYear=" & Val(Mid(lcDateFr, 1, 4)) & " And PmsMon=" & Val(Mid(lcDateFr, 5, 2)) & " And PmsDay>=" & Val(Mid(lcDateFr, 7, 2)) & " ) ) " & _
                   "   And   ( ( PmsYear<" & Val(Mid(lcDateTo, 1, 4)) & " ) Or ( PmsYear=" & Val(Mid(lcDateTo, 1, 4)) & " And PmsMon<" & Val(Mid(lcDateTo, 5, 2)) & " ) Or ( PmsYear=" & Val(Mid(lcDateTo, 1, 4)) & " And PmsMon=" & Val(Mid(lcDateTo, 5, 2)) & " And PmsDay<=" & Val(Mid(lcDateTo, 7, 2)) & " ) ) " & _
                   "   And   PmsDay>0 And PtlDay>0 "
      ' Ascending sort on 연도, 월, 일 places the all-zero total row ahead of any row with a positive
      ' year, so it becomes the first grid row and the detail rows follow in date order.
      pcSql = pcSql & " Order By 연도, 월, 일 "
    Else
      ' With the option unchecked, the source is TrsMast keyed by TmsTrsKey and joined to PtsList
      ' rows with PtlSel=2. Apart from the table and column prefixes it mirrors the PsnMast
      ' branch, including the daily/monthly split on SetMonViewChk.
      If SetMonViewChk.Checked = False Then
        ' Daily TrsMast query. It uses the same double date filter and the same PtlDay>0
        ' condition, which removes TrsMast rows without a matching PtsList row. A nonzero
        ' fcSetTrsKey limits the query to one TmsTrsKey.
        pcSql = " Select  TmsYear As 연도, " & _
                "         TmsMon As 월, " & _
                "         TmsDay As 일, " & _
                "         '' As 요일, " & _
                "         Convert(nVarChar(16),Sum(TmsMeip),0) As 매입금액, " & _
                "         Convert(nVarChar(16),Sum(TmsMiDc),0) As 할인, " & _
                "         Convert(nVarChar(16),Sum(TmsMiJikup),0) As 지급금액, " & _
                "         Convert(nVarChar(16),Sum(TmsMiMiji),0) As 외상매입, " & _
                "         '' As 현재잔액, " & _
                "         Convert(nVarChar(16),Sum(TmsMiBanpum),0) As 교환, " & _
                "         Convert(nVarChar(16),Sum(TmsMiPason),0) As 반품, " & _
                "         '' As 예상판매, " & _
                "         Convert(nVarChar(16),Sum(TmsMiIik),0) As 예상이익, " & _
                "         '' As 매익율, " & _
                "         '' As 이익율, " & _
                "         Convert(nVarChar(16),Sum(TmsMiGum+TmsMiBuga),0) As 과세매입, " & _
                "         Convert(nVarChar(16),Sum(TmsMiGum),0) As 공급가, " & _
                "         Convert(nVarChar(16),Sum(TmsMiBuga),0) As 세액, " & _
                "         Convert(nVarChar(16),Sum(TmsMiNtx),0) As 면세매입, " & _
                "         Convert(nVarChar(16),Sum(TmsMiZtax),0) As 영세매입, " & _
                "         Convert(nVarChar(16),Sum(PtlMech),0) As 매입금액p, " & _
                "         Convert(nVarChar(16),Sum(PtlDc),0) As 할인p, " & _
                "         Convert(nVarChar(16),Sum(PtlPanme),0) As 실매입액p, " & _
                "         Convert(nVarChar(16),Sum(PtlSugum),0) As 지급금액p, " & _
                "         Convert(nVarChar(16),Sum(PtlMnyPan),0) As 현금매입p, " & _
                "         Convert(nVarChar(16),Sum(PtlOisPan),0) As 외상매입p, " & _
                "         Convert(nVarChar(16),Sum(PtlOiWhesu),0) As 외상지급p, " & _
                "         '' As 기타 " & _
                " From    TrsMast Left Outer Join PtsList " & _
                "    On  (PtlIO=1 And PtlSel=2 " & _
                "    And  TmsYear=PtlYear And TmsMon=PtlMon And TmsDay=PtlDay And TmsTrsKey=PtlPtsKey " & _
                "        ) " & _
                " Where   TmsTrsKey>0 " & _
                IIf(fcSetTrsKey <> 0, " And TmsTrsKey=" & fcSetTrsKey & "", "") & " " & _
                "   And   TmsDate BetWeen '" & lcDateFr & "' And '" & lcDateTo & "' " & _
                "   And   ( ( TmsYear>" & Val(Mid(lcDateFr, 1, 4)) & " ) Or ( TmsYear=" & Val(Mid(lcDateFr, 1, 4)) & " And TmsMon>" & Val(Mid(lcDateFr, 5, 2)) & " ) Or ( TmsYear=" & Val(Mid(lcDateFr, 1, 4)) & " And TmsMon=" & Val(Mid(lcDateFr, 5, 2)) & " And TmsDay>=" & Val(Mid(lcDateFr, 7, 2)) & " ) ) " & _
                "   And   ( ( TmsYear<" & Val(Mid(lcDateTo, 1, 4)) & " ) Or ( TmsYear=" & Val(Mid(lcDateTo, 1, 4)) & " And TmsMon<" & Val(Mid(lcDateTo, 5, 2)) & " ) Or ( TmsYear=" & Val(Mid(lcDateTo, 1, 4)) & " And TmsMon=" & Val(Mid(lcDateTo, 5, 2)) & " And TmsDay<=" & Val(Mid(lcDateTo, 7, 2)) & " ) ) " & _
                "   And   TmsDay>0 And PtlDay>0 " & _
                " Group By TmsYear, TmsMon, TmsDay "
      Else
        ' Monthly TrsMast query: grouped by year and month with 일 fixed at 0, so each month is one
        ' line.
        pcSql = " Select  TmsYear As 연도, " & _
                "         TmsMon As 월, " & _
                "         0 As 일, " & _
                "         '' As 요일, " & _
                "         Convert(nVarChar(16),Sum(TmsMeip),0) As 매입금액, " & _
                "         Convert(nVarChar(16),Sum(TmsMiDc),0) As 할인, " & _
                "         Convert(nVarChar(16),Sum(TmsMiJikup),0) As 지급금액, " & _
                "         Convert(nVarChar(16),Sum(TmsMiMiji),0) As 외상매입, " & _
                "         '' As 현재잔액, " & _
                "         Convert(nVarChar(16),Sum(TmsMiBanpum),0) As 교환, " & _
                "         Convert(nVarChar(16),Sum(TmsMiPason),0) As 반품, " & _
                "         '' As 예상판매, " & _
                "         Convert(nVarChar(16),Sum(TmsMiIik),0) As 예상이익, " & _
                "         '' As 매익율, " & _
                "         '' As 이익율, " & _
                "         Convert(nVarChar(16),Sum(TmsMiGum+TmsMiBuga),0) As 과세매입, " & _
                "         Convert(nVarChar(16),Sum(TmsMiGum),0) As 공급가, " & _
                "         Convert(nVarChar(16),Sum(TmsMiBuga),0) As 세액, " & _
                "         Convert(nVarChar(16),Sum(TmsMiNtx),0) As 면세매입, " & _
                "         Convert(nVarChar(16),Sum(TmsMiZtax),0) As 영세매입, " & _
                "         Convert(nVarChar(16),Sum(PtlMech),0) As 매입금액p, " & _
                "         Convert(nVarChar(16),Sum(PtlDc),0) As 할인p, " & _
                "         Convert(nVarChar(16),Sum(PtlPanme),0) As 실매입액p, " & _
                "         Convert(nVarChar(16),Sum(PtlSugum),0) As 지급금액p, " & _
                "         Convert(nVarChar(16),Sum(PtlMnyPan),0) As 현금매입p, " & _
                "         Convert(nVarChar(16),Sum(PtlOisPan),0) As 외상매입p, " & _
                "         Convert(nVarChar(16),Sum(PtlOiWhesu),0) As 외상지급p, " & _
                "         '' As 기타 " & _
                " From    TrsMast Left Outer Join PtsList " & _
                "    On  (PtlIO=1 And PtlSel=2 " & _
                "    And  TmsYear=PtlYear And TmsMon=PtlMon And TmsDay=PtlDay And TmsTrsKey=PtlPtsKey " & _
                "        ) " & _
                " Where   TmsTrsKey>0 " & _
                IIf(fcSetTrsKey <> 0, " And TmsTrsKey=" & fcSetTrsKey & "", "") & " " & _
                "   And   TmsDate BetWeen '" & lcDateFr & "' And '" & lcDateTo & "' " & _
                "   And   ( ( TmsYear>" & Val(Mid(lcDateFr, 1, 4)) & " ) Or ( TmsYear=" & Val(Mid(lcDateFr, 1, 4)) & " And TmsMon>" & Val(Mid(lcDateFr, 5, 2)) & " ) Or ( TmsYear=" & Val(Mid(lcDateFr, 1, 4)) & " And TmsMon=" & Val(Mid(lcDateFr, 5, 2)) & " And TmsDay>=" & Val(Mid(lcDateFr, 7, 2)) & " ) ) " & _
                "   And   ( ( TmsYear<" & Val(Mid(lcDateTo, 1, 4)) & " ) Or ( TmsYear=" & Val(Mid(lcDateTo, 1, 4)) & " And TmsMon<" & Val(Mid(lcDateTo, 5, 2)) & " ) Or ( TmsYear=" & Val(Mid(lcDateTo, 1, 4)) & " And TmsMon=" & Val(Mid(lcDateTo, 5, 2)) & " And TmsDay<=" & Val(Mid(lcDateTo, 7, 2)) & " ) ) " & _
                "   And   TmsDay>0 And PtlDay>0 " & _
                " Group By TmsYear, TmsMon "
      End If

      ' Grand-total row for the TrsMast source, built the same way as the PsnMast total: zeros in
      ' the three date columns, no grouping, and the same WHERE conditions as the detail query
      ' above it.
      pcSql = pcSql & " Union All " & _
                   " Select  0 As 연도, " & _
                   "         0 As 월, " & _
                   "         0 As 일, " & _
                   "         '' As 요일, " & _
                   "         Convert(nVarChar(16),Sum(TmsMeip),0) As 매입금액, " & _
                   "         Convert(nVarChar(16),Sum(TmsMiDc),0) As 할인, " & _
                   "         Convert(nVarChar(16),Sum(TmsMiJikup),0) As 지급금액, " & _
                   "         Convert(nVarChar(16),Sum(TmsMiMiji),0) As 외상매입, " & _
                   "         '' As 현재잔액, " & _
                   "         Convert(nVarChar(16),Sum(TmsMiBanpum),0) As 교환, " & _
                   "         Convert(nVarChar(16),Sum(TmsMiPason),0) As 반품, " & _
                   "         '' As 예상판매, " & _
                   "         Convert(nVarChar(16),Sum(TmsMiIik),0) As 예상이익, " & _
                   "         '' As 매익율, " & _
                   "         '' As 이익율, " & _
                   "         Convert(nVarChar(16),Sum(TmsMiGum+TmsMiBuga),0) As 과세매입, " & _
                   "         Convert(nVarChar(16),Sum(TmsMiGum),0) As 공급가, " & _
                   "         Convert(nVarChar(16),Sum(TmsMiBuga),0) As 세액, " & _
                   "         Convert(nVarChar(16),Sum(TmsMiNtx),0) As 면세매입, " & _
                   "         Convert(nVarChar(16),Sum(TmsMiZtax),0) As 영세매입, " & _
                   "         Convert(nVarChar(16),Sum(PtlMech),0) As 매입금액p, " & _
                   "         Convert(nVarChar(16),Sum(PtlDc),0) As 할인p, " & _
                   "         Convert(nVarChar(16),Sum(PtlPanme),0) As 실매입액p, " & _
                   "         Convert(nVarChar(16),Sum(PtlSugum),0) As 지급금액p, " & _
                   "         Convert(nVarChar(16),Sum(PtlMnyPan),0) As 현금매입p, " & _
                   "         Convert(nVarChar(16),Sum(PtlOisPan),0) As 외상매입p, " & _
                   "         Convert(nVarChar(16),Sum(PtlOiWhesu),0) As 외상지급p, " & _
                   "         '' As 기타 " & _
                   " From    TrsMast Left Outer Join PtsList " & _
                   "    On  (PtlIO=1 And PtlSel=2 " & _
                   "    And  TmsYear=PtlYear And TmsMon=PtlMon And TmsDay=PtlDay And TmsTrsKey=PtlPtsKey " & _
                   "        ) " & _
                   " Where   TmsTrsKey>0 " & _
                   IIf(fcSetTrsKey <> 0, " And TmsTrsKey=" & fcSetTrsKey & "", "") & " " & _
                   "   And   TmsDate BetWeen '" & lcDateFr & "' And '" & lcDateTo & "' " & _
                   "   And   ( ( TmsYear>" & Val(Mid(lcDateFr, 1, 4)) & " ) Or ( TmsYear=" & Val(Mid(lcDateFr, 1, 4)) & " And TmsMon>" & Val(Mid(lcDateFr, 5, 2)) & " ) Or ( TmsYear=" & Val(Mid(lcDateFr, 1, 4)) & " And TmsMon=" & Val(Mid(lcDateFr, 5, 2)) & " And TmsDay>=" & Val(Mid(lcDateFr, 7, 2)) & " ) ) " & _
                   "   And   ( ( TmsYear<" & Val(Mid(lcDateTo, 1, 4)) & " ) Or ( TmsYear=" & Val(Mid(lcDateTo, 1, 4)) & " And TmsMon<" & Val(Mid(lcDateTo, 5, 2)) & " ) Or ( TmsYear=" & Val(Mid(lcDateTo, 1, 4)) & " And TmsMon=" & Val(Mid(lcDateTo, 5, 2)) & " And TmsDay<=" & Val(Mid(lcDateTo, 7, 2)) & " ) ) " & _
                   "   And   TmsDay>0 And PtlDay>0 "
      ' Same ordering rule as the other branch: the zero-dated total row sorts first.
      pcSql = pcSql & " Order By 연도, 월, 일 "
    End If

    ' The grid is hidden while the data source is replaced and the columns are set up, then shown
    ' again at the end of the routine.
    DataGrid1.Visible = False
    '연결
    loDataAdp = New SqlCeDataAdapter(pcSql, GAdoCon)
    ' The table name is only a label; nothing in this routine looks the table up by that name.
    loDataTbl = New DataTable("WelderixDataTable")
    ' A fresh BindingSource is made on every call, so the grid is rebound from scratch rather than
    ' refreshed in place.
    loBindSrc = New BindingSource
    'Fill
    Try
      ' The query runs here. Any failure, such as a malformed date string making invalid SQL, is
      ' caught below instead of reaching the caller.
      loDataAdp.Fill(loDataTbl)

      ' Binding through the BindingSource lets foMaxRow be taken from its Count right after the
      ' grid is attached.
      loBindSrc.DataSource = loDataTbl
      ' Assigning the DataSource replaces whatever the grid showed before, including the columns
      ' from an earlier query.
      DataGrid1.DataSource = loBindSrc
      ' Counts the detail rows plus the total row, so for a working query it is at least 1.
      foMaxRow = loBindSrc.Count
    Catch loExcept As Exception
      ' A zero row count makes the routine skip the column setup below, and the grid is shown
      ' again with whatever state binding left it in.
      foMaxRow = 0
      ' Reports the error through the VB Err object rather than loExcept; the number is formatted
      ' through GsCstr.
      MsgBox("[" & GsCstr(Err.Number, 0) & "] " & Err.Description)
    Finally
      ' The SelectCommand is disposed explicitly before the adapter itself, in Finally, so both
      ' are released on both the success and the error paths.
      loDataAdp.SelectCommand.Dispose()
      ' Disposing the adapter does not affect loDataTbl, which keeps the filled rows already bound
      ' to the grid.
      loDataAdp.Dispose()
    End Try

    ' Must equal the number of columns every SELECT above returns (28, from 연도 through 기타). Adding
    ' or removing a column in any branch means changing all four detail queries, both total
    ' queries and this value together.
    foMaxCol = 28
    '--------------------------------------------------------------
    If foMaxRow > 0 Then
      ' Runs only when at least one row was loaded, which after a successful fill is always true
      ' because of the grand-total row.
      ftInitColsRtn(1)
      ' Called after ftInitColsRtn, so it works on a grid whose columns are already set up. The
      ' empty placeholder columns (요일, 현재잔액, 예상판매, 매익율, 이익율, 기타) are not filled anywhere in this
      ' routine.
      ftDisplayNotDisp()
    End If

    ' Shows the grid again whether the fill succeeded or failed.
    DataGrid1.Visible = True
    ' Moves the focus to the grid's first row, which after sorting is the all-zero total row when
    ' data was loaded.
    ftGotoDataGrid(0)
  End Sub


#End Region

End Class
