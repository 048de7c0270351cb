' Handles the goods-entry panel and the row-editing buttons of a slip whose rows live at indexes 1
' to 150 of the shared Eig records and the parallel GcdNo, GcdName, GcdKyg, GcdBarcode, GcdTax,
' GcdZtax and GcdBoxSu arrays. The three number boxes are resolved into a goods key and its
' details. These are staged in form fields and copied into row fiEditRow when the enter button is
' clicked. The delete, move, insert and remove-blank buttons rewrite those arrays directly, then
' redraw the affected grid rows. Array rows are 1-based while DataGrid1 rows are 0-based, so each
' handler adds 1 to the grid row on entry and subtracts 1 before calling ftDisplayChtGods or
' ftGotoDataGrid. Every per-row field is copied or cleared by hand in each of these routines, so a
' new field has to be added to all of them.
Partial Public Class ExtChitFrm
    Inherits System.Windows.Forms.Form


    ''디스플레이절대출력
    Private Sub ftDisplayGdsName()

        Dim iNo0, iNo1, iNo2 As Integer
        Dim ckey As Decimal

        ' Reads the three code parts; a part of 0 counts as missing in the checks below.
        iNo0 = GiStrToInteger3(ChtGdsNo0Txt.Text)
        iNo1 = GiStrToInteger3(ChtGdsNo1Txt.Text)
        iNo2 = GiStrToInteger4(ChtGdsNo2Txt.Text)

        ' A first part of 0 is defaulted to 1 when the other two are given, so parts 0, 12, 345
        ' are looked up as 1, 12, 345.
        If iNo0 = 0 And iNo1 <> 0 And iNo2 <> 0 Then iNo0 = 1

        ' The combined number goes into fcGcdNo even when no key is found, so it follows the boxes
        ' after defaulting.
        ckey = Val(GsNos3t(iNo0, iNo1, iNo2, 0))

        ' Only a complete three-part code is looked up; any zero part yields key 0 without a
        ' lookup.
        If iNo0 = 0 Or iNo1 = 0 Or iNo2 = 0 Then
            fcEcgGdsKey = 0
        Else
            fcEcgGdsKey = GcGSnoToGSkey(ckey)      '지시에 의한 GDS_KEY 찾기
        End If
        fcGcdNo = ckey

        '동일하지만 루틴화
        If fcEcgGdsKey = 0 Then
            ' Key 0, whether from a missing part or a failed lookup, blanks every staged detail so
            ' nothing from the previous goods survives; otherwise the shared GsCde, GiCde and
            ' GcCde values are copied in after the lookup call.
            fsGcdName = ""
            fsGcdKyg = ""
            fsGcdBarcode = ""
            fiGcdTax = 0
            fiGcdZtax = 0
            fcGcdBoxSu = 0
        Else
            fsGcdName = GsCdeName   '상품이름
            fsGcdKyg = GsCdeKyg
            fsGcdBarcode = GsCdeBarcode
            fiGcdTax = GiCdeTax
            fiGcdZtax = GiCdeZtax
            fcGcdBoxSu = GcCdeBoxSu
        End If

        ' Writes the parts back, so a defaulted first part of 1 appears in its box.
        ChtGdsNo0Txt.Text = GsCstr(iNo0, 1)
        ChtGdsNo1Txt.Text = GsCstr(iNo1, 1)
        ChtGdsNo2Txt.Text = GsCstr(iNo2, 1)
        ChtGdsNameTxt.Text = fsGcdName
        ChtGdsKygTxt.Text = fsGcdKyg
        ChtGdsBarcodeTxt.Text = fsGcdBarcode
        ' The tax label comes from two flags: fiGcdTax 0 gives the first label; otherwise
        ' fiGcdZtax 0 gives the second, and any other value gives the third.
        ChtGdsTaxTxt.Text = CType(IIf(fiGcdTax = 0, "과세", IIf(fiGcdZtax = 0, "면세", "영세")), String)
        ChtGdsBoxSuTxt.Text = GsCurToString122int(fcGcdBoxSu, 1)
        '박스입수가 없으면..
        If fcGcdBoxSu = 0 Then
            ' Box and each controls are enabled only when the goods has a nonzero box count.
            ChtGdsBoxCmd.Enabled = False    '박스버튼사용불가..
            ChtGdsBoxTxt.Enabled = False
            ChtGdsEaCmd.Enabled = False
            ChtGdsEaTxt.Enabled = False
        Else
            ChtGdsBoxCmd.Enabled = True    '박스버튼사용가능..
            ChtGdsBoxTxt.Enabled = True
            ChtGdsEaCmd.Enabled = True
            ChtGdsEaTxt.Enabled = True
        End If

    End Sub


    '입력값으로 디스플레이
    Private Sub ftDisplayGdsEdit()
        ' Redraws the quantity, box and each displays in that order from the staged values.
        ftDisplayGdsSu(0)
        ftDisplayGdsBox(0)
        ftDisplayGdsEa(0)
    End Sub

    '입력종료
    Private Sub ChtGdsExitCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtGdsExitCmd.Click
        '집계화면 리턴
        GdsInputFme.Visible = False '상품입력화면을 숨긴다.
        ' Hiding the panel leaves the staged values as they are; only the enter button writes them
        ' to a row.
        DataGrid1.Focus()
    End Sub

    '전표편집 ( - ) ...:  삭제
    Private Sub ChtEdtDeltCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtEdtDeltCmd.Click
        Dim irow, icol As Integer

        ' Grid rows are 0-based and the slip arrays 1-based, hence the +1.
        irow = DataGrid1.CurrentCell.RowNumber + 1 '현재선택된자료라인
        icol = DataGrid1.CurrentCell.ColumnNumber + 1
        ' Rows outside 1 to 150 and rows with no goods key are ignored; every exit path still
        ' returns focus to the grid.
        If irow < 1 Or irow > 150 Then GoTo ChtEdtDeltCmd_Click_Exit
        If Eig(irow).GcEcgGdsKey = 0 Then GoTo ChtEdtDeltCmd_Click_Exit
        If MsgBox("* (" & GsCstr(irow, 0) & ") 라인을 삭제할까요 ?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
        Else
            GoTo ChtEdtDeltCmd_Click_Exit
        End If

        ' Clears the row in place without moving later rows up, leaving a blank row that the
        ' remove-blank button can close.
        Eig(irow).GcEcgGdsKey = 0
        Eig(irow).GcEcgSu = 0
        Eig(irow).GcEcgSu2 = 0
        Eig(irow).GiEcgSss1 = 0
        Eig(irow).GiEcgSss2 = 0
        Eig(irow).GiEcgSss3 = 0
        Eig(irow).GiEcgSss4 = 0
        Eig(irow).GiEcgSss5 = 0
        GcdNo(irow) = 0
        GcdName(irow) = ""
        GcdKyg(irow) = ""
        GcdBarcode(irow) = ""

        GcdTax(irow) = 0
        GcdZtax(irow) = 0
        GcdBoxSu(irow) = 0

        ' Back to the 0-based grid row before redrawing and reselecting it.
        irow = irow - 1
        ftDisplayChtGods(irow)
        ftGotoDataGrid(irow)
        ftGridSeltTitle()
ChtEdtDeltCmd_Click_Exit:
        DataGrid1.Focus()
    End Sub

    '전표편집 ( ↑ )... : 전라인 교환
    Private Sub ChtEdtUpCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtEdtUpCmd.Click
        Dim irow, icol As Integer

        irow = DataGrid1.CurrentCell.RowNumber + 1
        icol = DataGrid1.CurrentCell.ColumnNumber + 1
        If irow < 1 Or irow > 150 Then GoTo ChtEdtUpCmd_Click_Exit
        ' Row 1 has nothing above it; the row above is not checked, so a move into a blank row
        ' simply swaps with it.
        If irow = 1 Then GoTo ChtEdtUpCmd_Click_Exit
        If Eig(irow).GcEcgGdsKey = 0 Then GoTo ChtEdtUpCmd_Click_Exit '빈행은 무시

        '해당행을 전단계행과 변경.
        ftSpreadRowChange(irow, irow - 1)   '한라인 교환
        ' irow now holds the original row's grid index, so the original position and the one above
        ' are redrawn and the cursor follows the moved goods upward. E.g. grid row 4 is slip row
        ' 5; rows 5 and 4 swap, grid rows 4 and 3 are redrawn and row 3 is selected.
        irow = irow - 1
        ftDisplayChtGods(irow)
        ftDisplayChtGods(irow - 1)

        DataGrid1.UnSelect(irow)
        ftGotoDataGrid(irow - 1)
        ftGridSeltTitle()
ChtEdtUpCmd_Click_Exit:
        DataGrid1.Focus()
    End Sub

    '전표편집  ( ↓ )...: 다음라인교환
    Private Sub ChtEdtDnCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtEdtDnCmd.Click
        Dim irow, icol As Integer

        irow = DataGrid1.CurrentCell.RowNumber + 1 '현재선택된자료라인
        icol = DataGrid1.CurrentCell.ColumnNumber + 1
        If irow < 1 Or irow > 150 Then GoTo ChtEdtDnCmd_Click_Exit
        ' Row 150 has no row below; the row below is not checked and may be blank.
        If irow = 150 Then GoTo ChtEdtDnCmd_Click_Exit
        If Eig(irow).GcEcgGdsKey = 0 Then GoTo ChtEdtDnCmd_Click_Exit '빈행은 무시

        '해당행을 다음단계행과 변경.
        ftSpreadRowChange(irow, irow + 1)
        ' Converts to the 0-based grid index of the original row, so grid rows irow and irow+1 are
        ' the swapped pair. E.g. grid row 4 is slip row 5; rows 5 and 6 swap, grid rows 4 and 5
        ' are redrawn and row 5, now holding the moved goods, is selected.
        irow = irow - 1
        ftDisplayChtGods(irow)
        ftDisplayChtGods(irow + 1)

        DataGrid1.UnSelect(irow)
        ftGotoDataGrid(irow + 1)
        ftGridSeltTitle()
ChtEdtDnCmd_Click_Exit:
        DataGrid1.Focus()
    End Sub


    '행 교환
    Private Sub ftSpreadRowChange(ByVal iRw1 As Integer, ByVal iRw2 As Integer)
        '전라인 교환

        GcSwap(Eig(iRw1).GcEcgGdsKey, Eig(iRw2).GcEcgGdsKey)
        ' Exchanges every field of the two slip rows, record fields and display arrays alike; both
        ' indexes are 1-based and are range-checked by the callers.
        GcSwap(Eig(iRw1).GcEcgSu, Eig(iRw2).GcEcgSu)
        GcSwap(Eig(iRw1).GcEcgSu2, Eig(iRw2).GcEcgSu2)
        GiSwap(Eig(iRw1).GiEcgSss1, Eig(iRw2).GiEcgSss1)
        GoSwap(Eig(iRw1).GiEcgSss2, Eig(iRw2).GiEcgSss2)
        GiSwap(Eig(iRw1).GiEcgSss3, Eig(iRw2).GiEcgSss3)
        GiSwap(Eig(iRw1).GiEcgSss4, Eig(iRw2).GiEcgSss4)
        GiSwap(Eig(iRw1).GiEcgSss5, Eig(iRw2).GiEcgSss5)

        ' The display arrays are exchanged along with the record so the grid text keeps matching
        ' each row's goods key.
        GcSwap(GcdNo(iRw1), GcdNo(iRw2))



        GsSwap(GcdName(iRw1), GcdName(iRw2))
        GsSwap(GcdKyg(iRw1), GcdKyg(iRw2))
        GsSwap(GcdBarcode(iRw1), GcdBarcode(iRw2))

        GiSwap(GcdTax(iRw1), GcdTax(iRw2))
        GiSwap(GcdZtax(iRw1), GcdZtax(iRw2))

        GcSwap(GcdBoxSu(iRw1), GcdBoxSu(iRw2))
    End Sub

    '전표편집 빈행삽입....( INS )
    Private Sub ChtEdtInsCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtEdtInsCmd.Click
        Dim irow, icol As Integer
        Dim ilrw As Integer
        Dim ctsu1, ctsu2 As Decimal

        irow = DataGrid1.CurrentCell.RowNumber + 1
        icol = DataGrid1.CurrentCell.ColumnNumber + 1
        If irow < 1 Or irow > 150 Then GoTo ChtEdtInsCmd_Click_Exit
        ' At row 150 nothing is inserted.
        If irow = 150 Then GoTo ChtEdtInsCmd_Click_Exit

        ' The shift pushes row 150 off the end, so insertion is allowed only when row 150 is
        ' empty.
        If Eig(150).GcEcgGdsKey <> 0 Then GoTo ChtEdtInsCmd_Click_Exit '빈행이 없으면 무시


        '빈행삽입
        For ilrw = 149 To irow Step -1
            ' The destination and source keys are captured before the copy and decide below
            ' whether the grid row needs redrawing.
            ctsu1 = Eig(ilrw + 1).GcEcgGdsKey
            ctsu2 = Eig(ilrw).GcEcgGdsKey

            Eig(ilrw + 1).GcEcgGdsKey = Eig(ilrw).GcEcgGdsKey
            Eig(ilrw + 1).GcEcgSu = Eig(ilrw).GcEcgSu
            Eig(ilrw + 1).GcEcgSu2 = Eig(ilrw).GcEcgSu2
            Eig(ilrw + 1).GiEcgSss1 = Eig(ilrw).GiEcgSss1
            Eig(ilrw + 1).GiEcgSss2 = Eig(ilrw).GiEcgSss2
            Eig(ilrw + 1).GiEcgSss3 = Eig(ilrw).GiEcgSss3
            Eig(ilrw + 1).GiEcgSss4 = Eig(ilrw).GiEcgSss4
            Eig(ilrw + 1).GiEcgSss5 = Eig(ilrw).GiEcgSss5

            GcdNo(ilrw + 1) = GcdNo(ilrw)
            GcdName(ilrw + 1) = GcdName(ilrw)
            GcdKyg(ilrw + 1) = GcdKyg(ilrw)
            GcdBarcode(ilrw + 1) = GcdBarcode(ilrw)

            GcdTax(ilrw + 1) = GcdTax(ilrw)
            GcdZtax(ilrw + 1) = GcdZtax(ilrw)
            GcdBoxSu(ilrw + 1) = GcdBoxSu(ilrw)

            ' Skips the redraw when both rows were blank, since the grid row would not change;
            ' ilrw is the 0-based grid index of slip row ilrw+1.
            If ctsu1 <> 0 Or ctsu2 <> 0 Then
                ftDisplayChtGods(ilrw + 1 - 1)
            End If

        Next ilrw

        '삽입될 행 클리어
        ctsu1 = Eig(irow).GcEcgGdsKey
        ' The cleared row is redrawn only if it held goods; ctsu2 is fixed at 0 because the new
        ' content is blank.
        ctsu2 = 0

        Eig(irow).GcEcgGdsKey = 0
        Eig(irow).GcEcgSu = 0
        Eig(irow).GcEcgSu2 = 0
        Eig(irow).GiEcgSss1 = 0
        Eig(irow).GiEcgSss2 = 0
        Eig(irow).GiEcgSss3 = 0
        Eig(irow).GiEcgSss4 = 0
        Eig(irow).GiEcgSss5 = 0

        GcdNo(irow) = 0
        GcdName(irow) = ""
        GcdKyg(irow) = ""
        GcdBarcode(irow) = ""

        GcdTax(irow) = 0
        GcdZtax(irow) = 0
        GcdBoxSu(irow) = 0

        If ctsu1 <> 0 Or ctsu2 <> 0 Then
            ftDisplayChtGods(irow - 1)
        End If

        ' The cursor stays on the new blank row, at 0-based grid row irow.
        irow = irow - 1

        ftGotoDataGrid(irow)
        ftGridSeltTitle()


ChtEdtInsCmd_Click_Exit:
        DataGrid1.Focus()
    End Sub


    '전표편집   빈행  삭제 (DEL)
    Private Sub ChtEdtDelCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtEdtDelCmd.Click
        Dim irow, icol As Integer
        Dim ilrw As Integer

        Dim ctsu1, ctsu2 As Decimal

        irow = DataGrid1.CurrentCell.RowNumber + 1
        icol = DataGrid1.CurrentCell.ColumnNumber + 1
        If irow < 1 Or irow > 150 Then GoTo ChtEdtDelCmd_Click_Exit
        If irow = 150 Then GoTo ChtEdtDelCmd_Click_Exit

        ' Only an empty row can be removed; a row holding goods must first be cleared with the
        ' delete button.
        If Eig(irow).GcEcgGdsKey <> 0 Then GoTo ChtEdtDelCmd_Click_Exit '빈행이 아니면 무시

        '빈행삭제
        For ilrw = irow + 1 To 150
            ctsu1 = Eig(ilrw - 1).GcEcgGdsKey
            ctsu2 = Eig(ilrw).GcEcgGdsKey

            Eig(ilrw - 1).GcEcgGdsKey = Eig(ilrw).GcEcgGdsKey
            Eig(ilrw - 1).GcEcgSu = Eig(ilrw).GcEcgSu
            Eig(ilrw - 1).GcEcgSu2 = Eig(ilrw).GcEcgSu2
            Eig(ilrw - 1).GiEcgSss1 = Eig(ilrw).GiEcgSss1
            Eig(ilrw - 1).GiEcgSss2 = Eig(ilrw).GiEcgSss2
            Eig(ilrw - 1).GiEcgSss3 = Eig(ilrw).GiEcgSss3
            Eig(ilrw - 1).GiEcgSss4 = Eig(ilrw).GiEcgSss4
            Eig(ilrw - 1).GiEcgSss5 = Eig(ilrw).GiEcgSss5

            GcdNo(ilrw - 1) = GcdNo(ilrw)
            GcdName(ilrw - 1) = GcdName(ilrw)
            GcdKyg(ilrw - 1) = GcdKyg(ilrw)
            GcdBarcode(ilrw - 1) = GcdBarcode(ilrw)

            GcdTax(ilrw - 1) = GcdTax(ilrw)
            GcdZtax(ilrw - 1) = GcdZtax(ilrw)
            GcdBoxSu(ilrw - 1) = GcdBoxSu(ilrw)

            ' Redraws grid row ilrw-2, the 0-based index of destination row ilrw-1, only when one
            ' of the two rows held goods.
            If ctsu1 <> 0 Or ctsu2 <> 0 Then
                ftDisplayChtGods(ilrw - 1 - 1)
            End If

        Next ilrw

        '마지막 행 클리어
        ctsu1 = Eig(150).GcEcgGdsKey
        ' Row 150 still holds its old content, already copied to 149, so it is blanked; grid row
        ' 149 is redrawn only if that content had goods.
        ctsu2 = 0

        Eig(150).GcEcgGdsKey = 0
        Eig(150).GcEcgSu = 0
        Eig(150).GcEcgSu2 = 0
        Eig(150).GiEcgSss1 = 0
        Eig(150).GiEcgSss2 = 0
        Eig(150).GiEcgSss3 = 0
        Eig(150).GiEcgSss4 = 0
        Eig(150).GiEcgSss5 = 0

        GcdNo(150) = 0
        GcdName(150) = ""
        GcdKyg(150) = ""
        GcdBarcode(150) = ""

        GcdTax(150) = 0
        GcdZtax(150) = 0
        GcdBoxSu(150) = 0

        If ctsu1 <> 0 Or ctsu2 <> 0 Then
            ftDisplayChtGods(149)
        End If

        ' The cursor stays on the same grid row, which now shows the row that followed.
        irow = irow - 1
        ftGotoDataGrid(irow)
        ftGridSeltTitle()
ChtEdtDelCmd_Click_Exit:
        DataGrid1.Focus()
    End Sub


    Private Sub ChtEdtViewCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtEdtViewCmd.Click
        ftChtEnterRtn()
    End Sub

    Private Sub ChtEdtGdsSeekCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtEdtGdsSeekCmd.Click

    End Sub

    Private Sub ChtEdtGdsIlboCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtEdtGdsIlboCmd.Click

    End Sub

    Private Sub ChtEdtGdsMimcCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtEdtGdsMimcCmd.Click

    End Sub
    Private Sub ftChtEnterRtn()
        Dim c As Decimal
        ' With no visible rows there is no current row to read.
        If DataGrid1.VisibleRowCount = 0 Then GoTo ChtEnterRtn
        '상품코드로 변환.
        c = Val((DataGrid1(DataGrid1.CurrentCell.RowNumber, 7)).ToString)  '번호
        If c = 0 Then GoTo ChtEnterRtn
        ' The number is handed over through the shared GcGdsCodeNos before the code screen starts.
        GcGdsCodeNos = c
        mdiMain.GtRunGdsCode(0)  '상품코드화면출력
ChtEnterRtn:
    End Sub

    '입력된 상품정보를 가로로 라인추가 (F3)
    Private Sub ChtGdsEnterCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtGdsEnterCmd.Click
        Dim istp As Integer


        ' Nothing is written unless a goods key has been resolved; focus goes back to the first
        ' number box.
        If fcEcgGdsKey = 0 Then   '상품미입력시 무시
            ChtGdsNo0Txt.Focus()
            Exit Sub
        End If

        '전표에 집어넣기
        Eig(fiEditRow).GcEcgGdsKey = fcEcgGdsKey
        ' The staged fields overwrite row fiEditRow whole, including quantities staged elsewhere
        ' on the panel; fiEditRow is 1-based, hence fiEditRow-1 for the grid.
        Eig(fiEditRow).GcEcgSu = fcEcgSu
        Eig(fiEditRow).GcEcgSu2 = fcEcgSu2
        Eig(fiEditRow).GiEcgSss1 = fiEcgSss1
        Eig(fiEditRow).GiEcgSss2 = fiEcgSss2
        Eig(fiEditRow).GiEcgSss3 = fiEcgSss3
        Eig(fiEditRow).GiEcgSss4 = fiEcgSss4
        Eig(fiEditRow).GiEcgSss5 = fiEcgSss5

        GcdNo(fiEditRow) = fcGcdNo
        GcdName(fiEditRow) = fsGcdName
        GcdKyg(fiEditRow) = fsGcdKyg
        GcdBarcode(fiEditRow) = fsGcdBarcode
        GcdTax(fiEditRow) = fiGcdTax
        GcdZtax(fiEditRow) = fiGcdZtax
        GcdBoxSu(fiEditRow) = fcGcdBoxSu

        '상품판매화면으로 부터 호출된경우(fiGodsInput=0) ..줄단위 자료입력후 행삽입


        If fiGodsInput = 0 Then

            ' The form is disabled with a wait cursor and pending messages are processed before
            ' the redraw; each branch below re-enables it before moving focus or continuing.
            Me.Enabled = False  '싫어하는 .....깜박임을 줄일라고
            GtMouseWait(1)
            GtDoEvents()
            ftDisplayChtGods(fiEditRow - 1)    '화면에 뿌리기
            ftGotoDataGrid(fiEditRow - 1)
            ftGridSeltTitle()
            ' Entry continues on the next blank row after this one; 0 means none remain and the
            ' panel closes.
            istp = fiGetNextSpaceRow(fiEditRow)
            If istp <> 0 Then
                DataGrid1.UnSelect(fiEditRow - 1)
                ftGotoDataGrid(istp - 1)
                ftGridSeltTitle()
                GtMouseWait(0)
                Me.Enabled = True
                ' Called only after re-enabling, so the next entry starts on a usable form.
                ftGdsEditExecute()    '상품입력속행
            Else
                GtMouseWait(0)
                Me.Enabled = True
                GdsInputFme.Visible = False '상품입력화면을 숨긴다.
                DataGrid1.Focus()
            End If

            '전표전체리턴
        Else
            ' Any nonzero fiGodsInput writes this single row and closes the panel.
            Me.Enabled = False  '싫어하는 .....깜박임을 줄일라고
            GtMouseWait(1)
            GtDoEvents()
            ftDisplayChtGods(fiEditRow - 1)    '화면에 뿌리기
            ftGotoDataGrid(fiEditRow - 1)
            ftGridSeltTitle()

            GtMouseWait(0)
            Me.Enabled = True
            GdsInputFme.Visible = False '상품입력화면을 숨긴다.
            DataGrid1.Focus()
        End If

    End Sub

    '다음빈행찾기
    Private Function fiGetNextSpaceRow(ByVal iRow As Integer) As Integer
        ' Returns the first row after iRow whose goods key is 0, or 0 when every row up to 150 is
        ' filled. E.g. iRow 5 with rows 6 and 7 filled and 8 blank gives 8; iRow 150 gives 0.
        Dim i, iout As Integer
        i = 0
        Do
            iRow = iRow + 1
            If iRow < 151 Then
            Else
                Exit Do
            End If
            If Eig(iRow).GcEcgGdsKey <> 0 Then GoTo fiGetNextSpaceRow_End
            i = iRow
            Exit Do
fiGetNextSpaceRow_End:
        Loop
        iout = i
        Return (iout)
    End Function

    Private Sub ChtGdsViewCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtGdsViewCmd.Click

        ' Does nothing until a goods key is resolved; the code screen opens on the combined number
        ' fcGcdNo.
        If fcEcgGdsKey = 0 Then Exit Sub

        GcGdsCodeNos = fcGcdNo
        mdiMain.GtRunGdsCode(0)  '상품코드화면출력

    End Sub

    Private Sub ChtGdsHelpCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtGdsHelpCmd.Click

        '상품지시도움화면 출력
        ftGdsHelpRtn()
    End Sub

    Private Sub ftGdsHelpRtn(Optional ByVal sStr As String = "")
        '상품지시도움화면 출력
        If fiGdsHelpRun = 0 Then fiGdsHelpRun = 1 Else Exit Sub
        ' fiGdsHelpRun blocks re-entry while a help call is in progress and is reset at the end;
        ' the result globals are cleared so an earlier selection is not reused.
        GiGdsHelpTrs = 0
        GcGdsHelpTrs = 0
        GsGdsHelpStr = sStr
        ' GiRunGdsHelp keeps a second help dialog from opening; when it is already set, the call
        ' behaves as a cancelled search.
        If GiRunGdsHelp = 0 Then
            GiRunGdsHelp = 1
            GdsHelpFrm.ShowDialog()
        Else
            GiGdsHelpFlg = 0
        End If
        ' On a selection, the three parts are written to the boxes and resolved exactly as if
        ' typed, then focus moves to quantity.
        If GiGdsHelpFlg = 1 Then
            ChtGdsNo0Txt.Text = GsCstr(GiGdsHelpNo0, 1)
            ChtGdsNo1Txt.Text = GsCstr(GiGdsHelpNo1, 1)
            ChtGdsNo2Txt.Text = GsCstr(GiGdsHelpNo2, 1)
            Me.Enabled = False  '싫어하는 .....깜박임을 줄일라고
            GtMouseWait(1)
            GtDoEvents()
            ftDisplayGdsName()
            GtMouseWait(0)
            Me.Enabled = True
            ChtGdsSuTxt.Focus()
        End If
        fiGdsHelpRun = 0

    End Sub

    Private Sub ChtGdsNo0Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtGdsNo0Cmd.Click
        Dim sord, s As String
        Dim ckey As Decimal

        ' The old text is kept so it can be restored when the input turns into a help search or a
        ' rejected value.
        sord = Trim(ChtGdsNo0Txt.Text)
        GsKeyBoardStr = Trim(ChtGdsNo0Txt.Text)


        ' Opens the on-screen keyboard unless it is already running, which counts as cancelled.
        If GiRunKeyBoard = 0 Then
            GiRunKeyBoard = 1
            KeyBoardFrm.ShowDialog()
        Else
            GiKeyBoardFlg = 0
        End If
        If GiKeyBoardFlg = 1 Then
            ' The entry is first read as a numeric code; a nonzero GiGetGdsNo0 is taken as
            ' success, and the three parts fill the boxes.
            Call GtGetStringToNum334(GsKeyBoardStr, 0)
            If GiGetGdsNo0 <> 0 Then
                ChtGdsNo0Txt.Text = GsCstr(GiGetGdsNo0, 1)
                ChtGdsNo1Txt.Text = GsCstr(GiGetGdsNo1, 1)
                ChtGdsNo2Txt.Text = GsCstr(GiGetGdsNo2, 1)

            Else
                '입력문자열을 번호로 변환


                ChtGdsNo0Txt.Text = GsGetStringTrim(GsKeyBoardStr, 30)
                ' Text that converts to a search string opens help with that string instead of a
                ' lookup, and the box keeps its old value.
                s = GsTextToSeekString(ChtGdsNo0Txt.Text)
                If s = "" Then
                Else
                    '한글로 입력되서 변환된 값이 있으면...
                    ChtGdsNo0Txt.Text = sord
                    '도움화면 출력
                    ftGdsHelpRtn(s)
                    GoTo ChtGdsNo0Cmd_Click_Exit
                End If

                ' Entries shorter than 5 characters stay in the box and are resolved as typed;
                ' longer ones are tried as a barcode first.
                If GoLen(ChtGdsNo0Txt.Text) < 5 Then
                Else

                    ' 상품바코드로 상품번호 변환........지시검색
                    ckey = GcGetGdsBarcode(ChtGdsNo0Txt.Text)


                    If ckey <> 0 Then
                        ' The found key is formatted and split by position, characters 1-3, 4-6
                        ' and 7-10, into the three boxes.
                        s = GsNos10(ckey, 0)
                        ChtGdsNo0Txt.Text = GsCstr(Val(GsMid(s, 1, 3)), 1)
                        ChtGdsNo1Txt.Text = GsCstr(Val(GsMid(s, 4, 3)), 1)
                        ChtGdsNo2Txt.Text = GsCstr(Val(GsMid(s, 7, 4)), 1)
                    Else
                        s = ChtGdsNo0Txt.Text         '자리수넘쳐서
                        ChtGdsNo0Txt.Text = sord

                        ' An unknown code shorter than 13 characters becomes a help search; 13 or
                        ' more is rejected, focus returns to the box, and the box shows its old
                        ' value again.
                        If GoLen(s) < 13 Then

                            '도움화면 출력
                            ftGdsHelpRtn(s)
                            GoTo ChtGdsNo0Cmd_Click_Exit
                        Else
                            '잘못된입력값으로 입력
                            ChtGdsNo0Txt.Focus()
                            GoTo ChtGdsNo0Cmd_Click_Exit
                        End If
                    End If
                End If
            End If
            Me.Enabled = False  '싫어하는 .....깜박임을 줄일라고
            GtMouseWait(1)
            GtDoEvents()
            ftDisplayGdsName()
            GtMouseWait(0)
            Me.Enabled = True
            ' Focus goes to quantity when a code was parsed or goods were found; otherwise it goes
            ' to the second part box.
            If GiGetGdsNo0 <> 0 Then  '문자열로 찾은경우
                ChtGdsSuTxt.Focus()
            Else
                If fcEcgGdsKey <> 0 Then
                    '상품찾기후
                    ChtGdsSuTxt.Focus()
                Else
                    '상품이 없으면 다음포커스로
                    ChtGdsNo1Txt.Focus()
                End If
            End If
        Else
            ' Keyboard cancelled, so focus stays on the first box.
            ChtGdsNo0Txt.Focus()
        End If
ChtGdsNo0Cmd_Click_Exit:
    End Sub

    '사업장번호 입력
    Private Sub ChtGdsNo0Txt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtGdsNo0Txt.GotFocus
        ' Re-arms first-key clearing and keeps the value on entry in fiBakGdsNo0.
        fiSw = 0
        ChtGdsNo0Txt.BackColor = Color.Yellow
        fiBakGdsNo0 = GiStrToInteger3(ChtGdsNo0Txt.Text)
    End Sub


    Private Sub ChtGdsNo0Txt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChtGdsNo0Txt.KeyDown
        '첫입력시 삭제
        ' Set after any first key, so only the very first keystroke can clear the box.
        If fiSw = 0 Then
            ' Only a digit, period, plus or minus as the first key clears the old text, so typing
            ' replaces it while arrows or Enter keep it.
            If (e.KeyCode >= Keys.D0 And e.KeyCode <= Keys.D9) Or (e.KeyCode >= Keys.NumPad0 And e.KeyCode <= Keys.NumPad9) Or (e.KeyCode = Keys.OemPeriod) Or (e.KeyCode = Keys.Decimal) Or (e.KeyCode = Keys.Oemplus) Or (e.KeyCode = Keys.Add) Or (e.KeyCode = Keys.OemMinus) Or (e.KeyCode = Keys.Subtract) Then
                ChtGdsNo0Txt.Text = ""
            End If
            fiSw = 1
        End If
        ' Key codes 27, 38, 13 and 40 are Escape, Up, Enter and Down: Escape goes to the exit
        ' button, Up stays here, Enter moves to the second part and Down moves to quantity.
        If e.KeyCode = 27 Then ChtGdsExitCmd.Focus()
        If e.KeyCode = 38 Then ChtGdsNo0Txt.Focus()
        If e.KeyCode = 13 Then ChtGdsNo1Txt.Focus()
        If e.KeyCode = 40 Then ChtGdsSuTxt.Focus()
        If e.KeyCode = Keys.F1 Then
            '도움화면 출력
            ftGdsHelpRtn()
        End If
    End Sub

End Class
