' Edits one goods line of a purchase chit. ftDisplayGdsName turns the three typed number parts
' into a goods key and loads that good's name, tax type and prices. It also reads this supplier's
' own prices (TrsPris) and last unit price (GdsLmip) through the shared GAdoCmd, then picks a
' starting unit price from settings flags. ftDisplayGdsSuDanga shows the supplier's six most
' recent purchases of the good, and ftComputeGdsIik/ftDisplayGdsIik work out and show the profit.
' The delete, up and down handlers act on 1-based rows 1..150, which are held in Mig and a set of
' parallel arrays; ftSpreadRowChange swaps those rows and the grid is then redrawn from the
' arrays.
Imports System.Data.SqlClient
Imports System.Data.SqlServerCe

Partial Public Class MipChitFrm
    Inherits System.Windows.Forms.Form

    '2007-03-07 => SS-5
    Private Sub ftDisplayGdsName()

        Dim MyReader As SqlCeDataReader   '-- Declare a SqlCeDataReader to be a "Select" 구문의 결과값을 모두 담게 됨.
        Dim i64LoopCount As Long          '-- 읽어온 레코드의 수
        Dim iNo0 As Integer
        Dim iNo1 As Integer
        Dim iNo2 As Integer
        Dim cvGdsNo As Decimal

        iNo0 = GiStrToInteger3(ChtGdsNo0Txt.Text)   '--2007-11-16 SS-1
        iNo1 = GiStrToInteger3(ChtGdsNo1Txt.Text)   '--2007-11-16 SS-1 => 재고량이 4자리로 변경되면 No2의 길이도 2자리로 변경할 것.
        iNo2 = GiStrToInteger4(ChtGdsNo2Txt.Text)   '--2007-11-16 SS-1 => 재고량이 4자리로 변경되면 No2의 길이도 2자리로 변경할 것.
        ' A missing first part defaults to 1 when the other two parts are given, so 0-12-345 is
        ' treated as 1-12-345. The text boxes are rewritten later with the adjusted value.
        If iNo0 = 0 And iNo1 <> 0 And iNo2 <> 0 Then iNo0 = 1

        cvGdsNo = Val(GsNos3t(iNo0, iNo1, iNo2, 0))

        ' A key of 0 means "no good". Any zero part forces it, so the lookup is only attempted
        ' when all three parts are set.
        If iNo0 = 0 Or iNo1 = 0 Or iNo2 = 0 Then
            fcMcgGdsKey = 0
        Else
            fcMcgGdsKey = GcGSnoToGSkey(cvGdsNo)
        End If
        ' The composed number is kept even when the key is 0.
        fcGcdNo = cvGdsNo

        ' No good selected: every item, price and supplier-history field is blanked, so nothing
        ' from the previous good stays on screen.
        If fcMcgGdsKey = 0 Then
            fsGcdName = "" '상품명 클리어.
            fsGcdKyg = "" '규격 클리어~.
            fsGcdBarcode = "" '바코드 클리어~.
            fiGcdTax = 0 '과세 설정~.
            fiGcdZtax = 0 '2007-03-08 -> 영세.
            fcGcdBoxSu = 0 '미입수량 클리어~.

            fcTpsMeip1 = 0
            fcTpsMeip2 = 0

            fcTpsMech1 = 0
            fcTpsMech2 = 0

            fsTpsBarcode = ""

            fcLstDanga = 0

            fcGcdMeip = 0 '매입가1.
            fcGcdDanga = 0 '단가.
            fcGcdDanga2 = 0 '단가2.
            fcGcdDanga3 = 0 '단가3.
            fcGcdMech = 0 '매출가.
            fcGcdMech2 = 0 '매출가2.
            fcGcdMech3 = 0 '매출가3
            fcGcdSpMech = 0 '세가.
            fcGcdSpMech2 = 0 '세가2.
            fcGcdSpMech3 = 0 '세가3.
            fcGcdSome = 0 '도매가.
            fcGcdSome2 = 0 '도매가2.
            fcGcdYsIrt = 0 '유예냉각율.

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
        Else
            fsGcdName = GsCdeName '상품명.
            fsGcdKyg = GsCdeKyg '규격.
            fsGcdBarcode = GsCdeBarcode '바코드.
            fiGcdTax = GiCdeTax '과세.
            fiGcdZtax = GiCdeZtax '영세.
            fcGcdBoxSu = GcCdeBoxSu '미입수량.

            ' The supplier barcode starts out as the good's own barcode.
            fsTpsBarcode = GsCdeBarcode '거래처바코드.

            fcGcdMeip = GcCdeMeip '매입가1.
            fcGcdDanga = GcCdeDanga '단가.
            fcGcdDanga2 = GcCdeDanga2 '단가2.
            fcGcdDanga3 = GcCdeDanga3 '단가3.
            fcGcdMech = GcCdeMech '매출가.
            fcGcdMech2 = GcCdeMech2 '매출가2.
            fcGcdMech3 = GcCdeMech3 '매출가3
            fcGcdSpMech = GcCdeSpMech '세가.
            fcGcdSpMech2 = GcCdeSpMech2 '세가2.
            fcGcdSpMech3 = GcCdeSpMech3 '세가3.
            fcGcdSome = GcCdeSome '도매가.
            fcGcdSome2 = GcCdeSome2 '도매가2.
            fcGcdYsIrt = GcCdeYsIrt '유예율.

            ' The supplier prices are zeroed before reading, so if no TrsPris row exists they stay
            ' 0. If several rows match, the last row read wins.
            With GAdoCmd   '2007-04-15

                .CommandText = _
                 " Select  TpsMeip1, TpsMeip2, TpsMech1, TpsMech2 " & _
                 " from    TrsPris " & _
                 " Where   TpsTrsKey=@TrsKey" & _
                 "    And   TpsGdsKey=@GdsKey "
                ' GAdoCmd is a command shared with other code, so parameters are cleared before
                ' and after use. This stops stale or duplicate parameters leaking between queries.
                .Parameters.Clear()
                .Parameters.AddWithValue("@TrsKey", Mip.GcMctTrsKey)
                .Parameters.AddWithValue("@GdsKey", fcMcgGdsKey)
                MyReader = GAdoCmd.ExecuteReader()

                fcTpsMeip1 = 0
                fcTpsMeip2 = 0
                fcTpsMech1 = 0
                fcTpsMech2 = 0
                i64LoopCount = 0
                While MyReader.Read
                    i64LoopCount = i64LoopCount + 1

                    fcTpsMeip1 = GcGetNullValue(MyReader, "TpsMeip1")
                    fcTpsMeip2 = GcGetNullValue(MyReader, "TpsMeip2")

                    fcTpsMech1 = GcGetNullValue(MyReader, "TpsMech1")
                    fcTpsMech2 = GcGetNullValue(MyReader, "TpsMech2")

                End While
                MyReader.Close()
                .Parameters.Clear()

            End With  '-- End Of 2007-04-15  With GAdoCmd

            ' Last unit price paid to this supplier for this good, with LmiKey matched to the
            ' goods key. It stays 0 when there is no row.
            With GAdoCmd   '2008-01-04

                .CommandText = _
                 " Select  LmiDanga " & _
                 " from    GdsLmip " & _
                 " Where   LmiTrsKey=@TrsKey" & _
                 "    And   LmiKey=@GdsKey "
                .Parameters.Clear()
                .Parameters.AddWithValue("@TrsKey", Mip.GcMctTrsKey)
                .Parameters.AddWithValue("@GdsKey", fcMcgGdsKey)
                MyReader = GAdoCmd.ExecuteReader()

                fcLstDanga = 0
                i64LoopCount = 0
                While MyReader.Read
                    i64LoopCount = i64LoopCount + 1

                    fcLstDanga = GcGetNullValue(MyReader, "LmiDanga")

                End While
                MyReader.Close()
                .Parameters.Clear()

            End With  '-- End Of 2008-01-04  With GAdoCmd

            ' The purchase-history panel is only refreshed here when its checkbox is on; otherwise
            ' the button handler refreshes it.
            If ChtGdsSuChk.Checked Then
                ftDisplayGdsSuDanga()
            End If

            ' A starting price is only filled in while the line has no quantity and no amount, so
            ' reopening an edited line keeps its price. Precedence is: supplier purchase price 1
            ' (if enabled), then last price if still 0, then the GiSetMipChitPrice choice (1-3
            ' goods prices, 4-5 supplier prices). Example: TsPrice=1 with fcTpsMeip1=0, and
            ' LtDanga=1 with fcLstDanga=1200, gives 1200, and the price setting is skipped.
            ' fcMcgDanga is not reset first, so a nonzero incoming value also blocks the
            ' fallbacks.
            If fcMcgSu = 0 And fcMcgHab = 0 Then
                '-- 2007-04-15 매입거래처별 상품가격 지정시.
                If GiSetMipChitTsPrice = 1 Then   '2007-04-15
                    fcMcgDanga = fcTpsMeip1 '-- 원단가 <- 매입가1.
                End If

                '2008-01-04
                If GiSetMipChitLtDanga = 1 Then
                    If fcMcgDanga = 0 Then
                        fcMcgDanga = fcLstDanga '-- 원단가 <- 최종단가.
                    End If
                End If

                If fcMcgDanga = 0 Then  '--2007-04-29
                    If GiSetMipChitPrice = 1 Then
                        fcMcgDanga = fcGcdDanga '-- 원단가 <- 단가1.
                    End If
                    If GiSetMipChitPrice = 2 Then
                        fcMcgDanga = fcGcdDanga2 '-- 원단가 <- 단가2.
                    End If
                    If GiSetMipChitPrice = 3 Then
                        fcMcgDanga = fcGcdDanga3 '-- 원단가 <- 단가3.
                    End If
                    '그외.
                    If GiSetMipChitPrice = 4 Then
                        fcMcgDanga = fcTpsMeip1 '-- 원단가 <- 매입가1.
                    End If
                    If GiSetMipChitPrice = 5 Then
                        fcMcgDanga = fcTpsMeip2 '-- 원단가 <- 매입가2.
                    End If
                End If        '-- End Of 2007-04-29

                ' Remembers the chosen starting price in fcBakMcgDanga alongside the displayed
                ' one.
                fcBakMcgDanga = fcMcgDanga
                ChtGdsDangaTxt.text = GsCurToString122int(fcMcgDanga, 1) '단가.
            End If
        End If

        ' Writes the normalised parts back, so a defaulted first part of 1 becomes visible to the
        ' user.
        ChtGdsNo0Txt.text = GsCstr(iNo0, 1)
        ChtGdsNo1Txt.text = GsCstr(iNo1, 1)
        ChtGdsNo2Txt.text = GsCstr(iNo2, 1)
        ChtGdsNameTxt.Text = fsGcdName '상품명.
        ChtGdsKygTxt.Text = fsGcdKyg '규격.
        ChtGdsBarcodeTxt.Text = fsGcdBarcode '바코드.
        ' A tax flag of 0 shows 과세 (taxable). Otherwise a zero-rate flag of 0 shows 면세 (exempt),
        ' and any other value shows 영세 (zero-rated).
        ChtGdsTaxTxt.Text = IIf(fiGcdTax = 0, "과세", IIf(fiGcdZtax = 0, "면세", "영세")) '과세.
        ChtGdsBoxSuTxt.Text = GsCurToString122int(fcGcdBoxSu, 1) '미입수량.

        ' Box and single-piece inputs only make sense when the good has a nonzero per-box count,
        ' so they are disabled otherwise.
        If fcGcdBoxSu <> 0 Then
            ChtGdsBoxCmd.enabled = True
            ChtGdsBoxTxt.enabled = True
            ChtGdsEaCmd.enabled = True
            ChtGdsEaTxt.enabled = True
        Else
            ChtGdsBoxCmd.enabled = False
            ChtGdsBoxTxt.enabled = False
            ChtGdsEaCmd.enabled = False
            ChtGdsEaTxt.enabled = False
        End If

        ChtGdsMeip1Cmd.text = GsCurToString122int(fcGcdMeip, 1) '매입가1.
        ChtGdsDanga1Cmd.text = GsCurToString122int(fcGcdDanga, 1) '단가.
        ChtGdsDanga2Cmd.text = GsCurToString122int(fcGcdDanga2, 1) '단가2.
        ChtGdsDanga3Cmd.text = GsCurToString122int(fcGcdDanga3, 1) '단가3.
        ChtGdsMech1Cmd.text = GsCurToString140(fcGcdMech, 1) '매출가.
        ChtGdsMech2Cmd.text = GsCurToString140(fcGcdMech2, 1) '매출가2.
        ChtGdsMech3Cmd.text = GsCurToString140(fcGcdMech3, 1) '매출가3.

        ChtGdsTsPrs1Cmd.text = GsCurToString122int(fcTpsMeip1, 1) '거래처매입가.
        ChtGdsTsPrs2Cmd.text = GsCurToString122int(fcTpsMeip2, 1) '거래처매입가2.

        ChtGdsSome1Cmd.text = GsCurToString140(fcGcdSome, 1) '도매가.

        ChtGdsLstDan1Cmd.text = GsCurToString122int(fcLstDanga, 1) '최종단가.

        ' Profit is recomputed only when the good differs from the one last shown. Redisplaying
        ' the same good keeps its current profit values, and fcBakGdsKey is updated first so this
        ' runs once per change.
        If fcBakGdsKey <> fcMcgGdsKey Then
            fcBakGdsKey = fcMcgGdsKey
            ftComputeGdsIik() '이익계산.
            ftDisplayGdsIik() '이익표시.
            ftComputeIikRtn(0) '이익0.
        End If

    End Sub

    ''' <summary>
    ''' The form is disabled and a wait cursor shown while the history query runs. GtDoEvents lets
    ''' the screen repaint before the blocking read starts.
    ''' </summary>
    Private Sub ChtGdsSuDanCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtGdsSuDanCmd.Click
        Me.Enabled = False
        GtMouseWait(1)
        GtDoEvents()
        ftDisplayGdsSuDanga()
        GtMouseWait(0)
        Me.Enabled = True
    End Sub

    Private Sub ftDisplayGdsSuDanga()
        '2007-04-15
        Dim MyReader As SqlCeDataReader   '-- Declare a SqlCeDataReader to be a "Select" 구문의 결과값을 모두 담게 됨.
        Dim i64LoopCount As Long          '-- 읽어온 레코드의 수
        Dim cvDanga As Decimal
        Dim cvSu As Decimal
        Dim swDate As String

        ' Without a supplier or a good there is nothing to query, and the six history slots are
        ' left unchanged.
        If Mip.GcMctTrsKey = 0 Then Exit Sub
        If fcMcgGdsKey = 0 Then Exit Sub '2007-03-08

        ' Purchase lines (IO=1) of this supplier for this good, newest first by date, chit number
        ' and sequence. The same key values are bound twice because the join and the WHERE clause
        ' each use their own parameter names.
        With GAdoCmd   '2007-04-15
            '매입거래처별 상품 올려 주기.
            .CommandText = _
             " Select  McgYear, McgMon, McgDay, McgChtNo, McgSeq," & _
             " MctTrsKey," & _
             "          McgGdsKey, McgSu, McgDanga, McgHab," & _
             "          McgGdanga, McgGum, McgBuga, McgNtx, McgZtax," & _
             "          McgPdanga, McgIik" & _
             "  From    MipChit Inner Join MipGods On" & _
             "         (" & _
             "          MctYear=McgYear" & _
             "    And   MctMon=McgMon" & _
             "    And   MctIO=McgIO" & _
             "    And   MctDay=McgDay" & _
             "    And   MctDate=McgDate" & _
             "    And   MctChtNo=McgChtNo" & _
             "    And   MctIO=1 And MctIO=1" & _
             "    And   MctTrsKey=@TrsKey1" & _
             "    And   McgGdsKey=@GdsKey1" & _
             "         )" & _
             "  Where   MctIO=1 And McgIO=1" & _
             "    And   MctTrsKey=@TrsKey2" & _
             "    And   McgGdsKey=@GdsKey2" & _
             "  Order By McgYear Desc, McgMon Desc, McgDay Desc, McgChtNo Desc, McgSeq Desc " '날자-전표번호-순서(키높은순)
            .Parameters.Clear()
            .Parameters.AddWithValue("@TrsKey1", Mip.GcMctTrsKey)
            .Parameters.AddWithValue("@GdsKey1", fcMcgGdsKey)
            .Parameters.AddWithValue("@TrsKey2", Mip.GcMctTrsKey)
            .Parameters.AddWithValue("@GdsKey2", fcMcgGdsKey)
            MyReader = GAdoCmd.ExecuteReader()

            i64LoopCount = 0
            While MyReader.Read
                i64LoopCount = i64LoopCount + 1
                ' Builds a dotted date from year, month and day. Each part is zero-padded and then
                ' cut by GsRight to two characters.
                swDate = GsRight("0000" & GcGetNullValue(MyReader, "McgYear"), 2) & "." & _
                                 GsRight("00" & GcGetNullValue(MyReader, "McgMon"), 2) & "." & _
                                 GsRight("00" & GcGetNullValue(MyReader, "McgDay"), 2)
                cvSu = GcGetNullValue(MyReader, "McgSu")
                cvDanga = GcGetNullValue(MyReader, "McgDanga")
                ' The newest row fills slot 6 and the sixth-newest fills slot 1, so slot 1 holds
                ' the oldest of those shown. Reading stops after six rows. With fewer rows, the
                ' lower slots keep whatever text they had, because this method never clears them.
                If i64LoopCount = 1 Then
                    ChtTpsDate6Lbl.Text = swDate
                    ChtTpsSu6Cmd.Text = GsCurToString122int(cvSu, 1)
                    ChtTpsDanga6Cmd.Text = GsCurToString122int(cvDanga, 1)
                End If
                If i64LoopCount = 2 Then
                    ChtTpsDate5Lbl.Text = swDate
                    ChtTpsSu5Cmd.Text = GsCurToString122int(cvSu, 1)
                    ChtTpsDanga5Cmd.Text = GsCurToString122int(cvDanga, 1)
                End If
                If i64LoopCount = 3 Then
                    ChtTpsDate4Lbl.Text = swDate
                    ChtTpsSu4Cmd.Text = GsCurToString122int(cvSu, 1)
                    ChtTpsDanga4Cmd.Text = GsCurToString122int(cvDanga, 1)
                End If
                If i64LoopCount = 4 Then
                    ChtTpsDate3Lbl.Text = swDate
                    ChtTpsSu3Cmd.Text = GsCurToString122int(cvSu, 1)
                    ChtTpsDanga3Cmd.Text = GsCurToString122int(cvDanga, 1)
                End If
                If i64LoopCount = 5 Then
                    ChtTpsDate2Lbl.Text = swDate
                    ChtTpsSu2Cmd.Text = GsCurToString122int(cvSu, 1)
                    ChtTpsDanga2Cmd.Text = GsCurToString122int(cvDanga, 1)
                End If
                If i64LoopCount = 6 Then
                    ChtTpsDate1Lbl.Text = swDate
                    ChtTpsSu1Cmd.Text = GsCurToString122int(cvSu, 1)
                    ChtTpsDanga1Cmd.Text = GsCurToString122int(cvDanga, 1)
                    Exit While
                End If
            End While
            MyReader.Close()
            .Parameters.Clear()
        End With        '-- End Of 2007-04-15 With GAdoCmd;
    End Sub

    ''' <summary>
    ''' Redraws every editable field of the current line from the form fields. The purchase checkbox
    ''' mirrors fiMcgPasonChk, where only 1 means checked.
    ''' </summary>
    Private Sub ftDisplayGdsEdit()
        ftDisplayGdsSu(0) '수량.
        ftDisplayGdsBox(0) '박스수량.
        ftDisplayGdsEa(0) '낱개수량.
        ftDisplayGdsDanga(0) '단가.
        ftDisplayGdsHab(0) '합계액.
        ftDisplayGdsGDanga(0) '구매단가.
        ftDisplayGdsGum(0) '금액.
        ftDisplayGdsBuga(0) '부가세.
        ftDisplayGdsIik() '이익 및 이익율.
        If fiMcgPasonChk = 1 Then
            ChtGdsBpmChk.Checked = True
        Else
            ChtGdsBpmChk.Checked = False
        End If
    End Sub

    Private Sub ftComputeGdsIik()
        ' The sales price is the cost basis. Profit = quantity × that price − line total; for
        ' example, 10 × 1500 − 12000 = 3000.
        fcMcgPDanga = fcGcdMech   '매출가를 이익계산단가로 함.
        fcMcgIik = GcSub(GcMul(fcMcgSu, fcMcgPDanga, 1), fcMcgHab, 0)   '이익.
    End Sub

    Private Sub ftDisplayGdsIik()
        ChtGdsWongaTxt.Text = GsCurToString122int(fcMcgPDanga, 1)    '원가.
        ChtGdsIikTxt.Text = GsCurToString140(fcMcgIik, 1)    '이익.
        ' The two profit rates are derived from profit and line total by GcWiik1 and GcWiik2.
        ChtGdsIrt1Lbl.Text = GsCurToString122int(GcWiik1(fcMcgIik, fcMcgHab), 1)    '율1.
        ChtGdsIrt2Lbl.Text = GsCurToString122int(GcWiik2(fcMcgIik, fcMcgHab), 1)    '율2.
    End Sub

    ''' <summary>
    ''' Closes the goods input frame and returns the keyboard to the grid.
    ''' </summary>
    Private Sub ChtGdsExitCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtGdsExitCmd.Click
        GdsInputFme.[Visible] = False
        DataGrid1.Focus()

    End Sub

    Private Sub ChtEdtDeltCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtEdtDeltCmd.Click
        Dim Rw As Integer
        Dim Cn As Integer
        ' Grid rows are 0-based while Mig and the parallel arrays are 1-based up to 150, hence the
        ' +1.
        Rw = DataGrid1.CurrentCell.RowNumber + 1
        Cn = DataGrid1.CurrentCell.ColumnNumber + 1
        If Rw < 1 Or Rw > 150 Then GoTo FocusGrid
        ' Blank rows (goods key 0) have nothing to delete.
        If Mig(Rw).GcMcgGdsKey = 0 Then GoTo FocusGrid
        If MsgBox("* (" & GsCstr(Rw, 0) & ") 라인을 삭제할까요 ?", vbYesNo) <> vbYes Then GoTo FocusGrid
        ' Deletion blanks the row in place rather than shifting later rows up. Every per-line
        ' array must be reset here, or stale values would reappear if a good is entered again in
        ' this row.
        Mig(Rw).GcMcgGdsKey = 0
        Mig(Rw).GcMcgSu = 0
        Mig(Rw).GcMcgSu2 = 0
        Mig(Rw).GcMcgDanga = 0
        Mig(Rw).GcMcgGDanga = 0
        Mig(Rw).GcMcgHab = 0
        Mig(Rw).GcMcgGum = 0
        Mig(Rw).GcMcgBuga = 0
        Mig(Rw).GcMcgNtx = 0
        Mig(Rw).GcMcgZtax = 0
        Mig(Rw).GiMcgPasonChk = 0
        Mig(Rw).GcMcgPDanga = 0
        Mig(Rw).GcMcgIik = 0
        Mig(Rw).GcMcgChaek = 0
        Mig(Rw).GiMcgChaChk = 0
        Mig(Rw).GiMcgSss1 = 0
        Mig(Rw).GiMcgSss2 = 0
        Mig(Rw).GiMcgSss3 = 0
        Mig(Rw).GiMcgSss4 = 0
        Mig(Rw).GiMcgSss5 = 0

        GcdNo(Rw) = 0
        GcdName(Rw) = ""
        GcdKyg(Rw) = ""
        GcdBarcode(Rw) = ""
        GcdTax(Rw) = 0
        GcdZtax(Rw) = 0
        GcdBoxSu(Rw) = 0

        TpsMeip1(Rw) = 0
        TpsMeip2(Rw) = 0

        TpsMech1(Rw) = 0
        TpsMech2(Rw) = 0

        TpsBarcode(Rw) = ""

        ' Totals are recomputed without the blanked row before the grid row is redrawn.
        ftComputeTotRtn()
        ' Back to the 0-based grid index for display and selection.
        Rw = Rw - 1
        ftDisplayChtGods(Rw)
        ftGotoDataGrid(Rw)
        ftGridSeltTitle()
FocusGrid:
        DataGrid1.Focus()

    End Sub

    Private Sub ChtEdtUpCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtEdtUpCmd.Click
        Dim Rw1 As Integer
        Dim Cn As Integer
        Rw1 = DataGrid1.CurrentCell.RowNumber + 1
        Cn = DataGrid1.CurrentCell.ColumnNumber + 1
        If Rw1 < 1 Or Rw1 > 150 Then GoTo FocusGrid
        ' Row 1 cannot move up. Blank rows are not moved.
        If Rw1 = 1 Then GoTo FocusGrid
        If Mig(Rw1).GcMcgGdsKey = 0 Then GoTo FocusGrid
        ' Swaps the data, then redraws both affected grid rows and moves the selection with the
        ' line to its new position.
        ftSpreadRowChange(Rw1, Rw1 - 1)
        Rw1 = Rw1 - 1
        ftDisplayChtGods(Rw1)
        ftDisplayChtGods(Rw1 - 1)
        DataGrid1.UnSelect(Rw1)
        ftGotoDataGrid(Rw1 - 1)
        ftGridSeltTitle()
FocusGrid:
        DataGrid1.Focus()

    End Sub

    Private Sub ChtEdtDnCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtEdtDnCmd.Click
        Dim Rw1 As Integer
        Dim Cn As Integer
        Rw1 = DataGrid1.CurrentCell.RowNumber + 1
        Cn = DataGrid1.CurrentCell.ColumnNumber + 1
        If Rw1 < 1 Or Rw1 > 150 Then GoTo FocusGrid
        ' Row 150 is the last slot and cannot move down.
        If Rw1 = 150 Then GoTo FocusGrid
        If Mig(Rw1).GcMcgGdsKey = 0 Then GoTo FocusGrid
        ' Swaps with the row below. After the -1 conversion, grid rows Rw1 and Rw1+1 are the two
        ' that changed.
        ftSpreadRowChange(Rw1, Rw1 + 1)
        Rw1 = Rw1 - 1
        ftDisplayChtGods(Rw1)
        ftDisplayChtGods(Rw1 + 1)
        DataGrid1.UnSelect(Rw1)
        ftGotoDataGrid(Rw1 + 1)
        ftGridSeltTitle()
FocusGrid:
        DataGrid1.Focus()

    End Sub

    ''' <summary>
    ''' Exchanges every per-line value between two 1-based rows across Mig and the goods and
    ''' supplier arrays. Any new per-line array must be added here as well as in the delete handler,
    ''' or its values would stay behind when lines are reordered.
    ''' </summary>
    Private Sub ftSpreadRowChange(ByVal iRw1 As Integer, ByVal iRw2 As Integer)
        GcSwap(Mig(iRw1).GcMcgGdsKey, Mig(iRw2).GcMcgGdsKey)
        GcSwap(Mig(iRw1).GcMcgSu, Mig(iRw2).GcMcgSu)
        GcSwap(Mig(iRw1).GcMcgSu2, Mig(iRw2).GcMcgSu2)
        GcSwap(Mig(iRw1).GcMcgDanga, Mig(iRw2).GcMcgDanga)
        GcSwap(Mig(iRw1).GcMcgGDanga, Mig(iRw2).GcMcgGDanga)
        GcSwap(Mig(iRw1).GcMcgHab, Mig(iRw2).GcMcgHab)
        GcSwap(Mig(iRw1).GcMcgGum, Mig(iRw2).GcMcgGum)
        GcSwap(Mig(iRw1).GcMcgBuga, Mig(iRw2).GcMcgBuga)
        GcSwap(Mig(iRw1).GcMcgNtx, Mig(iRw2).GcMcgNtx)
        GcSwap(Mig(iRw1).GcMcgZtax, Mig(iRw2).GcMcgZtax)
        GiSwap(Mig(iRw1).GiMcgPasonChk, Mig(iRw2).GiMcgPasonChk)
        GcSwap(Mig(iRw1).GcMcgPDanga, Mig(iRw2).GcMcgPDanga)
        GcSwap(Mig(iRw1).GcMcgIik, Mig(iRw2).GcMcgIik)
        GcSwap(Mig(iRw1).GcMcgChaek, Mig(iRw2).GcMcgChaek)
        GiSwap(Mig(iRw1).GiMcgChaChk, Mig(iRw2).GiMcgChaChk)
        GiSwap(Mig(iRw1).GiMcgSss1, Mig(iRw2).GiMcgSss1)
        GoSwap(Mig(iRw1).GiMcgSss2, Mig(iRw2).GiMcgSss2)
        GiSwap(Mig(iRw1).GiMcgSss3, Mig(iRw2).GiMcgSss3)
        GiSwap(Mig(iRw1).GiMcgSss4, Mig(iRw2).GiMcgSss4)
        GiSwap(Mig(iRw1).GiMcgSss5, Mig(iRw2).GiMcgSss5)

        GcSwap(GcdNo(iRw1), GcdNo(iRw2))
        GsSwap(GcdName(iRw1), GcdName(iRw2))
        GsSwap(GcdKyg(iRw1), GcdKyg(iRw2))
        GsSwap(GcdBarcode(iRw1), GcdBarcode(iRw2))
        GiSwap(GcdTax(iRw1), GcdTax(iRw2))
        GiSwap(GcdZtax(iRw1), GcdZtax(iRw2))
        GcSwap(GcdBoxSu(iRw1), GcdBoxSu(iRw2))

        GcSwap(TpsMeip1(iRw1), TpsMeip1(iRw2))
        GcSwap(TpsMeip2(iRw1), TpsMeip2(iRw2))

        GcSwap(TpsMech1(iRw1), TpsMech1(iRw2))
        GcSwap(TpsMech2(iRw1), TpsMech2(iRw2))

        GsSwap(TpsBarcode(iRw1), TpsBarcode(iRw2))

    End Sub

End Class
