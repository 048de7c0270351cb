Imports 유비무환forPDA

' 전표 등록 (J12-J15): the four slip screens from the menu, as the user keys a slip in, saves, opens it again by 번 호,
' changes and deletes it; the ledgers the save posts; the refusals; the statement on the printer.
Public Class SlipJobsTests
    ' The seeded handheld, with goods numbers as the slip screens take them (three non-zero parts, 001-001-0001).
    Private Sub Seed()
        SeededHandheld()
        Sql("Update GdsCode Set GcdNo=GcdNo+10010000")
        Sql("Update GdsBarcode Set GbrNo=GbrNo+10010000")
    End Sub

    ' 상품, 입력, then per line: the barcode on 상품, the quantity on 수량, 확인; then 취소 and 닫기.
    Private Sub Lines(ByVal f As Form, ByVal ParamArray sBarSu() As String)
        Click(f, "ChtGdsEditCmd")
        Click(f, "ChtEdtInputCmd")
        For i As Integer = 0 To sBarSu.Length - 1 Step 2
            Key(f, "ChtGdsNo0Cmd", sBarSu(i))
            Key(f, "ChtGdsSuCmd", sBarSu(i + 1))
            Click(f, "ChtGdsEnterCmd")
        Next
        Click(f, "ChtGdsExitCmd")
        Click(f, "ChtEdtExitCmd")
    End Sub

    ' 번 호 with the slip number: loads slip 1 again.
    Private Sub Reopen(ByVal f As Form)
        Key(f, "ChtNoCmd", "1")
    End Sub

    ' The first line's quantity changed on the goods panel, then 저장.
    Private Sub ChangeFirstQuantity(ByVal f As Form, ByVal sSu As String)
        Click(f, "ChtGdsEditCmd")
        Click(f, "ChtEdtInputCmd")
        Key(f, "ChtGdsSuCmd", sSu)
        Click(f, "ChtGdsEnterCmd")
        Click(f, "ChtEdtExitCmd")
        Click(f, "ChtWriteCmd")
    End Sub

    ' The first line opened on the goods panel: the quantity it shows, confirmed as shown on 수량, then 확인 and 닫기.
    Private Function FirstQuantity(ByVal f As Form) As String
        Click(f, "ChtGdsEditCmd")
        Click(f, "ChtEdtInputCmd")
        FirstQuantity = f.Controls.Find("ChtGdsSuTxt", True)(0).Text
        Key(f, "ChtGdsSuCmd", FirstQuantity)
        Click(f, "ChtGdsEnterCmd")
        Click(f, "ChtEdtExitCmd")
    End Function

    Private Sub Delete(ByVal f As Form)
        Answers.Enqueue(DialogResult.Yes)
        Click(f, "ChtDeltCmd")
    End Sub

    ' One number from the handheld database (0 when there is no row).
    Private Function Num(ByVal sSql As String) As Decimal
        GAdoCmd.Parameters.Clear()
        GAdoCmd.CommandText = sSql
        Dim oRd As System.Data.SqlServerCe.SqlCeDataReader = GAdoCmd.ExecuteReader()
        Num = If(oRd.Read() AndAlso Not oRd.IsDBNull(0), CDec(oRd.GetValue(0)), 0D)
        oRd.Close()
    End Function

    <Fact>
    Public Sub PurchaseSlipIsSavedReopenedChangedAndDeleted()
        Seed()
        Row("TrsMast", "TmsYear", GiYear, "TmsMon", GiMon, "TmsTrsKey", 201, "TmsDay", 0, "TmsMiMiji", 50000)
        Run(Sub() Forms.mdiMain.MnuMipChit.PerformClick())
        Dim f As MipChitFrm = CType(GxFrmMipChit, MipChitFrm)
        Click(f, "ChtSetsCmd") : f.ChtMsu0Opt.Checked = True : Click(f, "ChtCloseCmd")     ' 설정: 잔액 보기
        Click(f, "ChtInputCmd")
        Key(f, "ChtTrsNoCmd", "1")
        Lines(f, "8801234567893", "3", "8801234567909", "2")
        Assert.Equal({"김사원", "가나상회", "7,000", "50,000", "57,000"}, {f.ChtPsnNameTxt.Text, f.ChtTrsNameTxt.Text, f.ChtHabTxt.Text, f.ChtCarryTxt.Text, f.ChtNowTxt.Text})
        Click(f, "ChtWriteCmd")
        Assert.Equal(7000D, Num("Select MctHab From MipChit Where MctIO=1 And MctChtNo=1 And MctTrsKey=201 And MctPsnKey=101"))
        Assert.Equal(5D, Num("Select Sum(McgSu) From MipGods Where McgIO=1 And McgChtNo=1"))
        Assert.Equal({7000D, 7000D, 3D}, {Num("Select TmsMeip From TrsMast Where TmsTrsKey=201 And TmsDay>0"), Num("Select PmsMeip From PsnMast Where PmsPsnKey=101"), Num("Select GmsMiSu From GdsMast Where GmsGdsKey=301")})

        Click(f, "ChtCancelCmd")
        Reopen(f)
        Assert.Equal({"가나상회", "7,000", "50,000", "57,000"}, {f.ChtTrsNameTxt.Text, f.ChtHabTxt.Text, f.ChtCarryTxt.Text, f.ChtNowTxt.Text})
        Assert.Contains("배", f.ChtGdsTextTxt.Text)
        ChangeFirstQuantity(f, "5")
        Assert.Equal({9000D, 5D}, {Num("Select TmsMeip From TrsMast Where TmsTrsKey=201 And TmsDay>0"), Num("Select GmsMiSu From GdsMast Where GmsGdsKey=301")})

        Reopen(f)
        Delete(f)
        Assert.Equal({0D, 0D, 0D}, {Num("Select Count(*) From MipChit"), Num("Select Count(*) From MipGods"), Num("Select TmsMeip From TrsMast Where TmsTrsKey=201 And TmsDay>0")})
    End Sub

    <Fact>
    Public Sub SalesSlipIsSavedReopenedChangedAndDeleted()
        Seed()
        Run(Sub() Forms.mdiMain.MnuMchChit.PerformClick())
        Dim f As MchChitFrm = CType(GxFrmMchChit, MchChitFrm)
        Click(f, "ChtInputCmd")
        Key(f, "ChtTrsNoCmd", "2")
        Lines(f, "8801234567893", "3", "8801234567909", "2")
        Click(f, "ChtWriteCmd")
        Assert.Equal(7000D, Num("Select MctHab From MipChit Where MctIO=2 And MctChtNo=1 And MctTrsKey=202 And MctPsnKey=101 And MctSss10=0"))
        Assert.Equal({7000D, 7000D, 2D}, {Num("Select TmsMech From TrsMast Where TmsTrsKey=202"), Num("Select PmsMech From PsnMast Where PmsPsnKey=101"), Num("Select GmsMcSu From GdsMast Where GmsGdsKey=302")})

        Click(f, "ChtCancelCmd")
        Reopen(f)
        Assert.Equal({"다라마트", "7,000"}, {f.ChtTrsNameTxt.Text, f.ChtHabTxt.Text})
        ChangeFirstQuantity(f, "5")
        Assert.Equal({9000D, 5D}, {Num("Select TmsMech From TrsMast Where TmsTrsKey=202"), Num("Select Sum(McgSu) From MipGods Where McgIO=2 And McgGdsKey=301")})

        Reopen(f)
        Delete(f)
        Assert.Equal({0D, 0D}, {Num("Select Count(*) From MipGods"), Num("Select TmsMech From TrsMast Where TmsTrsKey=202")})
    End Sub

    ' 주문: the lines are kept under IO 3 and no ledger is posted; the order comes back as an order.
    <Fact>
    Public Sub OrderSlipPostsNoLedger()
        Seed()
        Run(Sub() Forms.mdiMain.MnuMchChit.PerformClick())
        Dim f As MchChitFrm = CType(GxFrmMchChit, MchChitFrm)
        Click(f, "ChtInputCmd")
        Key(f, "ChtTrsNoCmd", "2")
        f.ChtJumunChk.Checked = True
        Lines(f, "8801234567893", "3")
        Click(f, "ChtWriteCmd")
        Assert.Equal({1D, 1D, 0D}, {Num("Select MctSss10 From MipChit Where MctIO=2"), Num("Select Count(*) From MipGods Where McgIO=3"), Num("Select Count(*) From TrsMast")})
        Click(f, "ChtCancelCmd")
        Reopen(f)
        Assert.True(f.ChtJumunChk.Checked)
        Assert.Contains("사과", f.ChtGdsTextTxt.Text)
    End Sub

    ' 차량 전표: 상차 posts the vehicle's and the warehouse's loaded quantities, 하차 (the check box) the unloaded ones.
    <Fact>
    Public Sub CarSlipLoadsAndUnloads()
        Seed()
        Run(Sub() Forms.mdiMain.MnuCarChit.PerformClick())
        Dim f As CarChitFrm = CType(GxFrmCarChit, CarChitFrm)
        Click(f, "ChtInputCmd")
        Key(f, "ChtPsnNoCmd", "2")
        Lines(f, "8801234567893", "3", "8801234567909", "2")
        Click(f, "ChtWriteCmd")
        Assert.Equal({102D, 401D, 0D}, {Num("Select EctPsnKey From ExtChit Where EctIO=1 And EctChtNo=1"), Num("Select EctBankKey From ExtChit"), Num("Select EctSangHa From ExtChit")})
        Assert.Equal({3D, 3D}, {Num("Select CmsSaSu From CarMast Where CmsPsnKey=102 And CmsGdsKey=301"), Num("Select BmsSaSu From BnkMast Where BmsBankKey=401 And BmsGdsKey=301")})

        Click(f, "ChtCancelCmd")
        Reopen(f)
        Assert.Equal({"이대리", "본창고"}, {f.ChtPsnNameTxt.Text, f.ChtBnkNameTxt.Text})
        Assert.False(f.ChtJumunChk.Checked)
        Assert.Equal("3", FirstQuantity(f))          ' 사과's own quantity, not the 2 keyed last
        f.ChtJumunChk.Checked = True
        Click(f, "ChtWriteCmd")
        Assert.Equal({0D, 3D}, {Num("Select CmsSaSu From CarMast Where CmsGdsKey=301"), Num("Select CmsHaSu From CarMast Where CmsGdsKey=301")})

        Reopen(f)
        Delete(f)
        Assert.Equal({0D, 0D}, {Num("Select Count(*) From ExtGods"), Num("Select CmsHaSu From CarMast Where CmsGdsKey=301")})
    End Sub

    ' A warehouse row of the day that already holds 대여완결 수량2 keeps it when a car slip posts to that row.
    <Fact>
    Public Sub CarSlipKeepsTheWarehouseRowsOtherQuantities()
        Seed()
        Row("BnkMast", "BmsYear", GiYear, "BmsMon", GiMon, "BmsDay", GiDay, "BmsDate", GsDate8(GiYear, GiMon, GiDay, 0, 0), "BmsBankKey", 401, "BmsGdsKey", 301, "BmsDywSu", 5, "BmsDywSu2", 7)
        Run(Sub() Forms.mdiMain.MnuCarChit.PerformClick())
        Dim f As CarChitFrm = CType(GxFrmCarChit, CarChitFrm)
        Click(f, "ChtInputCmd")
        Key(f, "ChtPsnNoCmd", "2")
        Lines(f, "8801234567893", "3")
        Click(f, "ChtWriteCmd")
        Assert.Equal({3D, 5D, 7D}, {Num("Select BmsSaSu From BnkMast Where BmsBankKey=401 And BmsGdsKey=301"), Num("Select BmsDywSu From BnkMast Where BmsBankKey=401 And BmsGdsKey=301"), Num("Select BmsDywSu2 From BnkMast Where BmsBankKey=401 And BmsGdsKey=301")})
    End Sub

    ' 기타 전표, 이관: a new slip is refused without 창고2, then moves the goods from 창고 to 창고2.
    <Fact>
    Public Sub TransferSlipNeedsSecondWarehouse()
        Seed()
        Run(Sub() Forms.mdiMain.MnuExtChit.PerformClick())
        Dim f As ExtChitFrm = CType(GxFrmExtChit, ExtChitFrm)
        Click(f, "ChtSetsCmd") : f.ChtSetIO2Opt.Checked = True : Click(f, "ChtCloseCmd")   ' 설정: 이관
        Click(f, "ChtInputCmd")
        Key(f, "ChtBnkNoCmd", "1")
        Lines(f, "8801234567893", "4", "8801234567909", "2")
        Click(f, "ChtWriteCmd")
        Assert.Equal("* 창고2를 입력 하세요 !", Messages.Last())
        Assert.Equal(0D, Num("Select Count(*) From ExtChit"))
        Key(f, "ChtBnkNo2Cmd", "2")
        Click(f, "ChtWriteCmd")
        Assert.Equal({402D, 4D, 4D}, {Num("Select EctBank2Key From ExtChit Where EctIO=2 And EctChtNo=1"), Num("Select BmsBoSu From BnkMast Where BmsBankKey=401 And BmsGdsKey=301"), Num("Select BmsBiSu From BnkMast Where BmsBankKey=402 And BmsGdsKey=301")})

        Click(f, "ChtCancelCmd")
        Reopen(f)
        Assert.Equal({"본창고", "제2창고"}, {f.ChtBnkNameTxt.Text, f.ChtBnkName2Txt.Text})
        Assert.Equal("4", FirstQuantity(f))          ' 사과's own quantity, not the 2 keyed last
        Click(f, "ChtWriteCmd")
        Assert.Equal(4D, Num("Select BmsBiSu From BnkMast Where BmsBankKey=402 And BmsGdsKey=301"))
        Reopen(f)
        Delete(f)
        Assert.Equal({0D, 0D}, {Num("Select Count(*) From ExtChit"), Num("Select BmsBiSu From BnkMast Where BmsBankKey=402")})
    End Sub

    ' 공급가 typed on a taxable line: the tax is a tenth of it and the line total is supply plus tax.
    <Fact>
    Public Sub SupplyAmountAddsTenPercentTax()
        Seed()
        Run(Sub() Forms.mdiMain.MnuMipChit.PerformClick())
        Dim f As MipChitFrm = CType(GxFrmMipChit, MipChitFrm)
        Click(f, "ChtInputCmd")
        Key(f, "ChtTrsNoCmd", "1")
        Click(f, "ChtGdsEditCmd")
        Click(f, "ChtEdtInputCmd")
        Key(f, "ChtGdsNo0Cmd", "8801234567893")
        Key(f, "ChtGdsSuCmd", "10")
        Click(f, "ChtGdsTaxCmd")
        Key(f, "ChtGdsGumCmd", "10000")
        Assert.Equal({"1,000", "11,000", "1,100"}, {f.ChtGdsBugaTxt.Text, f.ChtGdsHabTxt.Text, f.ChtGdsDangaTxt.Text})
    End Sub

    ' 이전단가 on (the default): 사과 keyed first has a last sales price for 다라마트; keyed over by 배 in the
    ' same line, which has none, the line is offered 배's own 2,000.
    <Fact>
    Public Sub SalesLastPriceIsNotCarriedToTheNextProduct()
        Seed()
        Row("GdsLmch", "LmcKey", 301, "LmcTrsKey", 202, "LmcDanga", 900)
        Run(Sub() Forms.mdiMain.MnuMchChit.PerformClick())
        Dim f As MchChitFrm = CType(GxFrmMchChit, MchChitFrm)
        Click(f, "ChtInputCmd")
        Key(f, "ChtTrsNoCmd", "2")
        Click(f, "ChtGdsEditCmd")
        Click(f, "ChtEdtInputCmd")
        Key(f, "ChtGdsNo0Cmd", "8801234567893")
        Assert.Equal({"900", "900"}, {f.ChtGdsDangaTxt.Text, f.ChtGdsLstDan1Cmd.Text})
        Key(f, "ChtGdsNo0Cmd", "8801234567909")
        Assert.Equal({"2,000", ""}, {f.ChtGdsDangaTxt.Text, f.ChtGdsLstDan1Cmd.Text})
    End Sub

    ' A supplier price set for 사과 only is not offered for 배 keyed over it in the same line.
    <Fact>
    Public Sub SupplierPriceIsNotCarriedToTheNextGoods()
        Seed()
        Row("TrsPris", "TpsTrsKey", 201, "TpsGdsKey", 301, "TpsMeip1", 900)
        Run(Sub() Forms.mdiMain.MnuMipChit.PerformClick())
        Dim f As MipChitFrm = CType(GxFrmMipChit, MipChitFrm)
        Click(f, "ChtInputCmd")
        Key(f, "ChtTrsNoCmd", "1")
        Click(f, "ChtGdsEditCmd")
        Click(f, "ChtEdtInputCmd")
        Key(f, "ChtGdsNo0Cmd", "8801234567893")
        Assert.Equal("900", f.ChtGdsDangaTxt.Text)
        Key(f, "ChtGdsNo0Cmd", "8801234567909")
        Assert.Equal("2,000", f.ChtGdsDangaTxt.Text)
    End Sub

    ' 사과 with 예상마진 15%, GdsYsIrtIik=0 (use it) and GdsDcDanIik=1 received: the sales line's 이익 is 15% of
    ' 10,000, not 10,000 less the cost of 10 at 1,000 (0, shown blank).
    <Fact>
    Public Sub SalesProfitFollowsTheSimilarRateSetting()
        Seed()
        Sql("Update GdsCode Set GcdYsIrt=15 Where GcdKey=301")
        Row("WelderixRegistry", "RegKey", "GdsDcDanIik", "RegInt", 1)
        Row("WelderixRegistry", "RegKey", "GdsYsIrtIik", "RegInt", 0)
        Start("kim", "1234")
        Run(Sub() Forms.mdiMain.MnuMchChit.PerformClick())
        Dim f As MchChitFrm = CType(GxFrmMchChit, MchChitFrm)
        Click(f, "ChtInputCmd")
        Key(f, "ChtTrsNoCmd", "2")
        Click(f, "ChtGdsEditCmd")
        Click(f, "ChtEdtInputCmd")
        Key(f, "ChtGdsNo0Cmd", "8801234567893")
        Key(f, "ChtGdsSuCmd", "10")
        Assert.Equal({"10,000", "1,500"}, {f.ChtGdsHabTxt.Text, f.ChtGdsIikTxt.Text})
    End Sub

    ' The same settings on a purchase line: 이익 is 15% of 10,000, not (1,000 - 1,000) x 10 (0, shown blank).
    <Fact>
    Public Sub PurchaseProfitFollowsTheSimilarRateSetting()
        Seed()
        Sql("Update GdsCode Set GcdYsIrt=15 Where GcdKey=301")
        Row("WelderixRegistry", "RegKey", "GdsDcDanIik", "RegInt", 1)
        Row("WelderixRegistry", "RegKey", "GdsYsIrtIik", "RegInt", 0)
        Start("kim", "1234")
        Run(Sub() Forms.mdiMain.MnuMipChit.PerformClick())
        Dim f As MipChitFrm = CType(GxFrmMipChit, MipChitFrm)
        Click(f, "ChtInputCmd")
        Key(f, "ChtTrsNoCmd", "1")
        Click(f, "ChtGdsEditCmd")
        Click(f, "ChtEdtInputCmd")
        Key(f, "ChtGdsNo0Cmd", "8801234567893")
        Key(f, "ChtGdsSuCmd", "10")
        Assert.Equal({"10,000", "1,500"}, {f.ChtGdsHabTxt.Text, f.ChtGdsIikTxt.Text})
    End Sub

    ' 저장 without a partner, and (MipBankSet=1 received) a purchase without a warehouse, is refused with its message.
    <Fact>
    Public Sub SaveWithoutPartnerOrWarehouseIsRefused()
        Seed()
        Row("WelderixRegistry", "RegKey", "MipBankSet", "RegInt", 1)
        Run(Sub() Forms.mdiMain.MnuMipChit.PerformClick())
        Dim f As MipChitFrm = CType(GxFrmMipChit, MipChitFrm)
        Click(f, "ChtInputCmd")
        Click(f, "ChtWriteCmd")
        Assert.Equal("* 매입처를 입력 하세요 !", Messages.Last())
        Key(f, "ChtTrsNoCmd", "1")
        Key(f, "ChtBnkNoCmd", "")
        Click(f, "ChtWriteCmd")
        Assert.Equal("* 창고를 입력 하세요 !", Messages.Last())
        Run(Sub() Forms.mdiMain.MnuMchChit.PerformClick())
        Dim m As MchChitFrm = CType(GxFrmMchChit, MchChitFrm)
        Click(m, "ChtInputCmd")
        Click(m, "ChtWriteCmd")
        Assert.Equal("* 매출처를 입력 하세요 !", Messages.Last())
        Assert.Equal(0D, Num("Select Count(*) From MipChit"))
    End Sub

    ' 전표출력 on: 저장 prints the statement (basPrintChit) to the printer; 출력 → 바코드 prints the inspection slip.
    <Fact>
    Public Sub StatementIsPrintedAfterSave()
        Seed()
        Dim sPrinter As String = Pda.Dir & "printer.txt"
        Environment.SetEnvironmentVariable("FORPDA_PRINTER_FILE", sPrinter)
        Run(Sub() Forms.mdiMain.MnuMipChit.PerformClick())
        Dim f As MipChitFrm = CType(GxFrmMipChit, MipChitFrm)
        Click(f, "ChtSetsCmd") : f.ChtPrt1Opt.Checked = True : Click(f, "ChtCloseCmd")     ' 설정: 전표 출력
        Click(f, "ChtInputCmd")
        Key(f, "ChtTrsNoCmd", "1")
        Lines(f, "8801234567893", "3", "8801234567909", "2")
        Answers.Enqueue(DialogResult.Yes)                                                  ' * 인쇄를 할까요 ?
        Click(f, "ChtWriteCmd")
        Dim sPrinted As String = IO.File.ReadAllText(sPrinter)
        For Each s As String In {"거래명세표", "상    호: 가나상회", "상    호: 예제상사", "사과", "        3    1,000      3,000", "합  계         7,000", "매입금액:                          7,000"}
            Assert.Contains(s, sPrinted)
        Next
        Assert.Equal("* 출력완료 !", Messages.Last())

        IO.File.Delete(sPrinter)
        Click(f, "ChtCancelCmd")
        Reopen(f)
        Answers.Enqueue(New Action(Of Form)(Sub(p)
                                                 CType(p.Controls.Find("ChtTitle1Cmd", True)(0), Button).PerformClick()   ' 바코드
                                                 CType(p.Controls.Find("ChtEnterCmd", True)(0), Button).PerformClick()
                                             End Sub))
        Answers.Enqueue(DialogResult.Yes)
        Click(f, "ChtPrintCmd")
        sPrinted = IO.File.ReadAllText(sPrinter)
        Assert.Contains("매입검수용", sPrinted)
        Assert.Contains("[EAN-13] 880123456790", sPrinted)
        Assert.Equal("* 출력완료 !", Messages.Last())
    End Sub
End Class
