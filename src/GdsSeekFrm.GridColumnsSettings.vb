' Fills a transaction-search grid and its summary labels, and manages the grid's column layout and
' a saved sort-order choice. ftDisplayNotDisp rewrites raw grid cells in place: it turns type and
' status codes into labels, formats numbers, derives per-row margin columns and sums totals into
' the ChtTotGum labels. ftInitColsRtn rebuilds the grid's single table style from a name[width]
' list, and the reset button pairs it with ftGotoDataGrid to return to the first row.
' ftReadSettingRtn and ftWriteSettingRtn map the two order option buttons to one stored per-user
' value, so both must keep the same 0/1 convention.
Partial Public Class GdsSeekFrm
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region

    '---------------------------------------------------------------------------------------
    ' Procedure : ftDisplayNotDisp
    ' Purpose   : 디스플레이에 표시하지 않고 메모리에서 작업
    '            기존의 값을 읽어와서 이것에 대하여 계산한다.
    '---------------------------------------------------------------------------------------
    Private Sub ftDisplayNotDisp()
        Dim sData As String
        Dim sData1 As String
        Dim sData2 As String
        Dim sData3 As String
        Dim sData4 As String
        Dim sData5 As String
        Dim sData6 As String
        Dim sData7 As String
        Dim sData8 As String
        Dim sData9 As String

        Dim J As Long

        Dim mdcCheSuryang As Decimal
        Dim mdcCheGeumack As Decimal
        Dim mdcMesuryang As Decimal
        Dim mdcMegeumack As Decimal
        Dim mdcMaechul As Decimal
        Dim mcMaeIike As Decimal
        Dim mcIike As Decimal

        ' All seven totals start at zero, so when foMaxRow is 0 the loop is skipped and every
        ' value label shows the formatted zero.
        mdcCheSuryang = 0
        mdcCheGeumack = 0
        mdcMesuryang = 0
        mdcMegeumack = 0
        mdcMaechul = 0
        mcMaeIike = 0
        mcIike = 0

        '수량
        '금액
        '매출수량
        '매출금액
        '매출이익
        '매익율
        '이익율
        ChtTotTitle1Lbl.Text = "수량"
        ChtTotTitle2Lbl.Text = "금액"
        ChtTotTitle3Lbl.Text = "매출수량"
        ChtTotTitle4Lbl.Text = "매출금액"
        ChtTotTitle5Lbl.Text = "매출이익"
        ChtTotTitle6Lbl.Text = "매익율"
        ChtTotTitle7Lbl.Text = "이익율"

        ChtTotGum1Lbl.Text = ""
        ChtTotGum2Lbl.Text = ""
        ChtTotGum3Lbl.Text = ""
        ChtTotGum4Lbl.Text = ""
        ChtTotGum5Lbl.Text = ""
        ChtTotGum6Lbl.Text = ""
        ChtTotGum7Lbl.Text = ""

        For J = 0 To foMaxRow - 1
            ' The raw code is kept in sData before the cell is cleared, so later tests in this
            ' iteration, including column 4 and the sales totals, use that original number rather
            ' than the label. A code outside the listed ones leaves column 3 blank.
            sData = Trim(DataGrid1.Item(J, 3).ToString())
            DataGrid1.Item(J, 3) = ""
            If Val(sData) = 11 Then DataGrid1.Item(J, 3) = "매입"
            If Val(sData) = 12 Then DataGrid1.Item(J, 3) = "매출"
            If Val(sData) = 13 Then DataGrid1.Item(J, 3) = "주문"
            If Val(sData) = 1 Then DataGrid1.Item(J, 3) = "차량"
            If Val(sData) = 2 Then DataGrid1.Item(J, 3) = "이관"
            If Val(sData) = 3 Then DataGrid1.Item(J, 3) = "미송"
            If Val(sData) = 4 Then DataGrid1.Item(J, 3) = "미착"
            If Val(sData) = 5 Then DataGrid1.Item(J, 3) = "차입"
            If Val(sData) = 6 Then DataGrid1.Item(J, 3) = "대여"
            If Val(sData) = 7 Then DataGrid1.Item(J, 3) = "반품"
            If Val(sData) = 8 Then DataGrid1.Item(J, 3) = "파손"
            If Val(sData) = 9 Then DataGrid1.Item(J, 3) = "손실"

            sData1 = Trim(DataGrid1.Item(J, 4).ToString())
            DataGrid1.Item(J, 4) = ""
            ' Column 4 depends on the column 3 code. Code 1 maps 0/1 to 상차/하차, codes 2 to 9 map
            ' 0/1 to 발생/완결, and any other code, such as 12, leaves it blank. For example, codes 3
            ' and 1 give 발생.
            If Val(sData) = 1 Then
                If Val(sData1) = 0 Then DataGrid1.Item(J, 4) = "상차"
                If Val(sData1) = 1 Then DataGrid1.Item(J, 4) = "하차"
            End If
            If Val(sData) >= 2 And Val(sData) <= 9 Then
                If Val(sData1) = 0 Then DataGrid1.Item(J, 4) = "발생"
                If Val(sData1) = 1 Then DataGrid1.Item(J, 4) = "완결"
            End If

            ' The raw values of columns 7, 9 and 21 are kept in sData2, sData4 and sData6 before
            ' their cells are overwritten with formatted text. The derived columns below are
            ' computed from these kept values.
            sData2 = Trim(DataGrid1.Item(J, 7).ToString())
            DataGrid1.Item(J, 7) = GsCurToString122(Val(sData2), 0)

            sData3 = Trim(DataGrid1.Item(J, 8).ToString())
            DataGrid1.Item(J, 8) = GsCurToString122(Val(sData3), 1)

            sData4 = Trim(DataGrid1.Item(J, 9).ToString())
            DataGrid1.Item(J, 9) = GsCurToString140(Val(sData4), 1)

            sData5 = Trim(DataGrid1.Item(J, 18).ToString())
            DataGrid1.Item(J, 18) = GsCurToString122(Val(sData5), 0)

            sData6 = Trim(DataGrid1.Item(J, 21).ToString())
            DataGrid1.Item(J, 21) = GsCurToString140(Val(sData6), 1)
            sData7 = Trim(DataGrid1.Item(J, 22).ToString())
            ' Columns 22 and 23 are recomputed from column 21 and column 9 through GcPiik1 and
            ' GcPiik2, and whatever they held before is discarded.
            DataGrid1.Item(J, 22) = GsCurToString122(GcPiik1(Val(sData6), Val(sData4)), 1)
            sData8 = Trim(DataGrid1.Item(J, 23).ToString())
            DataGrid1.Item(J, 23) = GsCurToString122(GcPiik2(Val(sData6), Val(sData4)), 1)
            sData9 = Trim(DataGrid1.Item(J, 24).ToString())
            ' Column 20 gets column 9 minus column 21, and column 19 gets that difference divided
            ' by the column 7 quantity. For example, 10000, 7000 and 3 give 3000 and 1000.
            DataGrid1.Item(J, 20) = GsCurToString140(GcSub(Val(sData4), Val(sData6), 0), 1)
            DataGrid1.Item(J, 19) = GsCurToString122(GcDiv(GcSub(Val(sData4), Val(sData6), 0), Val(sData2), 2), 1)
            ' The quantity and amount totals include every row, while the other three include only
            ' rows with code 12. The two ratios are recomputed from the running sums, so the final
            ' labels reflect the overall totals rather than an average of row ratios.
            mdcCheSuryang = mdcCheSuryang + GcStrToCurrency(Val(sData2))
            mdcCheGeumack = mdcCheGeumack + GcStrToCurrency(Val(sData4))
            If Val(sData) = 12 Then
                mdcMesuryang = mdcMesuryang + Val(sData2)
                mdcMegeumack = mdcMegeumack + Val(sData4)
                mdcMaechul = mdcMaechul + Val(sData6)
                mcMaeIike = GcPiik1(mdcMaechul, mdcMegeumack)
                mcIike = GcPiik2(mdcMaechul, mdcMegeumack)
            End If
        Next

        ChtTotGum1Lbl.Text = GsCurToString122(mdcCheSuryang, 0)
        ChtTotGum2Lbl.Text = GsCurToString140(mdcCheGeumack, 0)
        ChtTotGum3Lbl.Text = GsCurToString122(mdcMesuryang, 0)
        ChtTotGum4Lbl.Text = GsCurToString140(mdcMegeumack, 0)
        ChtTotGum5Lbl.Text = GsCurToString140(mdcMaechul, 0)
        ChtTotGum6Lbl.Text = GsCurToString122(mcMaeIike, 0)
        ChtTotGum7Lbl.Text = GsCurToString122(mcIike, 0)

    End Sub
    ''' <summary>
    ''' Puts the current cell at column 0 of oRow and selects that row. It does nothing on an empty
    ''' grid and clamps a row past the end to the last row.
    ''' </summary>
    Private Sub ftGotoDataGrid(ByVal oRow As Long)
        If foMaxRow = 0 Then Exit Sub
        If oRow > foMaxRow - 1 Then oRow = foMaxRow - 1
        DataGrid1.CurrentCell = New DataGridCell(oRow, 0)
        DataGrid1.Select(oRow)

    End Sub
    ' InitColsCmd 클릭
    Private Sub InitColsCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InitColsCmd.Click
        ' With iSel 0 every column is rebuilt at width 30, and the grid then returns to the first
        ' row.
        If foMaxCol > 0 Then ftInitColsRtn(0)
        ftGotoDataGrid(0)

    End Sub
    Private Sub ftInitColsRtn(ByVal iSel As Integer)
        Dim oTableStyle As DataGridTableStyle
        Dim oColStyle As DataGridTextBoxColumn
        Dim I As Integer
        Dim gsStr As String
        Dim giStr As Integer
        Dim gsMsg As String

        oTableStyle = New DataGridTableStyle()
        ' The style applies only to a bound table whose name matches this MappingName.
        oTableStyle.MappingName = "WelderixDataTable"
        ' Each entry has the form name[width]. The name becomes the column's MappingName, so it
        ' must equal a column name in the bound table.
        gsMsg = "연도[30], 월[20], 일[20], 종류[30], 구분[30], 전표[40], Seq[20], 수량[], 단가[], 금액[70], 번호g[], 상품명[80], 규격[30], 바코드[90], 번호p[40], 사원명[], 번호t[40], 거래처명[80], 상품단가[], 원가단가[], 매출원가[70], 매출이익[70], 매익율[], 이익율[], 기타[] "
        I = GiGetTxtData(gsMsg, ",")
        oTableStyle.GridColumnStyles.Clear()
        ' Only the first foMaxCol entries are used, read from GsString(1) onward after the
        ' GiGetTxtData call.
        For I = 1 To foMaxCol
            oColStyle = New DataGridTextBoxColumn()
            ' The name is the text before "[" and the width is the number parsed after it. An
            ' empty bracket gives 0, which is replaced by 50, so 금액[70] gives width 70 and 수량[]
            ' gives 50.
            gsStr = GsLeft(GsString(I), InStr(GsString(I), "[") - 1)
            giStr = GiStrToInteger3(Mid(GsString(I), InStr(GsString(I), "[") + 1))
            If giStr = 0 Then giStr = 50
            oColStyle.MappingName = gsStr
            oColStyle.HeaderText = gsStr
            oColStyle.Width = giStr
            oColStyle.NullText = ""
            If iSel = 0 Then oColStyle.Width = 30
            oTableStyle.GridColumnStyles.Add(oColStyle)
        Next
        ' Clearing before adding leaves exactly one style, so repeated calls replace the layout
        ' rather than add to it.
        DataGrid1.TableStyles.Clear()
        DataGrid1.TableStyles.Add(oTableStyle)
        DataGrid1.Focus()

    End Sub
    ' 보고서 설정
    Private Sub ftReadSettingRtn()
        Dim iValue As Integer

        iValue = GiGetEnvironment(GsUserID, "GdsSeekOrder", 1)
        ' A stored 1 selects ChtOdr2Opt, and any other value selects ChtOdr1Opt, mirroring
        ' ftWriteSettingRtn.
        If iValue = 1 Then ChtOdr2Opt.Checked = True Else ChtOdr1Opt.Checked = True

    End Sub
    ' 보고서 설정
    Private Sub ftWriteSettingRtn()
        Dim iValue As Integer

        iValue = 0
        ' Stores 1 only when ChtOdr2Opt is checked and 0 otherwise, the convention that
        ' ftReadSettingRtn reads back.
        If ChtOdr2Opt.Checked = True Then iValue = 1
        GiUpdateEnvironment(GsUserID, "GdsSeekOrder", iValue, 1)

    End Sub

End Class
