' Runs the goods-editing grid of the chit form: it loads one blank row per ChtEditPda record into
' DataGrid1, then paints each row from the 1-based slot arrays Eig and Gcd*, where grid row r
' always maps to slot r+1 and slots run from 1 to 150. Goods reach the slots in bulk from the
' goods-help dialog, which drops each chosen number into the next free slot, or one at a time
' through the input frame, which copies a slot into the fc/fi/fs working fields. Keyboard edits of
' quantity, box or loose count write only the quantity back to Eig, and box and loose counts are
' always recomputed from it for display. Navigation buttons move the current row and refresh the
' title button through ftGridSeltTitle, and deletion clears a slot while its grid row stays.
' GiRunKeyBoard and GiRunGdsHelpSel are set before their dialog opens, and while set the dialog is
' skipped and its result flag is forced to 0.
Partial Public Class CarChitFrm
    Inherits System.Windows.Forms.Form

    Private Sub ftMoveEipToEct()
        Dim X As Integer

        ' Copies slots 1 to 150 of Eig into Ecg using the same indices, and assigns Eip to Ect on
        ' each pass.
        For X = 1 To 150
            Ect = Eip
            Ecg(X) = Eig(X)
        Next
    End Sub

    Private Sub ftDisplayGdsEditRtn()
        Dim Sql As String
        Dim Cmd As SqlServerCe.SqlCeDataAdapter
        Dim WelderixDataTable As DataTable
        Dim BindingSource As BindingSource

        ' Only ChtSeq comes from the table; the other 25 columns are empty-string placeholders
        ' that fix the grid shape. Their aliases must match the titles in ftInitColsRtn, because
        ' those titles become the column MappingNames.
        Sql = " Select " _
            & " ChtSeq As No, " _
            & "         '' As 상품명, " _
            & "        '' As 규격, " _
            & "         '' As 수량, " _
            & "         '' As 단가, " _
            & "         '' As 금액, " _
            & "         '' As 구분, " _
            & "         '' As 번호, " _
            & "         '' As 바코드, " _
            & "         '' As 박스수량, " _
            & "         '' As 박스, " _
            & "         '' As 낱개, " _
            & "         '' As 차액, " _
            & "         '' As 반품, " _
            & "         '' As 과세매출, " _
            & "         '' As 공급단가, " _
            & "         '' As 공급가, " _
            & "         '' As 세액, " _
            & "         '' As 면세매출, " _
            & "         '' As 영세매출, " _
            & "         '' As 원가단가, " _
            & "         '' As 매출원가, " _
            & "         '' As 매출이익, " _
            & "         '' As 매익율, " _
            & "         '' As 이익율, " _
            & "         '' As 기타 " _
            & " from    ChtEditPda " _
            & " Where   ChtSeq>0 " _
            & " Order by ChtSeq "

        ' The grid is hidden while it is rebound and repainted row by row, then shown again.
        DataGrid1.Visible = False

        Cmd = New SqlServerCe.SqlCeDataAdapter(Sql, basCommon.GAdoCon)
        ' The table name must equal XS.MappingName in ftInitColsRtn, or the DataGrid ignores the
        ' column styles.
        WelderixDataTable = New DataTable("WelderixDataTable")
        BindingSource = New BindingSource
        Cmd.Fill(WelderixDataTable)
        Cmd.SelectCommand.Dispose()
        Cmd.Dispose()

        BindingSource.DataSource = WelderixDataTable
        DataGrid1.DataSource = BindingSource

        ' One grid row per ChtSeq record; ftDisplayNotDisp and the navigation buttons rely on this
        ' count.
        foMaxRow = BindingSource.Count
        ' Matches the 26 entries in the ColTitle list of ftInitColsRtn and the 26 columns in the
        ' query.
        foMaxCol = 26


        If foMaxRow > 0 Then
            ' Passing 1 keeps the bracketed widths; InitColsCmd passes 0 to make every column 30
            ' wide.
            ftInitColsRtn(1)        '// col.....
            ftDisplayNotDisp()
        End If

        DataGrid1.Visible = True

        ftGotoDataGrid(0)

        ChtTitleCmd.Text = ""

    End Sub

    Private Sub ftDisplayNotDisp()
        Dim X As Long

        For X = 0 To foMaxRow - 1
            ' Grid row X shows slot X+1. Rows whose slot has no goods key keep the blanks the
            ' query returned.
            If Eig(X + 1).GcEcgGdsKey <> 0 Then
                ftDisplayChtGods(X)
            End If
        Next
    End Sub

    Private Sub ftDisplayChtGods(ByVal iRow As Integer)
        Dim iSeq As Integer

        iSeq = iRow + 1

        ' Clears columns 1 to 25 and leaves column 0 (No) untouched, so an emptied slot still
        ' shows its sequence number.
        DataGrid1.Item(iRow, 1) = ""
        DataGrid1.Item(iRow, 2) = ""
        DataGrid1.Item(iRow, 3) = ""        '// 수량....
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

        ' An empty slot leaves the row blank, which is how a deleted line is shown.
        If Eig(iSeq).GcEcgGdsKey = 0 Then
            Exit Sub
        End If

        DataGrid1.Item(iRow, 1) = Trim(GcdName(iSeq))
        DataGrid1.Item(iRow, 2) = Trim(GcdKyg(iSeq))
        DataGrid1.Item(iRow, 3) = GsCurToString122int(Eig(iSeq).GcEcgSu, 0)        '// 수량....
        ' A tax flag of 0 shows an empty cell; otherwise the zero-rate flag chooses between the
        ' two labels.
        DataGrid1.Item(iRow, 6) = IIf(GcdTax(iSeq) = 0, "", IIf(GcdZtax(iSeq) = 0, "면세", "영세"))
        DataGrid1.Item(iRow, 7) = GsNos10(GcdNo(iSeq), 0)
        DataGrid1.Item(iRow, 8) = Trim(GcdBarcode(iSeq))
        DataGrid1.Item(iRow, 9) = GsCurToString122int(GcdBoxSu(iSeq), 0)
        ' The box and loose counts shown next are read from GcBox and GcEa after this call, so the
        ' call must come first.
        GtSuBxConvertBoxEa(Eig(iSeq).GcEcgSu, GcdBoxSu(iSeq))
        DataGrid1.Item(iRow, 10) = GsCurToString122int(GcBox, 0)
        DataGrid1.Item(iRow, 11) = GsCurToString122int(GcEa, 0)

    End Sub

    Private Sub ftGotoDataGrid(ByVal oRow As Long)

        ' Grid row positions are 0-based. The index is capped at the last row, but a negative
        ' value is not corrected.
        If foMaxRow = 0 Then Exit Sub

        If oRow > foMaxRow - 1 Then oRow = foMaxRow - 1
        DataGrid1.CurrentCell = New DataGridCell(oRow, 0)
        DataGrid1.Select(oRow)

    End Sub

    Private Sub InitColsCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InitColsCmd.Click

        ' A width selection of 0 narrows every column to 30, so more columns fit on screen.
        If foMaxCol > 0 Then ftInitColsRtn(0)
        ftGotoDataGrid(0)

    End Sub

    Private Sub ftInitColsRtn(ByVal iSel As Integer)
        Dim X As Integer
        Dim ColTitle As String
        Dim ColWidth As Integer
        Dim XS As DataGridTableStyle
        Dim Col As DataGridTextBoxColumn

        XS = New DataGridTableStyle
        XS.MappingName = "WelderixDataTable"

        ' Each entry is Title[width]. The title must match a query alias, and an empty bracket
        ' falls back to a width of 50 below.
        ColTitle = "No[30], " _
                & "상품명[]," _
                & "규격[30], " _
                & "수량[40], " _
                & "단가[], " _
                & "금액[], " _
                & "구분[30], " _
                & "번호[70], " _
                & "바코드[90], " _
                & "박스수량[40], " _
                & "박스[30], " _
                & "낱개[30], " _
                & "차액[], " _
                & "반품[30], " _
                & "과세매출[], " _
                & "공급단가[], " _
                & "공급가[], " _
                & "세액[], " _
                & "면세매출[], " _
                & "영세매출[], " _
                & "원가단가[], " _
                & "매출원가[], " _
                & "매출이익[], " _
                & "매익율[40], " _
                & "이익율[40], " _
                & "기타[30] "

        ' Splits the list on commas into GsString(1..n); the returned count is overwritten by the
        ' loop that follows.
        X = GiGetTxtData(ColTitle, ",")

        XS.GridColumnStyles.Clear()

        For X = 1 To foMaxCol

            Col = New DataGridTextBoxColumn

            ' The title is the text before "[" and the width is parsed from the text after it, so
            ' "수량[40]" gives title 수량 and width 40.
            ColTitle = GsLeft(GsString(X), InStr(GsString(X), "[") - 1)
            ColWidth = GiStrToInteger3(Mid(GsString(X), InStr(GsString(X), "[") + 1))
            If ColWidth = 0 Then ColWidth = 50
            Col.MappingName = ColTitle
            Col.HeaderText = ColTitle
            Col.Width = ColWidth
            Col.NullText = ""

            If iSel = 0 Then
                Col.Width = 30
            End If

            XS.GridColumnStyles.Add(Col)

        Next

        ' Replacing the style set applies the new widths at once; the grid keeps only this one
        ' style.
        DataGrid1.TableStyles.Clear()
        DataGrid1.TableStyles.Add(XS)
        DataGrid1.Focus()

    End Sub

    Private Sub ChtViewCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtViewCmd.Click

        ' fiGdsHelpRun blocks a second run while the first is still placing goods.
        If fiGdsHelpRun = 0 Then

            fiGdsHelpRun = 1

            ' Clears the help results before the dialog opens, so stale picks from an earlier run
            ' are not used.
            GiGdsHelpTrs = 0
            GcGdsHelpTrs = 0
            GsGdsHelpStr = ""

            '// Screen ........
            If GiRunGdsHelpSel = 0 Then
                GiRunGdsHelpSel = 1
                GdsHelpSelFrm.ShowDialog()
            Else
                ' While the dialog is flagged as running, the result flag is forced to 0 and
                ' nothing is placed.
                GiGdsHelpFlg = 0
            End If

            '// Computing ....
            If GiGdsHelpFlg = 1 AndAlso GsGdsHelpString <> "" Then
                GtMouseWait(1)
                ' The form is disabled while slots are filled, so clicks cannot reach the grid
                ' mid-update.
                Me.Enabled = False
                ftGdsSeltMoveRtn()
                Me.Enabled = True
                GtMouseWait(0)
            End If

            fiGdsHelpRun = 0

        End If

        DataGrid1.Focus()

    End Sub

    Private Sub ftGdsSeltMoveRtn()
        Dim GdsNos As Decimal
        Dim X, Y, P As Integer
        Dim iMaxCol As Long

        ' Splits the selected numbers on spaces into GsString; with no entries nothing changes.
        iMaxCol = GiGetTxtDataSpc(Trim(GsGdsHelpString))
        If iMaxCol = 0 Then Exit Sub

        ' P remembers where the free-slot search resumes, so each number lands in a later free
        ' slot than the one before.
        P = 1

        For X = 1 To iMaxCol
            GdsNos = Val(GsString(X))
            ' Zero entries are skipped and take no slot.
            If GdsNos <> 0 Then

                For Y = P To 150
                    ' A slot is free when its goods number is 0. If the lookup in ftGdsSeltMoveSub
                    ' fails, the slot stays free and the next number can reuse it.
                    If GcdNo(Y) = 0 Then
                        P = Y
                        ftGdsSeltMoveSub(GdsNos, P)
                        GoTo NextGdsLine
                    End If
                Next

                ' When no free slot remains up to 150, the remaining numbers are dropped.
                Exit For
            End If
NextGdsLine:
        Next

    End Sub

    Private Sub ftGdsSeltMoveSub(ByVal GdsNos As Decimal, ByVal P As Integer)
        Dim GotoRow As Long

        fcEcgGdsKey = GcGSnoToGSkey(GdsNos)
        fcGcdNo = GdsNos

        If fcEcgGdsKey = 0 Then
            Exit Sub
        End If

        Eig(P).GcEcgGdsKey = fcEcgGdsKey
        ' A newly placed item starts with zero quantity and all Sss fields zero.
        Eig(P).GcEcgSu = 0
        Eig(P).GcEcgSu2 = 0
        Eig(P).GiEcgSss1 = 0
        Eig(P).GiEcgSss2 = 0
        Eig(P).GiEcgSss3 = 0
        Eig(P).GiEcgSss4 = 0
        Eig(P).GiEcgSss5 = 0
        GcdNo(P) = fcGcdNo
        GcdName(P) = GsCdeName
        GcdKyg(P) = GsCdeKyg
        GcdBarcode(P) = GsCdeBarcode
        GcdTax(P) = GiCdeTax
        GcdZtax(P) = GiCdeZtax
        GcdBoxSu(P) = GcCdeBoxSu
        ' Slot P is grid row P-1.
        ftDisplayChtGods(P - 1)          '// Display Screen ............
        ftGotoDataGrid(P - 1)

        ftGridSeltTitle()

        ' fiGetNextSpaceRow returns a 1-based row, or 0 for none; on a hit the cursor jumps there
        ' so the next scan fills it.
        GotoRow = fiGetNextSpaceRow(P)
        If GotoRow <> 0 Then
            DataGrid1.UnSelect(P - 1)
            ftGotoDataGrid(GotoRow - 1)
            ftGridSeltTitle()
        End If


    End Sub

    Private Sub ChtView2Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtView2Cmd.Click

        ftGdsEditExecute()

    End Sub

    Private Sub ChtTotCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtTotCmd.Click

    End Sub

    Private Sub ChtGdsEditCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtGdsEditCmd.Click

        Me.Enabled = False
        GtMouseWait(1)
        ' Lets the wait cursor and disabled state be drawn before the slow grid load.
        GtDoEvents()
        ' Shown before the grid is filled: Mono's DataGrid takes CurrentCell only once its handle exists.
        GdsEditFme.Visible = True
        ftDisplayGdsEditRtn()
        GtMouseWait(0)
        Me.Enabled = True
        DataGrid1.Focus()

    End Sub

    Private Sub ChtEdtExitCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtEdtExitCmd.Click

        Me.Enabled = False
        GtMouseWait(1)
        GtDoEvents()
        ' ftDisplayGdsText runs before the edit frame is hidden, while the form is still disabled.
        ftDisplayGdsText()
        GtMouseWait(0)
        Me.Enabled = True
        GdsEditFme.Visible = False

    End Sub

    Private Sub DataGrid1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataGrid1.Click
        ftGridSeltTitle()
    End Sub

    Private Sub DataGrid1_DoubleClick(ByVal sender As Object, e As EventArgs) Handles DataGrid1.DoubleClick
        ftGridSeltTitle()
        ftDataGridEdit()
    End Sub

    Private Sub ftDataGridEdit()
        Dim iRow, iCol As Integer

        ' CurrentCell is 0-based and slots are 1-based, so grid row 0, column 3 gives iRow 1 and
        ' iCol 4, the quantity of Eig(1).
        iRow = DataGrid1.CurrentCell.RowNumber + 1
        iCol = DataGrid1.CurrentCell.ColumnNumber + 1

        If iRow < 1 Or iRow > 150 Then Exit Sub
        If Eig(iRow).GcEcgGdsKey = 0 Then Exit Sub

        ' Box and loose counts are derived from the stored quantity and box size, and not read
        ' from the grid.
        fcEcgSu = Eig(iRow).GcEcgSu
        fcGcdBoxSu = GcdBoxSu(iRow)
        GtSuBxConvertBoxEa(fcEcgSu, fcGcdBoxSu)
        fcEcgBox = GcBox
        fcEcgEa = GcEa

        ' The backups decide below whether a keyboard entry really changed anything.
        fcBakEcgSu = fcEcgSu
        fcBakEcgBox = fcEcgBox
        fcBakEcgEa = fcEcgEa

        ' iCol 4 is grid column 3, the quantity; a change recomputes box and loose counts through
        ' ftComputeBoxEaRtn.
        If iCol = 4 Then
            GsKeyBoardStr = GsCurToString122int(fcBakEcgSu, 1)           '// Display Str...
            If GiRunKeyBoard = 0 Then
                GiRunKeyBoard = 1
                KeyBoardNumFrm.ShowDialog()
            Else
                GiKeyBoardFlg = 0
            End If
            If GiKeyBoardFlg = 1 Then
                fcEcgSu = GcStrToCurrency(GsKeyBoardStr)
                If fcEcgSu <> fcBakEcgSu Then
                    ftComputeBoxEaRtn(1)
                    GoTo MovePointLine
                End If
            End If
        End If

        ' Without a box size, box and loose editing is not offered.
        If fcGcdBoxSu = 0 Then Exit Sub

        ' iCol 11 and 12 are grid columns 10 and 11 (box and loose); a change recomputes the
        ' quantity through ftComputeSuRtn.
        If iCol = 11 Then
            GsKeyBoardStr = GsCurToString122int(fcBakEcgBox, 1)           '// Display Str...
            If GiRunKeyBoard = 0 Then
                GiRunKeyBoard = 1
                KeyBoardNumFrm.ShowDialog()
            Else
                GiKeyBoardFlg = 0
            End If
            If GiKeyBoardFlg = 1 Then
                fcEcgBox = GcStrToCurrency(GsKeyBoardStr)
                If fcEcgBox <> fcBakEcgBox Then
                    ftComputeSuRtn(1)
                    GoTo MovePointLine
                End If
            End If
        End If

        If iCol = 12 Then
            GsKeyBoardStr = GsCurToString122int(fcBakEcgEa, 1)           '// Display Str...
            If GiRunKeyBoard = 0 Then
                GiRunKeyBoard = 1
                KeyBoardNumFrm.ShowDialog()
            Else
                GiKeyBoardFlg = 0
            End If
            If GiKeyBoardFlg = 1 Then
                fcEcgEa = GcStrToCurrency(GsKeyBoardStr)
                If fcEcgEa <> fcBakEcgEa Then
                    ftComputeSuRtn(1)
                    GoTo MovePointLine
                End If
            End If
        End If

        ' Reached when the column is not editable, the keyboard was cancelled, or the value is
        ' unchanged; Eig is not touched.
        Exit Sub

MovePointLine:          '// 수량/Box/Ea
        ' Only the quantity is stored; the row repaint derives box and loose counts from it again.
        Eig(iRow).GcEcgSu = fcEcgSu
        ftDisplayChtGods(iRow - 1)
        DataGrid1.Focus()

    End Sub

    Private Sub GotoHomeCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoHomeCmd.Click
        Dim Row, Col As Long

        If foMaxRow = 0 Then Exit Sub

        ' Each navigation button keeps the current column, unselects the old row and selects the
        ' new one.
        Row = DataGrid1.CurrentCell.RowNumber
        Col = DataGrid1.CurrentCell.ColumnNumber
        DataGrid1.UnSelect(Row)
        Row = 0
        DataGrid1.CurrentCell = New DataGridCell(Row, Col)
        DataGrid1.Select(Row)

        ftGridSeltTitle()

    End Sub

    Private Sub GotoPgUpCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoPgUpCmd.Click
        Dim Row, Col As Long

        If foMaxRow = 0 Then Exit Sub

        Row = DataGrid1.CurrentCell.RowNumber
        Col = DataGrid1.CurrentCell.ColumnNumber
        DataGrid1.UnSelect(Row)
        ' Moves 10 rows up, stopping at row 0.
        Row = Row - 10
        If Row < 0 Then Row = 0
        DataGrid1.CurrentCell = New DataGridCell(Row, Col)
        DataGrid1.Select(Row)

        ftGridSeltTitle()

    End Sub

    Private Sub GotoUpCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoUpCmd.Click
        Dim Row, Col As Long

        If foMaxRow = 0 Then Exit Sub

        Row = DataGrid1.CurrentCell.RowNumber
        Col = DataGrid1.CurrentCell.ColumnNumber
        DataGrid1.UnSelect(Row)
        Row = Row - 1
        If Row < 0 Then Row = 0
        DataGrid1.CurrentCell = New DataGridCell(Row, Col)
        DataGrid1.Select(Row)

        ftGridSeltTitle()

    End Sub

    Private Sub GotoDownCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoDownCmd.Click
        Dim Row, Col As Long

        If foMaxRow = 0 Then Exit Sub

        Row = DataGrid1.CurrentCell.RowNumber
        Col = DataGrid1.CurrentCell.ColumnNumber
        DataGrid1.UnSelect(Row)

        ' Moves one row down, capped at the last row (foMaxRow - 1).
        Row = Row + 1
        If Row > foMaxRow - 1 Then Row = foMaxRow - 1
        DataGrid1.CurrentCell = New DataGridCell(Row, Col)
        DataGrid1.Select(Row)

        ftGridSeltTitle()

    End Sub

    Private Sub GotoPgDnCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoPgDnCmd.Click
        Dim Row, Col As Long

        If foMaxRow = 0 Then Exit Sub

        Row = DataGrid1.CurrentCell.RowNumber
        Col = DataGrid1.CurrentCell.ColumnNumber
        DataGrid1.UnSelect(Row)
        ' Moves 10 rows down; from row 95 of 100 rows this stops at row 99.
        Row = Row + 10
        If Row > foMaxRow - 1 Then Row = foMaxRow - 1
        DataGrid1.CurrentCell = New DataGridCell(Row, Col)
        DataGrid1.Select(Row)

        ftGridSeltTitle()

    End Sub

    Private Sub GotoEndCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoEndCmd.Click
        Dim Row, Col As Long

        If foMaxRow = 0 Then Exit Sub

        Row = DataGrid1.CurrentCell.RowNumber
        Col = DataGrid1.CurrentCell.ColumnNumber
        DataGrid1.UnSelect(Row)
        Row = foMaxRow - 1
        DataGrid1.CurrentCell = New DataGridCell(Row, Col)
        DataGrid1.Select(Row)

        ftGridSeltTitle()

    End Sub

    Private Sub ftGridSeltTitle()
        Dim sCombo As String

        sCombo = ""
        If foMaxRow > 0 Then
            ' Joins No, name and spec with the spaces inside each removed; for No 5, name "A B"
            ' and spec "1kg" this gives "5 AB 1kg" before the length limit.
            sCombo = sCombo & Val(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 0).ToString)
            sCombo = sCombo & " "
            sCombo = sCombo & Replace(Trim(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 1).ToString), " ", "")
            sCombo = sCombo & " "
            sCombo = sCombo & Replace(Trim(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 2).ToString), " ", "")
            sCombo = sCombo & " "
        End If

        ' GsGetDbLeftHan cuts the caption with a limit of 32.
        ChtTitleCmd.Text = GsGetDbLeftHan(Trim(sCombo), 32)

    End Sub

    Private Sub ChtEdtInputCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtEdtInputCmd.Click

        ftGdsEditExecute()

    End Sub

    Private Sub ftGdsEditExecute()
        Dim sTemp As String

        ' The edit row and column are kept in form fields for the input frame; slot numbers
        ' outside 1 to 150 open nothing.
        fiEditRow = DataGrid1.CurrentCell.RowNumber + 1
        fiEditCol = DataGrid1.CurrentCell.ColumnNumber + 1

        If fiEditRow < 1 Or fiEditRow > 150 Then Exit Sub

        Me.Enabled = False
        GtMouseWait(1)
        GtDoEvents()

        ' The slot's original key is saved in fcBakGdsKey before the working fields are loaded or
        ' cleared.
        fcBakGdsKey = Eig(fiEditRow).GcEcgGdsKey
        ' An empty slot opens the frame in new-entry mode (fiGodsInput 0) with every working field
        ' cleared.
        If Eig(fiEditRow).GcEcgGdsKey = 0 Then

            fiGodsInput = 0
            fcEcgGdsKey = 0
            fcEcgSu = 0
            fcEcgSu2 = 0
            fcEcgBox = 0
            fcEcgEa = 0
            fiEcgSss1 = 0
            fiEcgSss2 = 0
            fiEcgSss3 = 0
            fiEcgSss4 = 0
            fiEcgSss5 = 0
            fcGcdNo = 0
            fsGcdName = ""
            fsGcdKyg = ""
            fsGcdBarcode = ""
            fiGcdTax = 0
            fiGcdZtax = 0
            fcGcdBoxSu = 0
        Else

            ' An existing item opens in edit mode (fiGodsInput 1), with all its values copied into
            ' the working fields.
            fiGodsInput = 1
            fcEcgGdsKey = Eig(fiEditRow).GcEcgGdsKey
            fcEcgSu = Eig(fiEditRow).GcEcgSu
            fcEcgSu2 = Eig(fiEditRow).GcEcgSu2
            fiEcgSss1 = Eig(fiEditRow).GiEcgSss1
            fiEcgSss2 = Eig(fiEditRow).GiEcgSss2
            fiEcgSss3 = Eig(fiEditRow).GiEcgSss3
            fiEcgSss4 = Eig(fiEditRow).GiEcgSss4
            fiEcgSss5 = Eig(fiEditRow).GiEcgSss5
            fcGcdNo = GcdNo(fiEditRow)
            fsGcdName = GcdName(fiEditRow)
            fsGcdKyg = GcdKyg(fiEditRow)
            fsGcdBarcode = GcdBarcode(fiEditRow)
            fiGcdTax = GcdTax(fiEditRow)
            fiGcdZtax = GcdZtax(fiEditRow)
            fcGcdBoxSu = GcdBoxSu(fiEditRow)
            GtSuBxConvertBoxEa(fcEcgSu, fcGcdBoxSu)
            fcEcgBox = GcBox
            fcEcgEa = GcEa

        End If

        ' Baselines for spotting changed quantity, box or loose values in the input frame.
        fcBakEcgSu = fcEcgSu
        fcBakEcgBox = fcEcgBox
        fcBakEcgEa = fcEcgEa

        ' Characters 1–3, 4–6 and 7–10 of the formatted number go to the three boxes, and Val
        ' drops their leading zeros.
        sTemp = GsNos10(fcGcdNo, 0)
        ChtGdsNo0Txt.Text = GsCstr(Val(GsMid(sTemp, 1, 3)), 1)
        ChtGdsNo1Txt.Text = GsCstr(Val(GsMid(sTemp, 4, 3)), 1)
        ChtGdsNo2Txt.Text = GsCstr(Val(GsMid(sTemp, 7, 4)), 1)

        ftDisplayGdsName()
        ftDisplayGdsEdit()

        GtMouseWait(0)
        Me.Enabled = True

        GdsInputFme.Visible = True
        ChtGdsNo0Txt.Focus()

    End Sub

    Private Sub ftDisplayGdsName()
        Dim No0, No1, No2 As Integer
        Dim GdsNos As Decimal

        No0 = GiStrToInteger3(ChtGdsNo0Txt.Text)
        No1 = GiStrToInteger3(ChtGdsNo1Txt.Text)
        No2 = GiStrToInteger4(ChtGdsNo2Txt.Text)
        ' A missing first part defaults to 1 when both other parts are given, so 0-12-345 is
        ' looked up as 1-12-345.
        If No0 = 0 And No1 <> 0 And No2 <> 0 Then No0 = 1

        GdsNos = Val(GsNos3t(No0, No1, No2, 0))

        ' Any zero part skips the lookup, and the goods fields are cleared as for an unknown
        ' number.
        If No0 = 0 Or No1 = 0 Or No2 = 0 Then
            fcEcgGdsKey = 0

        Else
            fcEcgGdsKey = GcGSnoToGSkey(GdsNos)

        End If

        fcGcdNo = GdsNos
        If fcEcgGdsKey = 0 Then
            fsGcdName = ""
            fsGcdKyg = ""
            fsGcdBarcode = ""
            fiGcdTax = 0
            fiGcdZtax = 0
            fcGcdBoxSu = 0
        Else
            fsGcdName = GsCdeName
            fsGcdKyg = GsCdeKyg
            fsGcdBarcode = GsCdeBarcode
            fiGcdTax = GiCdeTax
            fiGcdZtax = GiCdeZtax
            fcGcdBoxSu = GcCdeBoxSu
        End If

        ' Writes the parsed parts back, so a defaulted first part or cleaned text shows in the
        ' boxes.
        ChtGdsNo0Txt.Text = GsCstr(No0, 1)
        ChtGdsNo1Txt.Text = GsCstr(No1, 1)
        ChtGdsNo2Txt.Text = GsCstr(No2, 1)

        ChtGdsNameTxt.Text = fsGcdName
        ChtGdsKygTxt.Text = fsGcdKyg
        ChtGdsBarcodeTxt.Text = fsGcdBarcode
        ' A tax flag of 0 shows the taxed label; otherwise the zero-rate flag picks between the
        ' other two labels.
        ChtGdsTaxTxt.Text = IIf(fiGcdTax = 0, "과세", IIf(fiGcdZtax = 0, "면세", "영세"))
        ChtGdsBoxSuTxt.Text = GsCurToString122int(fcGcdBoxSu, 1)

        ' Box and loose entry are enabled only for goods with a box size.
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

    End Sub

    Private Sub ftDisplayGdsEdit()

        ' Passing 0 to each display routine refreshes quantity, box and loose from the working
        ' fields.
        ftDisplayGdsSu(0)
        ftDisplayGdsBox(0)
        ftDisplayGdsEa(0)

    End Sub

    Private Sub ChtGdsExitCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtGdsExitCmd.Click

        GdsInputFme.Visible = False
        DataGrid1.Focus()

    End Sub

    Private Sub ChtEdtDeltCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtEdtDeltCmd.Click
        Dim iRow, iCol As Integer

        iRow = DataGrid1.CurrentCell.RowNumber + 1
        iCol = DataGrid1.CurrentCell.ColumnNumber + 1

        If iRow < 1 Or iRow > 150 Then GoTo DisplayExit
        ' Empty slots or rows outside 1 to 150 only return focus to the grid.
        If Eig(iRow).GcEcgGdsKey = 0 Then GoTo DisplayExit

        If MsgBox("* (" & GsCstr(iRow, 0) & ") 라인을 삭제할까요 ?", vbYesNo) = vbYes Then
            ' Clears every field of the slot, so it counts as free for ftGdsSeltMoveRtn and the
            ' other slot checks.
            Eig(iRow).GcEcgGdsKey = 0
            Eig(iRow).GcEcgSu = 0
            Eig(iRow).GcEcgSu2 = 0
            Eig(iRow).GiEcgSss1 = 0
            Eig(iRow).GiEcgSss2 = 0
            Eig(iRow).GiEcgSss3 = 0
            Eig(iRow).GiEcgSss4 = 0
            Eig(iRow).GiEcgSss5 = 0
            GcdNo(iRow) = 0
            GcdName(iRow) = ""
            GcdKyg(iRow) = ""
            GcdBarcode(iRow) = ""
            GcdTax(iRow) = 0
            GcdZtax(iRow) = 0
            GcdBoxSu(iRow) = 0
            ' Back to the 0-based grid row; the row stays in the grid with only its No shown.
            iRow = iRow - 1
            ftDisplayChtGods(iRow)         '// Display Screen ............
            ftGotoDataGrid(iRow)
            ftGridSeltTitle()

        End If

DisplayExit:
        DataGrid1.Focus()

    End Sub

End Class
