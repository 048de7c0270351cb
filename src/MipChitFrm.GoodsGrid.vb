' Keeps a chit's header in Mip and its goods lines in Mig slots 1 to 150, with parallel arrays
' (GcdNo, GcdName, TpsMeip1 and others) indexed by the same slot. Goods chosen in the help dialog
' flow through ftGdsSeltMoveRtn into the first free slots. There ftGdsSeltMoveSub loads the goods
' fields, reads the trader's prices and picks a unit price from the basWelderixSetting switches,
' and ftDisplayChtGods writes slot P into grid row P-1. The edit grid takes its rows from
' ChtEditPda, which supplies only sequence numbers; every other column is a blank alias filled
' from the arrays, and ftInitColsRtn maps column styles to those aliases by name. Several helpers
' hand results back through shared module fields (basString.GsString, basValue.GcBox,
' basDbFunction.GsCdeName), so each is read right after the call that fills it.
Partial Public Class MipChitFrm
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Resets the chit header, the person, trader and bank fields, and slots 1 to 150 of the line
    ''' and goods arrays to zero or empty; slot 0 is never touched. GiMctSss1 is the one header
    ''' field set to 1 rather than 0, the same value ftComputeChitRtn stamps.
    ''' </summary>
    Private Sub ftMipChitClear()

        '전표 
        Mip.GiMctYear = 0
        Mip.GiMctMon = 0
        Mip.GiMctDay = 0
        Mip.GsMctDate = ""
        Mip.GiMctIO = 0
        Mip.GoMctChtNo = 0
        Mip.GiMctGubun = 0
        Mip.GiMctTax = 0
        Mip.GiMctCarBank = 0
        Mip.GcMctPsnKey = 0
        Mip.GcMctTrsKey = 0
        Mip.GcMctBankKey = 0
        Mip.GcMctHab = 0
        Mip.GcMctGum = 0
        Mip.GcMctBuga = 0
        Mip.GcMctNtx = 0
        Mip.GcMctZtax = 0
        Mip.GcMctDc = 0
        Mip.GcMctJikup = 0
        Mip.GcMctMiji = 0
        Mip.GcMctBanpum = 0
        Mip.GcMctPason = 0
        Mip.GcMctIik = 0
        Mip.GcMctIrt1 = 0
        Mip.GcMctIrt2 = 0
        Mip.GcMctChaek = 0
        Mip.GcMctUnban = 0
        Mip.GcMctSangha = 0
        Mip.GcMctBillKey = 0
        Mip.GcMctBill = 0
        Mip.GsMctJikupdt = ""
        Mip.GsMctBigo1 = ""
        Mip.GsMctBigo2 = ""
        Mip.GsMctWrtDate = ""
        Mip.GsMctWrtTime = ""
        Mip.GiMctSss1 = 1
        Mip.GiMctSss2 = 0
        Mip.GiMctSss3 = 0
        Mip.GiMctSss4 = 0
        Mip.GiMctSss5 = 0
        Mip.GiMctSss6 = 0
        Mip.GiMctSss7 = 0
        Mip.GiMctSss8 = 0
        Mip.GiMctSss9 = 0
        Mip.GiMctSss10 = 0

        foPsnNo = 0
        fsPsnName = ""

        foTrsNo = 0
        fsTrsName = ""
        fsTrsPsn = ""
        fiTrsIO = 0
        foTrsDam = 0

        foBnkNo = 0
        fsBnkName = ""
        foBnkNo2 = 0
        fsBnkName2 = ""

        ' The line, goods and trader-price arrays share one slot index, so they are cleared
        ' together; a slot whose GcdNo is 0 is what ftGdsSeltMoveRtn treats as free.
        For I As Integer = 1 To 150

            '전표상품 
            Mig(I).GiMcgYear = 0
            Mig(I).GiMcgMon = 0
            Mig(I).GiMcgDay = 0
            Mig(I).GsMcgDate = ""
            Mig(I).GiMcgIO = 0
            Mig(I).GoMcgChtNo = 0
            Mig(I).GoMcgSeq = 0

            Mig(I).GcMcgGdsKey = 0
            Mig(I).GcMcgSu = 0
            Mig(I).GcMcgSu2 = 0
            Mig(I).GcMcgDanga = 0
            Mig(I).GcMcgGDanga = 0
            Mig(I).GcMcgHab = 0
            Mig(I).GcMcgGum = 0
            Mig(I).GcMcgBuga = 0
            Mig(I).GcMcgNtx = 0
            Mig(I).GcMcgZtax = 0
            Mig(I).GiMcgPasonChk = 0
            Mig(I).GcMcgPDanga = 0
            Mig(I).GcMcgIik = 0
            Mig(I).GcMcgChaek = 0
            Mig(I).GiMcgChaChk = 0
            Mig(I).GiMcgSss1 = 0
            Mig(I).GiMcgSss2 = 0
            Mig(I).GiMcgSss3 = 0
            Mig(I).GiMcgSss4 = 0
            Mig(I).GiMcgSss5 = 0

            GcdNo(I) = 0
            GcdName(I) = ""
            GcdKyg(I) = ""
            GcdBarcode(I) = ""
            GcdTax(I) = 0
            GcdZtax(I) = 0
            GcdBoxSu(I) = 0

            TpsMeip1(I) = 0
            TpsMeip2(I) = 0
            TpsMech1(I) = 0
            TpsMech2(I) = 0
            TpsBarcode(I) = ""

        Next I

        fcChtNmiji = 0

    End Sub
    ''' <summary>
    ''' Stamps the header and all 150 slots, empty ones included, with the form's date, direction 1
    ''' and the chit number, and numbers each slot's sequence by its index. Val reads the leading
    ''' number of ChtNoTxt, so "00123" gives 123 and an empty box gives 0.
    ''' </summary>
    Private Sub ftComputeChitRtn()

        Mip.GiMctYear = fiYear      '작성년 
        Mip.GiMctMon = fiMon        '작성월 
        Mip.GiMctDay = fiDay        '작성일 
        Mip.GsMctDate = basDateChange.GsDate8(fiYear, fiMon, fiDay, 0, 0) '사용자 전표 일자 

        Mip.GiMctIO = 1             '입출구분 
        Mip.GoMctChtNo = Val(ChtNoTxt.Text)        '전표번호 
        Mip.GsMctWrtDate = basDateTime.GsNowDate8(0)        '작성일 
        Mip.GsMctWrtTime = basDateTime.GsNowTime6(0)        '작성시간 
        Mip.GiMctSss1 = 1                       '사용전표일자 

        '상품이동 
        For I As Integer = 1 To 150

            Mig(I).GiMcgYear = fiYear           '작성년 
            Mig(I).GiMcgMon = fiMon             '작성월 
            Mig(I).GiMcgDay = fiDay             '작성일 
            Mig(I).GsMcgDate = basDateChange.GsDate8(fiYear, fiMon, fiDay, 0, 0)

            Mig(I).GiMcgIO = 1                  '입출구분 
            Mig(I).GoMcgChtNo = Val(ChtNoTxt.Text)      '전표번호 
            Mig(I).GoMcgSeq = I

        Next

        '입출고 상태 check 
        If Mip.GiMctIO = 1 Then

            ' With direction 1, GiMctCarBank becomes 0 when a bank key is already on the header
            ' and 1 when it is not.
            If Mip.GcMctBankKey <> 0 Then
                Mip.GiMctCarBank = 0
            Else
                Mip.GiMctCarBank = 1
            End If

        End If
        If Mip.GiMctIO = 2 Then

            If Mip.GcMctBankKey = 0 Then
                Mip.GiMctCarBank = 0
            Else
                Mip.GiMctCarBank = 1
            End If

        End If

    End Sub
    ''' <summary>
    ''' Assigns the header to Mct and each Mig slot to the matching Mcg slot, so the date and chit
    ''' number reach Mct and Mcg only if ftComputeChitRtn ran first.
    ''' </summary>
    Private Sub ftMoveMipToMct()
        For I As Integer = 1 To 150
            Mct = Mip
            Mcg(I) = Mig(I)
        Next
    End Sub


    '*************************************
    '   상품편집
    '*************************************
    Private Sub ftDisplayGdsEditRtn()

        Dim WelderixDataTable As DataTable
        Dim WelderixDapater As SqlServerCe.SqlCeDataAdapter
        Dim WelderixBindingSource As BindingSource

        Dim SQL As String

        ' Only ChtSeq carries data, as the row number; the other 25 columns are empty aliases, 26
        ' in all to match foMaxCol and the list in ftInitColsRtn, whose MappingName values must
        ' equal these aliases. The row count of ChtEditPda, not the chit, decides how many grid
        ' rows exist.
        SQL = " Select  ChtSeq As No, " &
        "         '' As 상품명, " &
        "        '' As 규격, " &
        "         '' As 수량, " &
        "         '' As 단가, " &
        "         '' As 금액, " &
        "         '' As 구분, " &
        "         '' As 번호, " &
        "         '' As 바코드, " &
        "         '' As 박스수량, " &
        "         '' As 박스, " &
        "         '' As 낱개, " &
        "         '' As 차액, " &
        "         '' As 반품, " &
        "         '' As 과세매입, " &
        "         '' As 공급단가, " &
        "         '' As 공급가, " &
        "         '' As 세액, " &
        "         '' As 면세매입, " &
        "         '' As 영세매입, " &
        "         '' As 판매단가, " &
        "         '' As 예상판매, " &
        "         '' As 예상이익, " &
        "         '' As 매익율, " &
        "         '' As 이익율, " &
        "         '' As 기타  " &
        "from    ChtEditPda  " &
        "Where   ChtSeq>0  " &
        "Order by ChtSeq "

        ' The grid stays hidden while it is bound and styled, so it is not drawn half-built.
        DataGrid1.Visible = False

        WelderixDapater = New SqlServerCe.SqlCeDataAdapter(SQL, gAdoCon)
        ' The table name must stay "WelderixDataTable" because ftInitColsRtn maps its table style
        ' by that name.
        WelderixDataTable = New DataTable("WelderixDataTable")
        WelderixBindingSource = New BindingSource()

        WelderixDapater.Fill(WelderixDataTable)
        WelderixDapater.SelectCommand.Dispose()
        WelderixDapater.Dispose()
        WelderixBindingSource.DataSource = WelderixDataTable
        DataGrid1.DataSource = WelderixBindingSource

        ' foMaxRow is the count that ftGotoDataGrid clamps to and ftDisplayNotDisp walks; with
        ' zero rows, styling and line display are skipped.
        foMaxRow = WelderixBindingSource.Count

        foMaxCol = 26

        If foMaxRow > 0 Then
            ftInitColsRtn(1)
            ftDisplayNotDisp()
        End If

        '보여주기
        DataGrid1.Visible = True

        ftGotoDataGrid(0)

        '전표합계 title
        ChtTitleCmd.Text = ""

    End Sub
    '전표에 입력된 데이터 표시 ******************************************************
    Private Sub ftDisplayNotDisp()

        For I As Int64 = 0 To foMaxRow - 1
            If Mig(I + 1).GcMcgGdsKey <> 0 Then
                ftDisplayChtGods(I)
            End If
        Next I

    End Sub
    '전표 상품 표시 
    Private Sub ftDisplayChtGods(ByVal iRow As Integer)

        Dim P As Integer

        ' Columns 1 to 25 are blanked first, so a slot with no goods key leaves an empty row;
        ' column 0 keeps the sequence number from the query.
        P = iRow + 1

        DataGrid1.Item(iRow, 1) = ""
        DataGrid1.Item(iRow, 2) = ""
        DataGrid1.Item(iRow, 3) = ""
        DataGrid1.Item(iRow, 4) = ""
        DataGrid1.Item(iRow, 5) = ""
        DataGrid1.Item(iRow, 6) = ""
        DataGrid1.Item(iRow, 7) = ""
        DataGrid1.Item(iRow, 8) = ""
        DataGrid1.Item(iRow, 9) = ""
        DataGrid1.Item(iRow, 10) = ""
        DataGrid1.Item(iRow, 11) = ""
        DataGrid1.Item(iRow, 12) = ""
        DataGrid1.Item(iRow, 13) = ""
        DataGrid1.Item(iRow, 14) = ""
        DataGrid1.Item(iRow, 15) = ""
        DataGrid1.Item(iRow, 16) = ""
        DataGrid1.Item(iRow, 17) = ""
        DataGrid1.Item(iRow, 18) = ""
        DataGrid1.Item(iRow, 19) = ""
        DataGrid1.Item(iRow, 20) = ""
        DataGrid1.Item(iRow, 21) = ""
        DataGrid1.Item(iRow, 22) = ""
        DataGrid1.Item(iRow, 23) = ""
        DataGrid1.Item(iRow, 24) = ""
        DataGrid1.Item(iRow, 25) = ""

        If Mig(P).GcMcgGdsKey = 0 Then Exit Sub

        DataGrid1.Item(iRow, 1) = Trim(GcdName(P))
        DataGrid1.Item(iRow, 2) = Trim(GcdKyg(P))

        Dim Sut As String

        Sut = basValue.GsCurToString122int(Mig(P).GcMcgSu, 0)
        ' The quantity gets a marker comparing the absolute line price with the absolute trader
        ' price TpsMeip1: equal gives ●, a GcSub difference under 10 gives ○, a higher line price
        ' gives ▲ and anything else gives ▼. For example, 1000 against a line price of 1000 gives
        ' ●; with TpsMeip1 at 0 no marker is added.
        If TpsMeip1(P) <> 0 Then
            If basValue.GcAbs(TpsMeip1(P)) = basValue.GcAbs(Mig(P).GcMcgDanga) Then
                Sut = Sut & "●"
            ElseIf basValue.GcAbs(basValue.GcSub(basValue.GcAbs(TpsMeip1(P)), basValue.GcAbs(Mig(P).GcMcgDanga), 2)) < 10 Then
                Sut = Sut & "○"
            ElseIf basValue.GcAbs(Mig(P).GcMcgDanga) > basValue.GcAbs(TpsMeip1(P)) Then
                Sut = Sut & "▲"
            Else
                Sut = Sut & "▼"
            End If
        End If
        DataGrid1.Item(iRow, 3) = Sut

        Sut = basValue.GsCurToString122int(Mig(P).GcMcgDanga, 0)
        ' GiMcgChaChk values 1, 11, 2 and 12 add △, ▲, ▽ and ▼ to the price; any other value adds
        ' nothing.
        If Mig(P).GiMcgChaChk = 1 Then Sut = Sut & "△"
        If Mig(P).GiMcgChaChk = 11 Then Sut = Sut & "▲"
        If Mig(P).GiMcgChaChk = 2 Then Sut = Sut & "▽"
        If Mig(P).GiMcgChaChk = 12 Then Sut = Sut & "▼"
        DataGrid1.Item(iRow, 4) = Sut

        Sut = basValue.GsCurToString140(Mig(P).GcMcgHab, 0)
        DataGrid1.Item(iRow, 5) = Sut

        ' Column 6 is empty when GcdTax is 0; otherwise it shows 면세 when GcdZtax is 0 and 영세 when
        ' it is not.
        DataGrid1.Item(iRow, 6) = IIf(GcdTax(P) = 0, "", IIf(GcdZtax(P) = 0, "면세", "영세"))
        DataGrid1.Item(iRow, 7) = basString.GsNos10(GcdNo(P), 0)

        DataGrid1.Item(iRow, 8) = Trim(GcdBarcode(P))
        DataGrid1.Item(iRow, 9) = basValue.GsCurToString122int(GcdBoxSu(P), 0)
        ' GtSuBxConvertBoxEa leaves its results in basValue.GcBox and basValue.GcEa, so the two
        ' cells below must be written right after it, before any other conversion call.
        basValue.GtSuBxConvertBoxEa(Mig(P).GcMcgSu, GcdBoxSu(P))
        DataGrid1.Item(iRow, 10) = basValue.GsCurToString122int(basValue.GcBox, 0)
        DataGrid1.Item(iRow, 11) = basValue.GsCurToString122int(basValue.GcEa, 0)

        DataGrid1.Item(iRow, 12) = basValue.GsCurToString140(Mig(P).GcMcgChaek, 0)
        DataGrid1.Item(iRow, 13) = IIf(Mig(P).GiMcgPasonChk = 1, "반품", "")
        ' Column 14 shows GcMcgGum plus GcMcgBuga and column 21 shows GcMcgHab plus GcMcgIik;
        ' column 25 is left blank.
        DataGrid1.Item(iRow, 14) = basValue.GsCurToString140(Mig(P).GcMcgGum + Mig(P).GcMcgBuga, 0)
        DataGrid1.Item(iRow, 15) = basValue.GsCurToString122int(Mig(P).GcMcgGDanga, 0)
        DataGrid1.Item(iRow, 16) = basValue.GsCurToString140(Mig(P).GcMcgGum, 0)
        DataGrid1.Item(iRow, 17) = basValue.GsCurToString140(Mig(P).GcMcgBuga, 0)
        DataGrid1.Item(iRow, 18) = basValue.GsCurToString140(Mig(P).GcMcgNtx, 0)
        DataGrid1.Item(iRow, 19) = basValue.GsCurToString140(Mig(P).GcMcgZtax, 0)
        DataGrid1.Item(iRow, 20) = basValue.GsCurToString122int(Mig(P).GcMcgPDanga, 0)
        DataGrid1.Item(iRow, 21) = basValue.GsCurToString140(Mig(P).GcMcgHab + Mig(P).GcMcgIik, 0)
        DataGrid1.Item(iRow, 22) = basValue.GsCurToString140(Mig(P).GcMcgIik, 0)
        DataGrid1.Item(iRow, 23) = basValue.GsCurToString122int(CDec(basValue.GcWiik1(Mig(P).GcMcgIik, Mig(P).GcMcgHab)), 0)
        DataGrid1.Item(iRow, 24) = basValue.GsCurToString122int(CDec(basValue.GcWiik2(Mig(P).GcMcgIik, Mig(P).GcMcgHab)), 0)

    End Sub
    '전표Grid를 Row로 이동마지막 Row로 이동 
    Private Sub ftGotoDataGrid(ByVal oRow As Int64)

        ' Does nothing when there are no rows; a row past the end is pulled back to the last one,
        ' so with 20 rows a request for 30 selects row 19.
        If foMaxRow = 0 Then Exit Sub
        If oRow > foMaxRow - 1 Then
            oRow = foMaxRow - 1
        End If
        DataGrid1.CurrentCell = New DataGridCell(oRow, 0)
        DataGrid1.Select(oRow)

    End Sub

    ''' <summary>
    ''' Rebuilds the columns with iSel 0, which sets every width to 30. foMaxCol stays 0 until the
    ''' grid has been loaded, so nothing is styled before that.
    ''' </summary>
    Private Sub InitColsCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InitColsCmd.Click

        If foMaxCol > 0 Then
            ftInitColsRtn(0)
        End If

        ftGotoDataGrid(0)

    End Sub
    '전표DataGrid1 초기화 "
    Private Sub ftInitColsRtn(ByVal iSel As Integer)

        Dim StyleDataGrid As DataGridTableStyle
        Dim ColumnGrid As DataGridTextBoxColumn
        Dim SQL As String
        Dim J As Integer
        Dim ColHeader As String
        Dim ColWidth As Integer

        StyleDataGrid = New DataGridTableStyle()
        StyleDataGrid.MappingName = "WelderixDataTable"

        ' Each entry is a header followed by its width in brackets; the header is also the
        ' column's MappingName, so it must match the query alias exactly.
        SQL = "No[30], 상품명[],규격[30], 수량[40], 단가[], 금액[], 구분[30], 번호[70], 바코드[90], 박스수량[40], " _
                  & "박스[30], 낱개[30], 차액[], 반품[30], 과세매입[], 공급단가[], 공급가[], 세액[], 면세매입[]," _
                  & " 영세매입[], 판매단가[], 예상판매[], 예상이익[], 매익율[40], 이익율[40], 기타[30] "


        ' GiGetTxtData splits the list on commas into basString.GsString(1), GsString(2) and
        ' onward; the count it returns is overwritten by the loop, which reads exactly foMaxCol
        ' entries.
        J = basString.GiGetTxtData(SQL, ",")

        StyleDataGrid.GridColumnStyles.Clear()
        For J = 1 To foMaxCol
            ColumnGrid = New DataGridTextBoxColumn()
            ' The header is the text before "[" and the width is the number after it, so "수량[40]"
            ' gives header 수량 and width 40, while "단가[]" yields 0 and falls back to 50.
            ColHeader = basString.GsLeft(basString.GsString(J), InStr(basString.GsString(J), "[") - 1)
            ColWidth = basValue.GiStrToInteger3(Mid(basString.GsString(J), InStr(basString.GsString(J), "[") + 1))
            If ColWidth = 0 Then ColWidth = 50
            ColumnGrid.MappingName = ColHeader
            ColumnGrid.HeaderText = ColHeader
            ColumnGrid.Width = ColWidth
            ColumnGrid.NullText = ""
            If iSel = 0 Then ColumnGrid.Width = 30
            StyleDataGrid.GridColumnStyles.Add(ColumnGrid)
        Next

        DataGrid1.TableStyles.Clear()
        DataGrid1.TableStyles.Add(StyleDataGrid)

        DataGrid1.Focus()

    End Sub

    Private Sub ChtViewCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtViewCmd.Click

        ' fiGdsHelpRun blocks a second run while the dialog or the move is still in progress; it
        ' is cleared once both finish.
        If fiGdsHelpRun <> 0 Then
            DataGrid1.Focus()
            Exit Sub
        End If
        fiGdsHelpRun = 1

        '상품코드 도움Form을 호출한다.
        GiGdsHelpTrs = 1
        ' The trader key on the header and an empty search string are passed to the help dialog
        ' through shared fields.
        gcGdsHelpTrs = Mip.GcMctTrsKey
        gsGdsHelpStr = ""

        ' The dialog is shown modally only when GiRunGdsHelpSel is 0; otherwise GiGdsHelpFlg is
        ' forced to 0, so nothing is moved.
        If GiRunGdsHelpSel = 0 Then
            GiRunGdsHelpSel = 1
            My.Forms.GdsHelpSelFrm.ShowDialog()
        Else
            GiGdsHelpFlg = 0
        End If

        ' Goods move only when the dialog reported GiGdsHelpFlg 1 and left a nonempty selection;
        ' the form is disabled meanwhile, so clicks cannot change the grid during the move.
        If GiGdsHelpFlg = 1 Then
            If gsGdsHelpString <> "" Then
                basCommon.GtMouseWait(1)
                Me.Enabled = False
                ftGdsSeltMoveRtn()
                Me.Enabled = True
                basCommon.GtMouseWait(0)
            End If
        End If

        fiGdsHelpRun = 0

        DataGrid1.Focus()

    End Sub
    '돋보기 상품조회 검색조건 입력 후 Grid로 상품이동 하기 ******************************************************
    Private Sub ftGdsSeltMoveRtn()

        Dim GdsNos As Decimal
        Dim I As Integer
        Dim J As Integer
        Dim lSeltNext As Int64

        ' The trimmed selection is split into basString.GsString items and lSeltNext is their
        ' count; an empty selection returns with nothing done.
        lSeltNext = basString.GiGetTxtDataSpc(Trim(gsGdsHelpString))
        If lSeltNext = 0 Then Exit Sub
        J = 1

        For I = 1 To lSeltNext
            GdsNos = Val(basString.GsString(I))
            If GdsNos <> 0 Then
                ' J is not reset between items, so each search resumes at the last slot found. A
                ' number whose lookup finds no key leaves GcdNo(J) at 0, and the next number
                ' reuses that slot. Items whose Val is 0 are skipped, and once no slot is free J
                ' ends at 151 and the remaining items are dropped.
                For J = J To 150
                    If GcdNo(J) = 0 Then
                        Call ftGdsSeltMoveSub(GdsNos, J)
                        Exit For
                    End If
                Next
                If J > 150 Then Exit For
            End If
        Next I

    End Sub
    Private Sub ftGdsSeltMoveSub(ByVal GdsNos As Decimal, ByVal P As Integer)

        ' The lookup turns the number into a goods key and fills basDbFunction's current-goods
        ' fields, which are copied into slot P below, so those reads depend on this call having
        ' just run. A key of 0 leaves the slot untouched.
        fcMcgGdsKey = basDbFunction.GcGSnoToGSkey(GdsNos)
        fcGcdNo = GdsNos

        '상품data Read
        If fcMcgGdsKey = 0 Then Exit Sub

        Mig(P).GcMcgGdsKey = fcMcgGdsKey

        ' The line amounts stay zero here; only GcMcgPDanga from the goods record and the unit
        ' price chosen below get values.
        Mig(P).GcMcgSu = 0
        Mig(P).GcMcgSu2 = 0
        Mig(P).GcMcgDanga = 0
        Mig(P).GcMcgGDanga = 0
        Mig(P).GcMcgHab = 0
        Mig(P).GcMcgGum = 0
        Mig(P).GcMcgBuga = 0
        Mig(P).GcMcgNtx = 0
        Mig(P).GcMcgZtax = 0
        Mig(P).GiMcgPasonChk = 0
        Mig(P).GcMcgPDanga = basDbFunction.GcCdeMech
        Mig(P).GcMcgIik = 0
        Mig(P).GcMcgChaek = 0
        Mig(P).GiMcgChaChk = 0

        Mig(P).GiMcgSss1 = 0
        Mig(P).GiMcgSss2 = 0
        Mig(P).GiMcgSss3 = 0
        Mig(P).GiMcgSss4 = 0
        Mig(P).GiMcgSss5 = 0

        GcdNo(P) = fcGcdNo
        GcdName(P) = basDbFunction.GsCdeName
        GcdKyg(P) = basDbFunction.GsCdeKyg
        GcdBarcode(P) = basDbFunction.GsCdeBarcode
        GcdTax(P) = basDbFunction.GiCdeTax
        GcdZtax(P) = basDbFunction.GiCdeZtax
        GcdBoxSu(P) = basDbFunction.GcCdeBoxSu

        ' Trader prices and the last price are zeroed before ftReadTrsPris, so a trader or goods
        ' with no matching rows leaves 0 instead of the previous goods' values.
        TpsMeip1(P) = 0
        TpsMeip2(P) = 0
        TpsMech1(P) = 0
        TpsMech2(P) = 0
        TpsBarcode(P) = ""
        fcLstDanga = 0

        Call ftReadTrsPris(P)

        ' The price is chosen in order: the trader price when GiSetMipChitTsPrice is 1, then the
        ' last price when GiSetMipChitLtDanga is 1 and the price is still 0, then the source
        ' GiSetMipChitPrice 1 to 5 names. For example, TsPrice 1 with no TrsPris row and LtDanga 1
        ' with a last price of 1500 gives 1500.
        If basWelderixSetting.GiSetMipChitTsPrice = 1 Then
            Mig(P).GcMcgDanga = TpsMeip1(P)
        End If
        If basWelderixSetting.GiSetMipChitLtDanga = 1 Then
            If Mig(P).GcMcgDanga = 0 Then
                Mig(P).GcMcgDanga = fcLstDanga
            End If
        End If

        If Mig(P).GcMcgDanga = 0 Then
            If basWelderixSetting.GiSetMipChitPrice = 1 Then
                Mig(P).GcMcgDanga = basDbFunction.GcCdeDanga
            End If
            If basWelderixSetting.GiSetMipChitPrice = 2 Then
                Mig(P).GcMcgDanga = basDbFunction.GcCdeDanga2
            End If
            If basWelderixSetting.GiSetMipChitPrice = 3 Then
                Mig(P).GcMcgDanga = basDbFunction.GcCdeDanga3
            End If
            If basWelderixSetting.GiSetMipChitPrice = 4 Then
                Mig(P).GcMcgDanga = TpsMeip1(P)
            End If
            If basWelderixSetting.GiSetMipChitPrice = 5 Then
                Mig(P).GcMcgDanga = TpsMeip2(P)
            End If
        End If

        Call ftDisplayChtGods(P - 1)
        Call ftGotoDataGrid(P - 1)
        Call ftGridSeltTitle()

        '다음 빈줄로 이동 
        Dim iNextRow As Int64

        ' The result is taken as a 1-based slot with 0 meaning none; when a slot is found, the
        ' filled row is unselected and the cursor moves to that row.
        iNextRow = fiGetNextSpaceRow(P)
        If iNextRow <> 0 Then
            DataGrid1.UnSelect(P - 1)
            ftGotoDataGrid(iNextRow - 1)
            ftGridSeltTitle()
        End If

    End Sub

    ''' <summary>
    ''' Reads the trader's four prices for the goods in slot P from TrsPris, then its last price
    ''' from GdsLmip into fcLstDanga, both filtered on the header trader key and the slot's goods
    ''' key. With several matching rows the last one read wins; with none, the caller's zeros stay.
    ''' </summary>
    Private Sub ftReadTrsPris(ByVal P As Integer)

        Dim WelderixDataReader As SqlServerCe.SqlCeDataReader
        Dim iTabCount As Int64

        gAdoCmd.CommandText = " Select  TpsMeip1, TpsMeip2, TpsMech1, TpsMech2 " _
                  & " from    TrsPris " _
                  & " Where   TpsTrsKey=" & Mip.GcMctTrsKey _
                  & "    And   TpsGdsKey=" & Mig(P).GcMcgGdsKey _
                  & " "
        WelderixDataReader = gAdoCmd.ExecuteReader()

        iTabCount = 0
        Do While WelderixDataReader.Read()
            iTabCount = iTabCount + 1
            TpsMeip1(P) = basCommon.GcGetNullValue(WelderixDataReader, "TpsMeip1")
            TpsMeip2(P) = basCommon.GcGetNullValue(WelderixDataReader, "TpsMeip2")
            TpsMech1(P) = basCommon.GcGetNullValue(WelderixDataReader, "TpsMech1")
            TpsMech2(P) = basCommon.GcGetNullValue(WelderixDataReader, "TpsMech2")
        Loop
        ' The shared command is reused for the second query, so this reader is closed first.
        WelderixDataReader.Close()

        gAdoCmd.CommandText = " Select  LmiDanga " _
                  & " from    GdsLmip " _
                  & " Where   LmiTrsKey=" & Mip.GcMctTrsKey _
                  & "    And   LmiKey=" & Mig(P).GcMcgGdsKey _
                  & " "
        WelderixDataReader = gAdoCmd.ExecuteReader()

        iTabCount = 0
        Do While WelderixDataReader.Read()
            iTabCount = iTabCount + 1
            fcLstDanga = basCommon.GcGetNullValue(WelderixDataReader, "LmiDanga")

        Loop

        WelderixDataReader.Close()

    End Sub

    '전체 편집으로 들어가기 
    Private Sub ChtView2Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtView2Cmd.Click

        ftGdsEditExecute()

    End Sub
    ''' <summary>
    ''' Shows the header total GcMctHab in the title button.
    ''' </summary>
    Private Sub ChtTotCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtTotCmd.Click
        'Msg Display
        ChtTitleCmd.Text = "* 합계금액 : " & basValue.GsCurToString140(Mip.GcMctHab, 0) & " *"
    End Sub
    Private Sub ChtGdsEditCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtGdsEditCmd.Click
        ' The form is disabled and GtDoEvents runs after the wait cursor is set, so the cursor
        ' change is painted before the slower grid load.
        Me.Enabled = False
        basCommon.GtMouseWait(1)
        basCommon.GtDoEvents()
        ' Shown before the grid is filled: Mono's DataGrid takes CurrentCell only once its handle exists.
        GdsEditFme.Visible = True
        Call ftDisplayGdsEditRtn()
        basCommon.GtMouseWait(0)
        Me.Enabled = True
        DataGrid1.Focus()
    End Sub

    ''' <summary>
    ''' ftDisplayTrsMisuSub, ftDisplayGumRtn and ftDisplayGdsText run while the form is disabled, so
    ''' no input arrives before the edit frame is hidden.
    ''' </summary>
    Private Sub ChtEdtExitCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtEdtExitCmd.Click


        Me.Enabled = False
        basCommon.GtMouseWait(1)
        basCommon.GtDoEvents()
        ftDisplayTrsMisuSub()
        ftDisplayGumRtn()
        ftDisplayGdsText()
        basCommon.GtMouseWait(0)
        Me.Enabled = True
        GdsEditFme.Visible = False

    End Sub
    ''' <summary>
    ''' A click and a double click both refresh the title through ftGridSeltTitle; only a double
    ''' click goes on to ftDataGridEdit.
    ''' </summary>
    Private Sub DataGrid1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGrid1.Click

        'Msg Display
        ftGridSeltTitle()

    End Sub

    Private Sub DataGrid1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGrid1.DoubleClick


        'Msg Display
        ftGridSeltTitle()
        ftDataGridEdit()

    End Sub

End Class
