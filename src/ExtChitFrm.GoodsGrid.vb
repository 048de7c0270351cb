' Manages the goods lines of an external chit: it builds a header record (Eip) and 150 line
' records (Eig), shows them in DataGrid1, and lets the user pick goods, change quantities and move
' through rows. The lines live in 1-based arrays (Eig and the parallel Gcd* arrays), while grid
' rows are 0-based, so grid row r always maps to index r + 1. ftDisplayGdsEditRtn must run first,
' because it sets foMaxRow and foMaxCol, and the navigation, title and column-style routines
' depend on both. Values pass between routines through form-level fc/fi/fs fields and shared
' globals such as GcBox, GcEa, GsString and the keyboard and help flags, so each helper's result
' has to be read right after the call that sets it.
Partial Public Class ExtChitFrm
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Copies the form's date, chit kind and chit number onto the header, then stamps every line
    ''' with the same keys. Val returns 0 for a chit number that is not numeric. The chit kind comes
    ''' from fiExtChitIO, so an IO option handler must run before this routine.
    ''' </summary>
    Private Sub ftComputeChitRtn()
        Eip.GiEctYear = fiYear
        Eip.GiEctMon = fiMon
        Eip.GiEctDay = fiDay
        Eip.GsEctDate = GsDate8(fiYear, fiMon, fiDay, 0, 0)
        Eip.GiEctIO = fiExtChitIO
        Eip.GoEctChtNo = Val(ChtNoTxt.Text)

        ' Sangha is 1 only when ChtJumunChk is checked, and 0 otherwise.
        If ChtJumunChk.Checked = False Then
            Eip.GiEctSangha = 0
        Else
            Eip.GiEctSangha = 1
        End If
        ' The write date and time come from the current clock, not from the chit date set above.
        Eip.GsEctWrtDate = GsNowDate8(0)
        Eip.GsEctWrtTime = GsNowTime6(0)


        ' Sss1 is always 1 in this routine, whatever chit kind is chosen.
        Eip.GiEctSss1 = 1
        '1:입력된 전표 
        '2:입력된 전표중 전송된 전표 
        '3:다른사업장 입력 전표 
        '4:소매 출고에서 온 전표   
        '5:특가 판매 전표  
        '6:선입금  용


        For qRow As Integer = 1 To 150
            ' Each of the 150 lines gets the header keys, and its sequence number equals its array
            ' index (1 to 150), so Eig needs an upper bound of at least 150.
            Eig(qRow).GiEcgYear = fiYear
            Eig(qRow).GiEcgMon = fiMon
            Eig(qRow).GiEcgDay = fiDay
            Eig(qRow).GsEcgDate = GsDate8(fiYear, fiMon, fiDay, 0, 0)
            Eig(qRow).GiEcgIO = fiExtChitIO
            Eig(qRow).GoEcgChtNo = Val(ChtNoTxt.Text)
            Eig(qRow).GoEcgSeq = qRow
        Next qRow

    End Sub

    ''' <summary>
    ''' Copies the working header and lines into Ect and Ecg(1 to 150), with index i going to the
    ''' same index.
    ''' </summary>
    Private Sub ftMoveEipToEct()
        For qRow As Integer = 1 To 150
            Ect = Eip
            Ecg(qRow) = Eig(qRow)
        Next qRow

    End Sub

    Private Sub ChtSetIO2Opt_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtSetIO2Opt.CheckedChanged
        ' This code is what ftComputeChitRtn later writes into GiEctIO and into every GiEcgIO. The
        ' handlers below set codes 3 to 9 and the window caption in the same way.
        fiExtChitIO = 2     '2:이관전표 
        Me.Text = "이관 전표 등록"
    End Sub

    Private Sub ChtSetIO3Opt_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtSetIO3Opt.CheckedChanged
        fiExtChitIO = 3
        Me.Text = "미송 전표 등록"
    End Sub

    Private Sub ChtSetIO4Opt_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtSetIO4Opt.CheckedChanged
        fiExtChitIO = 4
        Me.Text = "미착 전표 등록"
    End Sub

    Private Sub ChtSetIO5Opt_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtSetIO5Opt.CheckedChanged
        fiExtChitIO = 5
        Me.Text = "차입 전표 등록"
    End Sub

    Private Sub ChtSetIO6Opt_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtSetIO6Opt.CheckedChanged
        fiExtChitIO = 6
        Me.Text = "대여 전표 등록"
    End Sub

    Private Sub ChtSetIO7Opt_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtSetIO7Opt.CheckedChanged
        fiExtChitIO = 7
        Me.Text = "반품 전표 등록"
    End Sub

    Private Sub ChtSetIO8Opt_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtSetIO8Opt.CheckedChanged
        fiExtChitIO = 8
        Me.Text = "파손 전표 등록"
    End Sub

    Private Sub ChtSetIO9Opt_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtSetIO9Opt.CheckedChanged
        fiExtChitIO = 9
        Me.Text = "손실 전표 등록"
    End Sub

#Region "Grid Data display Routine"
    ''' <summary>
    ''' The query gives one row per ChtEditPda sequence above 0, in sequence order. Every column
    ''' except No is an empty-string placeholder that ftDisplayNotDisp later fills from Eig and the
    ''' Gcd* arrays. The table name must match the MappingName in ftInitColsRtn, or the column
    ''' styles are not applied.
    ''' </summary>
    Private Sub ftDisplayGdsEditRtn()
        Dim sSql As String

        Dim WelderixAdapter As SqlServerCe.SqlCeDataAdapter
        Dim WelderixBindingSrc As System.Windows.Forms.BindingSource
        Dim WelderixDataTable As DataTable

        sSql = " Select  ChtSeq As No, " & _
                "         '' As 상품명, " & _
                "        '' As 규격,  " & _
                "         '' As 수량, " & _
                "         '' As 단가, " & _
                "         '' As 금액, " & _
                "         '' As 구분, " & _
                "         '' As 번호, " & _
                "         '' As 바코드, " & _
                "         '' As 박스수량, " & _
                "         '' As 박스, " & _
                "         '' As 낱개, " & _
                "         '' As 차액, " & _
                "         '' As 반품, " & _
                "         '' As 과세매출, " & _
                "         '' As 공급단가, " & _
                "         '' As 공급가, " & _
                "         '' As 세액, " & _
                "         '' As 면세매출, " & _
                "         '' As 영세매출, " & _
                "         '' As 원가단가, " & _
                "         '' As 매출원가, " & _
                "         '' As 매출이익, " & _
                "         '' As 매익율, " & _
                "         '' As 이익율, " & _
                "         '' As 기타 " & _
                " from    ChtEditPda " & _
                " Where   ChtSeq>0 " & _
                " Order by ChtSeq "

        ' The grid stays hidden while it is rebound and styled, and it is shown again below.
        DataGrid1.Visible = 0
        WelderixAdapter = New SqlServerCe.SqlCeDataAdapter(sSql, GAdoCon)
        WelderixDataTable = New DataTable("WelderixDataTable")
        WelderixBindingSrc = New BindingSource
        WelderixAdapter.Fill(WelderixDataTable)
        ' Only the adapter and its command are disposed. The filled table keeps its rows, and
        ' GAdoCon is left open.
        WelderixAdapter.SelectCommand.Dispose()
        WelderixAdapter.Dispose()

        WelderixBindingSrc.DataSource = WelderixDataTable
        DataGrid1.DataSource = WelderixBindingSrc

        ' foMaxRow bounds all navigation. Grid row r reads Eig(r + 1), so the table must not have
        ' more than 150 rows.
        foMaxRow = WelderixBindingSrc.Count

        ' 26 is the number of columns in the query and the number of entries in the width spec in
        ' ftInitColsRtn.
        foMaxCol = 26

        ' When the table is empty, no style or values are applied, and ftGotoDataGrid returns at
        ' once.
        If foMaxRow > 0 Then
            ftInitColsRtn(1)
            ftDisplayNotDisp()
        End If
        DataGrid1.Visible = 1

        ftGotoDataGrid(0)

        ChtTitleCmd.Text = ""
    End Sub

    ''' <summary>
    ''' Only lines that hold a goods key are written. Rows whose key is 0 keep the blank values from
    ''' the query.
    ''' </summary>
    Private Sub ftDisplayNotDisp()
        For qRow As Long = 0 To foMaxRow - 1
            If Eig(qRow + 1).GcEcgGdsKey <> 0 Then
                ftDisplayChtGods(qRow)
            End If
        Next qRow
    End Sub

    ''' <summary>
    ''' Columns 1 to 25 are blanked before the key test. A row whose goods key is now 0 therefore
    ''' ends up empty instead of keeping old text. Column 0 (No) is never touched, and the unit
    ''' price, amount and columns 12 and up stay blank.
    ''' </summary>
    Private Sub ftDisplayChtGods(ByVal iRow As Integer)
        Dim qGRow As Integer

        qGRow = iRow + 1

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
        If Eig(qGRow).GcEcgGdsKey = 0 Then Exit Sub

        DataGrid1.Item(iRow, 1) = Trim(GcdName(qGRow))
        DataGrid1.Item(iRow, 2) = Trim(GcdKyg(qGRow))
        DataGrid1.Item(iRow, 3) = GsCurToString122int(Eig(qGRow).GcEcgSu, 0)

        ' Tax type: if GcdTax is 0 the cell is blank. Otherwise GcdZtax decides between the two
        ' labels. For example, Tax 1 with Ztax 0 gives the first label.
        DataGrid1.Item(iRow, 6) = IIf(GcdTax(qGRow) = 0, "", IIf(GcdZtax(qGRow) = 0, "면세", "영세"))
        DataGrid1.Item(iRow, 7) = GsNos10(GcdNo(qGRow), 0)
        DataGrid1.Item(iRow, 8) = Trim(GcdBarcode(qGRow))

        DataGrid1.Item(iRow, 9) = GsCurToString122int(GcdBoxSu(qGRow), 0)
        ' The conversion leaves its results in the globals GcBox and GcEa, which are read on the
        ' next two lines before any other call can overwrite them.
        GtSuBxConvertBoxEa(Eig(qGRow).GcEcgSu, GcdBoxSu(qGRow))
        DataGrid1.Item(iRow, 10) = GsCurToString122int(GcBox, 0)
        DataGrid1.Item(iRow, 11) = GsCurToString122int(GcEa, 0)
    End Sub

    ''' <summary>
    ''' Moves the cursor to column 0 of oRow and selects that row. Only the upper end is clamped:
    ''' with foMaxRow 20, a request for row 25 lands on row 19.
    ''' </summary>
    Private Sub ftGotoDataGrid(ByVal oRow As Long)
        If foMaxRow = 0 Then Exit Sub

        If oRow > foMaxRow - 1 Then oRow = foMaxRow - 1

        DataGrid1.CurrentCell = New System.Windows.Forms.DataGridCell(oRow, 0)
        DataGrid1.Select(oRow)
    End Sub

    ''' <summary>
    ''' With iSel 0, every column is narrowed to 30. This is skipped until foMaxCol has been set by
    ''' loading the grid.
    ''' </summary>
    Private Sub InitColsCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InitColsCmd.Click

        If foMaxCol > 0 Then
            ftInitColsRtn(0)

        End If
        ftGotoDataGrid(0)

    End Sub

    ''' <summary>
    ''' Each spec entry has the form Name[width]. The name is the text before "[", and the width is
    ''' the number after it. For example, 번호[70] gives header 번호 and width 70, while 단가[] reads as 0
    ''' and becomes 50. Names must equal the query aliases, because MappingName binds columns by
    ''' name.
    ''' </summary>
    Private Sub ftInitColsRtn(ByVal iSel As Integer)

        Dim hName As String
        Dim oWidth As Integer
        Dim sString As String
        Dim lMax As Integer

        Dim dTableStyle As New DataGridTableStyle
        dTableStyle.MappingName = "WelderixDataTable"

        sString = "No[30], 상품명[],규격[30], 수량[40], 단가[], 금액[], 구분[30], 번호[70], 바코드[90], 박스수량[40], 박스[30], 낱개[30], 차액[], " & _
                        "반품[30], 과세매출[], 공급단가[], 공급가[], 세액[], 면세매출[], 영세매출[], 원가단가[], 매출원가[], 매출이익[], 매익율[40], 이익율[40], 기타[30] "

        lMax = GiGetTxtData(sString, ",")
        dTableStyle.GridColumnStyles.Clear()

        ' The loop reads GsString(1 to foMaxCol), so the spec needs at least foMaxCol entries.
        For qCol As Integer = 1 To foMaxCol

            Dim dStyle As New DataGridTextBoxColumn

            hName = GsLeft(GsString(qCol), InStr(GsString(qCol), "[") - 1)
            oWidth = GiStrToInteger3(Mid(GsString(qCol), InStr(GsString(qCol), "[") + 1))

            If oWidth = 0 Then oWidth = 50
            dStyle.MappingName = hName
            dStyle.HeaderText = hName
            dStyle.Width = oWidth
            dStyle.NullText = ""

            If iSel = 0 Then dStyle.Width = 30

            dTableStyle.GridColumnStyles.Add(dStyle)
        Next qCol
        ' The old style is cleared so that the grid holds exactly one style for WelderixDataTable.
        DataGrid1.TableStyles.Clear()
        DataGrid1.TableStyles.Add(dTableStyle)
        DataGrid1.Focus()
    End Sub

    ''' <summary>
    ''' fiGdsHelpRun blocks re-entry while a selection is in progress. When GiRunGdsHelpSel is
    ''' already set, the dialog is not opened, and GiGdsHelpFlg is forced to 0 so nothing is
    ''' applied.
    ''' </summary>
    Private Sub ChtViewCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtViewCmd.Click

        If fiGdsHelpRun = 0 Then
            fiGdsHelpRun = 1

            GiGdsHelpTrs = 0
            GcGdsHelpTrs = 0

            GsGdsHelpStr = ""
            If GiRunGdsHelpSel = 0 Then
                GiRunGdsHelpSel = 1
                GdsHelpSelFrm.ShowDialog()
            Else
                GiGdsHelpFlg = 0
            End If

            ' A selection is applied only when the dialog reported success and returned a
            ' non-empty string. The form is disabled while the rows are filled.
            If GiGdsHelpFlg = 1 Then
                If GsGdsHelpString <> "" Then
                    GtMouseWait(1)
                    Me.Enabled = False
                    ftGdsSeltMoveRtn()
                    Me.Enabled = True
                    GtMouseWait(0)
                End If
            End If
            fiGdsHelpRun = 0
        End If

        DataGrid1.Focus()

    End Sub

    ''' <summary>
    ''' Splits the help string on spaces and puts each nonzero goods number into the next free line
    ''' (one whose GcdNo is 0). The search starts at the last slot used, so the lines fill in order.
    ''' If a number's lookup fails, GcdNo stays 0, and the next number reuses that same slot.
    ''' </summary>
    Private Sub ftGdsSeltMoveRtn()


        Dim GdsNos As Decimal
        Dim iTxt As Long
        Dim i As Integer
        Dim DataRow As Integer
        Dim NRow As Integer


        iTxt = GiGetTxtDataSpc(Trim(GsGdsHelpString))

        If iTxt = 0 Then Exit Sub


        NRow = 1
        For DataRow = 1 To iTxt

            GdsNos = Val(GsString(DataRow))

            If GdsNos <> 0 Then
                For i = NRow To 150
                    If GcdNo(i) = 0 Then
                        NRow = i
                        ftGdsSeltMoveSub(GdsNos, NRow)
                        Exit For
                    End If
                Next i

                ' When the inner loop finds no free slot, it ends with i = 151, which means all
                ' 150 lines are full and the remaining numbers are dropped.
                If i > 150 Then Exit For
            End If
        Next DataRow
    End Sub

    ''' <summary>
    ''' The goods number is turned into a key. A key of 0 stores nothing, although fcGcdNo has
    ''' already been updated. Otherwise the line's quantities and flags are reset, and the master
    ''' fields are copied from the GsCde/GiCde/GcCde globals that are read right after the lookup.
    ''' </summary>
    Private Sub ftGdsSeltMoveSub(ByVal GdsNos As Decimal, ByVal P As Integer)
        Dim NextRow As Long

        fcEcgGdsKey = GcGSnoToGSkey(GdsNos)
        fcGcdNo = GdsNos

        If fcEcgGdsKey = 0 Then Exit Sub

        Eig(P).GcEcgGdsKey = fcEcgGdsKey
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

        ' Array slot P is grid row P - 1. After the row is drawn, the cursor moves to the next
        ' empty row that fiGetNextSpaceRow returns, where 0 means there is none.
        ftDisplayChtGods(P - 1)
        ftGotoDataGrid(P - 1)

        ftGridSeltTitle()

        NextRow = fiGetNextSpaceRow(P)

        If NextRow <> 0 Then
            DataGrid1.UnSelect(P - 1)
            ftGotoDataGrid(NextRow - 1)
            ftGridSeltTitle()
        End If

    End Sub

    Private Sub ChtView2Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtView2Cmd.Click
        ftGdsEditExecute()
    End Sub

    Private Sub ChtTotCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtTotCmd.Click


    End Sub

    ''' <summary>
    ''' Disables the form and pumps messages so the wait cursor shows during the reload.
    ''' </summary>
    Private Sub ChtGdsEditCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtGdsEditCmd.Click

        Me.Enabled = False
        GtMouseWait(1)
        GtDoEvents()

        ' Shown before the grid is filled: Mono's DataGrid takes CurrentCell only once its handle exists.
        GdsEditFme.Visible = 1
        ftDisplayGdsEditRtn()

        GtMouseWait(0)
        Me.Enabled = True
        DataGrid1.Focus()

    End Sub

    ''' <summary>
    ''' Writes the goods text back through ftDisplayGdsText before the edit frame is hidden.
    ''' </summary>
    Private Sub ChtEdtExitCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtEdtExitCmd.Click

        Me.Enabled = False
        GtMouseWait(1)
        GtDoEvents()

        ftDisplayGdsText()

        GtMouseWait(0)
        Me.Enabled = True
        GdsEditFme.Visible = 0

    End Sub

#End Region


    Private Sub DataGrid1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGrid1.Click
        ftGridSeltTitle()

    End Sub

    ''' <summary>
    ''' A double click refreshes the title first, then edits the cell under the cursor.
    ''' </summary>
    Private Sub DataGrid1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGrid1.DoubleClick
        ftGridSeltTitle()

        ftDataGridEdit()

    End Sub

#Region "Data Home PgUp Up Down PgDn End"

    ''' <summary>
    ''' Only three 1-based columns can be edited: 4 (quantity, grid column 3), 11 (boxes) and 12
    ''' (pieces). Each one opens the numeric keypad, filled in with the current value. A change is
    ''' saved only when the keypad is confirmed and the new value differs from the backup.
    ''' </summary>
    Private Sub ftDataGridEdit()

        Dim qRow As Integer
        Dim qCol As Integer

        qRow = DataGrid1.CurrentCell.RowNumber + 1
        qCol = DataGrid1.CurrentCell.ColumnNumber + 1

        ' Rows outside 1 to 150, and empty lines, cannot be edited.
        If qRow < 1 Or qRow > 150 Then Exit Sub
        If Eig(qRow).GcEcgGdsKey = 0 Then Exit Sub

        fcEcgSu = Eig(qRow).GcEcgSu

        fcGcdBoxSu = GcdBoxSu(qRow)

        ' Splits the stored quantity into boxes and pieces so that box or piece edits start from
        ' current values. The backups hold the values before the edit, for the comparisons below.
        GtSuBxConvertBoxEa(fcEcgSu, fcGcdBoxSu)
        fcEcgBox = GcBox
        fcEcgEa = GcEa
        fcBakEcgSu = fcEcgSu
        fcBakEcgBox = fcEcgBox
        fcBakEcgEa = fcEcgEa


        If qCol = 4 Then
            GsKeyBoardStr = GsCurToString122int(fcBakEcgSu, 1)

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

                    GoTo ExitSubRtn
                End If
            End If
        End If

        ' Without a box size, box and piece edits are skipped, because there is nothing to convert
        ' them with.
        If fcGcdBoxSu = 0 Then Exit Sub

        If qCol = 11 Then
            GsKeyBoardStr = GsCurToString122int(fcBakEcgBox, 1)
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

                    GoTo ExitSubRtn
                End If
            End If
        End If

        If qCol = 12 Then
            GsKeyBoardStr = GsCurToString122int(fcBakEcgEa, 1)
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

                    GoTo ExitSubRtn
                End If
            End If
        End If

        Exit Sub

' Only a changed value reaches this label. The quantity stored is whatever fcEcgSu holds after the
' recompute call, and then the row is redrawn.
ExitSubRtn:
        Eig(qRow).GcEcgSu = fcEcgSu


        ftDisplayChtGods(qRow - 1)

        DataGrid1.Focus()
    End Sub

    ''' <summary>
    ''' Home and the buttons below move the selection while keeping the current column. Each one
    ''' unselects the old row first so that only one row is highlighted.
    ''' </summary>
    Private Sub GotoHomeCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoHomeCmd.Click

        Dim qCurRow As Long
        Dim qCurCol As Long

        If foMaxRow = 0 Then Exit Sub

        qCurRow = DataGrid1.CurrentCell.RowNumber
        qCurCol = DataGrid1.CurrentCell.ColumnNumber

        DataGrid1.UnSelect(qCurRow)

        qCurRow = 0
        DataGrid1.CurrentCell = New System.Windows.Forms.DataGridCell(qCurRow, qCurCol)
        DataGrid1.Select(qCurRow)

        ftGridSeltTitle()

    End Sub

    Private Sub GotoPgUpCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoPgUpCmd.Click

        Dim qCurRow As Long
        Dim qCurCol As Long

        If foMaxRow = 0 Then Exit Sub

        qCurRow = DataGrid1.CurrentCell.RowNumber
        qCurCol = DataGrid1.CurrentCell.ColumnNumber

        DataGrid1.UnSelect(qCurRow)

        ' Page up moves 10 rows and stops at row 0. For example, from row 4 it lands on row 0.
        qCurRow = qCurRow - 10
        If qCurRow < 0 Then qCurRow = 0

        DataGrid1.CurrentCell = New System.Windows.Forms.DataGridCell(qCurRow, qCurCol)
        DataGrid1.Select(qCurRow)

        ftGridSeltTitle()

    End Sub

    Private Sub GotoUpCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoUpCmd.Click

        Dim qCurRow As Long
        Dim qCurCol As Long

        If foMaxRow = 0 Then Exit Sub

        qCurRow = DataGrid1.CurrentCell.RowNumber
        qCurCol = DataGrid1.CurrentCell.ColumnNumber

        DataGrid1.UnSelect(qCurRow)

        qCurRow = qCurRow - 1
        If qCurRow < 0 Then qCurRow = 0

        DataGrid1.CurrentCell = New System.Windows.Forms.DataGridCell(qCurRow, qCurCol)
        DataGrid1.Select(qCurRow)

        ftGridSeltTitle()

    End Sub

    Private Sub GotoDownCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoDownCmd.Click

        Dim qCurRow As Long
        Dim qCurCol As Long

        If foMaxRow = 0 Then Exit Sub

        qCurRow = DataGrid1.CurrentCell.RowNumber
        qCurCol = DataGrid1.CurrentCell.ColumnNumber

        DataGrid1.UnSelect(qCurRow)

        qCurRow = qCurRow + 1
        If qCurRow > foMaxRow - 1 Then qCurRow = foMaxRow - 1

        DataGrid1.CurrentCell = New System.Windows.Forms.DataGridCell(qCurRow, qCurCol)
        DataGrid1.Select(qCurRow)

        ftGridSeltTitle()

    End Sub


    Private Sub GotoPgDnCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoPgDnCmd.Click

        Dim qCurRow As Long
        Dim qCurCol As Long

        If foMaxRow = 0 Then Exit Sub

        qCurRow = DataGrid1.CurrentCell.RowNumber
        qCurCol = DataGrid1.CurrentCell.ColumnNumber

        DataGrid1.UnSelect(qCurRow)

        ' Page down moves 10 rows and stops at the last row. For example, at row 15 with foMaxRow
        ' 20, it lands on row 19.
        qCurRow = qCurRow + 10
        If qCurRow > foMaxRow - 1 Then qCurRow = foMaxRow - 1

        DataGrid1.CurrentCell = New System.Windows.Forms.DataGridCell(qCurRow, qCurCol)
        DataGrid1.Select(qCurRow)

        ftGridSeltTitle()

    End Sub

    Private Sub GotoEndCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoEndCmd.Click

        Dim qCurRow As Long
        Dim qCurCol As Long

        If foMaxRow = 0 Then Exit Sub

        qCurRow = DataGrid1.CurrentCell.RowNumber
        qCurCol = DataGrid1.CurrentCell.ColumnNumber

        DataGrid1.UnSelect(qCurRow)

        qCurRow = foMaxRow - 1
        DataGrid1.CurrentCell = New System.Windows.Forms.DataGridCell(qCurRow, qCurCol)
        DataGrid1.Select(qCurRow)

        ftGridSeltTitle()

    End Sub

    ''' <summary>
    ''' Builds the title from the current row's No, name and spec, with all spaces removed from the
    ''' name and spec. For example, No 7, name "A B" and spec "1 kg" give "7 AB 1kg", which
    ''' GsGetDbLeftHan then limits to 32.
    ''' </summary>
    Private Sub ftGridSeltTitle()

        Dim sTitle As String

        sTitle = ""
        If foMaxRow > 0 Then
            ' Val drops any non-numeric text in the No cell, so a blank cell shows as 0.
            sTitle = sTitle & Val(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 0).ToString())
            sTitle = sTitle & " "
            sTitle = sTitle & Replace(Trim(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 1).ToString()), " ", "")
            sTitle = sTitle & " "
            sTitle = sTitle & Replace(Trim(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 2).ToString()), " ", "")
            sTitle = sTitle & " "
        End If
        ChtTitleCmd.Text = GsGetDbLeftHan(Trim(sTitle), 32)


    End Sub
#End Region


    ''' <summary>
    ''' Does the same as ChtView2Cmd: both open the line input for the current row.
    ''' </summary>
    Private Sub ChtEdtInputCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtEdtInputCmd.Click

        ftGdsEditExecute()

    End Sub

    ''' <summary>
    ''' Loads the current row into the form-level edit fields. An empty line zeroes them all. An
    ''' existing line copies the line values, the master values and the box/piece split. fcBakGdsKey
    ''' keeps the original key.
    ''' </summary>
    Private Sub ftGdsEditExecute()

        Dim sGcd As String

        fiEditRow = DataGrid1.CurrentCell.RowNumber + 1
        fiEditCol = DataGrid1.CurrentCell.ColumnNumber + 1

        ' The range check comes before the form is disabled, so an early exit leaves the form
        ' usable.
        If fiEditRow < 1 Or fiEditRow > 150 Then Exit Sub

        Me.Enabled = False
        GtMouseWait(1)
        GtDoEvents()

        fcBakGdsKey = Eig(fiEditRow).GcEcgGdsKey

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

        fcBakEcgSu = fcEcgSu
        fcBakEcgBox = fcEcgBox
        fcBakEcgEa = fcEcgEa


        ' The formatted goods number is cut into positions 1–3, 4–6 and 7–10. Val turns each part
        ' into a number, so leading zeros are dropped.
        sGcd = GsNos10(fcGcdNo, 0)
        ChtGdsNo0Txt.Text = GsCstr(Val(GsMid(sGcd, 1, 3)), 1)
        ChtGdsNo1Txt.Text = GsCstr(Val(GsMid(sGcd, 4, 3)), 1)
        ChtGdsNo2Txt.Text = GsCstr(Val(GsMid(sGcd, 7, 4)), 1)

        ftDisplayGdsName()
        ftDisplayGdsEdit()

        GtMouseWait(0)
        Me.Enabled = True
        GdsInputFme.Visible = 1

        ChtGdsNo0Txt.Focus()

    End Sub

End Class
