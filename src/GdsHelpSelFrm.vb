''' <summary>
''' A product lookup dialog in which the user searches the goods table, marks several rows, and
''' returns the marked product numbers to the caller as one space-separated string in
''' GsGdsHelpString. Load seeds the search text from GsGdsHelpStr and restores the saved sort order.
''' The first activation runs the query when that text is not blank. ftDisplayGdsCode then fills
''' DataGrid1 from SQL Server CE and restyles its columns. Each mark is kept twice, as "○" in the
''' grid's S column and as 1 in the shared array GoGdsHelpSelect at grid row + 1. Confirming gathers
''' the marks, sets GiGdsHelpFlg to 1 and closes; Exit clears the marks and closes with the flag
''' still 0.
''' </summary>
Public Class GdsHelpSelFrm

    '코드 구분
    Dim fiCodeDelt As Integer
    '코드 순차
    '0:  번호 순
    '1:  상품명
    Dim fiCodeOrder As Integer

    ''' <summary>
    ''' Number of grid columns ftInitColsRtn builds. It is 0 until the first query runs and 20 after
    ''' each one, so InitColsCmd leaves the columns alone before any query.
    ''' </summary>
    Dim foMaxCol As Long

    ''' <summary>
    ''' Both shared result flags are cleared here, and only ftChtEnterRtn sets GiGdsHelpFlg back to
    ''' 1, so closing the form any other way leaves the caller with 0. The saved sort order is read
    ''' here, so one of the ChtOdr options is already checked before the first query builds its
    ''' Order By clause.
    ''' </summary>
    Private Sub GdsHelpFrm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call GtMouseWait(0)
        Me.Left = 0
        Me.Top = 20

        GiRunGdsHelpSel = 0
        GiGdsHelpFlg = 0

        ' fiFirstRun is reset on every load so the one-time work in Activated runs again each time
        ' the form is opened.
        fiFirstRun = 0
        SetSeekTxt.Text = GsGdsHelpStr

        Call ftReadSettingRtn()

        foMaxCol = 0
    End Sub

    Private fiFirstRun As Integer
    ''' <summary>
    ''' Activated fires every time the form regains focus, including after the keyboard or price
    ''' dialogs close. The fiFirstRun guard limits the automatic search to the first activation,
    ''' which comes after the form is shown, unlike Load.
    ''' </summary>
    Private Sub GdsHelpFrm_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        If fiFirstRun = 0 Then
            fiFirstRun = 1
            If Trim$(SetSeekTxt.Text) <> "" Then
                Call ftDisplayGdsCode()
            Else
                SetSeekTxt.Focus()
            End If
        End If
    End Sub

    Private Sub GdsHelpFrm_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed
        ' Only the sort order is written back; fiCodeDelt is read at load but never saved by this
        ' form.
        Call ftWriteSettingRtn()
    End Sub

    Private Sub ChtEnterCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtEnterCmd.Click
        Call ftChtEnterRtn()
    End Sub

    Private Sub DataGrid1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGrid1.DoubleClick
        ' Double-click, Enter in the grid and the select button all toggle the mark on the current
        ' row.
        Call ftChtEnterSelect()
    End Sub

    Private Sub DataGrid1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DataGrid1.KeyDown
        If e.KeyCode = Keys.Enter Then
            Call ftChtEnterSelect()
        End If
    End Sub

    Private Sub ChtSeltCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtSeltCmd.Click
        Call ftChtEnterSelect()
    End Sub

    ''' <summary>
    ''' Toggles the mark on the current row. Column 0 holds the product number and column 1 is the S
    ''' column. Nothing happens on an empty grid, on a number of 0, or when GsRight(number, 4)
    ''' evaluates to 0.
    ''' </summary>
    Private Sub ftChtEnterSelect()
        Dim i As Long
        Dim mNumb As Decimal

        If DataGrid1.VisibleRowCount = 0 Then GoTo prcEND

        i = DataGrid1.CurrentCell.RowNumber

        ' Val on the cell text gives 0 for empty or non-numeric text, so such rows are never
        ' marked.
        mNumb = Val(DataGrid1.Item(i, 0).ToString)
        If mNumb = 0 Then GoTo prcEND

        '단종품 제외
        If Val(GsRight(mNumb, 4)) = 0 Then GoTo prcEND

        ' The S cell, not the array, decides the direction of the toggle. The array entry is
        ' written at row + 1, so grid row 0 maps to GoGdsHelpSelect(1). Both must change together,
        ' because ftChtSeltString only collects a row when both show a mark.
        If Trim$(DataGrid1.Item(i, 1).ToString) = "" Then
            DataGrid1.Item(i, 1) = "○"        '선택
            GoGdsHelpSelect(i + 1) = 1        '선택아님: 0, 선택: 1
        Else
            DataGrid1.Item(i, 1) = ""      '선택취소
            GoGdsHelpSelect(i + 1) = 0        '선택아님: 0, 선택: 1
        End If

prcEND:
    End Sub

    ''' <summary>
    ''' Unmarks every marked row by scanning array indices 1 to 100000, whatever the current row
    ''' count. Marked index i clears grid row i - 1. The form is disabled and the wait cursor shown
    ''' for the length of the scan.
    ''' </summary>
    Private Sub ftChtSeltClear()
        Dim i As Long

        If DataGrid1.VisibleRowCount = 0 Then GoTo prcEND
        Call GtMouseWait(1)
        Me.Enabled = False
        For i = 1 To 100000
            If GoGdsHelpSelect(i) = 1 Then
                DataGrid1.Item(i - 1, 1) = ""      '선택취소
                GoGdsHelpSelect(i) = 0             '선택아님: 0, 선택: 1
            End If
        Next
        Me.Enabled = True
        Call GtMouseWait(0)
prcEND:
    End Sub

    ''' <summary>
    ''' Builds the result string from the marks. Rows are taken in grid order, and each contributes
    ''' its trimmed product number followed by one space. For example, marks on rows 0 and 2 holding
    ''' 101 and 305 give "101 305 ". A row is collected only when its array flag is 1, its S cell is
    ''' not blank and GsRight(number, 4) is non-zero.
    ''' </summary>
    Private Sub ftChtSeltString()
        Dim i As Long
        Dim iChk As String
        ' The string is reset first, so an empty grid returns "" rather than the result of an
        ' earlier use.
        GsGdsHelpString = ""

        If DataGrid1.VisibleRowCount = 0 Then GoTo prcEND
        Call GtMouseWait(1)
        Me.Enabled = False
        For i = 1 To 100000
            If GoGdsHelpSelect(i) = 1 Then
                iChk = Trim$(DataGrid1.Item(i - 1, 0).ToString)
                If Val(GsRight(iChk, 4)) <> 0 Then
                    If Trim$(DataGrid1.Item(i - 1, 1).ToString) <> "" Then
                        GsGdsHelpString = GsGdsHelpString + iChk + " "
                    End If
                End If
                ' Every marked row is unmarked whether or not it was collected, so the array holds
                ' no marks once the form closes.
                DataGrid1.Item(i - 1, 1) = ""      '선택취소
                GoGdsHelpSelect(i) = 0             '선택아님: 0, 선택: 1
            End If
        Next
        Me.Enabled = True
        Call GtMouseWait(0)
prcEND:
    End Sub

    ''' <summary>
    ''' Confirm. On an empty grid nothing happens and the form stays open. The string is built
    ''' before GiGdsHelpFlg is set to 1, so a caller that sees the flag also finds the string ready.
    ''' </summary>
    Private Sub ftChtEnterRtn()
        If DataGrid1.VisibleRowCount = 0 Then GoTo prcEND

        Call ftChtSeltString()
        GiGdsHelpFlg = 1
        Me.Close()
prcEND:
    End Sub

    Private Sub ChtExitCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtExitCmd.Click
        ' Exit clears the marks but does not touch GsGdsHelpString, so callers must check
        ' GiGdsHelpFlg before using it.
        Call ftChtSeltClear()
        Me.Close()
    End Sub

    Private Sub ChtListCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtListCmd.Click
        ' This trimmed value is overwritten at once by ftDisplayGdsCode, which applies
        ' GsGetStringTrim with 20. The name-jump panel is hidden because the new result may be in
        ' a different order.
        GsGdsHelpStr = Trim$(SetSeekTxt.Text)
        Call ftDisplayGdsCode()
        GoNameFme.Visible = False
    End Sub

    ''' <summary>
    ''' Every navigation button follows the same pattern: unselect the current row, compute the new
    ''' row, then set the current cell and select it. The current column is kept. Home always goes
    ''' to row 0.
    ''' </summary>
    Private Sub GotoHomeCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoHomeCmd.Click
        If DataGrid1.VisibleRowCount = 0 Then GoTo prcEND
        Dim i As Long
        Dim j As Long
        i = DataGrid1.CurrentCell.RowNumber
        j = DataGrid1.CurrentCell.ColumnNumber
        DataGrid1.UnSelect(i)
        i = 0
        DataGrid1.CurrentCell = New DataGridCell(i, j)
        DataGrid1.Select(i)
prcEND:
    End Sub

    Private Sub GotoPgUpCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoPgUpCmd.Click
        If DataGrid1.VisibleRowCount = 0 Then GoTo prcEND
        Dim i As Long
        Dim j As Long
        i = DataGrid1.CurrentCell.RowNumber
        j = DataGrid1.CurrentCell.ColumnNumber
        DataGrid1.UnSelect(i)
        ' Page up moves 8 rows and stops at row 0; for example, row 3 becomes -5, which is clamped
        ' to 0.
        i = i - 8
        If i < 0 Then i = 0
        DataGrid1.CurrentCell = New DataGridCell(i, j)
        DataGrid1.Select(i)
prcEND:
    End Sub

    Private Sub GotoUpCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoUpCmd.Click
        If DataGrid1.VisibleRowCount = 0 Then GoTo prcEND
        Dim i As Long
        Dim j As Long
        i = DataGrid1.CurrentCell.RowNumber
        j = DataGrid1.CurrentCell.ColumnNumber
        DataGrid1.UnSelect(i)
        ' One row up, clamped at row 0.
        i = i - 1
        If i < 0 Then i = 0
        DataGrid1.CurrentCell = New DataGridCell(i, j)
        DataGrid1.Select(i)
prcEND:
    End Sub

    Private Sub GotoDownCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoDownCmd.Click
        If DataGrid1.VisibleRowCount = 0 Then GoTo prcEND
        Dim i As Long
        Dim j As Long
        i = DataGrid1.CurrentCell.RowNumber
        j = DataGrid1.CurrentCell.ColumnNumber
        DataGrid1.UnSelect(i)
        i = i + 1
        ' The upper bound comes from GoGdsHelpSelRows, the row count of the last query, not from
        ' the grid's visible row count.
        If i > GoGdsHelpSelRows - 1 Then i = GoGdsHelpSelRows - 1
        DataGrid1.CurrentCell = New DataGridCell(i, j)
        DataGrid1.Select(i)
prcEND:
    End Sub

    Private Sub GotoPgDnCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoPgDnCmd.Click
        If DataGrid1.VisibleRowCount = 0 Then GoTo prcEND
        Dim i As Long
        Dim j As Long
        i = DataGrid1.CurrentCell.RowNumber
        j = DataGrid1.CurrentCell.ColumnNumber
        DataGrid1.UnSelect(i)
        ' Page down moves 8 rows and stops at the last row; with 10 rows, row 5 becomes 13, which
        ' is clamped to 9.
        i = i + 8
        If i > GoGdsHelpSelRows - 1 Then i = GoGdsHelpSelRows - 1
        DataGrid1.CurrentCell = New DataGridCell(i, j)
        DataGrid1.Select(i)
prcEND:
    End Sub

    Private Sub GotoEndCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoEndCmd.Click
        If DataGrid1.VisibleRowCount = 0 Then GoTo prcEND
        Dim i As Long
        Dim j As Long
        i = DataGrid1.CurrentCell.RowNumber
        j = DataGrid1.CurrentCell.ColumnNumber
        DataGrid1.UnSelect(i)
        ' End jumps straight to the last row of the last query.
        i = GoGdsHelpSelRows - 1
        DataGrid1.CurrentCell = New DataGridCell(i, j)
        DataGrid1.Select(i)
prcEND:
    End Sub

    Private Sub SetSeekCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetSeekCmd.Click
        ' The on-screen keyboard opens only when GiRunKeyBoard is 0, and this handler sets it to 1
        ' before the modal ShowDialog. If it is already non-zero, GiKeyBoardFlg is forced to 0, so
        ' the text stays as it was.
        GsKeyBoardStr = Trim$(SetSeekTxt.Text)
        If GiRunKeyBoard = 0 Then
            GiRunKeyBoard = 1
            KeyBoardFrm.ShowDialog()
        Else
            GiKeyBoardFlg = 0
        End If
        ' A flag of 1 means the keyboard text was accepted. The text is limited with
        ' GsGetStringTrim(…, 20) and the search runs; any other value just returns focus to the
        ' text box.
        If GiKeyBoardFlg = 1 Then
            SetSeekTxt.Text = GsKeyBoardStr
            SetSeekTxt.Text = GsGetStringTrim(SetSeekTxt.Text, 20)
            Call ftDisplayGdsCode()
        Else
            SetSeekTxt.Focus()
        End If
    End Sub

    Private Sub SetSeekTxt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles SetSeekTxt.GotFocus
        ' The box is yellow while focused and white again on LostFocus.
        SetSeekTxt.BackColor = Color.Yellow
    End Sub

    Private Sub SetSeekTxt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles SetSeekTxt.KeyDown
        ' Escape only moves focus to the Exit button and does not close the form. Enter runs the
        ' search, and Down moves focus to the List button.
        If e.KeyCode = Keys.Escape Then ChtExitCmd.Focus()
        If e.KeyCode = Keys.Enter Then
            Call ftDisplayGdsCode()
        End If
        If e.KeyCode = Keys.Up Then
            SetSeekTxt.Focus()
        End If
        If e.KeyCode = Keys.Down Then
            ChtListCmd.Focus()
        End If
    End Sub

    Private Sub SetSeekTxt_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles SetSeekTxt.LostFocus
        SetSeekTxt.BackColor = Color.White
        ' The text is normalised with the same 20 limit used when the query is built, so the box
        ' shows what is actually searched.
        SetSeekTxt.Text = GsGetStringTrim(SetSeekTxt.Text, 20)
    End Sub

    Private Sub ftDisplayGdsCode()
        ' This is the one path that refreshes the list. The search text is stored in GsGdsHelpStr,
        ' and the List button stays disabled until the refill has finished.
        GsGdsHelpStr = GsGetStringTrim(SetSeekTxt.Text, 20)

        ChtListCmd.Enabled = False
        Call GtMouseWait(1)
        Call GtDoEvents()
        Call ftDisplayGdsCodeSub()
        ' Marks are tied to row positions, so marks from a previous result would point at other
        ' products. GtGdsHelpSelectClear is called right after each refill.
        Call GtGdsHelpSelectClear()
        Call GtMouseWait(0)
        ChtListCmd.Enabled = True

    End Sub

    ''' <summary>
    ''' Chooses one of two SELECTs by GiGdsHelpTrs. When it is 0, Tp is blank and 지정가 is 0.
    ''' Otherwise TrsPris is left-joined for partner GcGdsHelpTrs. Both statements return the same
    ''' 20 column aliases that ftInitColsRtn maps by name. Only rows with GcdNo &gt; 0 and GcdSss10
    ''' = 0 appear. A product with GcdPsel1 = 1 gets `X` before its name and '단종' in 상태.
    ''' </summary>
    Private Sub ftDisplayGdsCodeSub()
        Dim PRS_SQL As String
        Dim MySda As Data.SqlServerCe.SqlCeDataAdapter
        Dim MyDt As Data.DataTable
        Dim MyBS As BindingSource
        Dim i As Long

        PRS_SQL = ""
        If GiGdsHelpTrs = 0 Then
            PRS_SQL = " Select " & _
                      "  GcdNo As 번호, " & _
                      "  '' As S, " & _
                      "  '' As Tp, " & _
                      "  Case When GcdPsel1=1 Then '`X`'+GcdName Else GcdName End As 상품명, " & _
                      "  GcdKyg As 규격, " & _
                      "  Case When GcdTax=1 Then (Case When GcdZtax=0 Then '면세' Else '영세' End) Else '' End As 구분, " & _
                      "  GcdBarcode As 바코드, " & _
                      "  TcdName As 매입처, " & _
                      "  GcdDanwi As 단위, " & _
                      "  GcdBoxSu As 박스수량, " & _
                      "  GcdMech As 판매가1, " & _
                      "  GcdSome As 소매가1, " & _
                      "  GcdBoxBarcode As Bx바코드, " & _
                      "  GcdMboxBarcode As 중Bx바코드, " & _
                      "  GcdBboxBarcode As 대Bx바코드, " & _
                      "  GcdMboxSu As 중Bx수량, " & _
                      "  GcdBboxSu As 대Bx수량, " & _
                      "  0 As 지정가, " & _
                      "  Case When GcdPsel1=1 Then '단종' Else '' End As 상태, " & _
                      "  '' As 기타 " & _
                      " from   " & _
                      "  GdsCode Left Outer Join TrsCode On GcdMeipKey=TcdKey " & _
                      " Where  " & _
                      "  GcdNo>0   " & _
                      "  And  GcdSss10=0 "
        Else
            ' GiGdsHelpTrs = 1 selects TpsMeip1 for both Tp and 지정가, and any other non-zero value
            ' selects TpsMech1. A product with no matching TrsPris row gets NULL, so Tp is blank
            ' and 지정가 shows empty because of its NullText.
            PRS_SQL = " Select " & _
                      "  GcdNo As 번호, " & _
                      "  '' As S, " & _
                      "  Case When " & IIf(GiGdsHelpTrs = 1, "TpsMeip1<>0", "TpsMech1<>0") & " Then '☞' Else '' End As Tp, " & _
                      "  Case When GcdPsel1=1 Then '`X`'+GcdName Else GcdName End As 상품명, " & _
                      "  GcdKyg As 규격, " & _
                      "  Case When GcdTax=1 Then (Case When GcdZtax=0 Then '면세' Else '영세' End) Else '' End As 구분, " & _
                      "  GcdBarcode As 바코드, " & _
                      "  TcdName As 매입처, " & _
                      "  GcdDanwi As 단위, " & _
                      "  GcdBoxSu As 박스수량, " & _
                      "  GcdMech As 판매가1, " & _
                      "  GcdSome As 소매가1, " & _
                      "  GcdBoxBarcode As Bx바코드, " & _
                      "  GcdMboxBarcode As 중Bx바코드, " & _
                      "  GcdBboxBarcode As 대Bx바코드, " & _
                      "  GcdMboxSu As 중Bx수량, " & _
                      "  GcdBboxSu As 대Bx수량, " & _
                      "  " & IIf(GiGdsHelpTrs = 1, "TpsMeip1", "TpsMech1") & " As 지정가, " & _
                      "  Case When GcdPsel1=1 Then '단종' Else '' End As 상태, " & _
                      "  '' As 기타 " & _
                      " from   " & _
                      "  (GdsCode Left Outer Join TrsCode On GcdMeipKey=TcdKey) " & _
                      "  Left Outer Join TrsPris On (GcdKey=TpsGdsKey And TpsTrsKey=" & GcGdsHelpTrs & ") " & _
                      " Where  " & _
                      "  GcdNo>0  " & _
                      "  And  GcdSss10=0 "
        End If

        ' The same text is matched with a contains pattern against the name, the spec, the name
        ' and spec with spaces removed, and the four barcode columns. Because of the space-free
        ' comparisons, searching "코카콜라" also finds a name stored as "코카 콜라". Any % or _ typed by
        ' the user acts as a LIKE wildcard.
        If GsGdsHelpStr <> "" Then
            PRS_SQL = PRS_SQL + " And ( "
            PRS_SQL = PRS_SQL + "     (GcdName Like @Seek1) "
            PRS_SQL = PRS_SQL + "  Or (GcdKyg Like @Seek2) "
            PRS_SQL = PRS_SQL + "  Or (Replace(GcdName,' ','') Like @Seek3) "
            PRS_SQL = PRS_SQL + "  Or (Replace(GcdKyg,' ','') Like @Seek4) "
            PRS_SQL = PRS_SQL + "  Or (GcdBarcode Like @Seek5) "
            PRS_SQL = PRS_SQL + "  Or (GcdBoxBarcode Like @Seek6) "
            PRS_SQL = PRS_SQL + "  Or (GcdMboxBarcode Like @Seek7) "
            PRS_SQL = PRS_SQL + "  Or (GcdBboxBarcode Like @Seek8) "
            PRS_SQL = PRS_SQL + " ) "
        End If

        If fiCodeDelt = 1 Then
            ' With fiCodeDelt = 1, discontinued rows are left out, and a NULL GcdPsel1 counts as
            ' not discontinued.
            PRS_SQL = PRS_SQL + " And ((GcdPsel1=0) Or (GcdPsel1 Is Null)) "
        End If

        ' Exactly one Order By is added as long as one option is checked, and ftReadSettingRtn
        ' always checks one. Name order is what the Hangul jump's binary search relies on.
        If ChtOdr1Opt.Checked = True Then
            PRS_SQL = PRS_SQL + " Order By GcdNo "
        End If
        If ChtOdr2Opt.Checked = True Then
            PRS_SQL = PRS_SQL + " Order By GcdName, GcdKyg "
        End If

        ' The grid stays hidden while it is refilled and restyled.
        DataGrid1.Visible = False

        MySda = New Data.SqlServerCe.SqlCeDataAdapter(PRS_SQL, GAdoCon)
        If GsGdsHelpStr <> "" Then
            For i = 1 To 8
                ' All eight placeholders get the same value; for example, "콜라" becomes "%콜라%".
                MySda.SelectCommand.Parameters.AddWithValue("@Seek" & i, "%" & GsGdsHelpStr & "%")
            Next i
        End If
        ' The table name matches the MappingName given to the table style in ftInitColsRtn.
        MyDt = New Data.DataTable("WelderixDataTable")
        MyBS = New Windows.Forms.BindingSource
        Try
            MySda.Fill(MyDt)
            MyBS.DataSource = MyDt
            DataGrid1.DataSource = MyBS
            ' GoGdsHelpSelRows is the row count used by the navigation clamps and the binary
            ' search. GiGdsHelpSelIsName becomes 1 only for name order, which is the only order in
            ' which GoNameCmd opens the jump panel.
            GoGdsHelpSelRows = MyBS.Count
            GiGdsHelpSelIsName = 0
            If ChtOdr2Opt.Checked = True Then GiGdsHelpSelIsName = 1
        Catch ex As Exception
            ' On failure the row count and the name flag are zeroed, so navigation and the name
            ' jump treat the grid as empty, and the error number and description are shown.
            GoGdsHelpSelRows = 0
            GiGdsHelpSelIsName = 0
            MsgBox("[" & GsCstr(Err.Number, 0) & "] " & Err.Description)
        End Try
        ' This is set even after a failed query, so InitColsCmd can still rebuild the columns.
        foMaxCol = 20
        If GoGdsHelpSelRows > 0 Then
            Call ftInitColsRtn(1)
            Call ftDisplayNotDisp()
        End If

        DataGrid1.Visible = True
        Call ftGotoDataGrid(0)
    End Sub

    Private Sub ftDisplayNotDisp()
        Dim j As Long

        For j = 0 To GoGdsHelpSelRows - 1
        Next j

    End Sub

    ''' <summary>
    ''' Moves to column 0 of the given row, clamped to the last row; with no rows it does nothing.
    ''' </summary>
    Private Sub ftGotoDataGrid(ByVal oRow As Long)
        If GoGdsHelpSelRows = 0 Then GoTo prcEXIT
        If oRow > GoGdsHelpSelRows - 1 Then oRow = GoGdsHelpSelRows - 1
        DataGrid1.CurrentCell = New DataGridCell(oRow, 0)
        DataGrid1.Select(oRow)
prcEXIT:
    End Sub

    Private Sub InitColsCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InitColsCmd.Click
        ' Rebuilds the columns with iSel = 0, which makes all 20 columns 30 wide for a compact
        ' view, then returns to the first row.
        If foMaxCol > 0 Then Call ftInitColsRtn(0)
        Call ftGotoDataGrid(0)
    End Sub

    ''' <summary>
    ''' Builds one table style with columns 1 to foMaxCol, each bound by its alias name from the
    ''' query, so the order of these blocks is the display order. With iSel = 1 each column gets its
    ''' own width (상품명 is 90, for example); with iSel = 0 every width is overridden to 30. NullText
    ''' "" shows NULL values as blank cells.
    ''' </summary>
    Private Sub ftInitColsRtn(ByVal iSel As Integer)
        Dim DataGridTableStyle1 As DataGridTableStyle
        Dim TextCol As DataGridTextBoxColumn
        Dim i As Integer

        DataGridTableStyle1 = New DataGridTableStyle
        DataGridTableStyle1.MappingName = "WelderixDataTable"
        DataGridTableStyle1.GridColumnStyles.Clear()

        For i = 1 To foMaxCol
            TextCol = New DataGridTextBoxColumn

            If i = 1 Then
                TextCol.MappingName = "번호"
                TextCol.HeaderText = "번호"
                TextCol.Width = 30
                TextCol.NullText = ""
            End If

            If i = 2 Then
                TextCol.MappingName = "S"
                TextCol.HeaderText = "S"
                TextCol.Width = 20
                TextCol.NullText = ""
            End If
            If i = 3 Then
                TextCol.MappingName = "Tp"
                TextCol.HeaderText = "Tp"
                TextCol.Width = 20
                TextCol.NullText = ""
            End If
            If i = 4 Then
                TextCol.MappingName = "상품명"
                TextCol.HeaderText = "상품명"
                TextCol.Width = 90
                TextCol.NullText = ""
            End If
            If i = 5 Then
                TextCol.MappingName = "규격"
                TextCol.HeaderText = "규격"
                TextCol.Width = 50
                TextCol.NullText = ""
            End If
            If i = 6 Then
                TextCol.MappingName = "구분"
                TextCol.HeaderText = "구분"
                TextCol.Width = 30
                TextCol.NullText = ""
            End If
            If i = 7 Then
                TextCol.MappingName = "바코드"
                TextCol.HeaderText = "바코드"
                TextCol.Width = 90
                TextCol.NullText = ""
            End If
            If i = 8 Then
                TextCol.MappingName = "매입처"
                TextCol.HeaderText = "매입처"
                TextCol.Width = 50
                TextCol.NullText = ""
            End If
            If i = 9 Then
                TextCol.MappingName = "단위"
                TextCol.HeaderText = "단위"
                TextCol.Width = 50
                TextCol.NullText = ""
            End If
            If i = 10 Then
                TextCol.MappingName = "박스수량"
                TextCol.HeaderText = "박스수량"
                TextCol.Width = 50
                TextCol.NullText = ""
            End If
            If i = 11 Then
                TextCol.MappingName = "판매가1"
                TextCol.HeaderText = "판매가1"
                TextCol.Width = 50
                TextCol.NullText = ""
            End If
            If i = 12 Then
                TextCol.MappingName = "소매가1"
                TextCol.HeaderText = "소매가1"
                TextCol.Width = 50
                TextCol.NullText = ""
            End If
            If i = 13 Then
                TextCol.MappingName = "Bx바코드"
                TextCol.HeaderText = "Bx바코드"
                TextCol.Width = 90
                TextCol.NullText = ""
            End If
            If i = 14 Then
                TextCol.MappingName = "중Bx바코드"
                TextCol.HeaderText = "중Bx바코드"
                TextCol.Width = 90
                TextCol.NullText = ""
            End If
            If i = 15 Then
                TextCol.MappingName = "대Bx바코드"
                TextCol.HeaderText = "대Bx바코드"
                TextCol.Width = 90
                TextCol.NullText = ""
            End If
            If i = 16 Then
                TextCol.MappingName = "중Bx수량"
                TextCol.HeaderText = "중Bx수량"
                TextCol.Width = 50
                TextCol.NullText = ""
            End If
            If i = 17 Then
                TextCol.MappingName = "대Bx수량"
                TextCol.HeaderText = "대Bx수량"
                TextCol.Width = 50
                TextCol.NullText = ""
            End If
            If i = 18 Then
                TextCol.MappingName = "지정가"
                TextCol.HeaderText = "지정가"
                TextCol.Width = 50
                TextCol.NullText = ""
            End If
            If i = 19 Then
                TextCol.MappingName = "상태"
                TextCol.HeaderText = "상태"
                TextCol.Width = 30
                TextCol.NullText = ""
            End If
            If i = 20 Then
                TextCol.MappingName = "기타"
                TextCol.HeaderText = "기타"
                TextCol.Width = 50
                TextCol.NullText = ""
            End If

            If iSel = 0 Then
                ' This override runs after the per-column width, so it always wins when iSel is 0.
                TextCol.Width = 30
            End If

            DataGridTableStyle1.GridColumnStyles.Add(TextCol)
        Next i

        ' Clearing first leaves exactly one style for the table name.
        DataGrid1.TableStyles.Clear()
        DataGrid1.TableStyles.Add(DataGridTableStyle1)
        DataGrid1.Focus()
    End Sub

    Private Sub GoNameCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GoNameCmd.Click
        ' The jump panel is offered only when the grid is sorted by name.
        If GiGdsHelpSelIsName <> 1 Then Exit Sub
        If GoNameFme.Visible = False Then
            GoNameFme.Visible = True
        Else
            GoNameFme.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' An empty string jumps to row 0. Otherwise the grid moves to the row foGoToGridHangulSeek
    ''' finds for sStr, keeping the current column, and focus always returns to the grid.
    ''' </summary>
    Private Sub GoToGridHangul(ByVal sStr As String)
        Dim i As Long
        Dim j As Long

        If DataGrid1.VisibleRowCount = 0 Then GoTo prcEXIT

        i = DataGrid1.CurrentCell.RowNumber
        j = DataGrid1.CurrentCell.ColumnNumber
        DataGrid1.UnSelect(i)

        If sStr = "" Then
            i = 0
        Else
            i = foGoToGridHangulSeek(sStr, GoGdsHelpSelRows)
        End If

        DataGrid1.CurrentCell = New DataGridCell(i, j)
        DataGrid1.Select(i)

prcEXIT:
        DataGrid1.Focus()
    End Sub

    ''' <summary>
    ''' Searches 1-based positions 1 to oTot and returns a 0-based grid row. The range is halved
    ''' until its ends are fewer than 10 apart, then scanned in a straight line for the first name
    ''' not less than sStr. For example, with oTot = 100 the first midpoint is Int(101 / 2) = 50. An
    ''' exact match at a midpoint returns at once, which may not be the first of equal names. If no
    ''' scanned name qualifies, the last row of the range is returned.
    ''' </summary>
    Private Function foGoToGridHangulSeek(ByVal sStr As String, ByVal oTot As Long) As Long
        Dim i, iFst, iMid, iLat As Long
        foGoToGridHangulSeek = 0

        If oTot < 1 Then GoTo seekEXIT

        iFst = 1
        iLat = oTot
        Do While True
            If (iLat - iFst) < 10 Then Exit Do
            iMid = Int((iFst + iLat) / 2)
            If sStr = fsGetGridHangulSeek(iMid) Then
                foGoToGridHangulSeek = iMid - 1
                GoTo seekEXIT
            End If
            If sStr < fsGetGridHangulSeek(iMid) Then
                iFst = iFst
                iLat = iMid
            Else
                iFst = iMid
                iLat = iLat
            End If
        Loop

        For i = iFst To iLat
            ' The comparison uses VB string ordering, while the grid order comes from the
            ' database's Order By GcdName, so the jump lands well only where the two orders agree.
            If Not (fsGetGridHangulSeek(i) < sStr) Then
                foGoToGridHangulSeek = i - 1
                GoTo seekEXIT
            End If
        Next i
        foGoToGridHangulSeek = iLat - 1
seekEXIT:
    End Function

    ''' <summary>
    ''' Takes a 1-based position and reads column 3 (상품명) of grid row oRow - 1. The four marker
    ''' strings are removed, so a discontinued product is compared by its bare name, matching the
    ''' raw GcdName the query sorted by.
    ''' </summary>
    Private Function fsGetGridHangulSeek(ByVal oRow As Long) As String
        Dim PRS_STR As String
        PRS_STR = Trim$(DataGrid1.Item(oRow - 1, 3).ToString)
        PRS_STR = Replace(PRS_STR, "'X'", "")
        PRS_STR = Replace(PRS_STR, "`X`", "")
        PRS_STR = Replace(PRS_STR, "'$'", "")
        PRS_STR = Replace(PRS_STR, "`$`", "")
        fsGetGridHangulSeek = PRS_STR
    End Function

    Private Sub GoTo00Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GoTo00Cmd.Click
        ' Resets the jump to the first row.
        Call GoToGridHangul("")
    End Sub

    Private Sub GoTo가Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GoTo가Cmd.Click
        ' Each syllable button passes its syllable, landing on the first name at or after it in
        ' the search order.
        Call GoToGridHangul("가")
    End Sub

    Private Sub GoTo까Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GoTo까Cmd.Click
        Call GoToGridHangul("까")
    End Sub

    Private Sub GoTo나Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GoTo나Cmd.Click
        Call GoToGridHangul("나")
    End Sub

    Private Sub GoTo다Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GoTo다Cmd.Click
        Call GoToGridHangul("다")
    End Sub

    Private Sub GoTo따Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GoTo따Cmd.Click
        Call GoToGridHangul("따")
    End Sub

    Private Sub GoTo라Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GoTo라Cmd.Click
        Call GoToGridHangul("라")
    End Sub

    Private Sub GoTo마Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GoTo마Cmd.Click
        Call GoToGridHangul("마")
    End Sub

    Private Sub GoTo바Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GoTo바Cmd.Click
        Call GoToGridHangul("바")
    End Sub

    Private Sub GoTo빠Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GoTo빠Cmd.Click
        Call GoToGridHangul("빠")
    End Sub

    Private Sub GoTo사Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GoTo사Cmd.Click
        Call GoToGridHangul("사")
    End Sub

    Private Sub GoTo싸Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GoTo싸Cmd.Click
        Call GoToGridHangul("싸")
    End Sub

    Private Sub GoTo아Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GoTo아Cmd.Click
        Call GoToGridHangul("아")
    End Sub

    Private Sub GoTo자Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GoTo자Cmd.Click
        Call GoToGridHangul("자")
    End Sub

    Private Sub GoTo짜Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GoTo짜Cmd.Click
        Call GoToGridHangul("짜")
    End Sub

    Private Sub GoTo차Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GoTo차Cmd.Click
        Call GoToGridHangul("차")
    End Sub

    Private Sub GoTo카Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GoTo카Cmd.Click
        Call GoToGridHangul("카")
    End Sub

    Private Sub GoTo타Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GoTo타Cmd.Click
        Call GoToGridHangul("타")
    End Sub

    Private Sub GoTo파Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GoTo파Cmd.Click
        Call GoToGridHangul("파")
    End Sub

    Private Sub GoTo하Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GoTo하Cmd.Click
        Call GoToGridHangul("하")
    End Sub

    Private Sub ChtPrsSeltCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtPrsSeltCmd.Click
        ' The price form opens modally only while GiRunMchChitPrice is 0, and this handler sets it
        ' to 1 first. Nothing in this form sets it back to 0.
        If GiRunMchChitPrice <> 0 Then Exit Sub
        GiRunMchChitPrice = 1
        MchChitPriceFrm.ShowDialog()
    End Sub

    Private Sub ftReadSettingRtn()
        ' Per-user settings are read with 1 as the last argument. An order value of 0 checks
        ' number order, and any other value checks name order.
        fiCodeDelt = GiGetEnvironment(GsUserID, "GdsListDelt", 1)
        fiCodeOrder = GiGetEnvironment(GsUserID, "GdsHelpSelOrder", 1)
        If fiCodeOrder = 0 Then
            ChtOdr1Opt.Checked = True
        Else
            ChtOdr2Opt.Checked = True
        End If
    End Sub

    Private Sub ftWriteSettingRtn()
        ' The saved value is taken from the option checked when the form closes, not from the
        ' value loaded at start.
        If ChtOdr1Opt.Checked = True Then
            fiCodeOrder = 0
        Else
            fiCodeOrder = 1
        End If
        Call GiUpdateEnvironment(GsUserID, "GdsHelpSelOrder", fiCodeOrder, 1)
    End Sub

End Class
