' Formats a grid of dated sales, discount, collection and balance figures for MchIlboFrm, and sets
' up its columns and saved options. ftInitColsRtn builds the single table style whose 28 named
' columns fix the grid index that ftDisplayNotDisp reads: index n holds the column built when A =
' n + 1. ftDisplayNotDisp rewrites each row's raw cell values as display strings and advances the
' field fcCarry as a running balance. It fills the total labels from row 0 and from the last
' balance. ftGotoDataGrid moves the cursor after a rebuild, and the two setting routines store and
' restore two option-button choices per user under fixed keys.
Imports bbpdaapi.basEnvironment
Imports bbpdaapi.basDateChange
Imports bbpdaapi.basValue

Partial Public Class MchIlboFrm
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Must run on rows whose cells still hold unformatted numbers, with fcCarry set to the opening
    ''' balance. Each cell is read as text before it is overwritten, and Val takes only the leading
    ''' numeric part of a string, with an empty cell giving 0. fcCarry is changed in place and ends
    ''' holding the last running balance, so a second call starts from that value, not from the
    ''' opening one.
    ''' </summary>
    Private Sub ftDisplayNotDisp()


        ChtTotTitle1Lbl.Text = "이전잔액"
        ChtTotTitle2Lbl.Text = "매출금액"
        ChtTotTitle3Lbl.Text = "할인"
        ChtTotTitle4Lbl.Text = "수금금액"
        ChtTotTitle5Lbl.Text = "외상매출"
        ChtTotTitle6Lbl.Text = "현재잔액"
        ChtTotTitle7Lbl.Text = ""

        ' The first total shows fcCarry before the loop changes it, which is the opening balance;
        ' totals 2 to 7 stay blank until the loop fills them.
        ChtTotGum1Lbl.Text = GsCurToString140(fcCarry, 0)
        ChtTotGum2Lbl.Text = ""
        ChtTotGum3Lbl.Text = ""
        ChtTotGum4Lbl.Text = ""
        ChtTotGum5Lbl.Text = ""
        ChtTotGum6Lbl.Text = ""
        ChtTotGum7Lbl.Text = ""

        ' With foMaxRow of 0 the loop does not run, and only the titles and the opening balance
        ' appear.
        For I = 0 To foMaxRow - 1
            Dim Sa0 = Trim(DataGrid1.Item(I, 0).ToString)
            Dim Sa1 = Trim(DataGrid1.Item(I, 1).ToString)
            Dim Sa2 = Trim(DataGrid1.Item(I, 2).ToString)
            Dim Sa3 = Trim(DataGrid1.Item(I, 3).ToString)
            ' Column 3 is replaced by a value built from the year, month and day in columns 0 to
            ' 2; total and month-total rows overwrite it again further down.
            DataGrid1.Item(I, 3) = GsYoil(Val(Sa0), Val(Sa1), Val(Sa2))
            Dim Sa4 = Trim(DataGrid1.Item(I, 4).ToString)
            DataGrid1.Item(I, 4) = GsCurToString140(Val(Sa4), 0)
            Dim Sa5 = Trim(DataGrid1.Item(I, 5).ToString)
            DataGrid1.Item(I, 5) = GsCurToString140(Val(Sa5), 0)
            Dim Sa6 = Trim(DataGrid1.Item(I, 6).ToString)
            DataGrid1.Item(I, 6) = GsCurToString140(Val(Sa6), 0)
            Dim Sa7 = Trim(DataGrid1.Item(I, 7).ToString)
            DataGrid1.Item(I, 7) = GsCurToString140(Val(Sa7), 0)
            Dim Sa8 = Trim(DataGrid1.Item(I, 8).ToString)
            Dim Sa9 = Trim(DataGrid1.Item(I, 9).ToString)
            DataGrid1.Item(I, 9) = GsCurToString140(Val(Sa9), 0)
            Dim Sa10 = Trim(DataGrid1.Item(I, 10).ToString)
            DataGrid1.Item(I, 10) = GsCurToString140(Val(Sa10), 0)
            ' Sa12 is captured before column 12 is rewritten, so the column 11 value below is
            ' computed from the raw number rather than from formatted text.
            Dim Sa12 = Trim(DataGrid1.Item(I, 12).ToString)
            DataGrid1.Item(I, 12) = GsCurToString140(Val(Sa12), 0)
            Dim Sa11 = Trim(DataGrid1.Item(I, 11).ToString)
            ' Column 11 (header 매출원가) is derived as column 4 minus column 12 (매출금액 minus 매출이익);
            ' for example, 500 and 200 give 300.
            DataGrid1.Item(I, 11) = GsCurToString140(Val(Sa4) - Val(Sa12), 0)

            Dim Sa13 = Trim(DataGrid1.Item(I, 13).ToString)
            ' Columns 13 and 14 come from GcPiik1 and GcPiik2 applied to the raw column 12 and
            ' column 4 values, and are formatted with GsCurToString122 instead of
            ' GsCurToString140.
            DataGrid1.Item(I, 13) = GsCurToString122(GcPiik1(Val(Sa12), Val(Sa4)), 0)
            Dim Sa14 = Trim(DataGrid1.Item(I, 14).ToString)
            DataGrid1.Item(I, 14) = GsCurToString122(GcPiik2(Val(Sa12), Val(Sa4)), 0)
            Dim Sa15 = Trim(DataGrid1.Item(I, 15).ToString)
            DataGrid1.Item(I, 15) = GsCurToString140(Val(Sa15), 0)
            Dim Sa16 = Trim(DataGrid1.Item(I, 16).ToString)
            DataGrid1.Item(I, 16) = GsCurToString140(Val(Sa16), 0)
            Dim Sa17 = Trim(DataGrid1.Item(I, 17).ToString)
            DataGrid1.Item(I, 17) = GsCurToString140(Val(Sa17), 0)
            Dim Sa18 = Trim(DataGrid1.Item(I, 18).ToString)
            DataGrid1.Item(I, 18) = GsCurToString140(Val(Sa18), 0)
            Dim Sa19 = Trim(DataGrid1.Item(I, 19).ToString)
            DataGrid1.Item(I, 19) = GsCurToString140(Val(Sa19), 0)
            Dim Sa20 = Trim(DataGrid1.Item(I, 20).ToString)
            DataGrid1.Item(I, 20) = GsCurToString140(Val(Sa20), 0)
            Dim Sa21 = Trim(DataGrid1.Item(I, 21).ToString)
            DataGrid1.Item(I, 21) = GsCurToString140(Val(Sa21), 0)
            Dim Sa22 = Trim(DataGrid1.Item(I, 22).ToString)
            DataGrid1.Item(I, 22) = GsCurToString140(Val(Sa22), 0)
            Dim Sa23 = Trim(DataGrid1.Item(I, 23).ToString)
            DataGrid1.Item(I, 23) = GsCurToString140(Val(Sa23), 0)
            Dim Sa24 = Trim(DataGrid1.Item(I, 24).ToString)
            DataGrid1.Item(I, 24) = GsCurToString140(Val(Sa24), 0)
            Dim Sa25 = Trim(DataGrid1.Item(I, 25).ToString)
            DataGrid1.Item(I, 25) = GsCurToString140(Val(Sa25), 0)
            Dim Sa26 = Trim(DataGrid1.Item(I, 26).ToString)
            DataGrid1.Item(I, 26) = GsCurToString140(Val(Sa26), 0)
            Dim Sa27 = Trim(DataGrid1.Item(I, 27).ToString)
            ' A row with year, month and day all zero or blank is labelled 合計; otherwise a zero
            ' day marks a 月計 row. Both replace the text set in column 3 earlier.
            If Val(Sa0) = 0 And Val(Sa1) = 0 And Val(Sa2) = 0 Then
                DataGrid1.Item(I, 3) = "合計"
            Else
                If Val(Sa2) = 0 Then
                    DataGrid1.Item(I, 3) = "月計"
                End If
            End If
            ' Row 0 is not added to the balance. It shows the opening fcCarry in column 8 and
            ' supplies the values for total labels 2 to 5 from its columns 4 to 7.
            If I = 0 Then
                DataGrid1.Item(I, 8) = GsCurToString140(fcCarry, 0)

                ChtTotGum2Lbl.Text = GsCurToString140(Val(Sa4), 0)
                ChtTotGum3Lbl.Text = GsCurToString140(Val(Sa5), 0)
                ChtTotGum4Lbl.Text = GsCurToString140(Val(Sa6), 0)
                ChtTotGum5Lbl.Text = GsCurToString140(Val(Sa7), 0)
            Else
                ' Rows with a day, and every later row when SetMonViewChk is checked, advance the
                ' balance by sales minus discount minus collection. For example, fcCarry 1000 with
                ' columns 4, 5 and 6 of 500, 50 and 200 becomes 1250. Label 6 is overwritten on
                ' each such row, so it ends with the last balance.
                If Not (Val(Sa2) = 0) Or SetMonViewChk.Checked = True Then
                    fcCarry = CType(fcCarry + Val(Sa4) - Val(Sa5) - Val(Sa6), Decimal)
                    DataGrid1.Item(I, 8) = GsCurToString140(fcCarry, 0)
                    ChtTotGum6Lbl.Text = GsCurToString140(fcCarry, 0)
                Else
                    ' With SetMonViewChk unchecked, rows with a zero day leave column 8 blank and
                    ' do not change fcCarry.
                    DataGrid1.Item(I, 8) = ""
                End If
            End If

        Next
    End Sub

    ''' <summary>
    ''' Clamps oRow to the last row, then makes column 0 of that row current and selects it. The If
    ''' treats foMaxRow as a Boolean, so nothing happens when it is 0; a negative oRow is not
    ''' clamped.
    ''' </summary>
    Private Sub ftGotoDataGrid(ByVal oRow As Long)
        If foMaxRow Then
            If oRow > foMaxRow - 1 Then oRow = foMaxRow - 1
            DataGrid1.CurrentCell = New DataGridCell(oRow, 0)
            DataGrid1.Select(oRow)
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the column styles with iSel 0, which gives every column width 30, then returns the
    ''' cursor to row 0. ftGotoDataGrid still runs when foMaxCol is 0 and does nothing if there are
    ''' no rows.
    ''' </summary>
    Private Sub InitColsCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InitColsCmd.Click
        If foMaxCol > 0 Then ftInitColsRtn(0)
        ftGotoDataGrid(0)
    End Sub

    ''' <summary>
    ''' Builds one DataGridTableStyle of foMaxCol text columns. Its MappingName must equal the
    ''' TableName of the DataTable bound to DataGrid1, and each column MappingName must equal a
    ''' DataTable column name, or the grid does not apply the style. Columns 1 to 28 are defined,
    ''' and grid index is A minus 1.
    ''' </summary>
    Private Sub ftInitColsRtn(ByVal iSel As Integer)
        Dim aTableStyle As New DataGridTableStyle()

        aTableStyle.MappingName = "WelderixDataTable"
        aTableStyle.GridColumnStyles.Clear()

        Dim A As Integer
        For A = 1 To foMaxCol
            Dim aTextCol As New DataGridTextBoxColumn()
            If A = 1 Then
                aTextCol.MappingName = "연도"
                aTextCol.HeaderText = "연도"
                aTextCol.Width = 30
                ' An empty NullText shows DBNull cells as blank instead of the grid's default null
                ' text.
                aTextCol.NullText = ""
            End If

            If A = 2 Then
                aTextCol.MappingName = "월"
                aTextCol.HeaderText = "월"
                aTextCol.Width = 20
                aTextCol.NullText = ""
            End If

            If A = 3 Then
                aTextCol.MappingName = "일"
                aTextCol.HeaderText = "일"
                aTextCol.Width = 20
                aTextCol.NullText = ""
            End If
            If A = 4 Then
                aTextCol.MappingName = "요일"
                aTextCol.HeaderText = "요일"
                aTextCol.Width = 20
                aTextCol.NullText = ""
            End If
            If A = 5 Then
                aTextCol.MappingName = "매출금액"
                aTextCol.HeaderText = "매출금액"
                aTextCol.Width = 70
                aTextCol.NullText = ""
            End If
            If A = 6 Then
                aTextCol.MappingName = "할인"
                aTextCol.HeaderText = "할인"
                aTextCol.Width = 50
                aTextCol.NullText = ""
            End If
            If A = 7 Then
                aTextCol.MappingName = "수금금액"
                aTextCol.HeaderText = "수금금액"
                aTextCol.Width = 70
                aTextCol.NullText = ""
            End If
            If A = 8 Then
                aTextCol.MappingName = "외상매출"
                aTextCol.HeaderText = "외상매출"
                aTextCol.Width = 70
                aTextCol.NullText = ""
            End If
            If A = 9 Then
                aTextCol.MappingName = "현재잔액"
                aTextCol.HeaderText = "현재잔액"
                aTextCol.Width = 70
                aTextCol.NullText = ""
            End If
            If A = 10 Then
                aTextCol.MappingName = "교환"
                aTextCol.HeaderText = "교환"
                aTextCol.Width = 70
                aTextCol.NullText = ""
            End If
            If A = 11 Then
                aTextCol.MappingName = "반품"
                aTextCol.HeaderText = "반품"
                aTextCol.Width = 70
                aTextCol.NullText = ""
            End If
            If A = 12 Then
                aTextCol.MappingName = "매출원가"
                aTextCol.HeaderText = "매출원가"
                aTextCol.Width = 70
                aTextCol.NullText = ""
            End If
            If A = 13 Then
                aTextCol.MappingName = "매출이익"
                aTextCol.HeaderText = "매출이익"
                aTextCol.Width = 70
                aTextCol.NullText = ""
            End If
            If A = 14 Then
                aTextCol.MappingName = "매익율"
                aTextCol.HeaderText = "매익율"
                aTextCol.Width = 50
                aTextCol.NullText = ""
            End If
            If A = 15 Then
                aTextCol.MappingName = "이익율"
                aTextCol.HeaderText = "이익율"
                aTextCol.Width = 50
                aTextCol.NullText = ""
            End If
            If A = 16 Then
                aTextCol.MappingName = "과세매출"
                aTextCol.HeaderText = "과세매출"
                aTextCol.Width = 70
                aTextCol.NullText = ""
            End If
            If A = 17 Then
                aTextCol.MappingName = "공급가"
                aTextCol.HeaderText = "공급가"
                aTextCol.Width = 70
                aTextCol.NullText = ""
            End If
            If A = 18 Then
                aTextCol.MappingName = "세액"
                aTextCol.HeaderText = "세액"
                aTextCol.Width = 70
                aTextCol.NullText = ""
            End If
            If A = 19 Then
                aTextCol.MappingName = "면세매출"
                aTextCol.HeaderText = "면세매출"
                aTextCol.Width = 70
                aTextCol.NullText = ""
            End If
            If A = 20 Then
                aTextCol.MappingName = "영세매출"
                aTextCol.HeaderText = "영세매출"
                aTextCol.Width = 70
                aTextCol.NullText = ""
            End If
            If A = 21 Then
                aTextCol.MappingName = "매출금액p"
                aTextCol.HeaderText = "매출금액p"
                aTextCol.Width = 70
                aTextCol.NullText = ""
            End If
            If A = 22 Then
                aTextCol.MappingName = "할인p"
                aTextCol.HeaderText = "할인p"
                aTextCol.Width = 50
                aTextCol.NullText = ""
            End If
            If A = 23 Then
                aTextCol.MappingName = "실매출액p"
                aTextCol.HeaderText = "실매출액p"
                aTextCol.Width = 70
                aTextCol.NullText = ""
            End If
            If A = 24 Then
                aTextCol.MappingName = "수금금액p"
                aTextCol.HeaderText = "수금금액p"
                aTextCol.Width = 70
                aTextCol.NullText = ""
            End If
            If A = 25 Then
                aTextCol.MappingName = "현금매출p"
                aTextCol.HeaderText = "현금매출p"
                aTextCol.Width = 70
                aTextCol.NullText = ""
            End If
            If A = 26 Then
                aTextCol.MappingName = "외상매출p"
                aTextCol.HeaderText = "외상매출p"
                aTextCol.Width = 70
                aTextCol.NullText = ""
            End If
            If A = 27 Then
                aTextCol.MappingName = "외매회수p"
                aTextCol.HeaderText = "외매회수p"
                aTextCol.Width = 70
                aTextCol.NullText = ""
            End If
            If A = 28 Then
                aTextCol.MappingName = "기타"
                aTextCol.HeaderText = "기타"
                aTextCol.Width = 50
                aTextCol.NullText = ""
            End If


            ' iSel 0 overrides the per-column widths above with 30 for every column; any other
            ' value keeps them.
            If iSel = 0 Then
                aTextCol.Width = 30
            End If
            aTableStyle.GridColumnStyles.Add(aTextCol)
        Next
        ' Clearing first leaves exactly one table style, so a repeated call replaces the previous
        ' layout.
        DataGrid1.TableStyles.Clear()
        DataGrid1.TableStyles.Add(aTableStyle)
        DataGrid1.Focus()
    End Sub

    ''' <summary>
    ''' Restores the two option choices saved by ftWriteSettingRtn under the same keys for GsUserID.
    ''' For MchIlboOrder only 1 selects ChtOdr2Opt, and every other value selects ChtOdr1Opt.
    ''' </summary>
    Private Sub ftReadSettingRtn()
        Dim I As Integer
        I = GiGetEnvironment(GsUserID, "MchIlboOrder", 1)
        If I = 1 Then
            ChtOdr2Opt.Checked = True
        Else
            ChtOdr1Opt.Checked = True
        End If
        Dim J As Integer
        J = GiGetEnvironment(GsUserID, "MchIlboPts", 1)
        ' Values outside 0 to 1 fall back to 0, so exactly one of the two ChtPtsSel options ends
        ' up checked.
        If J < 0 Or J > 1 Then J = 0
        If J = 0 Then ChtPtsSel1Opt.Checked = True
        If J = 1 Then ChtPtsSel2Opt.Checked = True
    End Sub

    ''' <summary>
    ''' Writes 1 or 0 for each option group so that ftReadSettingRtn maps them back to the same
    ''' buttons. If neither ChtPtsSel option is checked, 0 is stored.
    ''' </summary>
    Private Sub ftWriteSettingRtn()
        Dim I As Integer
        I = 0
        If ChtOdr2Opt.Checked = True Then I = 1
        Call GiUpdateEnvironment(GsUserID, "MchIlboOrder", I, 1)
        Dim J As Integer
        J = 0
        If ChtPtsSel1Opt.Checked = True Then J = 0
        If ChtPtsSel2Opt.Checked = True Then J = 1
        Call GiUpdateEnvironment(GsUserID, "MchIlboPts", J, 1)
    End Sub
End Class
