' Builds one SQL Server Compact query from the date range, the person, trader and goods filters
' and the checked boxes, runs it on GAdoCon and binds the result to DataGrid1. Up to three SELECT
' blocks are joined with Union All: MipGods/MipChit lines with IO 1 or 2, MipGods lines with IO 3
' linked to IO 2 chits flagged MctSss10=1, and ExtGods/ExtChit lines. Every block returns the same
' 25 aliased columns in the same order, so the union lines up and foMaxCol can stay fixed. After
' the fill, foMaxRow is set and ftInitColsRtn, ftDisplayNotDisp and ftGotoDataGrid run in that
' order.
Option Strict Off
Option Explicit On
imports System.Data.SqlServerCe
imports bbpdaapi

Partial Public Class GdsSeekFrm
    Inherits System.Windows.Forms.Form

    Private Sub ftDisplayPsnCode()
        Dim tsStDate8 As String
        Dim tsEdDate8 As String
        Dim tsSeltStrY As String
        Dim tsAdapter As SqlCeDataAdapter
        Dim tdatatable As DataTable
        Dim tsPsnWStr As String
        Dim tsTrsWStr As String
        Dim tsGodWStr As String
        Dim tsEPsnWStr As String
        Dim tsETrsWStr As String
        Dim tsEGodWStr As String

        ' Dates are stored as separate year, month and day columns, so each range test is spelled
        ' out in parts. The start bound is year greater, or same year and later month, or same
        ' year and month and day at least the start day. The end bound mirrors it. Example: a
        ' start of 20240315 gives Year>2024, or (Year=2024 And Mon>3), or (Year=2024 And Mon=3 And
        ' Day>=15). Val turns "03" into 3, so the literals carry no leading zeros.
        Dim tsGcgYWStr As String    '일자조건W
        Dim tsMcgYWStr As String    '일자조건W
        Dim tsEctYWStr As String    '일자조건W
        Dim tsEcgYWStr As String    '일자조건W
        ' These two hold the IO filters for the first block only, one for the chit alias C and one
        ' for the goods-line alias A. They stay empty when neither ChtMipChk nor ChtMchChk is
        ' checked.
        Dim tsEct1WStr As String
        Dim tsEct2WStr As String
        ' Filled from fsSeltSQL with every "A." turned into "B.", so that condition targets the
        ' GdsCode alias B in all three blocks. The replace is case-sensitive (Binary), so a
        ' lowercase "a." is left as it is.
        Dim tsSeltSQL As String

        Dim tdsource As BindingSource

        tsStDate8 = GsDate8(fiStYear, fiStMon, fiStDay, 0, 0)
        tsEdDate8 = GsDate8(fiEdYear, fiEdMon, fiEdDay, 0, 0)
        '----------------------
        '거래처주문
        tsGcgYWStr = " And ( ( C.MctYear>" & Val(Mid(tsStDate8, 1, 4)) & " ) Or ( C.MctYear=" & Val(Mid(tsStDate8, 1, 4)) & " And C.MctMon>" & Val(Mid(tsStDate8, 5, 2)) & " ) Or ( C.MctYear=" & Val(Mid(tsStDate8, 1, 4)) & " And C.MctMon=" & Val(Mid(tsStDate8, 5, 2)) & " And C.MctDay>=" & Val(Mid(tsStDate8, 7, 2)) & " ) )  And ( ( C.MctYear<" & Val(Mid(tsEdDate8, 1, 4)) & " ) Or ( C.MctYear=" & Val(Mid(tsEdDate8, 1, 4)) & " And C.MctMon<" & Val(Mid(tsEdDate8, 5, 2)) & " ) Or ( C.MctYear=" & Val(Mid(tsEdDate8, 1, 4)) & " And C.MctMon=" & Val(Mid(tsEdDate8, 5, 2)) & " And C.MctDay<=" & Val(Mid(tsEdDate8, 7, 2)) & " ) ) "
        '거래처수주
        tsMcgYWStr = " And ( ( A.McgYear>" & Val(Mid(tsStDate8, 1, 4)) & " ) Or ( A.McgYear=" & Val(Mid(tsStDate8, 1, 4)) & " And A.McgMon>" & Val(Mid(tsStDate8, 5, 2)) & " ) Or ( A.McgYear=" & Val(Mid(tsStDate8, 1, 4)) & " And A.McgMon=" & Val(Mid(tsStDate8, 5, 2)) & " And A.McgDay>=" & Val(Mid(tsStDate8, 7, 2)) & " ) )  And ( ( A.McgYear<" & Val(Mid(tsEdDate8, 1, 4)) & " ) Or ( A.McgYear=" & Val(Mid(tsEdDate8, 1, 4)) & " And A.McgMon<" & Val(Mid(tsEdDate8, 5, 2)) & " ) Or ( A.McgYear=" & Val(Mid(tsEdDate8, 1, 4)) & " And A.McgMon=" & Val(Mid(tsEdDate8, 5, 2)) & " And A.McgDay<=" & Val(Mid(tsEdDate8, 7, 2)) & " ) ) "
        '제품출고
        tsEctYWStr = " And ( ( C.EctYear>" & Val(Mid(tsStDate8, 1, 4)) & " ) Or ( C.EctYear=" & Val(Mid(tsStDate8, 1, 4)) & " And C.EctMon>" & Val(Mid(tsStDate8, 5, 2)) & " ) Or ( C.EctYear=" & Val(Mid(tsStDate8, 1, 4)) & " And C.EctMon=" & Val(Mid(tsStDate8, 5, 2)) & " And C.EctDay>=" & Val(Mid(tsStDate8, 7, 2)) & " ) )  And ( ( C.EctYear<" & Val(Mid(tsEdDate8, 1, 4)) & " ) Or ( C.EctYear=" & Val(Mid(tsEdDate8, 1, 4)) & " And C.EctMon<" & Val(Mid(tsEdDate8, 5, 2)) & " ) Or ( C.EctYear=" & Val(Mid(tsEdDate8, 1, 4)) & " And C.EctMon=" & Val(Mid(tsEdDate8, 5, 2)) & " And C.EctDay<=" & Val(Mid(tsEdDate8, 7, 2)) & " ) ) "
        '재품출고수주
        tsEcgYWStr = " And ( ( A.EcgYear>" & Val(Mid(tsStDate8, 1, 4)) & " ) Or ( A.EcgYear=" & Val(Mid(tsStDate8, 1, 4)) & " And A.EcgMon>" & Val(Mid(tsStDate8, 5, 2)) & " ) Or ( A.EcgYear=" & Val(Mid(tsStDate8, 1, 4)) & " And A.EcgMon=" & Val(Mid(tsStDate8, 5, 2)) & " And A.EcgDay>=" & Val(Mid(tsStDate8, 7, 2)) & " ) )  And ( ( A.EcgYear<" & Val(Mid(tsEdDate8, 1, 4)) & " ) Or ( A.EcgYear=" & Val(Mid(tsEdDate8, 1, 4)) & " And A.EcgMon<" & Val(Mid(tsEdDate8, 5, 2)) & " ) Or ( A.EcgYear=" & Val(Mid(tsEdDate8, 1, 4)) & " And A.EcgMon=" & Val(Mid(tsEdDate8, 5, 2)) & " And A.EcgDay<=" & Val(Mid(tsEdDate8, 7, 2)) & " ) ) "

        '-----------------

        tsPsnWStr = ""
        ' A key of 0 means no filter. These Mct/Mcg versions are used by the two MipChit blocks.
        If fcSetPsnKey <> 0 Then tsPsnWStr = " And C.MctPsnKey=" & fcSetPsnKey & " "

        tsTrsWStr = ""
        If fcSetTrsKey <> 0 Then tsTrsWStr = " And C.MctTrsKey=" & fcSetTrsKey & " "

        tsGodWStr = ""
        If fcSetGdsKey <> 0 Then tsGodWStr = " And A.McgGdsKey=" & fcSetGdsKey & " "

        '-----------------

        tsEPsnWStr = ""
        ' These are the same three key filters rewritten for the ExtChit/ExtGods columns used by
        ' the third block.
        If fcSetPsnKey <> 0 Then tsEPsnWStr = " And C.EctPsnKey=" & fcSetPsnKey & " "

        tsETrsWStr = ""
        If fcSetTrsKey <> 0 Then tsETrsWStr = " And C.EctTrsKey=" & fcSetTrsKey & " "

        tsEGodWStr = ""
        If fcSetGdsKey <> 0 Then tsEGodWStr = " And A.EcgGdsKey=" & fcSetGdsKey & " "

        '-----------------

        tsSeltSQL = Replace(fsSeltSQL, "A.", "B.", , , CompareMethod.Binary)

        tsSeltStrY = ""
        tsEct1WStr = ""
        tsEct2WStr = ""
        ' The inner checks first allow both IO 1 and 2, then narrow to one IO when only one box is
        ' checked. ChtMipChk maps to IO 1 and ChtMchChk maps to IO 2. MctSss10=0 keeps out the
        ' chits flagged 1, which the ChtJmnChk block reports instead.
        If (ChtMipChk.Checked Or ChtMchChk.Checked) Then
            '-------------
            '거래처주문출하
            If (ChtMipChk.Checked Or ChtMchChk.Checked) Then
                tsEct1WStr = " And ((C.MctIO=1 Or C.MctIO=2) And C.MctSss10=0) "
                tsEct2WStr = " And ((A.McgIO=1 Or A.McgIO=2)) "
            End If

            If (ChtMipChk.Checked And Not ChtMchChk.Checked) Then
                tsEct1WStr = " And (C.MctIO=1 And C.MctSss10=0) "
                tsEct2WStr = " And (A.McgIO=1) "
            End If

            If (Not ChtMipChk.Checked And ChtMchChk.Checked) Then
                tsEct1WStr = " And (C.MctIO=2 And C.MctSss10=0) "
                tsEct2WStr = " And (A.McgIO=2) "
            End If

            ' A separator is added only when an earlier block exists. In this first block the
            ' string is still empty at this point, so nothing is added.
            If tsSeltStrY <> "" Then
                tsSeltStrY = tsSeltStrY & " Union All "
            End If
            ' 종류 becomes MctIO+10, which is "11" or "12". Profit is filled only for IO 2 lines and
            ' is 0 otherwise. The IO filters appear in both the join and the WHERE clause. Columns
            ' with no data in this block are returned as empty strings to keep the union shape.
            tsSeltStrY = tsSeltStrY & " Select " &
                         " A.McgYear As 연도, " &
                         "         A.McgMon As 월, " &
                         "         A.McgDay As 일, " &
                         "         Convert(nVarChar(2),(C.MctIO+10),0) As 종류, " &
                         "         '0' As 구분, " &
                         "         A.McgChtNo As 전표, " &
                         "         A.McgSeq As Seq, " &
                         "         Convert(nVarChar(16),A.McgSu,0) As 수량, " &
                         "         Convert(nVarChar(16),A.McgDanga,0) As 단가, " &
                         "         Convert(nVarChar(16),A.McgHab,0) As 금액, " &
                         "         B.GcdNo As 번호g, " &
                         "         B.GcdName As 상품명, " &
                         "         B.GcdKyg As 규격, " &
                         "         B.GcdBarcode As 바코드, " &
                         "         D.PcdNo As 번호p, " &
                         "         D.PcdName As 사원명, " &
                         "         E.TcdNo As 번호t, " &
                         "         E.TcdName As 거래처명, " &
                         "         Convert(nVarChar(16),B.GcdDanga,0) As 상품단가, " &
                         "         '' As 원가단가, " &
                         "         '' As 매출원가, " &
                         "         Convert(nVarChar(16),Case When C.MctIO=2 Then A.McgIik Else 0 End,0) As 매출이익, " &
                         "         '' As 매익율, " &
                         "         '' As 이익율, " &
                         "         '' As 기타 " &
                         " From    (((MipGods A " &
                         "            Inner Join GdsCode B On (A.McgGdsKey=B.GcdKey " & tsEct2WStr & ")) " &
                         "           Inner Join MipChit C On (A.McgYear=C.MctYear And A.McgMon=C.MctMon And A.McgDay=C.MctDay And A.McgIO=C.MctIO And A.McgChtNo=C.MctChtNo " & tsEct1WStr & ")) " &
                         "          Left Outer Join PsnCode D On C.MctPsnKey=D.PcdKey) " &
                         "         Left Outer Join TrsCode E On C.MctTrsKey=E.TcdKey " &
                         " Where   A.McgGdsKey>0 " & tsEct1WStr & tsEct2WStr &
                         "          " & tsGcgYWStr & tsMcgYWStr &
                         "          " & tsPsnWStr & tsTrsWStr & tsGodWStr &
                         tsSeltSQL & " "
            '-------------
        End If

        ' This block takes goods lines with IO 3 and joins them to the chit whose IO is one less
        ' (2) and whose MctSss10 is 1. It is tagged with the fixed kind '13'. Both the chit date
        ' and the line date must fall in the range.
        If (ChtJmnChk.Checked) Then
            '거래처주문출고
            If tsSeltStrY <> "" Then
                tsSeltStrY = tsSeltStrY & " Union All "
            End If
            tsSeltStrY = tsSeltStrY & " Select " &
                         " A.McgYear As 연도, " &
                         "         A.McgMon As 월, " &
                         "         A.McgDay As 일, " &
                         "         '13' As 종류, " &
                         "         '0' As 구분, " &
                         "         A.McgChtNo As 전표, " &
                         "         A.McgSeq As Seq, " &
                         "         Convert(nVarChar(16),A.McgSu,0) As 수량, " &
                         "         Convert(nVarChar(16),A.McgDanga,0) As 단가, " &
                         "         Convert(nVarChar(16),A.McgHab,0) As 금액, " &
                         "         B.GcdNo As 번호g, " &
                         "         B.GcdName As 상품명, " &
                         "         B.GcdKyg As 규격, " &
                         "         B.GcdBarcode As 바코드, " &
                         "         D.PcdNo As 번호p, " &
                         "         D.PcdName As 사원명, " &
                         "         E.TcdNo As 번호t, " &
                         "         E.TcdName As 거래처명, " &
                         "         '' As 상품단가, " &
                         "         '' As 원가단가, " &
                         "         '' As 매출원가, " &
                         "         '' As 매출이익, " &
                         "         '' As 매익율, " &
                         "         '' As 이익율, " &
                         "         '' As 기타 " &
                         " From    (((MipGods A " &
                         "            Inner Join GdsCode B On (A.McgGdsKey=B.GcdKey And A.McgIO=3)) " &
                         "           Inner Join MipChit C On (A.McgYear=C.MctYear And A.McgMon=C.MctMon And A.McgDay=C.MctDay And (A.McgIO-1)=C.MctIO And A.McgChtNo=C.MctChtNo And C.MctIO=2 And C.MctSss10=1)) " &
                         "          Left Outer Join PsnCode D On C.MctPsnKey=D.PcdKey) " &
                         "         Left Outer Join TrsCode E On C.MctTrsKey=E.TcdKey " &
                         " Where   A.McgGdsKey>0 And C.MctIO=2 And C.MctSss10=1 And A.McgIO=3 " &
                         "         " & tsGcgYWStr & tsMcgYWStr &
                         "          " & tsPsnWStr & tsTrsWStr & tsGodWStr &
                         tsSeltSQL & " "
            '-------------
        End If


        ' This block uses the Ext tables and the E-prefixed filters. 종류 is EcgIO as one character,
        ' 구분 comes from EctSangHa, and price and amount are left empty.
        If (ChtCarChk.Checked) Then
            '재품출고수주
            If tsSeltStrY <> "" Then
                tsSeltStrY = tsSeltStrY & " Union All "
            End If
            tsSeltStrY = tsSeltStrY & " Select " &
                         " A.EcgYear As 연도, " &
                         "         A.EcgMon As 월, " &
                         "         A.EcgDay As 일, " &
                         "         Convert(nVarChar(1),A.EcgIO,0) As 종류, " &
                         "         Convert(nVarChar(1),C.EctSangHa,0) As 구분, " &
                         "         A.EcgChtNo As 전표, " &
                         "         A.EcgSeq As Seq, " &
                         "         Convert(nVarChar(16),A.EcgSu,0) As 수량, " &
                         "         '' As 단가, " &
                         "         '' As 금액, " &
                         "         B.GcdNo As 번호g, " &
                         "         B.GcdName As 상품명, " &
                         "         B.GcdKyg As 규격, " &
                         "         B.GcdBarcode As 바코드, " &
                         "         D.PcdNo As 번호p, " &
                         "         D.PcdName As 사원명, " &
                         "         E.TcdNo As 번호t, " &
                         "         E.TcdName As 거래처명, " &
                         "         '' As 상품단가, " &
                         "         '' As 원가단가, " &
                         "         '' As 매출원가, " &
                         "         '' As 매출이익, " &
                         "         '' As 매익율, " &
                         "         '' As 이익율, " &
                         "         '' As 기타 " &
                         " From    (((ExtGods A " &
                         "            Inner Join GdsCode B On A.EcgGdsKey=B.GcdKey) " &
                         "           Inner Join ExtChit C On (A.EcgYear=C.EctYear And A.EcgMon=C.EctMon And A.EcgDay=C.EctDay And A.EcgIO=C.EctIO And A.EcgChtNo=C.EctChtNo)) " &
                         "          Left Outer Join PsnCode D On C.EctPsnKey=D.PcdKey) " &
                         "         Left Outer Join TrsCode E On C.EctTrsKey=E.TcdKey " &
                         " Where   A.EcgGdsKey>0 And C.EctIO>0 " &
                         "         " & tsEctYWStr & tsEcgYWStr &
                         "          " & tsEPsnWStr & tsETrsWStr & tsEGodWStr &
                         tsSeltSQL & " "
            '-------------
        End If

        ' The ORDER BY uses the column aliases and sorts the whole union. 종류 is text, so mixed
        ' kinds sort by string order: "1", "11", "12", "13", "2". Option 1 sorts by kind first;
        ' otherwise rows are grouped by goods number first.
        If ChtOdr1Opt.Checked Then
            tsSeltStrY = tsSeltStrY & " Order By 종류, 구분, 연도, 월, 일, 전표, Seq "
        Else
            tsSeltStrY = tsSeltStrY & " Order By 번호g, 종류, 구분, 연도, 월, 일, 전표, Seq "
        End If
        ' The grid stays hidden while its source is replaced and its columns are set up, and it is
        ' shown again after ftDisplayNotDisp.
        DataGrid1.Visible = False
        tsAdapter = New SqlCeDataAdapter(tsSeltStrY, GAdoCon)
        tdatatable = New DataTable("WelderixDataTable")
        tdsource = New BindingSource
        Try
            ' Fill opens GAdoCon if it is closed and returns it to its earlier state afterwards.
            tsAdapter.Fill(tdatatable)
            tdsource.DataSource = tdatatable
            DataGrid1.DataSource = tdsource
            ' The row count comes from the binding source, and later routines use it to decide
            ' whether to set up the grid.
            foMaxRow = tdsource.Count
        Catch e As Exception
            ' A failed query leaves a zero row count, which skips the column setup below. The
            ' message shows the VB error number, formatted through GsCstr, and its description.
            foMaxRow = 0
            Call MsgBox("[" & GsCstr(Err.Number, 0) & "] " & Err.Description)
        Finally
            ' The command and adapter are released whether the fill succeeds or fails. The shared
            ' connection GAdoCon stays open for other callers.
            tsAdapter.SelectCommand.Dispose()
            tsAdapter.Dispose()
        End Try

        ' This equals the number of aliased columns that each SELECT block returns.
        foMaxCol = 25
        ' ftDisplayNotDisp runs even with no rows, so the totals panel does not keep the sums of
        ' the previous search.
        If foMaxRow > 0 Then
            ' Column setup runs only when there are rows to format.
            Call ftInitColsRtn(1)        '초기화루틴
        End If
        Call ftDisplayNotDisp()         '사라지는 COLUMN DISPLAY
        DataGrid1.Visible = True
        ' Focus moves to the grid only after it is visible again.
        Call ftGotoDataGrid(0)       '그리드로 포커스 이동

    End Sub
End Class
