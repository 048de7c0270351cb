Imports 유비무환forPDA

' 코드 메뉴 (J05-J11): 화면마다 mdiMain 메뉴에서 열어 조회, 조건, 카드, 출력까지 사용자처럼 누른다.
Public Class CodeJobsTests

    ' 자판(KeyBoardFrm, KeyBoardNumFrm)에서 Key<k>Cmd 를 차례로 누르고 확인.
    Private Shared Function Keys(ByVal ParamArray sKeys() As String) As Action(Of Form)
        ' Only the key part of each name is given. Keys("1","2") presses Key1Cmd, Key2Cmd and then
        ' KeyRetCmd, which is always last; no clear key is pressed first.
        Return Sub(k)
                   For Each s As String In sKeys
                       CType(k.Controls.Find("Key" & s & "Cmd", True)(0), Button).PerformClick()
                   Next
                   CType(k.Controls.Find("KeyRetCmd", True)(0), Button).PerformClick()
               End Sub
    End Function

    ' 그리드 한 열의 값들 (화면에 보이는 순서)
    Private Shared Function Col(ByVal f As Form, ByVal iCol As Integer) As String()
        ' Grid(f) is read as DataRowView items, so iCol indexes the row's data columns. Every
        ' value becomes a string, for example 1300 compares as "1300".
        Return Grid(f).Cast(Of DataRowView).Select(Function(r) r(iCol).ToString()).ToArray()
    End Function

    ' 구분(설정) 판을 열고 거래처 번호를 자판으로 넣는다.
    Private Shared Sub SetTrs(ByVal f As Form, ByVal sNo As String)
        ' The condition panel is opened with a direct click. The keyboard answer is queued before
        ' ChtTrsNoCmd, the button that shows the keyboard.
        CType(f.Controls.Find("ChtEditCmd", True)(0), Button).PerformClick()
        Answers.Enqueue(Keys(sNo))
        Run(Sub() CType(f.Controls.Find("ChtTrsNoCmd", True)(0), Button).PerformClick())
    End Sub

    <Fact>
    Public Sub J05_GdsList_ConditionSortCardAndPriceList()
        SeededHandheld()
        Run(Sub() Forms.mdiMain.MnuGdsList.PerformClick())
        Dim f As GdsListFrm = CType(GxFrmGdsList, GdsListFrm)
        ' Sort option 1 puts 사과 before 배.
        f.ChtOdr1Opt.Checked = True
        Run(Sub() f.ChtEnterCmd.PerformClick())
        Assert.Equal({"사과", "배"}, Col(f, 1))

        Answers.Enqueue(New Action(Of Form)(Sub(s)
                                                 ' A barcode fragment narrows the list to 배, whose
                                                 ' full barcode 8801234567909 appears in the printed
                                                 ' line below.
                                                 CType(s, GdsSeltFrm).SetGdsBarTxt.Text = "67909"
                                                 CType(s, GdsSeltFrm).ChtEnterCmd.PerformClick()
                                             End Sub))
        Run(Sub() f.ChtSeltCmd.PerformClick())
        Run(Sub() f.ChtEnterCmd.PerformClick())
        Assert.Equal({"배"}, Col(f, 1))

        Run(Sub() f.ChtViewCmd.PerformClick())
        ' The card form is taken from the global GxFrmGdsCode that the view button fills.
        Assert.Equal("배", CType(GxFrmGdsCode, GdsCodeFrm).GdsNameLbl.Text)

        Dim sPrint As String = Printed(f)
        ' The printout keeps the condition that is still set, so only 배's line, with its barcode
        ' and two 2,000 prices, is printed and 사과 is left out.
        Assert.Contains("8801234567909         2,000        2,000" & vbCrLf, sPrint)
        Assert.DoesNotContain("사과", sPrint)
        Assert.Equal("* 출력완료 !", Messages.Last())
    End Sub

    ' 단종 상품은 정상상품조회에서 빠지고, 끄면 'X' 로 보인다. 번호 끝 4자리가 0인 상품(대분류)은 '$' 로 보이고 출력되지 않는다.
    <Fact>
    Public Sub GdsListMarksDiscontinuedAndSkipsGroupRowsInPrint()
        SeededHandheld()
        ' GcdNo 10000 ends in four zeros, so this row is listed as a group with the '$' mark.
        Row("GdsCode", "GcdKey", 303, "GcdNo", 10000, "GcdName", "과일류")
        ' GcdPsel1 1 marks 감 as discontinued.
        Row("GdsCode", "GcdKey", 304, "GcdNo", 3, "GcdName", "감", "GcdPsel1", 1)
        Run(Sub() Forms.mdiMain.MnuGdsList.PerformClick())
        Dim f As GdsListFrm = CType(GxFrmGdsList, GdsListFrm)
        f.ChtOdr1Opt.Checked = True
        Run(Sub() f.ChtEnterCmd.PerformClick())
        Assert.Equal({"사과", "배", "'$'과일류"}, Col(f, 1))
        ' Turning off the normal-only box brings 감 back, marked 'X'.
        f.SetGdsNormChk.Checked = False
        Run(Sub() f.ChtEnterCmd.PerformClick())
        Assert.Equal({"사과", "배", "'X'감", "'$'과일류"}, Col(f, 1))
        Dim sPrint As String = Printed(f)
        Assert.Contains("'X'감", sPrint)
        ' The discontinued row is printed, but the group row is not.
        Assert.DoesNotContain("과일류", sPrint)
    End Sub

    <Fact>
    Public Sub J06_PsnList_ConditionAndCard()
        SeededHandheld()
        Run(Sub() Forms.mdiMain.MnuPsnList.PerformClick())
        Dim f As PsnListFrm = CType(GxFrmPsnList, PsnListFrm)
        Run(Sub() f.ChtEnterCmd.PerformClick())
        ' Column 8 holds the two staff members' ID numbers. With no condition set, both are
        ' listed.
        Assert.Equal({"800101-1234567", "810202-2345678"}, Col(f, 8))

        Answers.Enqueue(New Action(Of Form)(Sub(s)
                                                 ' The partial name "대리" matches 이대리 only.
                                                 CType(s, PsnSeltFrm).SetPsnNameTxt.Text = "대리"
                                                 CType(s, PsnSeltFrm).ChtEnterCmd.PerformClick()
                                             End Sub))
        Run(Sub() f.ChtSeltCmd.PerformClick())
        Run(Sub() f.ChtEnterCmd.PerformClick())
        Assert.Equal({"이대리"}, Col(f, 1))

        Run(Sub() f.ChtViewCmd.PerformClick())
        Assert.Equal("이대리", CType(GxFrmPsnCode, PsnCodeFrm).PsnNameLbl.Text)
    End Sub

    <Fact>
    Public Sub J07_TrsList_StaffFilterHangulSearchAndCard()
        SeededHandheld()
        ' This third partner is linked to staff key 102, which the staff filter below relies on.
        Row("TrsCode", "TcdKey", 203, "TcdIO", 0, "TcdNo", 3, "TcdName", "마바농산", "TcdPsnKey", 102)
        Run(Sub() Forms.mdiMain.MnuTrsList.PerformClick())
        Dim f As TrsListFrm = CType(GxFrmTrsList, TrsListFrm)
        f.ChtEditCmd.PerformClick()
        f.ChtPtsSel2Opt.Checked = True
        Run(Sub() f.ChtEnterCmd.PerformClick())
        ' Option 2 lists the two seeded partners without the new one.
        Assert.Equal({"가나상회", "다라마트"}, Col(f, 2))

        ' 담당: 사원 도움말에서 이대리
        f.ChtEditCmd.PerformClick()
        f.ChtPtsSel0Opt.Checked = True
        Answers.Enqueue(New Action(Of Form)(Sub(h)
                                                 Activate(h)
                                                 ' Selecting row 0, column 1, then 확인 copies 이대리 into
                                                 ' the staff name box.
                                                 CType(h.Controls.Find("DataGrid1", True)(0), DataGrid).CurrentCell = New DataGridCell(1, 0)
                                                 CType(h, PsnHelpFrm).ChtEnterCmd.PerformClick()
                                             End Sub))
        Run(Sub() f.ChtPsnHelpCmd.PerformClick())
        Assert.Equal("이대리", f.ChtPsnNameTxt.Text)
        Run(Sub() f.ChtEnterCmd.PerformClick())
        ' With the staff filter on, the partners of staff 102 are listed.
        Assert.Equal({"다라마트", "마바농산"}, Col(f, 2))

        ' 조건: 화면 자판으로 한글 "다라"
        Answers.Enqueue(New Action(Of Form)(Sub(s)
                                                 ' The keyboard answer is queued inside the selection
                                                 ' form's answer, so it is waiting when SetSeekCmd
                                                 ' opens the keyboard. The keys 다 아 라 아 compose "다라".
                                                 Answers.Enqueue(Keys("다", "아", "라", "아"))
                                                 CType(s, TrsSeltFrm).SetSeekCmd.PerformClick()
                                                 CType(s, TrsSeltFrm).ChtEnterCmd.PerformClick()
                                             End Sub))
        Run(Sub() f.ChtSeltCmd.PerformClick())
        Run(Sub() f.ChtEnterCmd.PerformClick())
        Assert.Equal({"다라마트"}, Col(f, 2))

        Run(Sub() f.ChtViewCmd.PerformClick())
        Assert.Equal("다라마트", CType(GxFrmTrsCode, TrsCodeFrm).TrsNameLbl.Text)
    End Sub

    <Fact>
    Public Sub J08_ExtList_ByCategory()
        SeededHandheld()
        ' This row is in category 201, which is what the second selection lists.
        Row("ExtCode", "EcdIO", 201, "EcdKey", 501, "EcdNo", 1, "EcdName", "영업부")
        Run(Sub() Forms.mdiMain.MnuExtList.PerformClick())
        Dim f As ExtListFrm = CType(GxFrmExtList, ExtListFrm)
        f.ChtOdr1Opt.Checked = True
        f.ChtSel107Opt.Checked = True
        Run(Sub() f.ChtEnterCmd.PerformClick())
        Assert.Equal({"본창고", "제2창고"}, Col(f, 1))
        f.ChtSel201Opt.Checked = True
        Run(Sub() f.ChtEnterCmd.PerformClick())
        Assert.Equal({"영업부"}, Col(f, 1))
    End Sub

    <Fact>
    Public Sub J09_TrsPris_ByPartnerPrintAndByProduct()
        SeededHandheld()
        ' Partner 202 gets prices for both products, and partner 201 only for product 301.
        Row("TrsPris", "TpsTrsKey", 202, "TpsGdsKey", 301, "TpsMech1", 950, "TpsMech2", 900)
        Row("TrsPris", "TpsTrsKey", 202, "TpsGdsKey", 302, "TpsMech1", 1900, "TpsMech2", 1850)
        Row("TrsPris", "TpsTrsKey", 201, "TpsGdsKey", 301, "TpsMech1", 980)
        Run(Sub() Forms.mdiMain.MnuTrsPris.PerformClick())
        Dim f As TrsPrisFrm = CType(GxFrmTrsPris, TrsPrisFrm)
        ' Partner number "2" resolves to 다라마트.
        SetTrs(f, "2")
        Assert.Equal("다라마트", f.ChtTrsNameTxt.Text)
        Run(Sub() f.ChtEnterCmd.PerformClick())
        Assert.Equal({"배", "사과"}, Col(f, 1))

        Dim sPrint As String = Printed(f)
        Assert.Contains("[거래처]      2:다라마트", sPrint)
        ' Product 301's line shows its two prices for this partner, 950 and 900.
        Assert.Contains("8801234567893           950          900" & vbCrLf, sPrint)
        Assert.Equal("* 출력완료 !", Messages.Last())

        f.ChtEditCmd.PerformClick()
        ' Product number 1 entered by keyboard lists each partner's price for it: 가나상회 980 and
        ' 다라마트 950.
        Answers.Enqueue(Keys("1"))
        Run(Sub() f.ChtGdsNo2Cmd.PerformClick())
        Run(Sub() f.ChtEnterCmd.PerformClick())
        Assert.Equal({"가나상회", "다라마트"}, Col(f, 4))
        Assert.Equal({"980", "950"}, Col(f, 7))
    End Sub

    <Fact>
    Public Sub J10_ChtPris_LastSalePrintAndPurchasePrice()
        SeededHandheld()
        ' This is partner 202's last sale of product 301 at 960. Its yyyyMMdd date is printed with
        ' dots.
        Row("GdsLmch", "LmcTrsKey", 202, "LmcKey", 301, "LmcDanga", 960, "LmcDate", "20261201")
        Row("GdsLmip", "LmiTrsKey", 202, "LmiKey", 302, "LmiDanga", 1300, "LmiDate", "20261130")
        Run(Sub() Forms.mdiMain.MnuChtPris.PerformClick())
        Dim f As ChtPrisFrm = CType(GxFrmChtPris, ChtPrisFrm)
        SetTrs(f, "2")
        Run(Sub() f.ChtEnterCmd.PerformClick())
        Assert.Equal({"사과"}, Col(f, 1))

        Dim sPrint As String = Printed(f)
        Assert.Contains("8801234567893           960   2026.12.01" & vbCrLf, sPrint)
        Assert.Equal("* 출력완료 !", Messages.Last())

        ' Option 1 switches to the purchase side, which shows 배 at the purchase price 1300.
        f.ChtIO1Opt.Checked = True
        Run(Sub() f.ChtEnterCmd.PerformClick())
        Assert.Equal({"배"}, Col(f, 1))
        Assert.Equal({"1300"}, Col(f, 5))
    End Sub

    ' 매출전표에서 담당 거래처만 보는 도움말(GiTrsHelpPsn=1)을 쓴 뒤에도 거래처 도움말은 전체 거래처를 보인다.
    <Fact>
    Public Sub ChtPrisPartnerHelpIsNotLimitedByAnEarlierStaffHelp()
        SeededHandheld()
        Run(Sub() Forms.mdiMain.MnuChtPris.PerformClick())
        Dim f As ChtPrisFrm = CType(GxFrmChtPris, ChtPrisFrm)
        ' These globals are set as if an earlier staff-limited help had been used for staff 101.
        GiTrsHelpPsn = 1 : GcTrsHelpPsn = 101
        f.ChtEditCmd.PerformClick()
        ' Starting at -1 makes the assert fail if the help form never runs the answer.
        Dim iRows As Integer = -1
        Answers.Enqueue(New Action(Of Form)(Sub(h)
                                                 CType(h.Controls.Find("ChtListCmd", True)(0), Button).PerformClick()
                                                 iRows = Grid(h).Count
                                                 h.Close()
                                             End Sub))
        Run(Sub() f.ChtTrsHelpCmd.PerformClick())
        ' Two rows are the full seeded partner list, so the staff limit was not applied.
        Assert.Equal(2, iRows)
    End Sub

    <Fact>
    Public Sub J11_GdsAmnt_CountLineByBarcodeAndQuantity()
        SeededHandheld()
        Run(Sub() Forms.mdiMain.MnuGdsAmnt.PerformClick())
        Dim f As GdsAmntFrm = CType(GxFrmGdsAmnt, GdsAmntFrm)
        Run(Sub() f.ChtEnterCmd.PerformClick())
        Run(Sub() f.GdsInputCmd.PerformClick())
        ' The 13 digits type barcode 8801234567909, which finds 배.
        Answers.Enqueue(Keys("8", "8", "0", "1", "2", "3", "4", "5", "6", "7", "9", "0", "9"))
        Run(Sub() f.ChtGdsBarcodeCmd.PerformClick())
        Assert.Equal("배", f.ChtGdsNameTxt.Text)
        Answers.Enqueue(Keys("1", "2"))
        Run(Sub() f.ChtGdsSuCmd.PerformClick())
        ' The quantity of 12 is split into 2 boxes and 2 singles.
        Assert.Equal({"2", "2"}, {f.ChtGdsBoxTxt.Text, f.ChtGdsEaTxt.Text})
        Run(Sub() f.ChtGdsEnterCmd.PerformClick())
        ' Grid columns 1, 2, 3, 6 and 7 hold barcode, quantity, name, boxes and singles.
        Assert.Equal({"8801234567909", "12", "배", "2", "2"}, {1, 2, 3, 6, 7}.Select(Function(i) Grid(f)(0)(i).ToString()).ToArray())

        ' The saved line is read back through the shared command. It is the first line entered, so
        ' it has GdsSeq 1.
        GAdoCmd.CommandText = "Select * From GdsEditPda Where GdsSeq=1"
        Dim r As System.Data.SqlServerCe.SqlCeDataReader = GAdoCmd.ExecuteReader()
        r.Read()
        Assert.Equal("8801234567909", GsGetNullString(r, "GdsBarcode"))
        ' The values are compared as Decimals, and GdsKey 302 ties the line to product 302.
        Assert.Equal({12D, 2D, 2D, 302D}, {"GdsSu", "GdsBox", "GdsEa", "GdsKey"}.Select(Function(c) GcGetNullValue(r, c)).ToArray())
        r.Close()
    End Sub
    ' 수량 칸의 첫 키: Delete 는 값을 지우지 않고, 숫자판(NumPad) 숫자는 옛 값을 지우고 새로 받는다.
    <Fact>
    Public Sub GdsAmntFirstKeyDeleteKeepsKeypadDigitClears()
        SeededHandheld()
        Run(Sub() Forms.mdiMain.MnuGdsAmnt.PerformClick())
        Dim f As GdsAmntFrm = CType(GxFrmGdsAmnt, GdsAmntFrm)
        Run(Sub() f.ChtEnterCmd.PerformClick())
        Run(Sub() f.GdsInputCmd.PerformClick())
        Answers.Enqueue(Keys("8", "8", "0", "1", "2", "3", "4", "5", "6", "7", "9", "0", "9"))
        Run(Sub() f.ChtGdsBarcodeCmd.PerformClick())
        Answers.Enqueue(Keys("1", "2"))
        Run(Sub() f.ChtGdsSuCmd.PerformClick())
        Dim FirstKey As Action(Of System.Windows.Forms.Keys) =
            Sub(k)
                ' OnGotFocus and OnKeyDown are protected, so they are called by reflection to act
                ' out the focus and the first key on the quantity box.
                Dim t As Type = GetType(Control), b As Reflection.BindingFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
                t.GetMethod("OnGotFocus", b).Invoke(f.ChtGdsSuTxt, {EventArgs.Empty})
                t.GetMethod("OnKeyDown", b).Invoke(f.ChtGdsSuTxt, {New KeyEventArgs(k)})
            End Sub
        FirstKey(System.Windows.Forms.Keys.Delete)
        Assert.Equal("12", f.ChtGdsSuTxt.Text)
        ' Only KeyDown is raised, so the 5 is never typed and the cleared box stays empty.
        FirstKey(System.Windows.Forms.Keys.NumPad5)
        Assert.Equal("", f.ChtGdsSuTxt.Text)
    End Sub
End Class
