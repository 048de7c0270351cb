Imports bbpdaapi

Partial Public Class MchChitFrm
    Inherits System.Windows.Forms.Form

    '상품 BackUp                   
    '
    '상품수정

    Private Sub ftGdsSeltMoveSub(ByVal GdsNos As Decimal, ByVal P As Integer)

        fcMcgGdsKey = GcGSnoToGSkey(GdsNos)
        fcGcdNo = GdsNos

        ' A zero key leaves row P unchanged, but fcMcgGdsKey and fcGcdNo have already been
        ' overwritten by then.
        If fcMcgGdsKey = 0 Then Exit Sub

        ' Every amount on the row is reset so no value from the goods previously held in this row
        ' survives; GcMcgPDanga alone starts nonzero, from GcCdeDanga.
        Mig(P).GcMcgGdsKey = fcMcgGdsKey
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
        Mig(P).GcMcgPDanga = GcCdeDanga
        Mig(P).GcMcgIik = 0
        Mig(P).GcMcgChaek = 0
        Mig(P).GiMcgChaChk = 0
        Mig(P).GiMcgSss1 = 0
        Mig(P).GiMcgSss2 = 0
        Mig(P).GiMcgSss3 = 0
        Mig(P).GiMcgSss4 = 0
        Mig(P).GiMcgSss5 = 0
        GcdNo(P) = fcGcdNo
        GcdName(P) = GsCdeName
        GcdKyg(P) = GsCdeKyg
        GcdBarcode(P) = GsCdeBarcode
        GcdTax(P) = GiCdeTax
        GcdZtax(P) = GiCdeZtax
        GcdBoxSu(P) = GcCdeBoxSu
        ' The Tps* entries and fcLstDanga are cleared before ftReadTrsPris because it assigns them
        ' only when a matching record exists; without this, a price left from an earlier row or
        ' goods would be used.
        TpsMeip1(P) = 0
        TpsMeip2(P) = 0
        TpsMech1(P) = 0
        TpsMech2(P) = 0
        TpsBarcode(P) = ""
        fcLstDanga = 0

        Call ftReadTrsPris(P)

        ' Price priority: TpsMech1 when GiSetMchChitTsPrice is 1, then fcLstDanga when
        ' GiSetMchChitLtDanga is 1 and the price is still 0, then the GiSetMchChitPrice tier.
        ' Example: TsPrice 1 with TpsMech1 0, then LtDanga 1 with fcLstDanga 1200, gives 1200, and
        ' the tier step is skipped.
        If GiSetMchChitTsPrice = 1 Then
            Mig(P).GcMcgDanga = TpsMech1(P)
        End If

        If GiSetMchChitLtDanga = 1 Then
            If Mig(P).GcMcgDanga = 0 Then Mig(P).GcMcgDanga = fcLstDanga
        End If

        ' The tier fallback runs only when no earlier step gave a nonzero price; a
        ' GiSetMchChitPrice outside 1..8 leaves the price at 0.
        If Mig(P).GcMcgDanga = 0 Then
            If GiSetMchChitPrice = 1 Then Mig(P).GcMcgDanga = GcCdeMech
            If GiSetMchChitPrice = 2 Then Mig(P).GcMcgDanga = GcCdeMech2
            If GiSetMchChitPrice = 3 Then Mig(P).GcMcgDanga = GcCdeMech3
            If GiSetMchChitPrice = 4 Then Mig(P).GcMcgDanga = GcCdeSpMech
            If GiSetMchChitPrice = 5 Then Mig(P).GcMcgDanga = GcCdeSpMech2
            If GiSetMchChitPrice = 6 Then Mig(P).GcMcgDanga = GcCdeSpMech3
            If GiSetMchChitPrice = 7 Then Mig(P).GcMcgDanga = TpsMech1(P)
            If GiSetMchChitPrice = 8 Then Mig(P).GcMcgDanga = TpsMech2(P)
        End If


        ' Row P is grid row P-1: it is redrawn, the cursor is placed on it and the title is
        ' refreshed.
        Call ftDisplayChtGods(P - 1)
        Call ftGotoDataGrid(P - 1)
        Call ftGridSeltTitle()

        Dim liSpeRow As Long

        ' fiGetNextSpaceRow gives a 1-based row; 0 keeps the cursor on the row just filled, any
        ' other value moves the selection to that row.
        liSpeRow = fiGetNextSpaceRow(P)

        If liSpeRow <> 0 Then
            DataGrid1.UnSelect(P - 1)
            Call ftGotoDataGrid(liSpeRow - 1)
            Call ftGridSeltTitle()
        End If

    End Sub

    ''' <summary>
    ''' Runs two lookups for row P, both keyed by Mip.GcMctTrsKey and Mig(P).GcMcgGdsKey: TrsPris
    ''' fills the Tps* arrays at index P, and GdsLmch.LmcDanga fills fcLstDanga. With several
    ''' matches the last row read wins; with none, the values stay as the caller set them.
    ''' </summary>
    Private Sub ftReadTrsPris(ByVal P As Integer)

        Dim Cmd As System.Data.SqlServerCe.SqlCeCommand
        Dim Dr As System.Data.SqlServerCe.SqlCeDataReader
        Dim RecCnt As Long
        Dim sSql As String

        ' Cmd is the shared GAdoCmd, so its parameters are cleared before and after each query and
        ' none carry over to the next use of the command.
        Cmd = GAdoCmd
        sSql = " Select  TpsMeip1, TpsMeip2, TpsMech1, TpsMech2 "
        sSql = sSql & " from    TrsPris "
        sSql = sSql & " Where   TpsTrsKey=@TrsKey"
        sSql = sSql & "    And   TpsGdsKey=@GdsKey "
        Cmd.CommandText = sSql
        Cmd.Parameters.Clear()
        Cmd.Parameters.AddWithValue("@TrsKey", Mip.GcMctTrsKey)
        Cmd.Parameters.AddWithValue("@GdsKey", Mig(P).GcMcgGdsKey)

        ' The reader comes from GAdoCmd, the same object as Cmd, and is closed before the second
        ' query reuses the command.
        Dr = GAdoCmd.ExecuteReader()

        RecCnt = 0

        Do While Dr.Read
            RecCnt = RecCnt + 1
            TpsMeip1(P) = GcGetNullValue(Dr, "TpsMeip1")
            TpsMeip2(P) = GcGetNullValue(Dr, "TpsMeip2")
            TpsMech1(P) = GcGetNullValue(Dr, "TpsMech1")
            TpsMech2(P) = GcGetNullValue(Dr, "TpsMech2")
        Loop

        Dr.Close()
        Cmd.Parameters.Clear()

        ' The second lookup gives fcLstDanga, which ftGdsSeltMoveSub uses as a fallback price when
        ' GiSetMchChitLtDanga is 1.
        Cmd = GAdoCmd
        sSql = " Select  LmcDanga "
        sSql = sSql & " from    GdsLmch "
        sSql = sSql & " Where   LmcTrsKey=@TrsKey"
        sSql = sSql & "    And   LmcKey=@GdsKey "
        Cmd.CommandText = sSql
        Cmd.Parameters.Clear()
        Cmd.Parameters.AddWithValue("@TrsKey", Mip.GcMctTrsKey)
        Cmd.Parameters.AddWithValue("@GdsKey", Mig(P).GcMcgGdsKey)

        Dr = GAdoCmd.ExecuteReader()

        RecCnt = 0

        Do While Dr.Read
            RecCnt = RecCnt + 1
            fcLstDanga = GcGetNullValue(Dr, "LmcDanga")
        Loop

        Dr.Close()
        Cmd.Parameters.Clear()


    End Sub
    ''' <summary>
    ''' This button and ChtEdtInputCmd open the same goods input panel through ftGdsEditExecute.
    ''' </summary>
    Private Sub ChtView2Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtView2Cmd.Click
        Call ftGdsEditExecute()
    End Sub

    Private Sub ChtTotCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtTotCmd.Click
        ' Shows Mip.GcMctHab, formatted by GsCurToString140, as the total amount in the title
        ' button.
        ChtTitleCmd.Text = "* 합계금액 : " & GsCurToString140(Mip.GcMctHab, 0) & " *"
    End Sub

    Private Sub ChtGdsEditCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtGdsEditCmd.Click
        ' The form stays disabled with the wait cursor on while the edit grid is built, and focus
        ' returns to DataGrid1 afterwards.
        Me.Enabled = False
        Call GtMouseWait(1)
        Call GtDoEvents()

        ' Shown before the grid is filled: Mono's DataGrid takes CurrentCell only once its handle exists.
        GdsEditFme.Visible = True
        Call ftDisplayGdsEditRtn()

        Call GtMouseWait(0)
        Me.Enabled = True

        DataGrid1.Focus()

    End Sub

    Private Sub ChtEdtExitCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtEdtExitCmd.Click

        ' Leaving the edit view refreshes the displays through ftDisplayTrsMisuSub,
        ' ftDisplayGumRtn and ftDisplayGdsText before the panel is hidden.
        Me.Enabled = False
        Call GtMouseWait(1)
        Call GtDoEvents()

        Call ftDisplayTrsMisuSub()

        Call ftDisplayGumRtn()
        Call ftDisplayGdsText()

        Call GtMouseWait(0)
        Me.Enabled = True

        GdsEditFme.Visible = False

    End Sub

    ''' <summary>
    ''' A single click only updates the title; editing a cell needs a double click.
    ''' </summary>
    Private Sub DataGrid1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGrid1.Click
        Call ftGridSeltTitle()
    End Sub

    Private Sub DataGrid1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGrid1.DoubleClick
        Call ftGridSeltTitle()

        Call ftDataGridEdit()

    End Sub

    ''' <summary>
    ''' Edits one value of the current row through KeyBoardNumFrm. Columns 4, 5 and 6 edit fcMcgSu,
    ''' fcMcgDanga and fcMcgHab. Columns 11 and 12 edit fcMcgBox and fcMcgEa, and only for goods
    ''' whose GcdBoxSu is nonzero. An accepted change recomputes the dependent fields and jumps to
    ''' Gt1240, which writes the working values into Mig(Row).
    ''' </summary>
    Private Sub ftDataGridEdit()
        Dim Row As Integer
        Dim Col As Integer


        Row = DataGrid1.CurrentCell.RowNumber + 1
        Col = DataGrid1.CurrentCell.ColumnNumber + 1

        ' Row and Col are 1-based here. Rows outside 1..150 and empty rows, those with GcMcgGdsKey
        ' 0, are ignored.
        If Row < 1 Or Row > 150 Then
            Exit Sub
        End If

        If Mig(Row).GcMcgGdsKey = 0 Then
            Exit Sub
        End If

        fcMcgSu = Mig(Row).GcMcgSu
        fcMcgDanga = Mig(Row).GcMcgDanga
        fcMcgGDanga = Mig(Row).GcMcgGDanga
        fcMcgHab = Mig(Row).GcMcgHab
        fcMcgGum = Mig(Row).GcMcgGum
        fcMcgBuga = Mig(Row).GcMcgBuga
        fcMcgNtx = Mig(Row).GcMcgNtx
        fcMcgZtax = Mig(Row).GcMcgZtax
        fcMcgPDanga = Mig(Row).GcMcgPDanga
        fcMcgIik = Mig(Row).GcMcgIik
        fcMcgChaek = Mig(Row).GcMcgChaek
        fiMcgChaChk = Mig(Row).GiMcgChaChk

        fiGcdTax = GcdTax(Row)
        fiGcdZtax = GcdZtax(Row)
        fcGcdBoxSu = GcdBoxSu(Row)



        ' GtSuBxConvertBoxEa returns its results in GcBox and GcEa.
        Call GtSuBxConvertBoxEa(fcMcgSu, fcGcdBoxSu)
        fcMcgBox = GcBox
        fcMcgEa = GcEa

        ' The fcBak* copies keep the values as loaded; each column branch compares its new value
        ' with its copy and changes nothing when they are equal.
        fcBakMcgSu = fcMcgSu
        fcBakMcgBox = fcMcgBox
        fcBakMcgEa = fcMcgEa

        fcBakMcgDanga = fcMcgDanga
        fcBakMcgHab = fcMcgHab
        ' fcMcgEdtGum is GcMcgGum + GcMcgNtx + GcMcgZtax, computed through GcAdd; for example 0 +
        ' 10000 + 0 gives 10000.
        fcMcgEdtGum = GcAdd(GcAdd(fcMcgGum, fcMcgNtx, 0), fcMcgZtax, 0)
        fcBakMcgEdtGum = fcMcgEdtGum
        fcBakMcgBuga = fcMcgBuga


        If Col = 4 Then

            GsKeyBoardStr = GsCurToString122int(fcBakMcgSu, 1)

            ' The keypad opens only when GiRunKeyBoard is 0, and this code sets it to 1. Otherwise
            ' GiKeyBoardFlg is forced to 0 and the edit is dropped; a flag of 1 makes
            ' GsKeyBoardStr the entered value.
            If GiRunKeyBoard = 0 Then
                GiRunKeyBoard = 1
                KeyBoardNumFrm.ShowDialog()
            Else
                GiKeyBoardFlg = 0
            End If

            If GiKeyBoardFlg = 1 Then
                fcMcgSu = GcStrToCurrency(GsKeyBoardStr)
                If fcMcgSu <> fcBakMcgSu Then

                    ' ftReadGdsDangaMech refreshes the fcGcd* fields just before ftComputeIikRtn,
                    ' and every branch keeps that order.
                    Call ftComputeBoxEaRtn(1)
                    Call ftComputeHabRtn(1)
                    Call ftComputeGtaxRtn(1)

                    Call ftReadGdsDangaMech(Mig(Row).GcMcgGdsKey)

                    Call ftComputeIikRtn(1)

                    GoTo Gt1240
                End If
            End If
        End If

        If Col = 5 Then
            GsKeyBoardStr = GsCurToString122int(fcBakMcgDanga, 1)

            If GiRunKeyBoard = 0 Then
                GiRunKeyBoard = 1
                KeyBoardNumFrm.ShowDialog()
            Else
                GiKeyBoardFlg = 0
            End If

            If GiKeyBoardFlg = 1 Then
                fcMcgDanga = GcStrToCurrency(GsKeyBoardStr)
                If fcMcgDanga <> fcBakMcgDanga Then

                    ' Same chain as the quantity branch, but without ftComputeBoxEaRtn.
                    Call ftComputeHabRtn(1)
                    Call ftComputeGtaxRtn(1)
                    Call ftReadGdsDangaMech(Mig(Row).GcMcgGdsKey)
                    Call ftComputeIikRtn(1)

                    GoTo Gt1240
                End If
            End If
        End If

        If Col = 6 Then

            GsKeyBoardStr = GsCurToString122int(fcBakMcgHab, 1)

            If GiRunKeyBoard = 0 Then
                GiRunKeyBoard = 1
                KeyBoardNumFrm.ShowDialog()
            Else
                GiKeyBoardFlg = 0
            End If

            If GiKeyBoardFlg = 1 Then
                fcMcgHab = GcStrToCurrency(GsKeyBoardStr)
                If fcMcgHab <> fcBakMcgHab Then

                    ' Here the amount is the input, so ftComputeDangaRtn runs in place of
                    ' ftComputeHabRtn.
                    Call ftComputeDangaRtn(1)
                    Call ftComputeGtaxRtn(1)
                    Call ftReadGdsDangaMech(Mig(Row).GcMcgGdsKey)
                    Call ftComputeIikRtn(1)

                    GoTo Gt1240
                End If
            End If

        End If

        ' Goods with GcdBoxSu 0 cannot be edited in columns 11 and 12. This exit also ends a
        ' double click on any column other than 4, 5 or 6.
        If fcGcdBoxSu = 0 Then
            Exit Sub
        End If


        If Col = 11 Then
            GsKeyBoardStr = GsCurToString122int(fcBakMcgBox, 1)

            If GiRunKeyBoard = 0 Then
                GiRunKeyBoard = 1
                KeyBoardNumFrm.ShowDialog()
            Else
                GiKeyBoardFlg = 0
            End If

            If GiKeyBoardFlg = 1 Then
                fcMcgBox = GcStrToCurrency(GsKeyBoardStr)
                If fcMcgBox <> fcBakMcgBox Then

                    ' A new box or piece count rebuilds fcMcgSu through ftComputeSuRtn before the
                    ' amount and tax are recomputed.
                    Call ftComputeSuRtn(1)
                    Call ftComputeHabRtn(1)
                    Call ftComputeGtaxRtn(1)
                    Call ftReadGdsDangaMech(Mig(Row).GcMcgGdsKey)
                    Call ftComputeIikRtn(1)

                    GoTo Gt1240
                End If
            End If

        End If

        If Col = 12 Then
            GsKeyBoardStr = GsCurToString122int(fcBakMcgEa, 1)

            If GiRunKeyBoard = 0 Then
                GiRunKeyBoard = 1
                KeyBoardNumFrm.ShowDialog()
            Else
                GiKeyBoardFlg = 0
            End If

            If GiKeyBoardFlg = 1 Then
                fcMcgEa = GcStrToCurrency(GsKeyBoardStr)
                If fcMcgEa <> fcBakMcgEa Then

                    Call ftComputeSuRtn(1)
                    Call ftComputeHabRtn(1)
                    Call ftComputeGtaxRtn(1)
                    Call ftReadGdsDangaMech(Mig(Row).GcMcgGdsKey)
                    Call ftComputeIikRtn(1)

                    GoTo Gt1240
                End If
            End If

        End If

        ' Reached when no value changed, so Mig(Row) keeps its old contents.
        Exit Sub

' When fcMcgBuga is nonzero, fcMcgEdtGum goes into GcMcgGum and both GcMcgNtx and GcMcgZtax are
' set to 0. Otherwise fcMcgHab goes into GcMcgZtax when GcdTax and GcdZtax are both 1, and into
' GcMcgNtx in every other case. Example: Buga 0, Tax 1, Ztax 0 and Hab 5000 give Ntx 5000 and Ztax
' 0. At most one of the three fields is nonzero afterwards.
Gt1240:
        Mig(Row).GcMcgSu = fcMcgSu
        Mig(Row).GcMcgDanga = fcMcgDanga
        Mig(Row).GcMcgGDanga = fcMcgGDanga
        Mig(Row).GcMcgHab = fcMcgHab

        If fcMcgBuga <> 0 Then
            Mig(Row).GcMcgGum = fcMcgEdtGum
            Mig(Row).GcMcgBuga = fcMcgBuga
            Mig(Row).GcMcgNtx = 0
            Mig(Row).GcMcgZtax = 0
        Else
            Mig(Row).GcMcgGum = 0
            Mig(Row).GcMcgBuga = 0
            If fiGcdTax = 1 And fiGcdZtax = 1 Then
                Mig(Row).GcMcgNtx = 0
                Mig(Row).GcMcgZtax = fcMcgHab
            Else
                Mig(Row).GcMcgNtx = fcMcgHab
                Mig(Row).GcMcgZtax = 0
            End If
        End If
        Mig(Row).GcMcgPDanga = fcMcgPDanga
        Mig(Row).GcMcgIik = fcMcgIik
        Mig(Row).GcMcgChaek = fcMcgChaek
        Mig(Row).GiMcgChaChk = fiMcgChaChk

        ' The chit totals are recomputed before the row is redrawn at grid index Row-1.
        Call ftComputeTotRtn()

        Call ftDisplayChtGods((Row - 1))

        DataGrid1.Focus()


    End Sub

    ''' <summary>
    ''' Copies the GcCde* price fields into the fcGcd* working fields, or sets them all to 0 when
    ''' GcGSkeyToGSno returns 0 for the key.
    ''' </summary>
    Private Sub ftReadGdsDangaMech(ByVal GdsKey As Decimal)

        Dim GdsNos As Decimal

        GdsNos = GcGSkeyToGSno(GdsKey)

        If GdsNos = 0 Then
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
        Else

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
        End If

    End Sub

    ''' <summary>
    ''' Each navigation button does nothing when foMaxRow is 0. Otherwise it unselects the current
    ''' row, moves within 0..foMaxRow-1 while keeping the column, selects the new row and refreshes
    ''' the title.
    ''' </summary>
    Private Sub GotoHomeCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoHomeCmd.Click
        Dim Row As Long
        Dim Col As Long

        If foMaxRow = 0 Then
            Exit Sub
        End If

        Row = DataGrid1.CurrentCell.RowNumber
        Col = DataGrid1.CurrentCell.ColumnNumber

        DataGrid1.UnSelect(Row)

        Row = 0

        DataGrid1.CurrentCell = New DataGridCell(Row, Col)
        DataGrid1.Select(Row)

        Call ftGridSeltTitle()


    End Sub

    Private Sub GotoPgUpCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoPgUpCmd.Click
        Dim Row As Long
        Dim Col As Long

        If foMaxRow = 0 Then
            Exit Sub
        End If

        Row = DataGrid1.CurrentCell.RowNumber
        Col = DataGrid1.CurrentCell.ColumnNumber

        DataGrid1.UnSelect(Row)

        ' Ten rows up, stopping at row 0; for example, row 4 goes to 0.
        Row = Row - 10
        If Row < 0 Then
            Row = 0
        End If

        DataGrid1.CurrentCell = New DataGridCell(Row, Col)
        DataGrid1.Select(Row)

        Call ftGridSeltTitle()

    End Sub

    Private Sub GotoUpCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoUpCmd.Click
        Dim Row As Long
        Dim Col As Long

        If foMaxRow = 0 Then
            Exit Sub
        End If

        Row = DataGrid1.CurrentCell.RowNumber
        Col = DataGrid1.CurrentCell.ColumnNumber

        DataGrid1.UnSelect(Row)

        Row = Row - 1
        If Row < 0 Then
            Row = 0
        End If

        DataGrid1.CurrentCell = New DataGridCell(Row, Col)
        DataGrid1.Select(Row)

        Call ftGridSeltTitle()

    End Sub

    Private Sub GotoDownCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoDownCmd.Click
        Dim Row As Long
        Dim Col As Long

        If foMaxRow = 0 Then
            Exit Sub
        End If

        Row = DataGrid1.CurrentCell.RowNumber
        Col = DataGrid1.CurrentCell.ColumnNumber

        DataGrid1.UnSelect(Row)

        Row = Row + 1
        ' Stops at the last grid row, foMaxRow-1.
        If Row > foMaxRow - 1 Then
            Row = foMaxRow - 1
        End If

        DataGrid1.CurrentCell = New DataGridCell(Row, Col)
        DataGrid1.Select(Row)

        Call ftGridSeltTitle()
    End Sub

    Private Sub GotoPgDnCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoPgDnCmd.Click
        Dim Row As Long
        Dim Col As Long

        If foMaxRow = 0 Then
            Exit Sub
        End If


        Row = DataGrid1.CurrentCell.RowNumber
        Col = DataGrid1.CurrentCell.ColumnNumber

        DataGrid1.UnSelect(Row)

        ' Ten rows down, stopping at the last row; for example, with foMaxRow 25, row 20 gives 30,
        ' which becomes 24.
        Row = Row + 10
        If Row > foMaxRow - 1 Then
            Row = foMaxRow - 1
        End If

        DataGrid1.CurrentCell = New DataGridCell(Row, Col)
        DataGrid1.Select(Row)

        Call ftGridSeltTitle()

    End Sub

    Private Sub GotoEndCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoEndCmd.Click
        Dim Row As Long
        Dim Col As Long

        If foMaxRow = 0 Then
            Exit Sub
        End If

        Row = DataGrid1.CurrentCell.RowNumber
        Col = DataGrid1.CurrentCell.ColumnNumber

        DataGrid1.UnSelect(Row)

        Row = foMaxRow - 1

        DataGrid1.CurrentCell = New DataGridCell(Row, Col)
        DataGrid1.Select(Row)

        Call ftGridSeltTitle()

    End Sub

    ''' <summary>
    ''' Builds the title from the first three cells of the current row: the first as a number
    ''' through Val, the other two trimmed with all spaces removed. GsGetDbLeftHan then shortens the
    ''' result with a limit of 32. With foMaxRow 0 the title is blank.
    ''' </summary>
    Private Sub ftGridSeltTitle()

        Dim sName As String

        sName = ""

        If foMaxRow > 0 Then
            sName = sName & Val(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 0).ToString)
            sName = sName & " "
            sName = sName & Replace(Trim(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 1).ToString), " ", "")
            sName = sName & " "
            sName = sName & Replace(Trim(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 2).ToString), " ", "")
            sName = sName & " "
        End If

        ChtTitleCmd.Text = GsGetDbLeftHan(Trim(sName), 32)

    End Sub

    Private Sub ChtEdtInputCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtEdtInputCmd.Click
        Call ftGdsEditExecute()

    End Sub

    Private Sub ftGdsEditExecute()
        Dim sNo As String

        fiEditRow = DataGrid1.CurrentCell.RowNumber + 1
        fiEditCol = DataGrid1.CurrentCell.ColumnNumber + 1

        If fiEditRow < 1 Or fiEditRow > 150 Then
            Exit Sub
        End If

        Me.Enabled = False
        Call GtMouseWait(1)
        Call GtDoEvents()

        fcBakGdsKey = Mig(fiEditRow).GcMcgGdsKey

        If Mig(fiEditRow).GcMcgGdsKey = 0 Then
            fiGodsInput = 0

            fcMcgGdsKey = 0
            fcMcgSu = 0
            fcMcgSu2 = 0
            fcMcgBox = 0
            fcMcgEa = 0
            fcMcgDanga = 0
            fcMcgGDanga = 0
            fcMcgHab = 0
            fcMcgGum = 0
            fcMcgBuga = 0
            fcMcgNtx = 0
            fcMcgZtax = 0
            fiMcgPasonChk = 0
            fcMcgPDanga = 0
            fcMcgIik = 0
            fcMcgChaek = 0
            fiMcgChaChk = 0
            fiMcgSss1 = 0
            fiMcgSss2 = 0
            fiMcgSss3 = 0
            fiMcgSss4 = 0
            fiMcgSss5 = 0
            fcGcdNo = 0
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

        Else
            fiGodsInput = 1

            fcMcgGdsKey = Mig((fiEditRow)).GcMcgGdsKey
            fcMcgSu = Mig((fiEditRow)).GcMcgSu
            fcMcgSu2 = Mig((fiEditRow)).GcMcgSu2
            fcMcgDanga = Mig((fiEditRow)).GcMcgDanga
            fcMcgGDanga = Mig((fiEditRow)).GcMcgGDanga
            fcMcgHab = Mig((fiEditRow)).GcMcgHab
            fcMcgGum = Mig(fiEditRow).GcMcgGum
            fcMcgBuga = Mig(fiEditRow).GcMcgBuga
            fcMcgNtx = Mig(fiEditRow).GcMcgNtx
            fcMcgZtax = Mig(fiEditRow).GcMcgZtax
            fiMcgPasonChk = Mig(fiEditRow).GiMcgPasonChk
            fcMcgPDanga = Mig(fiEditRow).GcMcgPDanga
            fcMcgIik = Mig(fiEditRow).GcMcgIik
            fcMcgChaek = Mig(fiEditRow).GcMcgChaek
            fiMcgChaChk = Mig(fiEditRow).GiMcgChaChk
            fiMcgSss1 = Mig(fiEditRow).GiMcgSss1
            fiMcgSss2 = Mig(fiEditRow).GiMcgSss2
            fiMcgSss3 = Mig(fiEditRow).GiMcgSss3
            fiMcgSss4 = Mig(fiEditRow).GiMcgSss4
            fiMcgSss5 = Mig(fiEditRow).GiMcgSss5
            fcGcdNo = GcdNo(fiEditRow)
            fsGcdName = GcdName(fiEditRow)
            fsGcdKyg = GcdKyg(fiEditRow)
            fsGcdBarcode = GcdBarcode(fiEditRow)
            fiGcdTax = GcdTax(fiEditRow)
            fiGcdZtax = GcdZtax(fiEditRow)
            fcGcdBoxSu = GcdBoxSu(fiEditRow)
            fcTpsMeip1 = TpsMeip1(fiEditRow)
            fcTpsMeip2 = TpsMeip2(fiEditRow)
            fcTpsMech1 = TpsMech1(fiEditRow)
            fcTpsMech2 = TpsMech2(fiEditRow)
            fsTpsBarcode = TpsBarcode(fiEditRow)

            Call GtSuBxConvertBoxEa(fcMcgSu, fcGcdBoxSu)
            fcMcgBox = GcBox
            fcMcgEa = GcEa

        End If

        ' The same fcBak* copies and fcMcgEdtGum sum as in ftDataGridEdit are taken for both empty
        ' and filled rows.
        fcBakMcgSu = fcMcgSu
        fcBakMcgBox = fcMcgBox
        fcBakMcgEa = fcMcgEa

        fcBakMcgDanga = fcMcgDanga
        fcBakMcgHab = fcMcgHab
        fcMcgEdtGum = GcAdd(GcAdd(fcMcgGum, fcMcgNtx, 0), fcMcgZtax, 0)
        fcBakMcgEdtGum = fcMcgEdtGum
        fcBakMcgBuga = fcMcgBuga

        ' The GsNos10 string is cut at positions 1-3, 4-6 and 7-10, and each part passes through
        ' Val, which drops leading zeros; for example, "0120030005" gives 12, 3 and 5.
        sNo = GsNos10(fcGcdNo, 0)
        ChtGdsNo0Txt.Text = GsCstr(Val(GsMid(sNo, 1, 3)), 1)
        ChtGdsNo1Txt.Text = GsCstr(Val(GsMid(sNo, 4, 3)), 1)
        ChtGdsNo2Txt.Text = GsCstr(Val(GsMid(sNo, 7, 4)), 1)

        Call ftDisplayGdsName()
        Call ftDisplayGdsEdit()

        Call GtMouseWait(0)
        Me.Enabled = True

        ' The input panel appears only after the form is re-enabled, and focus then goes to the
        ' first number box.
        GdsInputFme.Visible = True
        ChtGdsNo0Txt.Focus()

    End Sub

End Class
