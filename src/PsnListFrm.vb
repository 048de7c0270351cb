Imports System.ComponentModel
Imports System.Data.SqlClient
Imports System.Data.Common
Imports System.Data.SqlServerCe
Imports bbpdaapi
Public Class PsnListFrm
    ''' <summary>
    ''' Holds the extra Where-clause text from the selection dialog, with every "A." removed. It is
    ''' appended right after the PcdNo&gt;0 condition in ftDisplayPsnCode, so any text it holds has
    ''' to continue that clause. An empty string means no extra filter.
    ''' </summary>
    Private fsSeltSQL As String
    ''' <summary>
    ''' foMaxRow is the row count of the last successful query and is 0 when nothing is loaded,
    ''' which makes every Goto handler return early. foMaxCol is the number of grid column styles to
    ''' build, 17, matching the query's 17 aliases.
    ''' </summary>
    Dim foMaxRow, foMaxCol As Long

    Private Sub PsnListFrm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call GtMouseWait(0)
        ChtTitleFme.Left = 0 : ChtTitleFme.Top = 2
        ' GiRunPsnList is 1 while this form is open and is reset to 0 in PsnListFrm_Closed.
        GiRunPsnList = 1
        ' Restores the sort option and the checkbox before the first query, because
        ' ftDisplayPsnCode reads both.
        Call ftReadSettingRtn()
        ' Starts with no filter and an empty grid state, so navigation stays inactive until
        ' ChtEnterCmd loads rows.
        fsSeltSQL = "" : foMaxRow = 0 : foMaxCol = 0
    End Sub

    Private Sub PsnListFrm_Closed(sender As Object, e As System.EventArgs) Handles MyBase.Closed
        Call ftWriteSettingRtn()
        GiRunPsnList = 0
    End Sub

    Private Sub ChtEnterCmd_Click(sender As System.Object, e As System.EventArgs) Handles ChtEnterCmd.Click
        ChtSetsFme.Visible = False
        ' The button stays disabled for the whole query, so a second click cannot start another
        ' load while the first one runs.
        ChtEnterCmd.Enabled = False
        Call GtMouseWait(1) : Call GtDoEvents()
        Call ftDisplayPsnCode()
        Call GtMouseWait(0)
        ChtEnterCmd.Enabled = True
    End Sub

    Private Sub ChtEditCmd_Click(sender As System.Object, e As System.EventArgs) Handles ChtEditCmd.Click
        If ChtSetsFme.Visible = False Then
            ChtSetsFme.Visible = True
        Else
            ChtSetsFme.Visible = False
        End If
    End Sub

    Private Sub ChtSeltCmd_Click(sender As System.Object, e As System.EventArgs) Handles ChtSeltCmd.Click
        ChtSeltCmd.Enabled = False
        ' The dialog opens only when GiRunPsnSelt is 0. Otherwise GiPsnSeltFlg is cleared, and the
        ' branch below then empties the filter.
        If GiRunPsnSelt = 0 Then
            GiRunPsnSelt = 1
            PsnSeltFrm.ShowDialog()
        Else
            GiPsnSeltFlg = 0
        End If
        If GiPsnSeltFlg = 1 Then
            ' The dialog's condition text is stripped of "A.", because the query in
            ' ftDisplayPsnCode reads PsnCode with no table alias. The new filter takes effect on
            ' the next ChtEnterCmd click.
            fsSeltSQL = Replace(GsPsnSeltString, "A.", "")
        Else
            fsSeltSQL = ""
        End If
        ChtSeltCmd.Enabled = True
    End Sub

    Private Sub ChtSetsCmd_Click(sender As System.Object, e As System.EventArgs) Handles ChtSetsCmd.Click

    End Sub

    Private Sub ChtPrintCmd_Click(sender As System.Object, e As System.EventArgs) Handles ChtPrintCmd.Click

    End Sub

    Private Sub ChtExitCmd_Click(sender As System.Object, e As System.EventArgs) Handles ChtExitCmd.Click
        Me.Close()
    End Sub

    Private Sub ChtCloseCmd_Click(sender As System.Object, e As System.EventArgs) Handles ChtCloseCmd.Click
        ChtSetsFme.Visible = False
    End Sub

    Private Sub ChtViewCmd_Click(sender As System.Object, e As System.EventArgs) Handles ChtViewCmd.Click
        Call ftChtEnterRtn()
    End Sub

    Private Sub ChtView2Cmd_Click(sender As System.Object, e As System.EventArgs) Handles ChtView2Cmd.Click

    End Sub

    Private Sub ftChtEnterRtn()
        ' Leaves when the grid has no rows to read a current cell from.
        If DataGrid1.VisibleRowCount = 0 Then Exit Sub
        ' Column 0 holds the employee number. Val turns the cell text into a number, so empty or
        ' non-numeric text gives 0, and the next line rejects that.
        Dim lPcdNo As Decimal = Val(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 0).ToString)
        If lPcdNo = 0 Then Exit Sub
        GcPsnCodeNos = lPcdNo
        Call mdiMain.GtRunPsnCode(0)
    End Sub

    Private Sub GotoHomeCmd_Click(sender As System.Object, e As System.EventArgs) Handles GotoHomeCmd.Click
        If foMaxRow = 0 Then Exit Sub
        Dim lX, lY As Long : lY = DataGrid1.CurrentCell.RowNumber : lX = DataGrid1.CurrentCell.ColumnNumber
        ' The current row is unselected before the move, so only one row stays highlighted. The
        ' column is kept and only the row changes.
        DataGrid1.UnSelect(lY) : lY = 0 : DataGrid1.CurrentCell = New DataGridCell(lY, lX) : DataGrid1.Select(lY)
        Call ftGridSeltTitle()
    End Sub

    Private Sub GotoPgUpCmd_Click(sender As System.Object, e As System.EventArgs) Handles GotoPgUpCmd.Click
        If foMaxRow = 0 Then Exit Sub
        Dim lX, lY As Long : lY = DataGrid1.CurrentCell.RowNumber : lX = DataGrid1.CurrentCell.ColumnNumber
        ' Moves up ten rows and clamps at the top. From row 4, the result is -6, which becomes row
        ' 0.
        DataGrid1.UnSelect(lY) : lY = lY - 10 : If lY < 0 Then lY = 0
        DataGrid1.CurrentCell = New DataGridCell(lY, lX) : DataGrid1.Select(lY)
        Call ftGridSeltTitle()
    End Sub

    Private Sub GotoUpCmd_Click(sender As System.Object, e As System.EventArgs) Handles GotoUpCmd.Click
        If foMaxRow = 0 Then Exit Sub
        Dim lX, lY As Long : lY = DataGrid1.CurrentCell.RowNumber : lX = DataGrid1.CurrentCell.ColumnNumber
        DataGrid1.UnSelect(lY) : lY = lY - 1 : If lY < 0 Then lY = 0
        DataGrid1.CurrentCell = New DataGridCell(lY, lX) : DataGrid1.Select(lY)
        Call ftGridSeltTitle()
    End Sub

    Private Sub GotoDownCmd_Click(sender As System.Object, e As System.EventArgs) Handles GotoDownCmd.Click
        If foMaxRow = 0 Then Exit Sub
        Dim lX, lY As Long : lY = DataGrid1.CurrentCell.RowNumber : lX = DataGrid1.CurrentCell.ColumnNumber
        ' The lower bound is foMaxRow - 1 because rows are zero-based. With 25 rows, Down from row
        ' 24 stays on row 24.
        DataGrid1.UnSelect(lY) : lY = lY + 1 : If lY > foMaxRow - 1 Then lY = foMaxRow - 1
        DataGrid1.CurrentCell = New DataGridCell(lY, lX) : DataGrid1.Select(lY)
        Call ftGridSeltTitle()
    End Sub

    Private Sub GotoPgDnCmd_Click(sender As System.Object, e As System.EventArgs) Handles GotoPgDnCmd.Click
        If foMaxRow = 0 Then Exit Sub
        Dim lX, lY As Long : lY = DataGrid1.CurrentCell.RowNumber : lX = DataGrid1.CurrentCell.ColumnNumber
        ' With 25 rows and the cursor on row 20, 20 + 10 = 30 is clamped to row 24.
        DataGrid1.UnSelect(lY) : lY = lY + 10 : If lY > foMaxRow - 1 Then lY = foMaxRow - 1
        DataGrid1.CurrentCell = New DataGridCell(lY, lX) : DataGrid1.Select(lY)
        Call ftGridSeltTitle()
    End Sub

    Private Sub GotoEndCmd_Click(sender As System.Object, e As System.EventArgs) Handles GotoEndCmd.Click
        If foMaxRow = 0 Then Exit Sub
        Dim lX, lY As Long : lY = DataGrid1.CurrentCell.RowNumber : lX = DataGrid1.CurrentCell.ColumnNumber
        DataGrid1.UnSelect(lY) : lY = foMaxRow - 1
        DataGrid1.CurrentCell = New DataGridCell(lY, lX) : DataGrid1.Select(lY)
        Call ftGridSeltTitle()
    End Sub

    Private Sub DataGrid1_Click(sender As Object, e As System.EventArgs) Handles DataGrid1.Click
        Call ftGridSeltTitle()
    End Sub

    Private Sub DataGrid1_DoubleClick(sender As Object, e As System.EventArgs) Handles DataGrid1.DoubleClick
        Call ftGridSeltTitle()
    End Sub

    Private Sub ChtTitleCmd_Click(sender As System.Object, e As System.EventArgs) Handles ChtTitleCmd.Click
        ChtTitleFme.Visible = False
        DataGrid1.Focus()
    End Sub


    Private Sub ftGridSeltTitle()
        Dim sTmp As String : sTmp = ""
        If foMaxRow > 0 Then
            ' Builds "number name " from the current row: column 0 through Val, and column 1 with
            ' all spaces removed. With no rows loaded, the text stays empty, but the title frame
            ' is still shown.
            sTmp = sTmp & Val(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 0).ToString)
            sTmp = sTmp & " "
            sTmp = sTmp & Replace(Trim(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 1).ToString), " ", "")
            sTmp = sTmp & " "
        End If
        ChtTitleFme.Visible = True
        ' The trimmed text and the value 32 are passed to GsGetDbLeftHan, and its result becomes
        ' the title button's caption.
        ChtTitleCmd.Text = GsGetDbLeftHan(Trim(sTmp), 32)
    End Sub

    '사원코드
    Private Sub ftDisplayPsnCode()
        Dim sqlstr As String
        ' The aliases here must match the MappingName values in ftInitColsRtn one for one, or the
        ' styled columns will not bind. The resident-number column shows its first 6 characters, a
        ' hyphen, then the next 7. The 상태 column has text only when PcdSss4 = 1.
        sqlstr = " Select " & _
                 " PcdNo As 번호, " & _
                 " PcdName As 사원명, " & _
                 " PcdCarNumber As 차량번호, " & _
                 " PcdTele1 As 전화번호1, " & _
                 " PcdTele2 As 전화번호2, " & _
                 " PcdMbTele As 핸드폰, " & _
                 " Case When PcdSangcha<>0 Then '상차' Else '' End As 상차, " & _
                 " PcdJuso As 주소, " & _
                 " Substring(PcdJumin,1,6)+'-'+Substring(PcdJumin,7,7) As 주민번호, " & _
                 " PcdBank As 은행명, " & _
                 " PcdBankNo As 계좌번호, " & _
                 " PcdBankPsn As 예금주, " & _
                 " PcdEmail As 이메일, " & _
                 " PcdBigo1 As 비고1, " & _
                 " PcdBigo2 As 비고2, " & _
                 " Case When PcdSss4=1 Then '퇴사' Else '' End As 상태, " & _
                 " '' As 기타 " & _
                 " from    PsnCode " & _
                 " Where   PcdNo>0 " & fsSeltSQL & " "
        ' This keeps only rows where PcdSss4 is 0 or null. Those rows always have a blank 상태
        ' column, so when the box is checked, ftDisplayNotDisp never marks a name.
        If SetPsnNormChk.Checked Then sqlstr = sqlstr & " And ((PcdSss4=0) Or (PcdSss4 Is Null)) "
        If ChtOdr1Opt.Checked Then
            sqlstr = sqlstr & " Order By PcdNo "
        Else
            sqlstr = sqlstr & " Order By PcdName "
        End If

        ' The grid is hidden while it is refilled and restyled, and shown again at the end even if
        ' the fill failed.
        DataGrid1.Visible = False : Dim cm As BindingSource
        Dim da As New SqlCeDataAdapter(sqlstr, GAdoCon)
        Dim dt As New DataTable("WelderixDataTable") : cm = New BindingSource
        Try
            da.Fill(dt)
            cm.DataSource = dt
            DataGrid1.DataSource = cm
            ' On failure, foMaxRow drops to 0, so the styling, marking and row-selection steps
            ' below all skip.
            foMaxRow = cm.Count
        Catch ex As Exception
            foMaxRow = 0
            MsgBox("[" & GsCstr(Err.Number, 0) & "] " & Err.Description)
        Finally
            da.SelectCommand.Dispose()
            da.Dispose()
        End Try

        ' On a single-line If, both calls after Then depend on foMaxRow > 0. Styles are applied
        ' before marking, and the table name and aliases must match what ftInitColsRtn expects.
        foMaxCol = 17 : If foMaxRow > 0 Then Call ftInitColsRtn(1) : Call ftDisplayNotDisp()

        DataGrid1.Visible = True : Call ftGotoDataGrid(0)
    End Sub

    Private Sub ftDisplayNotDisp()
        Dim i As Long
        For i = 0 To foMaxRow - 1
            ' foMaxCol - 2 = 15, the zero-based index of the 상태 column. A row with any status text
            ' gets the literal prefix 'X' added to the name in column 1, which changes the text
            ' ftGridSeltTitle later shows.
            If Trim(DataGrid1.Item(i, foMaxCol - 2).ToString) <> "" Then DataGrid1.Item(i, 1) = "'X'" & Trim(DataGrid1.Item(i, 1).ToString)
        Next
    End Sub

    Private Sub ftGotoDataGrid(ByVal oRow As Long)
        Dim lRow As Long = oRow
        If foMaxRow = 0 Then Exit Sub
        ' Clamps the requested row to the last loaded row. No lower bound is applied, and every
        ' caller here passes 0.
        If lRow > foMaxRow - 1 Then lRow = foMaxRow - 1
        DataGrid1.CurrentCell = New DataGridCell(lRow, 0)
        DataGrid1.Select(lRow)
    End Sub





    '------------------------------------------------------------------- 제목 설정 ----------------------------------------------------------------
    Private Sub InitColsCmd_Click(sender As System.Object, e As System.EventArgs) Handles InitColsCmd.Click
        ' Rebuilds the styles with iSel = 0, which gives every column a width of 30 while keeping
        ' the same mappings.
        If foMaxCol > 0 Then Call ftInitColsRtn(0)
        Call ftGotoDataGrid(0)
    End Sub

    '그리드 초기화 설정
    Private Sub ftInitColsRtn(iSel As Integer)
        Dim TS1 = New DataGridTableStyle(), TB1 As DataGridTextBoxColumn
        ' "WelderixDataTable" must equal the DataTable name set in ftDisplayPsnCode, or the grid
        ' ignores this style.
        TS1.MappingName = "WelderixDataTable" : TS1.GridColumnStyles.Clear()

        Dim i As Integer
        For i = 1 To foMaxCol
            TB1 = New DataGridTextBoxColumn()
            ' On each pass, exactly one of these lines matches i, so column i gets the alias at
            ' position i of the query. NullText is set to "" so database nulls show as blank
            ' cells.
            If i = 1 Then TB1.MappingName = "번호" : TB1.HeaderText = "번호" : TB1.Width = 40 : TB1.NullText = ""
            If i = 2 Then TB1.MappingName = "사원명" : TB1.HeaderText = "사원명" : TB1.Width = 60 : TB1.NullText = ""
            If i = 3 Then TB1.MappingName = "차량번호" : TB1.HeaderText = "차량번호" : TB1.Width = 50 : TB1.NullText = ""
            If i = 4 Then TB1.MappingName = "전화번호1" : TB1.HeaderText = "전화번호1" : TB1.Width = 50 : TB1.NullText = ""
            If i = 5 Then TB1.MappingName = "전화번호2" : TB1.HeaderText = "전화번호2" : TB1.Width = 50 : TB1.NullText = ""
            If i = 6 Then TB1.MappingName = "핸드폰" : TB1.HeaderText = "핸드폰" : TB1.Width = 50 : TB1.NullText = ""
            If i = 7 Then TB1.MappingName = "상차" : TB1.HeaderText = "상차" : TB1.Width = 50 : TB1.NullText = ""
            If i = 8 Then TB1.MappingName = "주소" : TB1.HeaderText = "주소" : TB1.Width = 50 : TB1.NullText = ""
            If i = 9 Then TB1.MappingName = "주민번호" : TB1.HeaderText = "주민번호" : TB1.Width = 50 : TB1.NullText = ""
            If i = 10 Then TB1.MappingName = "은행명" : TB1.HeaderText = "은행명" : TB1.Width = 50 : TB1.NullText = ""
            If i = 11 Then TB1.MappingName = "계좌번호" : TB1.HeaderText = "계좌번호" : TB1.Width = 50 : TB1.NullText = ""
            If i = 12 Then TB1.MappingName = "예금주" : TB1.HeaderText = "예금주" : TB1.Width = 50 : TB1.NullText = ""
            If i = 13 Then TB1.MappingName = "이메일" : TB1.HeaderText = "이메일" : TB1.Width = 50 : TB1.NullText = ""
            If i = 14 Then TB1.MappingName = "비고1" : TB1.HeaderText = "비고1" : TB1.Width = 50 : TB1.NullText = ""
            If i = 15 Then TB1.MappingName = "비고2" : TB1.HeaderText = "비고2" : TB1.Width = 50 : TB1.NullText = ""
            If i = 16 Then TB1.MappingName = "상태" : TB1.HeaderText = "상태" : TB1.Width = 30 : TB1.NullText = ""
            If i = 17 Then TB1.MappingName = "기타" : TB1.HeaderText = "기타" : TB1.Width = 50 : TB1.NullText = ""

            ' iSel = 1 keeps the widths above, while iSel = 0 overrides all of them to 30.
            If iSel = 0 Then TB1.Width = 30
            TS1.GridColumnStyles.Add(TB1)
        Next
        ' The old styles are cleared first, so the grid holds only this one table style after a
        ' rebuild.
        DataGrid1.TableStyles.Clear() : DataGrid1.TableStyles.Add(TS1) : DataGrid1.Focus()

    End Sub

    '설정사항 읽기
    Private Sub ftReadSettingRtn()
        '화면 설정사항 읽기
        Dim iCast As Integer
        iCast = GiGetEnvironment(GsUserID, "PsnListOrder", 1)
        ' A stored 1 means ChtOdr2Opt, which sorts by name; any other value selects ChtOdr1Opt,
        ' which sorts by number. ftWriteSettingRtn writes the same 0/1 coding, so the choice
        ' survives a restart.
        If iCast = 1 Then ChtOdr2Opt.Checked = True Else ChtOdr1Opt.Checked = True
        Dim lGetBef As Integer
        lGetBef = GiGetEnvironment(GsUserID, "PsnListDelt", 1)
        ' A stored 0 leaves former employees visible, and any other value hides them.
        If lGetBef = 0 Then SetPsnNormChk.Checked = False Else SetPsnNormChk.Checked = True
    End Sub

    Private Sub ftWriteSettingRtn()
        Dim iOdrBy As Integer, lPutBef As Integer

        ' Saved when the form closes, so options changed during the session are kept for this user
        ' ID.
        iOdrBy = 0 : If ChtOdr2Opt.Checked = True Then iOdrBy = 1
        Call GiUpdateEnvironment(GsUserID, "PsnListOrder", iOdrBy, 1)
        If SetPsnNormChk.Checked = False Then lPutBef = 0 Else lPutBef = 1
        Call GiUpdateEnvironment(GsUserID, "PsnListDelt", lPutBef, 1)

    End Sub

End Class
