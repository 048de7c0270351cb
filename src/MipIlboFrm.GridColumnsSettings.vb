' Rewrites the cells of DataGrid1 as formatted text, builds the grid's column layout, moves the
' selection, and saves or restores two per-user option settings. ftInitColsRtn installs a table
' style whose column order fixes the numeric column indices that ftDisplayNotDisp later reads and
' writes, so the two must be changed together. ftDisplayNotDisp reads each row's raw cell text,
' overwrites it with formatted strings, and labels total and subtotal rows. It also keeps a
' running balance in the shared field fcCarry, which feeds column 8 and the summary labels.
' foMaxRow and foMaxCol bound the row loop, the navigation and the column build, and
' ftReadSettingRtn and ftWriteSettingRtn store the option buttons as 0 or 1 under two keys for
' GsUserID.
Partial Public Class MipIlboFrm
    Inherits System.Windows.Forms.Form

#Region " Windows Form 디자이너에서 생성한 코드 "

#End Region

    Private Sub ftDisplayNotDisp()

        ' The seven title/value label pairs form a summary strip: only value labels 1 to 6 get
        ' numbers, and the loop below fills values 2 to 6, so any total the loop never reaches
        ' stays blank.
        ChtTotTitle1Lbl.Text = "이전잔액"
        ChtTotTitle2Lbl.Text = "매입금액"
        ChtTotTitle3Lbl.Text = "할인"
        ChtTotTitle4Lbl.Text = "지급금액"
        ChtTotTitle5Lbl.Text = "외상매입"
        ChtTotTitle6Lbl.Text = "현재잔액"
        ChtTotTitle7Lbl.Text = ""
        ' This must be read before the loop, because the loop adds to fcCarry, and this label must
        ' keep the balance as it stood on entry.
        ChtTotGum1Lbl.Text = GsCurToString140(fcCarry, 0) '이전잔액 
        ChtTotGum2Lbl.Text = ""
        ChtTotGum3Lbl.Text = ""
        ChtTotGum4Lbl.Text = ""
        ChtTotGum5Lbl.Text = ""
        ChtTotGum6Lbl.Text = ""
        ChtTotGum7Lbl.Text = ""
        Dim siRow As Long
        ' Each row is read as text, converted with Val, and written back formatted. Every later
        ' calculation in the row uses the strings captured before the overwrite, never the cell's
        ' new text.
        For siRow = 0 To foMaxRow - 1
            Dim scYear1 As String
            Dim scMonth As String
            Dim scDay1 As String
            Dim scYoil As String
            Dim scPriAmtp As String
            Dim scDcmp As String
            Dim scPayAmtp As String
            Dim scOutAmtp As String
            Dim scRefund5 As String
            Dim scPurAmt5 As String
            Dim scPurPrice As String
            Dim scGeneralPurchases5 As String
            Dim scCarryOver As String
            Dim scWiik1 As String
            Dim scWiik2 As String
            Dim scVat5 As String
            Dim scSupply5 As String
            Dim scPrice5 As String
            Dim scNtx As String

            Dim scZtax As String
            Dim scGeneral As String
            Dim scidetrg As String
            Dim scIpgoptrg As String
            Dim scJugotrg As String
            Dim scEtc As String


            scYear1 = Trim$(DataGrid1.Item(siRow, 0).ToString) '연도 
            scMonth = Trim$(DataGrid1.Item(siRow, 1).ToString) '월 
            scDay1 = Trim$(DataGrid1.Item(siRow, 2).ToString) '일

            scYoil = Trim$(DataGrid1.Item(siRow, 3).ToString)
            ' The weekday is computed from the row's own year, month and day cells. Total rows
            ' with zero date parts have this value replaced below.
            DataGrid1.Item(siRow, 3) = GsYoil(Val(scYear1), Val(scMonth), Val(scDay1)) '요일 

            scPriAmtp = Trim$(DataGrid1.Item(siRow, 4).ToString) '매입금액 
            DataGrid1.Item(siRow, 4) = GsCurToString140(Val(scPriAmtp), 0) '매입금액 

            scDcmp = Trim$(DataGrid1.Item(siRow, 5).ToString) '할인 
            DataGrid1.Item(siRow, 5) = GsCurToString140(Val(scDcmp), 0) '할인 

            scPayAmtp = Trim$(DataGrid1.Item(siRow, 6).ToString) '지급금액 
            DataGrid1.Item(siRow, 6) = GsCurToString140(Val(scPayAmtp), 0) '지급금액 

            scOutAmtp = Trim$(DataGrid1.Item(siRow, 7).ToString) '외상매입 
            DataGrid1.Item(siRow, 7) = GsCurToString140(Val(scOutAmtp), 0) '외상매입 

            ' Column 8 is only read here. Its displayed value is decided at the end of the loop
            ' body from the running balance, not from the stored cell.
            scCarryOver = Trim$(DataGrid1.Item(siRow, 8).ToString) '현재잔액 
            scRefund5 = Trim$(DataGrid1.Item(siRow, 9).ToString) '교환 
            DataGrid1.Item(siRow, 9) = GsCurToString140(Val(scRefund5), 0) '교환 

            scPurPrice = Trim$(DataGrid1.Item(siRow, 10).ToString) '반품 
            DataGrid1.Item(siRow, 10) = GsCurToString140(Val(scPurPrice), 0) '반품 

            ' Column 12 is captured before column 11 is written, because column 11 is derived from
            ' it: for example, raw 5000 in column 4 and 1200 in column 12 give column 11 the
            ' formatted value of 6200.
            scGeneralPurchases5 = Trim$(DataGrid1.Item(siRow, 12).ToString) '예상판매+소계 
            DataGrid1.Item(siRow, 12) = GsCurToString140(Val(scGeneralPurchases5), 0) '예상판매+소계 

            scPurAmt5 = Trim$(DataGrid1.Item(siRow, 11).ToString) '예상판매 
            DataGrid1.Item(siRow, 11) = GsCurToString140(Val(scPriAmtp) + Val(scGeneralPurchases5), 0) '예상판매 

            scWiik1 = Trim$(DataGrid1.Item(siRow, 13).ToString) '예상이익 
            ' Columns 13 and 14 are derived from the same two raw values through GcWiik1 and
            ' GcWiik2, and are formatted with GsCurToString122 instead of GsCurToString140.
            DataGrid1.Item(siRow, 13) = GsCurToString122(GcWiik1(Val(scGeneralPurchases5), Val(scPriAmtp)), 0) '예상이익 

            scWiik2 = Trim$(DataGrid1.Item(siRow, 14).ToString) '매익율 
            DataGrid1.Item(siRow, 14) = GsCurToString122(GcWiik2(Val(scGeneralPurchases5), Val(scPriAmtp)), 0) '매익율 

            scVat5 = Trim$(DataGrid1.Item(siRow, 15).ToString) '과세매입 
            DataGrid1.Item(siRow, 15) = GsCurToString140(Val(scVat5), 0) '과세매입 

            scSupply5 = Trim$(DataGrid1.Item(siRow, 16).ToString) '공급가 
            DataGrid1.Item(siRow, 16) = GsCurToString140(Val(scSupply5), 0) '공급가 

            scPrice5 = Trim$(DataGrid1.Item(siRow, 17).ToString) '세액 
            DataGrid1.Item(siRow, 17) = GsCurToString140(Val(scPrice5), 0) '세액 

            scNtx = Trim$(DataGrid1.Item(siRow, 18).ToString) '면세매입 
            DataGrid1.Item(siRow, 18) = GsCurToString140(Val(scNtx), 0) '면세매입 

            scZtax = Trim$(DataGrid1.Item(siRow, 19).ToString) '영세매입 
            DataGrid1.Item(siRow, 19) = GsCurToString140(Val(scZtax), 0) '영세매입 

            scGeneral = Trim$(DataGrid1.Item(siRow, 20).ToString) '매입금액p 
            DataGrid1.Item(siRow, 20) = GsCurToString140(Val(scGeneral), 0) '매입금액p 

            scidetrg = Trim$(DataGrid1.Item(siRow, 21).ToString) '할인p 
            DataGrid1.Item(siRow, 21) = GsCurToString140(Val(scidetrg), 0) '할인p 

            scIpgoptrg = Trim$(DataGrid1.Item(siRow, 22).ToString) '실매입액p 
            DataGrid1.Item(siRow, 22) = GsCurToString140(Val(scIpgoptrg), 0) '실매입액p 

            scJugotrg = Trim$(DataGrid1.Item(siRow, 23).ToString) '지급금액p 
            DataGrid1.Item(siRow, 23) = GsCurToString140(Val(scJugotrg), 0) '지급금액p 

            ' scJugotrg is reused for columns 24 to 26. Each value is read and written back before
            ' the variable is reassigned, so no column's value leaks into the next.
            scJugotrg = Trim$(DataGrid1.Item(siRow, 24).ToString) '현금매입p 
            DataGrid1.Item(siRow, 24) = GsCurToString140(Val(scJugotrg), 0) '현금매입p 

            scJugotrg = Trim$(DataGrid1.Item(siRow, 25).ToString) '외상매입p 
            DataGrid1.Item(siRow, 25) = GsCurToString140(Val(scJugotrg), 0) '외상매입p 

            scJugotrg = Trim$(DataGrid1.Item(siRow, 26).ToString) '외상지급p 
            DataGrid1.Item(siRow, 26) = GsCurToString140(Val(scJugotrg), 0) '외상지급p 

            scEtc = Trim$(DataGrid1.Item(siRow, 27).ToString) '기타 

            ' The row type is taken from the date parts. Year, month and day all zero marks the
            ' grand total row. Day zero alone marks a month subtotal. Either label replaces the
            ' weekday written above.
            If Val(scYear1) = 0 And Val(scMonth) = 0 And Val(scDay1) = 0 Then
                DataGrid1.Item(siRow, 3) = "合計"
            ElseIf Val(scDay1) = 0 Then
                DataGrid1.Item(siRow, 3) = "月計"
            End If

            ' Row 0 only shows the carried-in balance and supplies totals for purchase, discount,
            ' payment and credit purchase to labels 2 to 5. It does not change fcCarry.
            If siRow = 0 Then
                DataGrid1.Item(siRow, 8) = GsCurToString140(fcCarry, 0)
                ChtTotGum2Lbl.Text = GsCurToString140(Val(scPriAmtp), 0) '매입금액
                ChtTotGum3Lbl.Text = GsCurToString140(Val(scDcmp), 0) '할인
                ChtTotGum4Lbl.Text = GsCurToString140(Val(scPayAmtp), 0) '지급금액 
                ChtTotGum5Lbl.Text = GsCurToString140(Val(scOutAmtp), 0) '외상매입 
            ElseIf Val(scDay1) <> 0 Or SetMonViewChk.Checked = True Then
                fcCarry = fcCarry + Val(scPriAmtp) - Val(scDcmp) - Val(scPayAmtp)
                DataGrid1.Item(siRow, 8) = GsCurToString140(fcCarry, 0)
                ' Label 6 ends up holding the balance after the last row that advanced it. It
                ' stays blank if no row did.
                ChtTotGum6Lbl.Text = GsCurToString140(fcCarry, 0) '현재잔액
            Else
                ' With the check box cleared, month subtotal rows show no balance, so their
                ' amounts are not counted twice on top of the day rows.
                DataGrid1.Item(siRow, 8) = ""
            End If
        Next siRow
    End Sub

    ''' <summary>
    ''' Selects the first cell of row oRow and highlights the row. Nothing is done when the grid has
    ''' no rows, and only an index past the last row is clamped. For example, oRow 50 with foMaxRow
    ''' 10 selects row 9.
    ''' </summary>
    Private Sub ftGotoDataGrid(ByVal oRow As Long)
        If foMaxRow = 0 Then Exit Sub
        If oRow > foMaxRow - 1 Then
            oRow = foMaxRow - 1
        End If

        DataGrid1.CurrentCell = New DataGridCell(oRow, 0)
        DataGrid1.Select(oRow)
    End Sub

    Private Sub InitColsCmd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles InitColsCmd.Click
        ' Passing 0 rebuilds the columns with every width forced to 30. The column rebuild is
        ' skipped when no columns are defined, but the selection still moves to the top row.
        If foMaxCol > 0 Then
            ftInitColsRtn(0)
        End If
        ftGotoDataGrid(0)
    End Sub

    ''' <summary>
    ''' Builds a single DataGridTableStyle and makes it the grid's only style. Position liCol
    ''' becomes grid column index liCol - 1, which is the numbering ftDisplayNotDisp relies on (for
    ''' example, liCol 9 is column 8).
    ''' </summary>
    Private Sub ftInitColsRtn(ByVal iSel As Integer)
        '===================================================
        ' 프로젝트: 일보관리 
        ' 詳  細: 일보적용
        '===================================================

        Dim loStyle As New DataGridTableStyle
        With loStyle
            ' The grid applies a table style only to a table whose name equals this MappingName,
            ' so it must match the name of the bound table.
            .MappingName = "WelderixDataTable"
            .GridColumnStyles.Clear()
            Dim liCol As Integer
            ' foMaxCol decides how many columns appear. A value below 28 drops the trailing ones,
            ' and positions above 28 match no branch and get a column with empty MappingName and
            ' header.
            For liCol = 1 To foMaxCol
                Dim loColumn As New DataGridTextBoxColumn
                If liCol = 1 Then
                    loColumn.MappingName = "연도"
                    loColumn.HeaderText = "연도"
                    loColumn.Width = 30
                    loColumn.NullText = ""
                End If
                If liCol = 2 Then
                    loColumn.MappingName = "월"
                    loColumn.HeaderText = "월"
                    loColumn.Width = 20
                    loColumn.NullText = ""
                End If
                If liCol = 3 Then
                    loColumn.MappingName = "일"
                    loColumn.HeaderText = "일"
                    loColumn.Width = 20
                    loColumn.NullText = ""
                End If
                If liCol = 4 Then
                    loColumn.MappingName = "요일"
                    loColumn.HeaderText = "요일"
                    loColumn.Width = 20
                    loColumn.NullText = ""
                End If
                If liCol = 5 Then
                    loColumn.MappingName = "매입금액"
                    loColumn.HeaderText = "매입금액"
                    loColumn.Width = 70
                    loColumn.NullText = ""
                End If
                If liCol = 6 Then
                    loColumn.MappingName = "할인"
                    loColumn.HeaderText = "할인"
                    loColumn.Width = 50
                    loColumn.NullText = ""
                End If
                If liCol = 7 Then
                    loColumn.MappingName = "지급금액"
                    loColumn.HeaderText = "지급금액"
                    loColumn.Width = 70
                    loColumn.NullText = ""
                End If
                If liCol = 8 Then
                    loColumn.MappingName = "외상매입"
                    loColumn.HeaderText = "외상매입"
                    loColumn.Width = 70
                    loColumn.NullText = ""
                End If

                If liCol = 9 Then
                    loColumn.MappingName = "현재잔액"
                    loColumn.HeaderText = "현재잔액"
                    loColumn.Width = 70
                    loColumn.NullText = ""
                End If

                If liCol = 10 Then
                    loColumn.MappingName = "교환"
                    loColumn.HeaderText = "교환"
                    loColumn.Width = 70
                    loColumn.NullText = ""
                End If

                If liCol = 11 Then
                    loColumn.MappingName = "반품"
                    loColumn.HeaderText = "반품"
                    loColumn.Width = 70
                    loColumn.NullText = ""
                End If

                If liCol = 12 Then
                    loColumn.MappingName = "예상판매"
                    loColumn.HeaderText = "예상판매"
                    loColumn.Width = 70
                    loColumn.NullText = ""
                End If
                If liCol = 13 Then
                    loColumn.MappingName = "예상이익"
                    loColumn.HeaderText = "예상이익"
                    loColumn.Width = 70
                    loColumn.NullText = ""
                End If
                If liCol = 14 Then
                    loColumn.MappingName = "매익율"
                    loColumn.HeaderText = "매익율"
                    loColumn.Width = 50
                    loColumn.NullText = ""
                End If
                If liCol = 15 Then
                    loColumn.MappingName = "이익율"
                    loColumn.HeaderText = "이익율"
                    loColumn.Width = 50
                    loColumn.NullText = ""
                End If
                If liCol = 16 Then
                    loColumn.MappingName = "과세매입"
                    loColumn.HeaderText = "과세매입"
                    loColumn.Width = 70
                    loColumn.NullText = ""
                End If
                If liCol = 17 Then
                    loColumn.MappingName = "공급가"
                    loColumn.HeaderText = "공급가"
                    loColumn.Width = 70
                    loColumn.NullText = ""
                End If
                If liCol = 18 Then
                    loColumn.MappingName = "세액"
                    loColumn.HeaderText = "세액"
                    loColumn.Width = 70
                    loColumn.NullText = ""
                End If
                If liCol = 19 Then
                    loColumn.MappingName = "면세매입"
                    loColumn.HeaderText = "면세매입"
                    loColumn.Width = 70
                    loColumn.NullText = ""
                End If
                If liCol = 20 Then
                    loColumn.MappingName = "영세매입"
                    loColumn.HeaderText = "영세매입"
                    loColumn.Width = 70
                    loColumn.NullText = ""
                End If
                If liCol = 21 Then
                    loColumn.MappingName = "매입금액p"
                    loColumn.HeaderText = "매입금액p"
                    loColumn.Width = 70
                    loColumn.NullText = ""
                End If
                If liCol = 22 Then
                    loColumn.MappingName = "할인p"
                    loColumn.HeaderText = "할인p"
                    loColumn.Width = 50
                    loColumn.NullText = ""
                End If
                If liCol = 23 Then
                    loColumn.MappingName = "실매입액p"
                    loColumn.HeaderText = "실매입액p"
                    loColumn.Width = 70
                    loColumn.NullText = ""
                End If
                If liCol = 24 Then
                    loColumn.MappingName = "지급금액p"
                    loColumn.HeaderText = "지급금액p"
                    loColumn.Width = 70
                    loColumn.NullText = ""
                End If
                If liCol = 25 Then
                    loColumn.MappingName = "현금매입p"
                    loColumn.HeaderText = "현금매입p"
                    loColumn.Width = 70
                    loColumn.NullText = ""
                End If
                If liCol = 26 Then
                    loColumn.MappingName = "외상매입p"
                    loColumn.HeaderText = "외상매입p"
                    loColumn.Width = 70
                    loColumn.NullText = ""
                End If
                If liCol = 27 Then
                    loColumn.MappingName = "외상지급p"
                    loColumn.HeaderText = "외상지급p"
                    loColumn.Width = 70
                    loColumn.NullText = ""
                End If
                If liCol = 28 Then
                    loColumn.MappingName = "기타"
                    loColumn.HeaderText = "기타"
                    loColumn.Width = 50
                    loColumn.NullText = ""
                End If


                ' Any iSel other than 0 keeps the per-column widths set above. 0 replaces them all
                ' with 30.
                If iSel = 0 Then
                    loColumn.Width = 30
                End If

                loStyle.GridColumnStyles.Add(loColumn)
            Next liCol
        End With
        ' The style collection is cleared first because it does not accept two styles with the
        ' same MappingName, so adding a second one on a repeat call would fail.
        DataGrid1.TableStyles.Clear()
        DataGrid1.TableStyles.Add(loStyle)
        DataGrid1.Focus()

    End Sub

    Private Sub ftReadSettingRtn()

        '================================================================================
        '詳  細  : 환경변수 읽기
        '================================================================================
        Dim liSetData As Integer

        ' A stored 1 selects the second order option. Every other value, 0 included, falls back to
        ' the first, so one of the two buttons is always checked.
        liSetData = GiGetEnvironment(GsUserID, "MipIlboOrder", 1)
        If liSetData = 1 Then
            ChtOdr2Opt.Checked = True
        Else
            ChtOdr1Opt.Checked = True
        End If


        '포인트 2003.03.06
        '최초 생성
        liSetData = GiGetEnvironment(GsUserID, "MipIlboPts", 1)
        ' Values outside 0 to 1 are forced to 0, so exactly one of the two option buttons is
        ' checked even if the stored setting is corrupt.
        If liSetData < 0 Or liSetData > 1 Then
            liSetData = 0
        End If

        If liSetData = 0 Then ChtPtsSel1Opt.Checked = True
        If liSetData = 1 Then ChtPtsSel2Opt.Checked = True

    End Sub

    ''' <summary>
    ''' Mirrors ftReadSettingRtn: each button pair is written as 0 or 1 under the same keys it is
    ''' read from, so reading back restores the same checked buttons.
    ''' </summary>
    Private Sub ftWriteSettingRtn()

        '================================================================================
        '詳  細  : 환경변수 기록
        '================================================================================
        Dim liSetData As Integer

        liSetData = 0
        If ChtOdr2Opt.Checked = True Then liSetData = 1

        GiUpdateEnvironment(GsUserID, "MipIlboOrder", liSetData, 1)

        '포인트 사용구분 2003.02.21
        liSetData = 0
        ' If neither option is checked, the value stays 0. When read back, that value checks the
        ' first option.
        If ChtPtsSel1Opt.Checked = True Then liSetData = 0
        If ChtPtsSel2Opt.Checked = True Then liSetData = 1

        GiUpdateEnvironment(GsUserID, "MipIlboPts", liSetData, 1)

    End Sub

    '2000.12.16


End Class
