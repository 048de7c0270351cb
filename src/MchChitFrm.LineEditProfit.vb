' Edits one goods line of the chit form and manages the rows of its 150-line grid. Entering a
' three-part goods number resolves a goods key and copies the item's master data into form fields.
' It then reads the client's special prices and previous price through the shared GAdoCmd command.
' For a line with no quantity or amount yet, it picks a starting unit price from the settings.
' Profit is amount minus quantity times cost and is shown with two ratios. The delete, up and down
' buttons blank or swap one-based entries of the Mig array and its parallel grid arrays, then
' redraw the affected zero-based grid rows.
Option Strict Off
Option Explicit On

Imports System.Drawing.Color
Imports System.Data.SqlClient
Imports System.Data.SqlServerCe

Partial Public Class MchChitFrm
    Inherits System.Windows.Forms.Form
#Region "Gods"

    ''' <summary>
    ''' Resolves the goods number in the three boxes and fills every goods field of the edit panel.
    ''' When no goods key results, it clears those fields and skips the queries, but it still runs
    ''' the display block at LblExit.
    ''' </summary>
    Private Sub ftDisplayGdsName()
        Dim MyRd As SqlCeDataReader
        Dim DbCount As Long

        Dim _iGsNo0 As Integer = GiStrToInteger3(ChtGdsNo0Txt.Text)
        Dim _iGsNo1 As Integer = GiStrToInteger3(ChtGdsNo1Txt.Text)
        Dim _iGsNo2 As Integer = GiStrToInteger4(ChtGdsNo2Txt.Text)
        ' A first part left at zero is taken as 1 when the other two are given. For example,
        ' 0-12-345 becomes 1-12-345, and LblExit writes the 1 back into the box.
        If _iGsNo0 = 0 And _iGsNo1 <> 0 And _iGsNo2 <> 0 Then _iGsNo0 = 1

        Dim _cGSno As Decimal = Val(GsNos3t(_iGsNo0, _iGsNo1, _iGsNo2, 0))
        ' A key is looked up only when all three parts are nonzero; otherwise the line counts as
        ' having no goods.
        If _iGsNo0 = 0 Or _iGsNo1 = 0 Or _iGsNo2 = 0 Then
            fcMcgGdsKey = 0
        Else
            fcMcgGdsKey = GcGSnoToGSkey(_cGSno)
        End If
        fcGcdNo = _cGSno

        If fcMcgGdsKey = 0 Then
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

            ChtGdsLstDan1Cmd.Text = ""
            ChtTpsDate1Lbl.Text = ""
            ChtTpsSu1Cmd.Text = ""
            ChtTpsDanga1Cmd.Text = ""
            ChtTpsDate2Lbl.Text = ""
            ChtTpsSu2Cmd.Text = ""
            ChtTpsDanga2Cmd.Text = ""
            ChtTpsDate3Lbl.Text = ""
            ChtTpsSu3Cmd.Text = ""
            ChtTpsDanga3Cmd.Text = ""
            ChtTpsDate4Lbl.Text = ""
            ChtTpsSu4Cmd.Text = ""
            ChtTpsDanga4Cmd.Text = ""
            ChtTpsDate5Lbl.Text = ""
            ChtTpsSu5Cmd.Text = ""
            ChtTpsDanga5Cmd.Text = ""
            ChtTpsDate6Lbl.Text = ""
            ChtTpsSu6Cmd.Text = ""
            ChtTpsDanga6Cmd.Text = ""

            GoTo LblExit
        End If

        ' These values are read from the GsCde and GcCde globals right after GcGSnoToGSkey has
        ' returned a nonzero key.
        fsGcdName = GsCdeName
        fsGcdKyg = GsCdeKyg
        fsGcdBarcode = GsCdeBarcode
        fiGcdTax = GiCdeTax
        fiGcdZtax = GiCdeZtax
        fcGcdBoxSu = GcCdeBoxSu
           
        fsTpsBarcode = GsCdeBarcode

        fcGcdMeip = GcCdeMeip
        fcGcdDanga = GcCdeDanga
        fcGcdDanga2 = GcCdeDanga2
        fcGcdDanga3 = GcCdeDanga3
        fcGcdMech = GcCdeMech
        fcGcdMech2 = GcCdeMech2
        fcGcdMech3 = GcCdeMech3
        fcGcdSpMech = GcCdeSpMech
        fcGcdSpMech2 = GcCdeSpMech2
        fcGcdSpMech3 = GcCdeSpMech3
        fcGcdSome = GcCdeSome
        fcGcdSome2 = GcCdeSome2
        fcGcdYsIrt = GcCdeYsIrt

        '거래처단가 
        GAdoCmd.Parameters.Clear()
        ' Reads the client's special prices for this goods item. The fields are zeroed first, so
        ' no matching row leaves them at 0, and if several rows match, the last one read wins.
        GAdoCmd.CommandText = " Select  TpsMeip1, TpsMeip2, TpsMech1, TpsMech2 " & _
                " from    TrsPris " & _
                " Where   TpsTrsKey=@TrsKey" & _
                "    And   TpsGdsKey=@GdsKey" & _
                " "
        fcTpsMeip1 = 0 : fcTpsMeip2 = 0 : fcTpsMech1 = 0 : fcTpsMech2 = 0
        ' The client key comes from the chit header Mip, so it must be set before goods are
        ' entered for client prices and history to be found.
        GAdoCmd.Parameters.Add(New SqlCeParameter("@TrsKey", Mip.GcMctTrsKey))
        GAdoCmd.Parameters.Add(New SqlCeParameter("@GdsKey", fcMcgGdsKey))
        MyRd = GAdoCmd.ExecuteReader
        DbCount = 0
        Do While MyRd.Read
            DbCount = DbCount + 1
            fcTpsMeip1 = GcGetNullValue(MyRd, "TpsMeip1")
            fcTpsMeip2 = GcGetNullValue(MyRd, "TpsMeip2")
            fcTpsMech1 = GcGetNullValue(MyRd, "TpsMech1")
            fcTpsMech2 = GcGetNullValue(MyRd, "TpsMech2")
        Loop
        MyRd.Close()
        GAdoCmd.Parameters.Clear()

        '이전단가   LmcKey LmcTrsKey
        fcLstDanga = 0
        ' Reads the previous price for this client and goods. GdsLmch is matched on LmcKey against
        ' the goods key; as above, the last row read wins and no row leaves 0.
        GAdoCmd.CommandText = " Select  LmcDanga " & _
               " from    GdsLmch " & _
               " Where   LmcTrsKey=@TrsKey" & _
               "    And   LmcKey=@GdsKey" & _
               " "
        GAdoCmd.Parameters.Add(New SqlCeParameter("@TrsKey", Mip.GcMctTrsKey))
        GAdoCmd.Parameters.Add(New SqlCeParameter("@GdsKey", fcMcgGdsKey))
        MyRd = GAdoCmd.ExecuteReader
        DbCount = 0
        Do While MyRd.Read
            DbCount = DbCount + 1
            fcLstDanga = GcGetNullValue(MyRd, "LmcDanga")
        Loop
        MyRd.Close()
        GAdoCmd.Parameters.Clear()

        ' With the checkbox on, the last six matching chit lines are refreshed on every goods
        ' lookup; otherwise they change only through ChtGdsSuDanCmd.
        If ChtGdsSuChk.Checked = True Then
            ftDisplayGdsSuDanga()
        End If

        '수량 = 0  단가 = 0
        If fcMcgSu = 0 And fcMcgHab = 0 Then
            ' A starting price is chosen only when quantity and amount are both zero, so an
            ' already filled line keeps its price. With this setting the client special price is
            ' taken even when it is 0, which lets the later steps apply. Without it, fcMcgDanga
            ' keeps whatever value it already holds, and the later steps run only if that is 0.
            If GiSetMchChitTsPrice = 1 Then fcMcgDanga = fcTpsMech1       '거래처특가시 단가여부
            ' For example, a special price of 0 and a previous price of 1200 give 1200; a special
            ' price of 1500 makes the previous price irrelevant.
            If GiSetMchChitLtDanga = 1 Then               '이전단가적용
                If fcMcgDanga = 0 Then fcMcgDanga = fcLstDanga
            End If
            ' As the last fallback, GiSetMchChitPrice selects one of six goods prices (1 to 6) or
            ' one of the two client special prices (7, 8). Any other value leaves the price at 0.
            If fcMcgDanga = 0 Then
                If GiSetMchChitPrice = 1 Then fcMcgDanga = fcGcdMech
                If GiSetMchChitPrice = 2 Then fcMcgDanga = fcGcdMech2
                If GiSetMchChitPrice = 3 Then fcMcgDanga = fcGcdMech3
                If GiSetMchChitPrice = 4 Then fcMcgDanga = fcGcdSpMech
                If GiSetMchChitPrice = 5 Then fcMcgDanga = fcGcdSpMech2
                If GiSetMchChitPrice = 6 Then fcMcgDanga = fcGcdSpMech3
                If GiSetMchChitPrice = 7 Then fcMcgDanga = fcTpsMech1       '거래처특가 1
                If GiSetMchChitPrice = 8 Then fcMcgDanga = fcTpsMech2       '거래처특가 2
            End If
            ' fcBakMcgDanga records the price picked here, and the price box is filled with it in
            ' the same format as the other unit prices.
            fcBakMcgDanga = fcMcgDanga                   '거래처 특가적용으로 단가변경 점검
            ChtGdsDangaTxt.Text = GsCurToString122int(fcMcgDanga, 1)  '거래처 특가적용하면서 단가차림
        End If

LblExit:
        ' Both paths reach here. The boxes are rewritten from the parsed integers, so they show
        ' the values actually used, including a first part set to 1 above.
        ChtGdsNo0Txt.Text = GsCstr(_iGsNo0, 1)
        ChtGdsNo1Txt.Text = GsCstr(_iGsNo1, 1)
        ChtGdsNo2Txt.Text = GsCstr(_iGsNo2, 1)

        ChtGdsNameTxt.Text = fsGcdName
        ChtGdsKygTxt.Text = fsGcdKyg
        ChtGdsBarcodeTxt.Text = fsGcdBarcode
        ' A tax flag of 0 gives the first label; otherwise the zero-tax flag chooses between the
        ' other two. So fiGcdZtax matters only when fiGcdTax is nonzero.
        ChtGdsTaxTxt.Text = IIf(fiGcdTax = 0, "과세", IIf(fiGcdZtax = 0, "면세", "영세"))
        ChtGdsBoxSuTxt.Text = GsCurToString122int(fcGcdBoxSu, 1)
        ' Box and single-piece entry are enabled only for goods with a nonzero per-box count.
        If fcGcdBoxSu <> 0 Then
            ChtGdsBoxCmd.Enabled = True
            ChtGdsBoxTxt.Enabled = True
            ChtGdsEaCmd.Enabled = True
            ChtGdsEaTxt.Enabled = True
        Else
            ChtGdsBoxCmd.Enabled = False
            ChtGdsBoxTxt.Enabled = False
            ChtGdsEaCmd.Enabled = False
            ChtGdsEaTxt.Enabled = False
        End If

        ChtGdsDanga1Cmd.Text = GsCurToString122int(fcGcdDanga, 1)
        ChtGdsMech1Cmd.Text = GsCurToString140(fcGcdMech, 1)
        ChtGdsMech2Cmd.Text = GsCurToString140(fcGcdMech2, 1)
        ChtGdsMech3Cmd.Text = GsCurToString140(fcGcdMech3, 1)
        ChtGdsSpmc1Cmd.Text = GsCurToString140(fcGcdSpMech, 1)
        ChtGdsSpmc2Cmd.Text = GsCurToString140(fcGcdSpMech2, 1)
        ChtGdsSpmc3Cmd.Text = GsCurToString140(fcGcdSpMech3, 1)

        ChtGdsTsPrs1Cmd.Text = GsCurToString122int(fcTpsMech1, 1)       '거래처특가 1
        ChtGdsTsPrs2Cmd.Text = GsCurToString122int(fcTpsMech2, 1)       '거래처특가 2

        ChtGdsSome1Cmd.Text = GsCurToString140(fcGcdSome, 1)
        ChtGdsLstDan1Cmd.Text = GsCurToString122int(fcLstDanga, 1)

        ' Cost and profit are recomputed only when the goods key differs from the last one
        ' handled, so a repeated lookup of the same goods keeps the current figures. Clearing to
        ' key 0 after a real item also counts as a change.
        If fcBakGdsKey <> fcMcgGdsKey Then
            fcBakGdsKey = fcMcgGdsKey
            ftComputeGdsIik()
            ftDisplayGdsIik()
            ftComputeIikRtn(0)
        End If
    End Sub
    ''' <summary>
    ''' Disables the form and shows the wait cursor while the history query runs, then restores
    ''' both.
    ''' </summary>
    Private Sub ChtGdsSuDanCmd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ChtGdsSuDanCmd.Click
        Enabled = False
        GtMouseWait(1) : GtDoEvents()
        ftDisplayGdsSuDanga()
        GtMouseWait(0) : Enabled = True
    End Sub

    ''' <summary>
    ''' Shows the six most recent chit lines for the header's client and this goods item. It shows
    ''' nothing new when either key is 0, because it exits before clearing the slots.
    ''' </summary>
    Private Sub ftDisplayGdsSuDanga()
        If Mip.GcMctTrsKey = 0 Then Exit Sub
        If fcMcgGdsKey = 0 Then Exit Sub

        'MIP
        GAdoCmd.Parameters.Clear()
        ' Rows are limited to IO 2 and Sss10 0 and sorted newest first by date, chit number and
        ' sequence. The same filter appears in the join and in the WHERE clause, so each value is
        ' added twice under two parameter names.
        GAdoCmd.CommandText = " Select  McgYear, McgMon, McgDay, McgChtNo, McgSeq, " & _
            "MctTrsKey, " & _
            "         McgGdsKey, McgSu, McgDanga, McgHab, " & _
            "         McgGdanga, McgGum, McgBuga, McgNtx, McgZtax, " & _
            "         McgPdanga, McgIik " & _
            " From    MipChit Inner Join MipGods On " & _
            "        ( " & _
            "         MctYear=McgYear " & _
            "    And   MctMon=McgMon " & _
            "    And   MctIO=McgIO " & _
            "    And   MctDay=McgDay " & _
            "    And   MctDate=McgDate " & _
            "    And   MctChtNo=McgChtNo " & _
            "    And   MctIO=2 And McgIO=2 And MctSss10=0 " & _
            "    And   MctTrsKey=@TrsKey1" & _
            "    And   McgGdsKey=@GdsKey1" & _
            "         ) " & _
            " Where   MctIO=2 And McgIO=2 And MctSss10=0 " & _
            "    And   MctTrsKey=@TrsKey2" & _
            "    And   McgGdsKey=@GdsKey2" & _
            "  Order By McgYear Desc, McgMon Desc, McgDay Desc, McgChtNo Desc, McgSeq Desc "
        GAdoCmd.Parameters.Add(New SqlCeParameter("@TrsKey1", Mip.GcMctTrsKey))
        GAdoCmd.Parameters.Add(New SqlCeParameter("@GdsKey1", fcMcgGdsKey))
        GAdoCmd.Parameters.Add(New SqlCeParameter("@TrsKey2", Mip.GcMctTrsKey))
        GAdoCmd.Parameters.Add(New SqlCeParameter("@GdsKey2", fcMcgGdsKey))
        Dim MyRd As SqlCeDataReader = GAdoCmd.ExecuteReader
        Dim DBdate As String
        Dim cDanga, cSu As Decimal
        Dim DbCount As Long = 0
        ' All six slots are blanked first, so with fewer than six rows the unused slots stay
        ' empty.
        ChtTpsDate1Lbl.Text = "" : ChtTpsSu1Cmd.Text = "" : ChtTpsDanga1Cmd.Text = ""
        ChtTpsDate2Lbl.Text = "" : ChtTpsSu2Cmd.Text = "" : ChtTpsDanga2Cmd.Text = ""
        ChtTpsDate3Lbl.Text = "" : ChtTpsSu3Cmd.Text = "" : ChtTpsDanga3Cmd.Text = ""
        ChtTpsDate4Lbl.Text = "" : ChtTpsSu4Cmd.Text = "" : ChtTpsDanga4Cmd.Text = ""
        ChtTpsDate5Lbl.Text = "" : ChtTpsSu5Cmd.Text = "" : ChtTpsDanga5Cmd.Text = ""
        ChtTpsDate6Lbl.Text = "" : ChtTpsSu6Cmd.Text = "" : ChtTpsDanga6Cmd.Text = ""
        Do While MyRd.Read
            DbCount = DbCount + 1
            ' Each part is zero padded and cut to its last two digits. For example, year 2024,
            ' month 3, day 7 gives "24.03.07".
            DBdate = GsRight("0000" & GcGetNullValue(MyRd, "McgYear"), 2) & "." & GsRight("00" & GcGetNullValue(MyRd, "McgMon"), 2) & "." & _
                GsRight("00" & GcGetNullValue(MyRd, "McgDay"), 2)
            cSu = GcGetNullValue(MyRd, "McgSu")
            cDanga = GcGetNullValue(MyRd, "McgDanga")
            ' The newest row fills slot 6 and the sixth newest fills slot 1, so slot numbers run
            ' from older to newer. Reading stops after the sixth row.
            If DbCount = 1 Then
                ChtTpsDate6Lbl.Text = DBdate : ChtTpsSu6Cmd.Text = GsCurToString122int(cSu, 1) : ChtTpsDanga6Cmd.Text = GsCurToString122int(cDanga, 1)
            End If
            If DbCount = 2 Then
                ChtTpsDate5Lbl.Text = DBdate : ChtTpsSu5Cmd.Text = GsCurToString122int(cSu, 1) : ChtTpsDanga5Cmd.Text = GsCurToString122int(cDanga, 1)
            End If
            If DbCount = 3 Then
                ChtTpsDate4Lbl.Text = DBdate : ChtTpsSu4Cmd.Text = GsCurToString122int(cSu, 1) : ChtTpsDanga4Cmd.Text = GsCurToString122int(cDanga, 1)
            End If
            If DbCount = 4 Then
                ChtTpsDate3Lbl.Text = DBdate : ChtTpsSu3Cmd.Text = GsCurToString122int(cSu, 1) : ChtTpsDanga3Cmd.Text = GsCurToString122int(cDanga, 1)
            End If
            If DbCount = 5 Then
                ChtTpsDate2Lbl.Text = DBdate : ChtTpsSu2Cmd.Text = GsCurToString122int(cSu, 1) : ChtTpsDanga2Cmd.Text = GsCurToString122int(cDanga, 1)
            End If
            If DbCount = 6 Then
                ChtTpsDate1Lbl.Text = DBdate : ChtTpsSu1Cmd.Text = GsCurToString122int(cSu, 1) : ChtTpsDanga1Cmd.Text = GsCurToString122int(cDanga, 1)
                Exit Do
            End If
        Loop
        MyRd.Close()
        GAdoCmd.Parameters.Clear()
    End Sub

    ''' <summary>
    ''' Redraws each value of the current line in the edit panel, then checks ChtGdsBpmChk only when
    ''' fiMcgPasonChk is 1.
    ''' </summary>
    Private Sub ftDisplayGdsEdit()
        ftDisplayGdsSu(0)                               '수량
        ftDisplayGdsBox(0)                              '박스
        ftDisplayGdsEa(0)                               '낱개
        ftDisplayGdsDanga(0)                            '단가
        ftDisplayGdsHab(0)                              '합계

        ftDisplayGdsGDanga(0)                           '상품단가
        ftDisplayGdsGum(0)                              '입고수량
        ftDisplayGdsBuga(0)                             '부가세

        ftDisplayGdsIik()                               '단가 및 이익

        If fiMcgPasonChk = 1 Then ChtGdsBpmChk.Checked = True Else ChtGdsBpmChk.Checked = False
    End Sub

    ''' <summary>
    ''' Cost is the goods' own unit cost fcGcdDanga, and profit is amount minus quantity times cost.
    ''' For example, amount 10000, quantity 5 and cost 1500 give 2500; a negative result means the
    ''' amount is below total cost.
    ''' </summary>
    Private Sub ftComputeGdsIik()
        fcMcgPDanga = fcGcdDanga         '원가
        fcMcgIik = GcSub(fcMcgHab, GcMul(fcMcgSu, fcMcgPDanga, 1), 0)                '이익
    End Sub

    ''' <summary>
    ''' Shows cost and profit, plus the two ratios that GcPiik1 and GcPiik2 derive from profit and
    ''' amount.
    ''' </summary>
    Private Sub ftDisplayGdsIik()
        ChtGdsWongaTxt.Text = GsCurToString122int(fcMcgPDanga, 1)
        ChtGdsIikTxt.Text = GsCurToString140(fcMcgIik, 1)
        ChtGdsIrt1Lbl.Text = GsCurToString122int(GcPiik1(fcMcgIik, fcMcgHab), 1)
        ChtGdsIrt2Lbl.Text = GsCurToString122int(GcPiik2(fcMcgIik, fcMcgHab), 1)
    End Sub
#End Region

    ''' <summary>
    ''' Hides the goods input frame without touching line data and returns focus to the grid.
    ''' </summary>
    Private Sub ChtGdsExitCmd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ChtGdsExitCmd.Click
        GdsInputFme.Visible = False
        DataGrid1.Focus()
    End Sub

    ''' <summary>
    ''' After confirmation, deletes the line at the grid's current cell by zeroing it in place.
    ''' Later lines do not move up, and the totals are recomputed.
    ''' </summary>
    Private Sub ChtEdtDeltCmd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ChtEdtDeltCmd.Click
        Dim iRw, iCol As Integer
        ' The grid row is zero-based, while Mig and the grid arrays are indexed 1 to 150, hence
        ' the +1.
        iRw = DataGrid1.CurrentCell.RowNumber + 1 : iCol = DataGrid1.CurrentCell.ColumnNumber + 1
        If iRw < 1 Or iRw > 150 Then GoTo LblExit
        ' Empty lines (goods key 0) are left alone, and every exit still returns focus to the
        ' grid.
        If Mig(iRw).GcMcgGdsKey = 0 Then GoTo LblExit
        If MsgBox("* (" & GsCstr(iRw, 0) & ") 라인을 삭제할까요 ?", MsgBoxStyle.YesNo) <> MsgBoxResult.Yes Then GoTo LblExit
        '클래스정리 
        Mig(iRw).GcMcgGdsKey = 0 : Mig(iRw).GcMcgSu = 0 : Mig(iRw).GcMcgSu2 = 0 : Mig(iRw).GcMcgDanga = 0 : Mig(iRw).GcMcgGDanga = 0
        ' The Mig fields cleared here and the grid arrays cleared below are the same set that
        ' ftSpreadRowChange swaps.
        Mig(iRw).GcMcgHab = 0 : Mig(iRw).GcMcgGum = 0 : Mig(iRw).GcMcgBuga = 0
        Mig(iRw).GcMcgNtx = 0 : Mig(iRw).GcMcgZtax = 0
        Mig(iRw).GiMcgPasonChk = 0 : Mig(iRw).GcMcgPDanga = 0 : Mig(iRw).GcMcgIik = 0
        Mig(iRw).GcMcgChaek = 0 : Mig(iRw).GiMcgChaChk = 0
        Mig(iRw).GiMcgSss1 = 0 : Mig(iRw).GiMcgSss2 = 0 : Mig(iRw).GiMcgSss3 = 0 : Mig(iRw).GiMcgSss4 = 0 : Mig(iRw).GiMcgSss5 = 0
        '그리드정리
        GcdNo(iRw) = 0 : GcdName(iRw) = "" : GcdKyg(iRw) = "" : GcdBarcode(iRw) = "" : GcdTax(iRw) = 0
        GcdZtax(iRw) = 0 : GcdBoxSu(iRw) = 0
        TpsMeip1(iRw) = 0 : TpsMeip2(iRw) = 0 : TpsMech1(iRw) = 0 : TpsMech2(iRw) = 0 : TpsBarcode(iRw) = ""
        ftComputeTotRtn()
        ' Converts back to the zero-based grid index for redrawing the row and moving focus.
        iRw = iRw - 1
        ftDisplayChtGods(iRw)                           '상품행
        ftGotoDataGrid(iRw)                             'Grid Focus행 이동
        ftGridSeltTitle()
LblExit:
        DataGrid1.Focus()
    End Sub

    ''' <summary>
    ''' Moves the current line up by swapping it with the one above; the first row and empty lines
    ''' are skipped.
    ''' </summary>
    Private Sub ChtEdtUpCmd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ChtEdtUpCmd.Click
        Dim iRw, iCol As Integer
        iRw = DataGrid1.CurrentCell.RowNumber + 1 : iCol = DataGrid1.CurrentCell.ColumnNumber + 1
        If iRw < 1 Or iRw > 150 Then GoTo LblExit
        If iRw = 1 Then GoTo LblExit
        If Mig(iRw).GcMcgGdsKey = 0 Then GoTo LblExit

        ' After the swap, iRw becomes the zero-based index of the original row. For example,
        ' one-based row 5 swaps with 4, zero-based rows 4 and 3 are redrawn, and focus moves to 3,
        ' where the line now sits.
        ftSpreadRowChange(iRw, iRw - 1) : iRw = iRw - 1
        ftDisplayChtGods(iRw)           '상품행
        ftDisplayChtGods(iRw - 1)       '상품행
        DataGrid1.UnSelect(iRw)
        ftGotoDataGrid(iRw - 1)         'Grid Focus행 이동
        ftGridSeltTitle()
LblExit:
        DataGrid1.Focus()
    End Sub

    ''' <summary>
    ''' Mirrors the up button; the last row (150) has no row below and is skipped.
    ''' </summary>
    Private Sub ChtEdtDnCmd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ChtEdtDnCmd.Click
        Dim iRw, iCol As Integer
        iRw = DataGrid1.CurrentCell.RowNumber + 1 : iCol = DataGrid1.CurrentCell.ColumnNumber + 1
        If iRw < 1 Or iRw > 150 Then GoTo LblExit
        If iRw = 150 Then GoTo LblExit
        If Mig(iRw).GcMcgGdsKey = 0 Then GoTo LblExit

        ' Here too iRw becomes the zero-based original row. One-based row 5 swaps with 6,
        ' zero-based rows 4 and 5 are redrawn, and focus moves to 5.
        ftSpreadRowChange(iRw, iRw + 1) : iRw = iRw - 1
        ftDisplayChtGods(iRw)           '상품행
        ftDisplayChtGods(iRw + 1)       '상품행
        DataGrid1.UnSelect(iRw)
        ftGotoDataGrid(iRw + 1)
        ftGridSeltTitle()

LblExit:
        DataGrid1.Focus()
    End Sub

    ''' <summary>
    ''' Exchanges every stored value of two one-based lines, both the Mig line data and the parallel
    ''' goods and client-price arrays, so the redraw that follows shows them swapped. Both callers
    ''' keep the two indexes within 1 to 150.
    ''' </summary>
    Private Sub ftSpreadRowChange(ByVal iRw1 As Integer, ByVal iRw2 As Integer)
        '클래스
        GcSwap(Mig(iRw1).GcMcgGdsKey, Mig(iRw2).GcMcgGdsKey)
        GcSwap(Mig(iRw1).GcMcgSu, Mig(iRw2).GcMcgSu) : GcSwap(Mig(iRw1).GcMcgSu2, Mig(iRw2).GcMcgSu2)
        GcSwap(Mig(iRw1).GcMcgDanga, Mig(iRw2).GcMcgDanga) : GcSwap(Mig(iRw1).GcMcgGDanga, Mig(iRw2).GcMcgGDanga)
        GcSwap(Mig(iRw1).GcMcgHab, Mig(iRw2).GcMcgHab) : GcSwap(Mig(iRw1).GcMcgGum, Mig(iRw2).GcMcgGum)
        GcSwap(Mig(iRw1).GcMcgBuga, Mig(iRw2).GcMcgBuga)
        GcSwap(Mig(iRw1).GcMcgNtx, Mig(iRw2).GcMcgNtx) : GcSwap(Mig(iRw1).GcMcgZtax, Mig(iRw2).GcMcgZtax)
        GiSwap(Mig(iRw1).GiMcgPasonChk, Mig(iRw2).GiMcgPasonChk) : GcSwap(Mig(iRw1).GcMcgPDanga, Mig(iRw2).GcMcgPDanga)
        GcSwap(Mig(iRw1).GcMcgIik, Mig(iRw2).GcMcgIik)
        GcSwap(Mig(iRw1).GcMcgChaek, Mig(iRw2).GcMcgChaek) : GiSwap(Mig(iRw1).GiMcgChaChk, Mig(iRw2).GiMcgChaChk)
        GiSwap(Mig(iRw1).GiMcgSss1, Mig(iRw2).GiMcgSss1) : GoSwap(Mig(iRw1).GiMcgSss2, Mig(iRw2).GiMcgSss2)
        GiSwap(Mig(iRw1).GiMcgSss3, Mig(iRw2).GiMcgSss3) : GiSwap(Mig(iRw1).GiMcgSss4, Mig(iRw2).GiMcgSss4)
        GiSwap(Mig(iRw1).GiMcgSss5, Mig(iRw2).GiMcgSss5)

        '그리드 
        GcSwap(GcdNo(iRw1), GcdNo(iRw2)) : GsSwap(GcdName(iRw1), GcdName(iRw2))
        GsSwap(GcdKyg(iRw1), GcdKyg(iRw2)) : GsSwap(GcdBarcode(iRw1), GcdBarcode(iRw2))
        GiSwap(GcdTax(iRw1), GcdTax(iRw2)) : GiSwap(GcdZtax(iRw1), GcdZtax(iRw2))
        GcSwap(GcdBoxSu(iRw1), GcdBoxSu(iRw2))
        GcSwap(TpsMeip1(iRw1), TpsMeip1(iRw2)) : GcSwap(TpsMeip2(iRw1), TpsMeip2(iRw2))
        GcSwap(TpsMech1(iRw1), TpsMech1(iRw2)) : GcSwap(TpsMech2(iRw1), TpsMech2(iRw2))
        GsSwap(TpsBarcode(iRw1), TpsBarcode(iRw2))
    End Sub

End Class
