Imports System.Data.SqlServerCe

Public Class GdsHelpFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Starts at 0 and is set to 1 by the first Activated event, so the initial search or
    ''' empty-view binding happens once even if the form is reactivated after the keyboard or price
    ''' dialogs close.
    ''' </summary>
    Private fiFirstRun As Integer
    ''' <summary>
    ''' Read from the per-user setting GdsListDelt; when it is 1, the query keeps only rows whose
    ''' GcdPsel1 is 0 or null.
    ''' </summary>
    Private fiCodeDelt As Integer
    ''' <summary>
    ''' Sort order read from and saved to GdsHelpOrder: 0 orders by GcdNo, any other value by
    ''' GcdName and GcdKyg.
    ''' </summary>
    Private fiCodeOrder As Integer
    ''' <summary>
    ''' Number of grid column styles ftInitColsRtn builds; 0 until the first search sets it to 19,
    ''' so InitColsCmd cannot build styles before any query has run.
    ''' </summary>
    Private foMaxCol As Long

    ''' <summary>
    ''' giGdsHelpFlg is cleared here and set to 1 only in ftChtEnterRtn, so after the form closes it
    ''' is 1 only when a row was confirmed.
    ''' </summary>
    Private Sub GdsHelpFrm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        GtMouseWait(0)

        Me.Left = 0
        Me.Top = 20

        giRunGdsHelp = 0
        giGdsHelpFlg = 0
        fiFirstRun = 0

        ' Prefills the seek box with gsGdsHelpStr, which each search stores back, so the last
        ' search string carries over to the next time the form opens.
        SetSeekTxt.Text = gsGdsHelpStr
        
        ' The order option is set before any search so that the first query already uses the saved
        ' order.
        ftReadSettingRtn()

        foMaxCol = 0
    End Sub

    Private Sub GdsHelpFrm_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        If fiFirstRun = 0 Then
            fiFirstRun = 1
            ' A nonblank prefilled string runs the search immediately; a blank one leaves the grid
            ' empty and waits for input in the seek box.
            If Trim(Me.SetSeekTxt.Text) <> "" Then
                Call ftDisplayGdsCode()
            Else
                ' Mono's DataGrid fails when the focus leaves it with nothing bound.
                Me.DataGrid1.DataSource = New DataView(New DataTable("WelderixDataTable")) With {.AllowNew = False}
                Me.SetSeekTxt.Focus()
            End If
        End If
    End Sub

    Private Sub GdsHelpFrm_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed
        ' Only the sort order is persisted; GdsListDelt is read but never written here.
        ftWriteSettingRtn()

    End Sub

    Private Sub ChtEnterCmd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtEnterCmd.Click
        Call ftChtEnterRtn()
    End Sub

    Private Sub DataGrid1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGrid1.DoubleClick
        Call ftChtEnterRtn()
    End Sub

    Private Sub DataGrid1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DataGrid1.KeyDown
        If e.KeyCode = Keys.Enter Then Call ftChtEnterRtn()

    End Sub

    ''' <summary>
    ''' Confirms the current grid row: column 0 is the 번호 (GcdNo) value, read with Val, so a blank
    ''' or nonnumeric cell gives 0. Either guard below leaves the dialog open with no globals
    ''' changed.
    ''' </summary>
    Private Sub ftChtEnterRtn()
        Dim sCode As String
        Dim oMid As Decimal

        If Me.DataGrid1.VisibleRowCount <> 0 Then
            oMid = Val(Me.DataGrid1.Item(Me.DataGrid1.CurrentCell.RowNumber, 0).ToString)
            If oMid = 0 Then
                Exit Sub
            End If
            If Val(GsRight(oMid, 4)) = 0 Then
                Exit Sub
            End If
            ' The number is stored both as is and as the key that GcGSnoToGSkey derives from it,
            ' so callers can use either form.
            gcGdsHelpNos = oMid
            sCode = GsNos10(gcGdsHelpNos, 0)
            gcGdsHelpKey = GcGSnoToGSkey(gcGdsHelpNos)
            ' Splits the fixed-width string from GsNos10 into three parts by position, characters
            ' 1-3, 4-6 and 7-10; for a string such as "0010020003" this gives 1, 2 and 3.
            giGdsHelpNo0 = Val(Mid(sCode, 1, 3))
            giGdsHelpNo1 = Val(Mid(sCode, 4, 3))
            giGdsHelpNo2 = Val(Mid(sCode, 7, 4))
            ' The flag is set only after every result global has been filled, directly before
            ' closing.
            giGdsHelpFlg = 1

            Me.Close()
        End If
    End Sub

    Private Sub ChtExitCmd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtExitCmd.Click
        Me.Close()
    End Sub

    Private Sub ChtListCmd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtListCmd.Click
        ' Stores the trimmed text first; ftDisplayGdsCode then reassigns gsGdsHelpStr after
        ' cutting it with GsGetStringTrim to 20.
        gsGdsHelpStr = Trim(Me.SetSeekTxt.Text)
        Call ftDisplayGdsCode()
        Me.GoNameFme.Visible = False
    End Sub

    Private Sub GotoHomeCmd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles GotoHomeCmd.Click
        Dim oRow As Long
        Dim oCol As Long

        ' Every move button follows the same pattern: it does nothing on an empty grid, unselects
        ' the old row so only one row stays highlighted, clamps the new row to 0..goGdsHelpRows-1,
        ' and keeps the current column.
        If Me.DataGrid1.VisibleRowCount <> 0 Then
            oRow = Me.DataGrid1.CurrentCell.RowNumber
            oCol = Me.DataGrid1.CurrentCell.ColumnNumber
            Me.DataGrid1.UnSelect(oRow)
            oRow = 0
            Me.DataGrid1.CurrentCell = New DataGridCell(oRow, oCol)
            Me.DataGrid1.Select(oRow)
        End If
    End Sub

    Private Sub GotoPgUpCmd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles GotoPgUpCmd.Click
        Dim oRow As Long
        Dim oCol As Long

        If Me.DataGrid1.VisibleRowCount <> 0 Then
            oRow = Me.DataGrid1.CurrentCell.RowNumber
            oCol = Me.DataGrid1.CurrentCell.ColumnNumber
            Me.DataGrid1.UnSelect(oRow)
            ' Page moves are fixed at 8 rows; from row 5 this gives -3, which is clamped to row 0.
            oRow = oRow - 8
            If oRow < 0 Then oRow = 0
            Me.DataGrid1.CurrentCell = New DataGridCell(oRow, oCol)
            Me.DataGrid1.Select(oRow)
        End If
    End Sub

    Private Sub GotoUpCmd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles GotoUpCmd.Click
        Dim oRow As Long
        Dim oCol As Long

        If Me.DataGrid1.VisibleRowCount <> 0 Then
            oRow = Me.DataGrid1.CurrentCell.RowNumber
            oCol = Me.DataGrid1.CurrentCell.ColumnNumber
            Me.DataGrid1.UnSelect(oRow)
            oRow = oRow - 1
            If oRow < 0 Then oRow = 0
            Me.DataGrid1.CurrentCell = New DataGridCell(oRow, oCol)
            Me.DataGrid1.Select(oRow)
        End If
    End Sub

    Private Sub GotoDownCmd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles GotoDownCmd.Click
        Dim oRow As Long
        Dim oCol As Long

        If Me.DataGrid1.VisibleRowCount <> 0 Then
            oRow = Me.DataGrid1.CurrentCell.RowNumber
            oCol = Me.DataGrid1.CurrentCell.ColumnNumber
            Me.DataGrid1.UnSelect(oRow)
            oRow = oRow + 1
            ' The upper bound comes from goGdsHelpRows, which the last search set; with 20 rows,
            ' moving down from row 19 stays on row 19.
            If oRow > (goGdsHelpRows - 1) Then oRow = goGdsHelpRows - 1
            Me.DataGrid1.CurrentCell = New DataGridCell(oRow, oCol)
            Me.DataGrid1.Select(oRow)
        End If
    End Sub

    Private Sub GotoPgDnCmd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles GotoPgDnCmd.Click
        Dim oRow As Long
        Dim oCol As Long

        If Me.DataGrid1.VisibleRowCount <> 0 Then
            oRow = Me.DataGrid1.CurrentCell.RowNumber
            oCol = Me.DataGrid1.CurrentCell.ColumnNumber
            Me.DataGrid1.UnSelect(oRow)
            ' With 20 rows and the current row 15, 15+8=23 is clamped to row 19.
            oRow = oRow + 8
            If oRow > (goGdsHelpRows - 1) Then oRow = goGdsHelpRows - 1
            Me.DataGrid1.CurrentCell = New DataGridCell(oRow, oCol)
            Me.DataGrid1.Select(oRow)
        End If
    End Sub

    Private Sub GotoEndCmd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles GotoEndCmd.Click
        Dim oRow As Long
        Dim oCol As Long

        If Me.DataGrid1.VisibleRowCount <> 0 Then
            oRow = Me.DataGrid1.CurrentCell.RowNumber
            oCol = Me.DataGrid1.CurrentCell.ColumnNumber
            Me.DataGrid1.UnSelect(oRow)
            ' Jumps straight to the last row counted by the last search.
            oRow = goGdsHelpRows - 1
            Me.DataGrid1.CurrentCell = New DataGridCell(oRow, oCol)
            Me.DataGrid1.Select(oRow)
        End If
    End Sub

    Private Sub SetSeekCmd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SetSeekCmd.Click
        ' Passes the current text to the on-screen keyboard dialog through gsKeyBoardStr.
        ' giRunKeyBoard keeps a second instance from opening; in that case giKeyBoardFlg is forced
        ' to 0 so nothing is applied.
        gsKeyBoardStr = Trim(SetSeekTxt.Text)
        
        If giRunKeyBoard = 0 Then
            giRunKeyBoard = 1
            My.Forms.KeyBoardFrm.ShowDialog()
        Else
            giKeyBoardFlg = 0
        End If
        ' After the dialog returns, a flag of 1 means gsKeyBoardStr holds the edited text: it
        ' replaces the seek text, is cut to 20 by GsGetStringTrim, and a search runs at once.
        If giKeyBoardFlg = 1 Then
            Me.SetSeekTxt.Text = gsKeyBoardStr
            SetSeekTxt.Text = GsGetStringTrim(SetSeekTxt.Text, 20)
            Call ftDisplayGdsCode()
        Else
            SetSeekTxt.Focus()
        End If
    End Sub

    Private Sub SetSeekTxt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles SetSeekTxt.GotFocus
        SetSeekTxt.BackColor = Color.Yellow
    End Sub

    Private Sub SetSeekTxt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles SetSeekTxt.KeyDown
        ' Escape only moves focus to the exit button and does not close the form; Enter runs the
        ' search directly without the button.
        If e.KeyCode = Keys.Escape Then ChtExitCmd.Focus()
        If e.KeyCode = Keys.Enter Then ftDisplayGdsCode()
        If e.KeyCode = Keys.Up Then SetSeekTxt.Focus()
        If e.KeyCode = Keys.Down Then ChtListCmd.Focus()

    End Sub

    Private Sub SetSeekTxt_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles SetSeekTxt.LostFocus
        SetSeekTxt.BackColor = Color.White
        ' Applies the same 20 limit as the search does, so the box shows the text that will
        ' actually be searched.
        SetSeekTxt.Text = GsGetStringTrim(SetSeekTxt.Text, 20)
    End Sub

    ''' <summary>
    ''' Wraps the query: the list button is disabled so it cannot start a second search, and
    ''' GtDoEvents lets the wait cursor and disabled button repaint before the blocking query runs.
    ''' </summary>
    Private Sub ftDisplayGdsCode()
        gsGdsHelpStr = GsGetStringTrim(SetSeekTxt.Text, 20)
        Me.ChtListCmd.Enabled = False

        Call GtMouseWait(1)
        Call GtDoEvents()

        Call ftDisplayGdsCodeSub()

        Call GtMouseWait(0)
        Me.ChtListCmd.Enabled = True
        ' The initial-syllable panel is hidden after each search because its jumps depend on the
        ' row order of the new result.
        Me.GoNameFme.Visible = False
    End Sub

    ''' <summary>
    ''' Builds the SELECT, fills a new table and binds it to the grid. Both query variants return
    ''' the same 19 aliases in the same order, and ftInitColsRtn maps its column styles to exactly
    ''' these names. Rows with GcdPsel1=1 get a `X` prefix on the name and 단종 as status.
    ''' </summary>
    Private Sub ftDisplayGdsCodeSub()
        Dim pSelect As String
        Dim pAdapter As SqlCeDataAdapter
        Dim pDataTable As DataTable
        Dim pBinding As BindingSource

        pSelect = ""
        ' With giGdsHelpTrs 0 there is no price join, so Tp is blank and 지정가 is 0 for every row.
        If giGdsHelpTrs = 0 Then
            pSelect = _
                " Select  GcdNo As 번호, " & _
                "         '' As Tp, " & _
                "         Case When GcdPsel1=1 Then '`X`'+GcdName Else GcdName End As 상품명, " & _
                "         GcdKyg As 규격, " & _
                "         Case When GcdTax=1 Then (Case When GcdZtax=0 Then '면세' Else '영세' End) Else '' End As 구분, " & _
                "         GcdBarcode As 바코드, " & _
                "         TcdName As 매입처, " & _
                "         GcdDanwi As 단위, " & _
                "         GcdBoxSu As 박스수량, " & _
                "         GcdMech As 판매가1, " & _
                "         GcdSome As 소매가1, " & _
                "         GcdBoxBarcode As Bx바코드, " & _
                "         GcdMboxBarcode As 중Bx바코드, " & _
                "         GcdBboxBarcode As 대Bx바코드, " & _
                "         GcdMboxSu As 중Bx수량, " & _
                "         GcdBboxSu As 대Bx수량, " & _
                "         0 As 지정가, " & _
                "         Case When GcdPsel1=1 Then '단종' Else '' End As 상태, " & _
                "         '' As 기타 " & _
                " from    GdsCode Left Outer Join TrsCode On GcdMeipKey=TcdKey " & _
                " Where   GcdNo>0 " & _
                "   And   GcdSss10=0 "
        Else
            ' For any other giGdsHelpTrs, TrsPris is outer-joined for the trade key in
            ' gcGdsHelpTrs, which is inserted into the SQL text as a literal. A value of 1 uses
            ' TpsMeip1, anything else TpsMech1, and Tp shows ☞ when that price is nonzero.
            pSelect = _
                 " Select  GcdNo As 번호, " & _
                 "         Case When " & IIf(giGdsHelpTrs = 1, "TpsMeip1<>0", "TpsMech1<>0") & " Then '☞' Else '' End As Tp, " & _
                 "         Case When GcdPsel1=1 Then '`X`'+GcdName Else GcdName End As 상품명, " & _
                 "         GcdKyg As 규격, " & _
                 "         Case When GcdTax=1 Then (Case When GcdZtax=0 Then '면세' Else '영세' End) Else '' End As 구분, " & _
                 "         GcdBarcode As 바코드, " & _
                 "         TcdName As 매입처, " & _
                 "         GcdDanwi As 단위, " & _
                 "         GcdBoxSu As 박스수량, " & _
                 "         GcdMech As 판매가1, " & _
                 "         GcdSome As 소매가1, " & _
                 "         GcdBoxBarcode As Bx바코드, " & _
                 "         GcdMboxBarcode As 중Bx바코드, " & _
                 "         GcdBboxBarcode As 대Bx바코드, " & _
                 "         GcdMboxSu As 중Bx수량, " & _
                 "         GcdBboxSu As 대Bx수량, " & _
                 "         " & IIf(giGdsHelpTrs = 1, "TpsMeip1", "TpsMech1") & " As 지정가, " & _
                 "         Case When GcdPsel1=1 Then '단종' Else '' End As 상태, " & _
                 "         '' As 기타 " & _
                 " from    (GdsCode Left Outer Join TrsCode On GcdMeipKey=TcdKey) " & _
                 "         Left Outer Join TrsPris On (GcdKey=TpsGdsKey And TpsTrsKey=" & gcGdsHelpTrs & ") " & _
                 " Where   GcdNo>0 " & _
                 "   And   GcdSss10=0 "
        End If

        ' One parameter is matched against name, spec and four barcode columns. The space-stripped
        ' copies of name and spec let a search without spaces find names that contain them; for
        ' example "ab" matches a name "a b".
        If gsGdsHelpStr <> "" Then
            pSelect = pSelect & " And ( "
            pSelect = pSelect & "     (GcdName Like @SeekStr) "
            pSelect = pSelect & "  Or (GcdKyg Like @SeekStr) "
            pSelect = pSelect & "  Or (Replace(GcdName,' ','') Like @SeekStr) "
            pSelect = pSelect & "  Or (Replace(GcdKyg,' ','') Like @SeekStr) "
            pSelect = pSelect & "  Or (GcdBarcode Like @SeekStr) "
            pSelect = pSelect & "  Or (GcdBoxBarcode Like @SeekStr) "
            pSelect = pSelect & "  Or (GcdMboxBarcode Like @SeekStr) "
            pSelect = pSelect & "  Or (GcdBboxBarcode Like @SeekStr) "
            pSelect = pSelect & " ) "
        End If

        ' When fiCodeDelt is 1, rows whose GcdPsel1 is 1 are excluded; null is kept along with 0.
        If fiCodeDelt = 1 Then
            pSelect = pSelect & " And ((GcdPsel1=0) Or (GcdPsel1 Is Null)) "
        End If

        ' The two options are exclusive; if neither is checked, no ORDER BY is added and the row
        ' order is whatever the database returns.
        If ChtOdr1Opt.Checked = True Then
            pSelect = pSelect & " Order By GcdNo "
        End If
        If ChtOdr2Opt.Checked = True Then
            pSelect = pSelect & " Order By GcdName, GcdKyg "
        End If

        ' The grid stays hidden while it is rebound and restyled, so the user never sees a
        ' half-built grid.
        Me.DataGrid1.Visible = False
        pAdapter = New SqlCeDataAdapter(pSelect, GAdoCon)
        If gsGdsHelpStr <> "" Then
            ' The parameter is added only when the string is nonempty, which is exactly when the
            ' placeholder appears in the SQL; the value is wrapped for a contains match, so "ab"
            ' becomes "%ab%".
            pAdapter.SelectCommand.Parameters.AddWithValue("@SeekStr", "%" & gsGdsHelpStr & "%")
        End If
        ' The name WelderixDataTable must equal the table style's MappingName in ftInitColsRtn.
        pDataTable = New DataTable("WelderixDataTable")
        pBinding = New BindingSource
        Try
            pAdapter.Fill(pDataTable)
            pBinding.DataSource = pDataTable
            Me.DataGrid1.DataSource = pBinding
            ' goGdsHelpRows is set from the bound count; every navigation clamp and ftGotoDataGrid
            ' rely on it.
            goGdsHelpRows = pBinding.Count

            giGdsHelpIsName = 0
            ' Records name order so that GoNameCmd only opens the syllable panel when the binary
            ' search in foGoToGridHangulSeek can rely on sorted names.
            If ChtOdr2Opt.Checked = True Then giGdsHelpIsName = 1
        Catch ex As Exception
            ' On a failed query the row count and name flag are reset, so later row moves and the
            ' jump in ftGotoDataGrid are clamped to an empty result.
            goGdsHelpRows = 0
            giGdsHelpIsName = 0
            MsgBox("[" & GsCstr(Err.Number, 0) & "] " & Err.Description)
        End Try
        ' Only the command and adapter are disposed; the filled table stays alive as the grid's
        ' data source.
        pAdapter.SelectCommand.Dispose()
        pAdapter.Dispose()

        ' foMaxCol is set even when nothing matched, so InitColsCmd works after any search; styles
        ' themselves are rebuilt only when rows exist.
        foMaxCol = 19
        If goGdsHelpRows > 0 Then
            Call ftInitColsRtn(1)

            Call ftDisplayNotDisp()

        End If
        Me.DataGrid1.Visible = True
        ftGotoDataGrid(0)
    End Sub

    Private Sub ftDisplayNotDisp()
        Dim oRow As Long

        For oRow = 0 To goGdsHelpRows - 1

        Next
    End Sub

    ''' <summary>
    ''' Selects the requested row in column 0, clamped to the last row; it does nothing when the
    ''' last search returned no rows.
    ''' </summary>
    Private Sub ftGotoDataGrid(ByVal oRow As Long)
        If goGdsHelpRows = 0 Then Exit Sub

        If oRow > (goGdsHelpRows - 1) Then oRow = goGdsHelpRows - 1
        Me.DataGrid1.CurrentCell = New DataGridCell(oRow, 0)
        Me.DataGrid1.Select(oRow)
    End Sub

    Private Sub InitColsCmd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles InitColsCmd.Click
        ' Rebuilds the styles with iSel 0, which narrows every column to width 30, then returns to
        ' the first row.
        If foMaxCol > 0 Then Call ftInitColsRtn(0)
        Call ftGotoDataGrid(0)
    End Sub

    ''' <summary>
    ''' Builds one table style with foMaxCol text columns. Columns 1 to 19 map by name to the query
    ''' aliases; iSel 1 keeps each column's own width and 0 forces 30. NullText "" shows nulls, such
    ''' as 매입처 when the outer join finds no match, as blanks.
    ''' </summary>
    Private Sub ftInitColsRtn(ByVal iSel As Integer)
        Dim pColSty As DataGridTableStyle
        Dim pColTxt As DataGridTextBoxColumn
        Dim oCol As Integer

        pColSty = New DataGridTableStyle
        pColSty.MappingName = "WelderixDataTable"
        pColSty.GridColumnStyles.Clear()

        For oCol = 1 To foMaxCol
            pColTxt = New DataGridTextBoxColumn

            If oCol = 1 Then
                pColTxt.MappingName = "번호"
                pColTxt.HeaderText = "번호"
                pColTxt.Width = 30
                pColTxt.NullText = ""
            End If

            If oCol = 2 Then
                pColTxt.MappingName = "Tp"
                pColTxt.HeaderText = "Tp"
                pColTxt.Width = 20
                pColTxt.NullText = ""
            End If

            If oCol = 3 Then
                pColTxt.MappingName = "상품명"
                pColTxt.HeaderText = "상품명"
                pColTxt.Width = 90
                pColTxt.NullText = ""
            End If

            If oCol = 4 Then
                pColTxt.MappingName = "규격"
                pColTxt.HeaderText = "규격"
                pColTxt.Width = 50
                pColTxt.NullText = ""
            End If

            If oCol = 5 Then
                pColTxt.MappingName = "구분"
                pColTxt.HeaderText = "구분"
                pColTxt.Width = 30
                pColTxt.NullText = ""
            End If

            If oCol = 6 Then
                pColTxt.MappingName = "바코드"
                pColTxt.HeaderText = "바코드"
                pColTxt.Width = 90
                pColTxt.NullText = ""
            End If

            If oCol = 7 Then
                pColTxt.MappingName = "매입처"
                pColTxt.HeaderText = "매입처"
                pColTxt.Width = 50
                pColTxt.NullText = ""
            End If

            If oCol = 8 Then
                pColTxt.MappingName = "단위"
                pColTxt.HeaderText = "단위"
                pColTxt.Width = 50
                pColTxt.NullText = ""
            End If

            If oCol = 9 Then
                pColTxt.MappingName = "박스수량"
                pColTxt.HeaderText = "박스수량"
                pColTxt.Width = 50
                pColTxt.NullText = ""
            End If

            If oCol = 10 Then
                pColTxt.MappingName = "판매가1"
                pColTxt.HeaderText = "판매가1"
                pColTxt.Width = 50
                pColTxt.NullText = ""
            End If

            If oCol = 11 Then
                pColTxt.MappingName = "소매가1"
                pColTxt.HeaderText = "소매가1"
                pColTxt.Width = 50
                pColTxt.NullText = ""
            End If

            If oCol = 12 Then
                pColTxt.MappingName = "Bx바코드"
                pColTxt.HeaderText = "Bx바코드"
                pColTxt.Width = 90
                pColTxt.NullText = ""
            End If

            If oCol = 13 Then
                pColTxt.MappingName = "중Bx바코드"
                pColTxt.HeaderText = "중Bx바코드"
                pColTxt.Width = 90
                pColTxt.NullText = ""
            End If

            If oCol = 14 Then
                pColTxt.MappingName = "대Bx바코드"
                pColTxt.HeaderText = "대Bx바코드"
                pColTxt.Width = 90
                pColTxt.NullText = ""
            End If

            If oCol = 15 Then
                pColTxt.MappingName = "중Bx수량"
                pColTxt.HeaderText = "중Bx수량"
                pColTxt.Width = 50
                pColTxt.NullText = ""
            End If

            If oCol = 16 Then
                pColTxt.MappingName = "대Bx수량"
                pColTxt.HeaderText = "대Bx수량"
                pColTxt.Width = 50
                pColTxt.NullText = ""
            End If

            If oCol = 17 Then
                pColTxt.MappingName = "지정가"
                pColTxt.HeaderText = "지정가"
                pColTxt.Width = 50
                pColTxt.NullText = ""
            End If

            If oCol = 18 Then
                pColTxt.MappingName = "상태"
                pColTxt.HeaderText = "상태"
                pColTxt.Width = 30
                pColTxt.NullText = ""
            End If

            If oCol = 19 Then
                pColTxt.MappingName = "기타"
                pColTxt.HeaderText = "기타"
                pColTxt.Width = 50
                pColTxt.NullText = ""
            End If

            If iSel = 0 Then
                pColTxt.Width = 30
            End If
            pColSty.GridColumnStyles.Add(pColTxt)
        Next oCol

        ' The old style is cleared first because the grid's style collection does not accept two
        ' styles with the same MappingName.
        Me.DataGrid1.TableStyles.Clear()
        Me.DataGrid1.TableStyles.Add(pColSty)
        DataGrid1.Focus()
    End Sub

    Private Sub GoNameCmd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles GoNameCmd.Click
        ' The syllable jump panel can only be toggled when the last search was ordered by name.
        If giGdsHelpIsName = 1 Then
            If Me.GoNameFme.Visible = False Then
                Me.GoNameFme.Visible = True
            Else
                Me.GoNameFme.Visible = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' An empty string goes to row 0; any other string moves to the first row whose name, as read
    ''' by fsGetGridHangulSeek, is not less than it.
    ''' </summary>
    Private Sub GoToGridHangul(ByVal sStr As String)
        Dim oRow As Long
        Dim oCol As Long

        If Me.DataGrid1.VisibleRowCount <> 0 Then
            oRow = Me.DataGrid1.CurrentCell.RowNumber
            oCol = Me.DataGrid1.CurrentCell.ColumnNumber
            Me.DataGrid1.UnSelect(oRow)
            If sStr = "" Then
                oRow = 0
            Else
                oRow = foGoToGridHangulSeek(sStr, goGdsHelpRows)
            End If
            Me.DataGrid1.CurrentCell = New DataGridCell(oRow, oCol)
            Me.DataGrid1.Select(oRow)
        End If
        DataGrid1.Focus()
    End Sub

    ''' <summary>
    ''' Searches 1-based positions oNos0..oNos1 and returns a 0-based row index, so every result is
    ''' position minus 1. It halves the range until fewer than 10 positions remain, then scans them
    ''' in order. With 100 rows it first compares position 50; if that name sorts after sStr, the
    ''' range becomes 1..50, and so on.
    ''' </summary>
    Private Function foGoToGridHangulSeek(ByVal sStr As String, ByVal oTot As Long) As Long
        Dim oX As Long
        Dim oHalf As Long
        Dim oNos0 As Long
        Dim oNos1 As Long

        foGoToGridHangulSeek = 0

        ' With no rows it returns row 0.
        If oTot < 1 Then Exit Function

        oNos0 = 1
        oNos1 = oTot

        Do While True
            If (oNos1 - oNos0) < 10 Then Exit Do

            oHalf = Int((oNos0 + oNos1) / 2)
            ' An exact match ends the search at once, converted to a 0-based row.
            If sStr = fsGetGridHangulSeek(oHalf) Then
                Return oHalf - 1
            End If
            If sStr < fsGetGridHangulSeek(oHalf) Then
                oNos0 = oNos0
                oNos1 = oHalf
            Else
                oNos0 = oHalf
                oNos1 = oNos1
            End If
        Loop

        ' Returns the first position in the remaining range whose name is greater than or equal to
        ' sStr.
        For oX = oNos0 To oNos1
            If fsGetGridHangulSeek(oX) >= sStr Then
                Return oX - 1
            End If
        Next oX

        ' If no name in the range reaches sStr, the last position of the range is used, which is
        ' the last row when sStr sorts after every name.
        Return oNos1 - 1
    End Function

    ''' <summary>
    ''' Takes a 1-based position and reads column 2 (상품명) of that grid row, then removes the quoted
    ''' marker strings such as the `X` prefix the query adds, so flagged names are compared by their
    ''' plain text.
    ''' </summary>
    Private Function fsGetGridHangulSeek(ByVal oRow As Long) As String
        fsGetGridHangulSeek = Trim(DataGrid1.Item(oRow - 1, 2).ToString)
        fsGetGridHangulSeek = Replace(fsGetGridHangulSeek, "'X'", "")
        fsGetGridHangulSeek = Replace(fsGetGridHangulSeek, "`X`", "")
        fsGetGridHangulSeek = Replace(fsGetGridHangulSeek, "'$'", "")
        fsGetGridHangulSeek = Replace(fsGetGridHangulSeek, "`$`", "")
    End Function

    ''' <summary>
    ''' Goes back to the first row through the empty-string branch of GoToGridHangul.
    ''' </summary>
    Private Sub GoTo00Cmd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles GoTo00Cmd.Click
        Call GoToGridHangul("")
    End Sub

    ''' <summary>
    ''' Each syllable button passes one leading syllable, and the seek lands on the first name that
    ''' is not less than it in string order.
    ''' </summary>
    Private Sub GoTo가Cmd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles GoTo가Cmd.Click
        Call GoToGridHangul("가")
    End Sub

    Private Sub GoTo까Cmd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles GoTo까Cmd.Click
        Call GoToGridHangul("까")
    End Sub

    Private Sub GoTo나Cmd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles GoTo나Cmd.Click
        Call GoToGridHangul("나")
    End Sub

    Private Sub GoTo다Cmd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles GoTo다Cmd.Click
        Call GoToGridHangul("다")
    End Sub

    Private Sub GoTo따Cmd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles GoTo따Cmd.Click
        Call GoToGridHangul("따")
    End Sub

    Private Sub GoTo라Cmd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles GoTo라Cmd.Click
        Call GoToGridHangul("라")
    End Sub

    Private Sub GoTo마Cmd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles GoTo마Cmd.Click
        Call GoToGridHangul("마")
    End Sub

    Private Sub GoTo바Cmd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles GoTo바Cmd.Click
        Call GoToGridHangul("바")
    End Sub

    Private Sub GoTo빠Cmd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles GoTo빠Cmd.Click
        Call GoToGridHangul("빠")
    End Sub

    Private Sub GoTo사Cmd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles GoTo사Cmd.Click
        Call GoToGridHangul("사")
    End Sub

    Private Sub GoTo싸Cmd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles GoTo싸Cmd.Click
        Call GoToGridHangul("싸")
    End Sub

    Private Sub GoTo아Cmd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles GoTo아Cmd.Click
        Call GoToGridHangul("아")
    End Sub

    Private Sub GoTo자Cmd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles GoTo자Cmd.Click
        Call GoToGridHangul("자")
    End Sub

    Private Sub GoTo짜Cmd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles GoTo짜Cmd.Click
        Call GoToGridHangul("짜")
    End Sub

    Private Sub GoTo차Cmd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles GoTo차Cmd.Click
        Call GoToGridHangul("차")
    End Sub

    Private Sub GoTo카Cmd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles GoTo카Cmd.Click
        Call GoToGridHangul("카")
    End Sub

    Private Sub GoTo타Cmd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles GoTo타Cmd.Click
        Call GoToGridHangul("타")
    End Sub

    Private Sub GoTo파Cmd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles GoTo파Cmd.Click
        Call GoToGridHangul("파")
    End Sub

    Private Sub GoTo하Cmd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles GoTo하Cmd.Click
        Call GoToGridHangul("하")
    End Sub

    Private Sub ChtPrsSeltCmd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtPrsSeltCmd.Click
        ' giRunMchChitPrice keeps the price dialog from being opened a second time while it is
        ' already running.
        If giRunMchChitPrice = 0 Then
            giRunMchChitPrice = 1
            My.Forms.MchChitPriceFrm.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Reads per-user settings under gsUserID and sets the order option from them: 0 checks
    ''' ChtOdr1Opt, any other value checks ChtOdr2Opt.
    ''' </summary>
    Private Sub ftReadSettingRtn()
        fiCodeDelt = giGetEnvironment(gsUserID, "GdsListDelt", 1)
        fiCodeOrder = giGetEnvironment(gsUserID, "GdsHelpOrder", 1)
        If fiCodeOrder = 0 Then
            ChtOdr1Opt.Checked = True
        Else
            ChtOdr2Opt.Checked = True
        End If
    End Sub

    Private Sub ftWriteSettingRtn()
        ' Derives the value to save from the options at close, so an order changed during the
        ' session is the one saved.
        If ChtOdr1Opt.Checked = True Then
            fiCodeOrder = 0
        Else
            fiCodeOrder = 1
        End If
        Call giUpdateEnvironment(gsUserID, "GdsHelpOrder", fiCodeOrder, 1)
    End Sub
End Class
