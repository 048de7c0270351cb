Imports System.Data.SqlServerCe
Imports bbdcCtrl
Imports bbdcGrid
Partial Public Class MchIlboFrm
    Inherits System.Windows.Forms.Form

    '-------------------------------------------------------------------------------
    ' 기   능: 전체에 대한 DIsplay 처리 .. LISTBOX에 대해서 SQL조건을 적용한다.
    '-------------------------------------------------------------------------------
    Private Sub ftDisplayPsnCode()
        '---------------------------------------------------------------------------
        Dim StrSql As String

        ' Start bound as the eight-character string the query needs. The code below reads
        ' characters 1-4 as the year, 5-6 as the month and 7-8 as the day, and also compares the
        ' whole string with PmsDate or TmsDate, so GsDate8 must return exactly that layout for
        ' both checks to agree.
        Dim STrF8 As String = basDateChange.GsDate8(fiStYear, fiStMon, fiStDay, 0, 0)
        ' End bound in the same eight-character layout. It is inclusive both ways: BETWEEN on the
        ' date column and the <= test on the day in the numeric clause.
        Dim STrL8 As String = basDateChange.GsDate8(fiEdYear, fiEdMon, fiEdDay, 0, 0)

        ' The adapter, table and binding source are created only after StrSql is complete, so one
        ' set of objects serves all four query shapes built below.
        Dim dtaAdapter As SqlCeDataAdapter
        Dim dtaTable As DataTable
        Dim srcTable As BindingSource

        '여기서 관리상황에 따라서 빠라한거래처를 설정이 가능하다. - 한달단위
        '기초,출고,입금,회수,반품,교환
        If ChtPtsSel1Opt.Checked = True Then
            ' Unchecked gives one row per day, grouped by year, month and day. Checked gives one
            ' row per month, with the day column forced to 0 so the Union All and the Order By
            ' still see the same three key columns.
            If SetMonViewChk.Checked = False Then
                ' Daily query over PsnMast. Each summed money column becomes text through
                ' Convert(nVarChar(16), ..., 0), and the empty-string placeholder columns keep the
                ' select at exactly 28 columns, matching foMaxCol below. The join takes only
                ' PtsList rows with PtlIO=2 and PtlSel=1 for the same key and date. Because the
                ' Where also requires PtlDay>0, and a missing match leaves PtlDay null, only
                ' master rows that have such a PtsList row are counted.
                StrSql =
            " Select  PmsYear As 연도, " & _
            "         PmsMon As 월, " & _
            "         PmsDay As 일, " & _
            "         '' As 요일, " & _
            "         Convert(nVarChar(16),Sum(PmsMech),0) As 매출금액, " & _
            "         Convert(nVarChar(16),Sum(PmsMcDc),0) As 할인, " & _
            "         Convert(nVarChar(16),Sum(PmsMcSugum),0) As 수금금액, " & _
            "         Convert(nVarChar(16),Sum(PmsMcMisu),0) As 외상매출, " & _
            "         '' As 현재잔액, " & _
            "         Convert(nVarChar(16),Sum(PmsMcBanpum),0) As 교환, " & _
            "         Convert(nVarChar(16),Sum(PmsMcPason),0) As 반품, " & _
            "         '' As 매출원가, " & _
            "         Convert(nVarChar(16),Sum(PmsMcIik),0) As 매출이익, " & _
            "         '' As 매익율, " & _
            "         '' As 이익율, " & _
            "         Convert(nVarChar(16),Sum(PmsMcGum+PmsMcBuga),0) As 과세매출, " & _
            "         Convert(nVarChar(16),Sum(PmsMcGum),0) As 공급가, " & _
            "         Convert(nVarChar(16),Sum(PmsMcBuga),0) As 세액, " & _
            "         Convert(nVarChar(16),Sum(PmsMcNtx),0) As 면세매출, " & _
            "         Convert(nVarChar(16),Sum(PmsMcZtax),0) As 영세매출, " & _
            "         Convert(nVarChar(16),Sum(PtlMech),0) As 매출금액p, " & _
            "         Convert(nVarChar(16),Sum(PtlDc),0) As 할인p, " & _
            "         Convert(nVarChar(16),Sum(PtlPanme),0) As 실매출액p, " & _
            "         Convert(nVarChar(16),Sum(PtlSugum),0) As 수금금액p, " & _
            "         Convert(nVarChar(16),Sum(PtlMnyPan),0) As 현금매출p, " & _
            "         Convert(nVarChar(16),Sum(PtlOisPan),0) As 외상매출p, " & _
            "         Convert(nVarChar(16),Sum(PtlOiWhesu),0) As 외매회수p, " & _
            "         '' As 기타 " & _
            " From    PsnMast Left Outer Join PtsList " & _
            "    On  (PtlIO=2 And PtlSel=1 " & _
            "    And  PmsYear=PtlYear And PmsMon=PtlMon And PmsDay=PtlDay And PmsPsnKey=PtlPtsKey " & _
            "        ) " & _
            " Where   PmsPsnKey>0 " & IIf(Me.fcSetPsnKey <> 0, " And PmsPsnKey = " & Me.fcSetPsnKey & "", "") & " " & _
            "   And   PmsDate BetWeen '" & STrF8 & "' And '" & STrL8 & "' " & _
            "   And   ( ( PmsYear>" & Val(Mid(STrF8, 1, 4)) & " ) Or ( PmsYear=" & Val(Mid(STrF8, 1, 4)) & " And PmsMon>" & Val(Mid(STrF8, 5, 2)) & " ) Or ( PmsYear=" & Val(Mid(STrF8, 1, 4)) & " And PmsMon=" & Val(Mid(STrF8, 5, 2)) & " And PmsDay>=" & Val(Mid(STrF8, 7, 2)) & " ) ) " & _
            "   And   ( ( PmsYear<" & Val(Mid(STrL8, 1, 4)) & " ) Or ( PmsYear=" & Val(Mid(STrL8, 1, 4)) & " And PmsMon<" & Val(Mid(STrL8, 5, 2)) & " ) Or ( PmsYear=" & Val(Mid(STrL8, 1, 4)) & " And PmsMon=" & Val(Mid(STrL8, 5, 2)) & " And PmsDay<=" & Val(Mid(STrL8, 7, 2)) & " ) ) " & _
            "   And   PmsDay>0 And PtlDay>0 " & _
            " Group By PmsYear, PmsMon, PmsDay " & ""
            Else
                ' Monthly variant with identical filters, grouped by year and month only. When
                ' fcSetPsnKey is 0 the IIf adds nothing and every key above 0 is included; any
                ' other value limits all rows, including the total, to that one key.
                StrSql =
            " Select  PmsYear As 연도, " & _
            "         PmsMon As 월, " & _
            "         0 As 일, " & _
            "         '' As 요일, " & _
            "         Convert(nVarChar(16),Sum(PmsMech),0) As 매출금액, " & _
            "         Convert(nVarChar(16),Sum(PmsMcDc),0) As 할인, " & _
            "         Convert(nVarChar(16),Sum(PmsMcSugum),0) As 수금금액, " & _
            "         Convert(nVarChar(16),Sum(PmsMcMisu),0) As 외상매출, " & _
            "         '' As 현재잔액, " & _
            "         Convert(nVarChar(16),Sum(PmsMcBanpum),0) As 교환, " & _
            "         Convert(nVarChar(16),Sum(PmsMcPason),0) As 반품, " & _
            "         '' As 매출원가, " & _
            "         Convert(nVarChar(16),Sum(PmsMcIik),0) As 매출이익, " & _
            "         '' As 매익율, " & _
            "         '' As 이익율, " & _
            "         Convert(nVarChar(16),Sum(PmsMcGum+PmsMcBuga),0) As 과세매출, " & _
            "         Convert(nVarChar(16),Sum(PmsMcGum),0) As 공급가, " & _
            "         Convert(nVarChar(16),Sum(PmsMcBuga),0) As 세액, " & _
            "         Convert(nVarChar(16),Sum(PmsMcNtx),0) As 면세매출, " & _
            "         Convert(nVarChar(16),Sum(PmsMcZtax),0) As 영세매출, " & _
            "         Convert(nVarChar(16),Sum(PtlMech),0) As 매출금액p, " & _
            "         Convert(nVarChar(16),Sum(PtlDc),0) As 할인p, " & _
            "         Convert(nVarChar(16),Sum(PtlPanme),0) As 실매출액p, " & _
            "         Convert(nVarChar(16),Sum(PtlSugum),0) As 수금금액p, " & _
            "         Convert(nVarChar(16),Sum(PtlMnyPan),0) As 현금매출p, " & _
            "         Convert(nVarChar(16),Sum(PtlOisPan),0) As 외상매출p, " & _
            "         Convert(nVarChar(16),Sum(PtlOiWhesu),0) As 외매회수p, " & _
            "         '' As 기타 " & _
            " From    PsnMast Left Outer Join PtsList " & _
            "    On  (PtlIO=2 And PtlSel=1 " & _
            "    And  PmsYear=PtlYear And PmsMon=PtlMon And PmsDay=PtlDay And PmsPsnKey=PtlPtsKey " & _
            "        ) " & _
            " Where   PmsPsnKey>0 " & IIf(Me.fcSetPsnKey <> 0, " And PmsPsnKey = " & Me.fcSetPsnKey & "", "") & " " & _
            "   And   PmsDate BetWeen '" & STrF8 & "' And '" & STrL8 & "' " & _
            "   And   ( ( PmsYear>" & Val(Mid(STrF8, 1, 4)) & " ) Or ( PmsYear=" & Val(Mid(STrF8, 1, 4)) & " And PmsMon>" & Val(Mid(STrF8, 5, 2)) & " ) Or ( PmsYear=" & Val(Mid(STrF8, 1, 4)) & " And PmsMon=" & Val(Mid(STrF8, 5, 2)) & " And PmsDay>=" & Val(Mid(STrF8, 7, 2)) & " ) ) " & _
            "   And   ( ( PmsYear<" & Val(Mid(STrL8, 1, 4)) & " ) Or ( PmsYear=" & Val(Mid(STrL8, 1, 4)) & " And PmsMon<" & Val(Mid(STrL8, 5, 2)) & " ) Or ( PmsYear=" & Val(Mid(STrL8, 1, 4)) & " And PmsMon=" & Val(Mid(STrL8, 5, 2)) & " And PmsDay<=" & Val(Mid(STrL8, 7, 2)) & " ) ) " & _
            "   And   PmsDay>0 And PtlDay>0 " & _
            " Group By PmsYear, PmsMon " & ""
            End If
                ' Grand-total row appended with Union All: the same join and filters with no Group
                ' By, and 0 in the year, month and day columns. An aggregate without Group By
                ' yields one row even when nothing matches (its sums are then null), so a
                ' successful fill returns at least this row. Its column count and order must match
                ' the select above or the union fails.
                StrSql = StrSql & _
            " Union All " & _
            " Select  0 As 연도, " & _
            "         0 As 월, " & _
            "         0 As 일, " & _
            "         '' As 요일, " & _
            "         Convert(nVarChar(16),Sum(PmsMech),0) As 매출금액, " & _
            "         Convert(nVarChar(16),Sum(PmsMcDc),0) As 할인, " & _
            "         Convert(nVarChar(16),Sum(PmsMcSugum),0) As 수금금액, " & _
            "         Convert(nVarChar(16),Sum(PmsMcMisu),0) As 외상매출, " & _
            "         '' As 현재잔액, " & _
            "         Convert(nVarChar(16),Sum(PmsMcBanpum),0) As 교환, " & _
            "         Convert(nVarChar(16),Sum(PmsMcPason),0) As 반품, " & _
            "         '' As 매출원가, " & _
            "         Convert(nVarChar(16),Sum(PmsMcIik),0) As 매출이익, " & _
            "         '' As 매익율, " & _
            "         '' As 이익율, " & _
            "         Convert(nVarChar(16),Sum(PmsMcGum+PmsMcBuga),0) As 과세매출, " & _
            "         Convert(nVarChar(16),Sum(PmsMcGum),0) As 공급가, " & _
            "         Convert(nVarChar(16),Sum(PmsMcBuga),0) As 세액, " & _
            "         Convert(nVarChar(16),Sum(PmsMcNtx),0) As 면세매출, " & _
            "         Convert(nVarChar(16),Sum(PmsMcZtax),0) As 영세매출, " & _
            "         Convert(nVarChar(16),Sum(PtlMech),0) As 매출금액p, " & _
            "         Convert(nVarChar(16),Sum(PtlDc),0) As 할인p, " & _
            "         Convert(nVarChar(16),Sum(PtlPanme),0) As 실매출액p, " & _
            "         Convert(nVarChar(16),Sum(PtlSugum),0) As 수금금액p, " & _
            "         Convert(nVarChar(16),Sum(PtlMnyPan),0) As 현금매출p, " & _
            "         Convert(nVarChar(16),Sum(PtlOisPan),0) As 외상매출p, " & _
            "         Convert(nVarChar(16),Sum(PtlOiWhesu),0) As 외매회수p, " & _
            "         '' As 기타 " & _
            " From    PsnMast Left Outer Join PtsList " & _
            "    On  (PtlIO=2 And PtlSel=1 " & _
            "    And  PmsYear=PtlYear And PmsMon=PtlMon And PmsDay=PtlDay And PmsPsnKey=PtlPtsKey " & _
            "        ) " & _
            " Where   PmsPsnKey>0 " & IIf(Me.fcSetPsnKey <> 0, " And PmsPsnKey = " & Me.fcSetPsnKey & "", "") & " " & _
            "   And   PmsDate BetWeen '" & STrF8 & "' And '" & STrL8 & "' " & _
            "   And   ( ( PmsYear>" & Val(Mid(STrF8, 1, 4)) & " ) Or ( PmsYear=" & Val(Mid(STrF8, 1, 4)) & " And PmsMon>" & Val(Mid(STrF8, 5, 2)) & " ) Or ( PmsYear=" & Val(Mid(STrF8, 1, 4)) & " And PmsMon=" & Val(Mid(STrF8, 5, 2)) & " And PmsDay>=" & Val(Mid(STrF8, 7, 2)) & " ) ) " & _
            "   And   ( ( PmsYear<" & Val(Mid(STrL8, 1, 4)) & " ) Or ( PmsYear=" & Val(Mid(STrL8, 1, 4)) & " And PmsMon<" & Val(Mid(STrL8, 5, 2)) & " ) Or ( PmsYear=" & Val(Mid(STrL8, 1, 4)) & " And PmsMon=" & Val(Mid(STrL8, 5, 2)) & " And PmsDay<=" & Val(Mid(STrL8, 7, 2)) & " ) ) " & _
            "   And   PmsDay>0 And PtlDay>0 " & ""
                ' Sorting on the three key columns puts the total row, whose keys are all 0, ahead
                ' of the dated rows, which carry the positive years of the date window. In monthly
                ' mode every day value is 0, so months sort by year and month alone.
                StrSql = StrSql & " Order By 연도, 월, 일 "
        Else
            ' TrsMast branch, chosen when ChtPtsSel1Opt is not checked. The same daily/monthly
            ' switch applies.
            If SetMonViewChk.Checked = False Then
                ' Same shape as the PsnMast query, but over TrsMast and joined to PtsList rows
                ' with PtlSel=2 on TmsTrsKey. The two numeric clauses compare (year, month, day)
                ' in order. A row passes the start test if its year is later, or its year is equal
                ' and its month later, or both are equal and its day is not earlier. For a start
                ' of year Y, month 3, day 5, a row in Y month 4 day 1 passes by the second clause,
                ' while one in Y month 3 day 4 fails all three. Val turns sliced text such as 03
                ' into 3.
                StrSql =
            " Select  TmsYear As 연도, " & _
            "         TmsMon As 월, " & _
            "         TmsDay As 일, " & _
            "         '' As 요일, " & _
            "         Convert(nVarChar(16),Sum(TmsMech),0) As 매출금액, " & _
            "         Convert(nVarChar(16),Sum(TmsMcDc),0) As 할인, " & _
            "         Convert(nVarChar(16),Sum(TmsMcSugum),0) As 수금금액, " & _
            "         Convert(nVarChar(16),Sum(TmsMcMisu),0) As 외상매출, " & _
            "         '' As 현재잔액, " & _
            "         Convert(nVarChar(16),Sum(TmsMcBanpum),0) As 교환, " & _
            "         Convert(nVarChar(16),Sum(TmsMcPason),0) As 반품, " & _
            "         '' As 매출원가, " & _
            "         Convert(nVarChar(16),Sum(TmsMcIik),0) As 매출이익, " & _
            "         '' As 매익율, " & _
            "         '' As 이익율, " & _
            "         Convert(nVarChar(16),Sum(TmsMcGum+TmsMcBuga),0) As 과세매출, " & _
            "         Convert(nVarChar(16),Sum(TmsMcGum),0) As 공급가, " & _
            "         Convert(nVarChar(16),Sum(TmsMcBuga),0) As 세액, " & _
            "         Convert(nVarChar(16),Sum(TmsMcNtx),0) As 면세매출, " & _
            "         Convert(nVarChar(16),Sum(TmsMcZtax),0) As 영세매출, " & _
            "         Convert(nVarChar(16),Sum(PtlMech),0) As 매출금액p, " & _
            "         Convert(nVarChar(16),Sum(PtlDc),0) As 할인p, " & _
            "         Convert(nVarChar(16),Sum(PtlPanme),0) As 실매출액p, " & _
            "         Convert(nVarChar(16),Sum(PtlSugum),0) As 수금금액p, " & _
            "         Convert(nVarChar(16),Sum(PtlMnyPan),0) As 현금매출p, " & _
            "         Convert(nVarChar(16),Sum(PtlOisPan),0) As 외상매출p, " & _
            "         Convert(nVarChar(16),Sum(PtlOiWhesu),0) As 외매회수p, " & _
            "         '' As 기타 " & _
            " From    TrsMast Left Outer Join PtsList " & _
            "    On  (PtlIO=2 And PtlSel=2 " & _
            "    And  TmsYear=PtlYear And TmsMon=PtlMon And TmsDay=PtlDay And TmsTrsKey=PtlPtsKey " & _
            "        ) " & _
            " Where   TmsTrsKey>0 " & IIf(Me.fcSetTrsKey <> 0, " And TmsTrsKey=" & Me.fcSetTrsKey & "", "") & " " & _
            "   And   TmsDate BetWeen '" & STrF8 & "' And '" & STrL8 & "' " & _
            "   And   ( ( TmsYear>" & Val(Mid(STrF8, 1, 4)) & " ) Or ( TmsYear=" & Val(Mid(STrF8, 1, 4)) & " And TmsMon>" & Val(Mid(STrF8, 5, 2)) & " ) Or ( TmsYear=" & Val(Mid(STrF8, 1, 4)) & " And TmsMon=" & Val(Mid(STrF8, 5, 2)) & " And TmsDay>=" & Val(Mid(STrF8, 7, 2)) & " ) ) " & _
            "   And   ( ( TmsYear<" & Val(Mid(STrL8, 1, 4)) & " ) Or ( TmsYear=" & Val(Mid(STrL8, 1, 4)) & " And TmsMon<" & Val(Mid(STrL8, 5, 2)) & " ) Or ( TmsYear=" & Val(Mid(STrL8, 1, 4)) & " And TmsMon=" & Val(Mid(STrL8, 5, 2)) & " And TmsDay<=" & Val(Mid(STrL8, 7, 2)) & " ) ) " & _
            "   And   TmsDay>0 And PtlDay>0 " & _
            " Group By TmsYear, TmsMon, TmsDay " & ""
            Else
                ' Monthly TrsMast variant. An fcSetTrsKey of 0 keeps every key above 0; any other
                ' value restricts the report to that key.
                StrSql =
            " Select  TmsYear As 연도, " & _
            "         TmsMon As 월, " & _
            "         0 As 일, " & _
            "         '' As 요일, " & _
            "         Convert(nVarChar(16),Sum(TmsMech),0) As 매출금액, " & _
            "         Convert(nVarChar(16),Sum(TmsMcDc),0) As 할인, " & _
            "         Convert(nVarChar(16),Sum(TmsMcSugum),0) As 수금금액, " & _
            "         Convert(nVarChar(16),Sum(TmsMcMisu),0) As 외상매출, " & _
            "         '' As 현재잔액, " & _
            "         Convert(nVarChar(16),Sum(TmsMcBanpum),0) As 교환, " & _
            "         Convert(nVarChar(16),Sum(TmsMcPason),0) As 반품, " & _
            "         '' As 매출원가, " & _
            "         Convert(nVarChar(16),Sum(TmsMcIik),0) As 매출이익, " & _
            "         '' As 매익율, " & _
            "         '' As 이익율, " & _
            "         Convert(nVarChar(16),Sum(TmsMcGum+TmsMcBuga),0) As 과세매출, " & _
            "         Convert(nVarChar(16),Sum(TmsMcGum),0) As 공급가, " & _
            "         Convert(nVarChar(16),Sum(TmsMcBuga),0) As 세액, " & _
            "         Convert(nVarChar(16),Sum(TmsMcNtx),0) As 면세매출, " & _
            "         Convert(nVarChar(16),Sum(TmsMcZtax),0) As 영세매출, " & _
            "         Convert(nVarChar(16),Sum(PtlMech),0) As 매출금액p, " & _
            "         Convert(nVarChar(16),Sum(PtlDc),0) As 할인p, " & _
            "         Convert(nVarChar(16),Sum(PtlPanme),0) As 실매출액p, " & _
            "         Convert(nVarChar(16),Sum(PtlSugum),0) As 수금금액p, " & _
            "         Convert(nVarChar(16),Sum(PtlMnyPan),0) As 현금매출p, " & _
            "         Convert(nVarChar(16),Sum(PtlOisPan),0) As 외상매출p, " & _
            "         Convert(nVarChar(16),Sum(PtlOiWhesu),0) As 외매회수p, " & _
            "         '' As 기타 " & _
            " From    TrsMast Left Outer Join PtsList " & _
            "    On  (PtlIO=2 And PtlSel=2 " & _
            "    And  TmsYear=PtlYear And TmsMon=PtlMon And TmsDay=PtlDay And TmsTrsKey=PtlPtsKey " & _
            "        ) " & _
            " Where   TmsTrsKey>0 " & IIf(Me.fcSetTrsKey <> 0, " And TmsTrsKey=" & Me.fcSetTrsKey & "", "") & " " & _
            "   And   TmsDate BetWeen '" & STrF8 & "' And '" & STrL8 & "' " & _
            "   And   ( ( TmsYear>" & Val(Mid(STrF8, 1, 4)) & " ) Or ( TmsYear=" & Val(Mid(STrF8, 1, 4)) & " And TmsMon>" & Val(Mid(STrF8, 5, 2)) & " ) Or ( TmsYear=" & Val(Mid(STrF8, 1, 4)) & " And TmsMon=" & Val(Mid(STrF8, 5, 2)) & " And TmsDay>=" & Val(Mid(STrF8, 7, 2)) & " ) ) " & _
            "   And   ( ( TmsYear<" & Val(Mid(STrL8, 1, 4)) & " ) Or ( TmsYear=" & Val(Mid(STrL8, 1, 4)) & " And TmsMon<" & Val(Mid(STrL8, 5, 2)) & " ) Or ( TmsYear=" & Val(Mid(STrL8, 1, 4)) & " And TmsMon=" & Val(Mid(STrL8, 5, 2)) & " And TmsDay<=" & Val(Mid(STrL8, 7, 2)) & " ) ) " & _
            "   And   TmsDay>0 And PtlDay>0 " & _
            " Group By TmsYear, TmsMon " & ""
            End If
                ' Total row for the TrsMast branch. Its columns must stay in step with both
                ' TrsMast selects above, since either one may come before it in the union.
                StrSql = StrSql & _
            " Union All " & _
            " Select  0 As 연도, " & _
            "         0 As 월, " & _
            "         0 As 일, " & _
            "         '' As 요일, " & _
            "         Convert(nVarChar(16),Sum(TmsMech),0) As 매출금액, " & _
            "         Convert(nVarChar(16),Sum(TmsMcDc),0) As 할인, " & _
            "         Convert(nVarChar(16),Sum(TmsMcSugum),0) As 수금금액, " & _
            "         Convert(nVarChar(16),Sum(TmsMcMisu),0) As 외상매출, " & _
            "         '' As 현재잔액, " & _
            "         Convert(nVarChar(16),Sum(TmsMcBanpum),0) As 교환, " & _
            "         Convert(nVarChar(16),Sum(TmsMcPason),0) As 반품, " & _
            "         '' As 매출원가, " & _
            "         Convert(nVarChar(16),Sum(TmsMcIik),0) As 매출이익, " & _
            "         '' As 매익율, " & _
            "         '' As 이익율, " & _
            "         Convert(nVarChar(16),Sum(TmsMcGum+TmsMcBuga),0) As 과세매출, " & _
            "         Convert(nVarChar(16),Sum(TmsMcGum),0) As 공급가, " & _
            "         Convert(nVarChar(16),Sum(TmsMcBuga),0) As 세액, " & _
            "         Convert(nVarChar(16),Sum(TmsMcNtx),0) As 면세매출, " & _
            "         Convert(nVarChar(16),Sum(TmsMcZtax),0) As 영세매출, " & _
            "         Convert(nVarChar(16),Sum(PtlMech),0) As 매출금액p, " & _
            "         Convert(nVarChar(16),Sum(PtlDc),0) As 할인p, " & _
            "         Convert(nVarChar(16),Sum(PtlPanme),0) As 실매출액p, " & _
            "         Convert(nVarChar(16),Sum(PtlSugum),0) As 수금금액p, " & _
            "         Convert(nVarChar(16),Sum(PtlMnyPan),0) As 현금매출p, " & _
            "         Convert(nVarChar(16),Sum(PtlOisPan),0) As 외상매출p, " & _
            "         Convert(nVarChar(16),Sum(PtlOiWhesu),0) As 외매회수p, " & _
            "         '' As 기타 " & _
            " From    TrsMast Left Outer Join PtsList " & _
            "    On  (PtlIO=2 And PtlSel=2 " & _
            "    And  TmsYear=PtlYear And TmsMon=PtlMon And TmsDay=PtlDay And TmsTrsKey=PtlPtsKey " & _
            "        ) " & _
            " Where   TmsTrsKey>0 " & IIf(Me.fcSetTrsKey <> 0, " And TmsTrsKey=" & Me.fcSetTrsKey & "", "") & " " & _
            "   And   TmsDate BetWeen '" & STrF8 & "' And '" & STrL8 & "' " & _
            "   And   ( ( TmsYear>" & Val(Mid(STrF8, 1, 4)) & " ) Or ( TmsYear=" & Val(Mid(STrF8, 1, 4)) & " And TmsMon>" & Val(Mid(STrF8, 5, 2)) & " ) Or ( TmsYear=" & Val(Mid(STrF8, 1, 4)) & " And TmsMon=" & Val(Mid(STrF8, 5, 2)) & " And TmsDay>=" & Val(Mid(STrF8, 7, 2)) & " ) ) " & _
            "   And   ( ( TmsYear<" & Val(Mid(STrL8, 1, 4)) & " ) Or ( TmsYear=" & Val(Mid(STrL8, 1, 4)) & " And TmsMon<" & Val(Mid(STrL8, 5, 2)) & " ) Or ( TmsYear=" & Val(Mid(STrL8, 1, 4)) & " And TmsMon=" & Val(Mid(STrL8, 5, 2)) & " And TmsDay<=" & Val(Mid(STrL8, 7, 2)) & " ) ) " & _
            "   And   TmsDay>0 And PtlDay>0 " & ""
                ' Same ordering as the PsnMast branch, so the all-zero total row comes first here
                ' too.
                StrSql = StrSql & " Order By 연도, 월, 일 "
        End If
        '---------------------------------------------------------------------------
        DataGrid1.Visible = False
        '---------------------------------------------------------------------------
        dtaAdapter = New SqlCeDataAdapter(StrSql, gAdoCon)
        ' The table name is only a label; the columns come from the aliases in StrSql.
        dtaTable = New DataTable("WelderixDataTable")
        ' The grid is bound through this BindingSource, and its Count gives the row total used
        ' below.
        srcTable = New BindingSource
        '---------------------------------------------------------------------------
        Try
            ' Fill opens gAdoCon if it is closed and closes it again afterwards. Any SQL or
            ' connection error jumps to the Catch, leaving the grid unbound from this call.
            dtaAdapter.Fill(dtaTable)
            srcTable.DataSource = dtaTable
            ' foMaxRow includes the total row, so on success it is one more than the number of day
            ' or month rows.
            DataGrid1.DataSource = srcTable
            '-----------------------------------------------------------------------
            foMaxRow = srcTable.Count
        Catch ex As Exception
            ' On failure the row count is reset so the column setup below is skipped. The error
            ' number and description are shown in a message box, and the grid is still made
            ' visible afterwards.
            foMaxRow = 0
            '-----------------------------------------------------------------------
            MsgBox("[" & GsCstr(Err.Number, 0) & "] " & Err.Description)
        Finally
            ' Runs on both paths. The command and the adapter are disposed, but the connection
            ' itself is not touched here.
            dtaAdapter.SelectCommand.Dispose()
            dtaAdapter.Dispose()
        End Try
        '---------------------------------------------------------------------------
        foMaxCol = 28
        '----Grid Row수에 따른 변경---------------------------------------------------
        If foMaxRow > 0 Then
            ' Column setup and the not-displayed handling run only when rows were loaded. They
            ' rely on foMaxRow and on foMaxCol being 28, the column count of every select above.
            ' The grid is shown and ftGotoDataGrid(0) is called whether or not this block ran.
            Call ftInitColsRtn(1)    ' Index Zero베이스
            '-----------------------------------------------------------------------
            Call ftDisplayNotDisp()  ' 화면에서 Display항 목 바 등을 해제 시킨 영역 등의 Display및 처리
        End If

        '-----------------------------------------------------------------------
        DataGrid1.Visible = True
        '-----------------------------------------------------------------------
        Call ftGotoDataGrid(0)
    End Sub

End Class
