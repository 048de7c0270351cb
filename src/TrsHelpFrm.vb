' Implements a lookup dialog for choosing a record from the TrsCode table, left-joined to PsnCode,
' and handing its number back through shared globals. Load restores the search text and the I/O
' filter from globals and the sort order from saved settings, and the first Activated event runs
' the initial query. ftDisplayTrsCode and ftDisplayTrsCodeSub build the SQL from the search text
' and option buttons, fill DataGrid1, apply column styles and select row 0. The navigation and
' initial-letter buttons then move the selection within GoTrsHelpRows. Confirming a row sets
' GcTrsHelpNos, GcTrsHelpKey and GiTrsHelpFlg before closing, and Closed saves the sort order.
Option Strict Off
Option Explicit On

Imports System.Data
Imports System.Data.SqlClient
Imports System.Data.SqlServerCe
Imports bbpdaapi.bbDPDA


Public Class TrsHelpFrm

    ''' <summary>
    ''' Guards the initial query in TrsHelpFrm_Activated so it runs once per form instance, even
    ''' though Activated fires each time the form regains focus.
    ''' </summary>
    Dim fiFirstRun As Integer
    ''' <summary>
    ''' When 1, the query keeps only rows whose TcdDegree is 0 or Null, which hides the rows marked
    ''' 99, 91 or 92; it is read from settings and never written back.
    ''' </summary>
    Dim fiCodeDelt As Integer
    ''' <summary>
    ''' Saved sort order: 0 selects ChtOdr1Opt (order by TcdNo), and any other value selects
    ''' ChtOdr2Opt (order by TcdName).
    ''' </summary>
    Dim fiCodeOrder As Integer

    ''' <summary>
    ''' Number of grid columns ftInitColsRtn builds; it stays 0 until a query has run, which keeps
    ''' InitColsCmd from restyling an unbound grid.
    ''' </summary>
    Dim foMaxCol As Long

    Private Sub TrsHelpFrm_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        GtMouseWait(0)

        Me.Left = 0
        Me.Top = 20

        ' GiTrsHelpFlg is reset so the caller reads 0 unless ftChtEnterRtn later confirms a row;
        ' closing any other way leaves it 0.
        GiRunTrsHelp = 0
        GiTrsHelpFlg = 0

        fiFirstRun = 0

        SetSeekTxt.Text = GsTrsHelpStr

        ' GiTrsHelpSel picks the I/O filter: 0 shows all rows, 1 keeps TcdIO=0 and 2 keeps
        ' TcdIO=1; any other value leaves all three options as they were.
        If GiTrsHelpSel = 0 Then ChtOdr3Opt.Checked = True
        If GiTrsHelpSel = 1 Then ChtOdr4Opt.Checked = True
        If GiTrsHelpSel = 2 Then ChtOdr5Opt.Checked = True

        ' Sets the sort option and fiCodeDelt here, so both are in place before Activated runs the
        ' first query.
        Call ftReadSettingRtn()

        foMaxCol = 0

    End Sub

    Private Sub TrsHelpFrm_Activated(sender As Object, e As System.EventArgs) Handles MyBase.Activated

        If fiFirstRun = 0 Then

            fiFirstRun = 1

            ' A search string carried over from the previous use is queried at once; otherwise the
            ' grid gets an empty view and focus goes to the search box.
            If Trim(SetSeekTxt.Text) <> "" Then
                Call ftDisplayTrsCode()
            Else
                ' Mono's DataGrid fails when the focus leaves it with nothing bound.
                DataGrid1.DataSource = New DataView(New DataTable("WelderixDataTable")) With {.AllowNew = False}
                SetSeekTxt.Focus()
            End If

        End If

    End Sub

    Private Sub TrsHelpFrm_Closed(sender As Object, e As System.EventArgs) Handles MyBase.Closed

        ' Only the sort order is persisted; the search text lives on in GsTrsHelpStr, which
        ' ftDisplayTrsCode updates on each query.
        Call ftWriteSettingRtn()

    End Sub

    Private Sub ChtEnterCmd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtEnterCmd.Click

        Call ftChtEnterRtn()


    End Sub

    Private Sub DataGrid1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGrid1.DoubleClick

        Call ftChtEnterRtn()

    End Sub

    Private Sub DataGrid1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DataGrid1.KeyDown

        If e.KeyCode = Keys.Enter Then
            Call ftChtEnterRtn()
        End If

    End Sub

    ''' <summary>
    ''' Shared by the confirm button, double-click and Enter in the grid. It reads column 0 of the
    ''' current row (the TcdNo alias) and converts it with Val, so a blank or non-numeric cell gives
    ''' 0 and the form stays open.
    ''' </summary>
    Private Sub ftChtEnterRtn()

        Dim oTSnos As Decimal
        Dim oCdValue As Object

        If DataGrid1.VisibleRowCount <> 0 Then

            oCdValue = DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 0)

            oTSnos = Val(oCdValue.ToString)

            If oTSnos <> 0 Then
                GcTrsHelpNos = oTSnos
                ' The caller receives both the number and the key that GcTSnoToTSkey derives from
                ' it; the flag is set last, just before closing.
                GcTrsHelpKey = GcTSnoToTSkey(GcTrsHelpNos)
                GiTrsHelpFlg = 1
                Me.Close()
            End If

        End If

    End Sub

    Private Sub ChtExitCmd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtExitCmd.Click
        Me.Close()
    End Sub

    Private Sub ChtListCmd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtListCmd.Click

        GsTrsHelpStr = Trim(Me.SetSeekTxt.Text)

        Call ftDisplayTrsCode()

        ' A new query may not be in name order, so the initial-letter panel is hidden until
        ' GoNameCmd opens it again.
        GoNameFme.Visible = False

    End Sub

    Private Sub ChtSeltCmd_Click(sender As System.Object, e As System.EventArgs) Handles ChtSeltCmd.Click

        If TrsIOFme.Visible = False Then
            TrsIOFme.Visible = True
        Else
            TrsIOFme.Visible = False
        End If

    End Sub

    Private Sub GotoHomeCmd_Click(sender As System.Object, e As System.EventArgs) Handles GotoHomeCmd.Click

        Dim oNewRow As Long
        Dim oCurRow As Long
        Dim oCurCol As Long

        If DataGrid1.VisibleRowCount <> 0 Then

            oCurRow = DataGrid1.CurrentCell.RowNumber
            oCurCol = DataGrid1.CurrentCell.ColumnNumber

            ' Unselecting the old row first keeps a single row highlighted after the move; the
            ' same pattern appears in every navigation handler.
            DataGrid1.UnSelect(oCurRow)

            ' The current column is kept, and only the row changes.
            oNewRow = 0

            DataGrid1.CurrentCell = New DataGridCell(oNewRow, oCurCol)
            DataGrid1.Select(oNewRow)

        End If

    End Sub

    Private Sub GotoPgUpCmd_Click(sender As System.Object, e As System.EventArgs) Handles GotoPgUpCmd.Click

        Dim oNewRow As Long
        Dim oCurRow As Long
        Dim oCurCol As Long

        If DataGrid1.VisibleRowCount <> 0 Then

            oCurRow = DataGrid1.CurrentCell.RowNumber
            oCurCol = DataGrid1.CurrentCell.ColumnNumber

            DataGrid1.UnSelect(oCurRow)

            ' Pages move 8 rows and clamp at the first row; for example, row 3 gives -5, which
            ' becomes 0.
            oNewRow = oCurRow - 8
            If oNewRow < 0 Then oNewRow = 0
            DataGrid1.CurrentCell = New DataGridCell(oNewRow, oCurCol)
            DataGrid1.Select(oNewRow)

        End If

    End Sub

    Private Sub GotoUpCmd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles GotoUpCmd.Click

        Dim oNewRow As Long
        Dim oCurRow As Long
        Dim oCurCol As Long

        If DataGrid1.VisibleRowCount <> 0 Then

            oCurRow = DataGrid1.CurrentCell.RowNumber
            oCurCol = DataGrid1.CurrentCell.ColumnNumber

            DataGrid1.UnSelect(oCurRow)

            oNewRow = oCurRow - 1
            If oNewRow < 0 Then oNewRow = 0

            DataGrid1.CurrentCell = New DataGridCell(oNewRow, oCurCol)
            DataGrid1.Select(oNewRow)

        End If

    End Sub

    Private Sub GotoDownCmd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles GotoDownCmd.Click

        Dim oNewRow As Long
        Dim oCurRow As Long
        Dim oCurCol As Long

        If DataGrid1.VisibleRowCount <> 0 Then

            oCurRow = DataGrid1.CurrentCell.RowNumber
            oCurCol = DataGrid1.CurrentCell.ColumnNumber

            DataGrid1.UnSelect(oCurRow)

            oNewRow = oCurRow + 1
            ' The clamp uses GoTrsHelpRows from the last query; with 12 rows, moving down from row
            ' 11 stays on row 11.
            If oNewRow > (GoTrsHelpRows - 1) Then oNewRow = GoTrsHelpRows - 1

            DataGrid1.CurrentCell = New DataGridCell(oNewRow, oCurCol)
            DataGrid1.Select(oNewRow)

        End If

    End Sub

    Private Sub GotoPgDnCmd_Click(sender As System.Object, e As System.EventArgs) Handles GotoPgDnCmd.Click

        Dim oNewRow As Long
        Dim oCurRow As Long
        Dim oCurCol As Long

        If DataGrid1.VisibleRowCount <> 0 Then

            oCurRow = DataGrid1.CurrentCell.RowNumber
            oCurCol = DataGrid1.CurrentCell.ColumnNumber

            DataGrid1.UnSelect(oCurRow)

            ' With 20 rows, PgDn from row 15 gives 23, which is clamped to row 19.
            oNewRow = oCurRow + 8
            If oNewRow > (GoTrsHelpRows - 1) Then oNewRow = GoTrsHelpRows - 1

            DataGrid1.CurrentCell = New DataGridCell(oNewRow, oCurCol)
            DataGrid1.Select(oNewRow)

        End If

    End Sub

    Private Sub GotoEndCmd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles GotoEndCmd.Click

        Dim oNewRow As Long
        Dim oCurRow As Long
        Dim oCurCol As Long

        If DataGrid1.VisibleRowCount <> 0 Then

            oCurRow = DataGrid1.CurrentCell.RowNumber
            oCurCol = DataGrid1.CurrentCell.ColumnNumber

            DataGrid1.UnSelect(oCurRow)

            ' With no rows, VisibleRowCount is 0, so this block is skipped and GoTrsHelpRows - 1 =
            ' -1 is never used as a row.
            oNewRow = GoTrsHelpRows - 1

            DataGrid1.CurrentCell = New DataGridCell(oNewRow, oCurCol)
            DataGrid1.Select(oNewRow)

        End If

    End Sub

    Private Sub SetSeekCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetSeekCmd.Click

        GsKeyBoardStr = Trim(Me.SetSeekTxt.Text)

        ' GiRunKeyBoard keeps the keyboard dialog from opening twice; when it is already marked as
        ' running, the entry counts as cancelled and focus returns to the search box.
        If GiRunKeyBoard = 0 Then
            GiRunKeyBoard = 1
            KeyBoardFrm.ShowDialog()
        Else
            GiKeyBoardFlg = 0
        End If

        If GiKeyBoardFlg = 1 Then
            SetSeekTxt.Text = GsKeyBoardStr
            ' Text from the keyboard dialog goes through GsGetStringTrim with 20, the same as on
            ' LostFocus and in ftDisplayTrsCode, before the search runs.
            SetSeekTxt.Text = GsGetStringTrim(SetSeekTxt.Text, 20)
            Call ftDisplayTrsCode()
        Else
            SetSeekTxt.Focus()
        End If

    End Sub

    Private Sub SetSeekTxt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles SetSeekTxt.GotFocus
        SetSeekTxt.BackColor = Color.Yellow
    End Sub

    Private Sub SetSeekTxt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles SetSeekTxt.KeyDown

        ' Escape only moves focus to the exit button and does not close the form; Enter searches,
        ' and Down moves to the list button.
        If e.KeyCode = Keys.Escape Then
            ChtExitCmd.Focus()
        End If

        If e.KeyCode = Keys.Enter Then
            Call ftDisplayTrsCode()
        End If

        If e.KeyCode = Keys.Up Then
            Me.SetSeekTxt.Focus()
        End If

        If e.KeyCode = Keys.Down Then
            Me.ChtListCmd.Focus()
        End If

    End Sub

    Private Sub SetSeekTxt_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles SetSeekTxt.LostFocus
        SetSeekTxt.BackColor = Color.White
        SetSeekTxt.Text = GsGetStringTrim(SetSeekTxt.Text, 20)
    End Sub

    ''' <summary>
    ''' ChtListCmd stays disabled and the wait cursor shows until the query and grid rebuild have
    ''' finished; GsTrsHelpStr is refreshed first because ftDisplayTrsCodeSub reads the search from
    ''' it, not from the text box.
    ''' </summary>
    Private Sub ftDisplayTrsCode()
        GsTrsHelpStr = GsGetStringTrim(SetSeekTxt.Text, 20)
        ChtListCmd.Enabled = False
        Call GtMouseWait(1)
        Call GtDoEvents()
        Call ftDisplayTrsCodeSub()
        Call GtMouseWait(0)
        ChtListCmd.Enabled = True

    End Sub

    ''' <summary>
    ''' Builds one SELECT whose column aliases must match the MappingName values in ftInitColsRtn,
    ''' then binds the result through a BindingSource and records the row count in GoTrsHelpRows for
    ''' the navigation code.
    ''' </summary>
    Private Sub ftDisplayTrsCodeSub()

        Dim LsSql As String

        Dim WelderixDataAdapter As SqlCeDataAdapter
        Dim WelderixDataTable As DataTable
        Dim WelderixBindSrc As BindingSource


        LsSql = " Select "
        LsSql = LsSql & " TcdNo As 번호, "
        ' T shows '#' for rows with TcdIO=0; Ps marks rows whose TcdPsnKey equals GcTrsHelpPsn,
        ' but never when that key is 0.
        LsSql = LsSql & " Case When TcdIO=0 Then '#' Else '' End As T, "
        LsSql = LsSql & " Case When (TcdPsnKey=" & GcTrsHelpPsn & ") And (TcdPsnKey<>0) Then '☞' Else '' End As Ps, "
        ' Rows with TcdDegree 99, 91 or 92 get a `X` prefix on the name; fsGetGridHangulSeek
        ' strips it again so these rows still compare by their plain name.
        LsSql = LsSql & " Case When (TcdDegree=99) Or (TcdDegree=91) Or (TcdDegree=92) Then '`X`'+TcdName Else TcdName End As 거래처명, "
        LsSql = LsSql & " TcdPsn As 성명, "
        LsSql = LsSql & " TcdUpjong As 업종, "
        LsSql = LsSql & " PcdName As 담당, "
        ' Formats a ten-digit number as 3-2-5 groups, for example 1234567890 as 123-45-67890.
        LsSql = LsSql & " Substring(TcdSaupNo,1,3)+'-'+Substring(TcdSaupNo,4,2)+'-'+Substring(TcdSaupNo,6,5) As 사업자번호, "
        LsSql = LsSql & " TcdTele1 As 전화번호1, "
        LsSql = LsSql & " TcdTele2 As 전화번호2, "
        LsSql = LsSql & " TcdMbTele As 핸드폰, "
        LsSql = LsSql & " PcdNo As 번호P, "
        LsSql = LsSql & " Case When TcdDegree=99 Then '폐업' Else (Case When TcdDegree=91 Then '중지' Else (Case When TcdDegree=92 Then '보류' Else '' End) End) End As 상태, "
        LsSql = LsSql & " '' As 기타 "
        LsSql = LsSql & " from "
        ' The left outer join keeps rows that have no matching PsnCode row; their PcdName and
        ' PcdNo are Null and display blank through NullText.
        LsSql = LsSql & "   TrsCode Left Outer Join PsnCode On TcdPsnKey=PcdKey "
        LsSql = LsSql & " Where "
        LsSql = LsSql & "   TcdNo>0 "

        If GsTrsHelpStr <> "" Then
            ' Single quotes are doubled so the search text stays inside its SQL string literal;
            ' for example, O'Neil becomes O''Neil.
            Dim sSeek As String = Replace(GsTrsHelpStr, "'", "''")
            LsSql = LsSql & " And ( "
            LsSql = LsSql & "     (TcdName Like '%" & sSeek & "%') "
            LsSql = LsSql & "  Or (TcdPsn Like '%" & sSeek & "%') "
            ' Spaces are also removed from the stored name and person before matching, so a search
            ' for AB matches "A B"; spaces typed in the search text itself are kept.
            LsSql = LsSql & "  Or (Replace(TcdName,' ','') Like '%" & sSeek & "%') "
            LsSql = LsSql & "  Or (Replace(TcdPsn,' ','') Like '%" & sSeek & "%') "
            LsSql = LsSql & " ) "
        End If

        If fiCodeDelt = 1 Then
            LsSql = LsSql & " And ((TcdDegree=0) Or (TcdDegree Is Null)) "
        End If

        If GiTrsHelpPsn = 1 Then
            LsSql = LsSql & " And TcdPsnKey=" & GcTrsHelpPsn & " "
        End If

        ' ChtOdr4Opt and ChtOdr5Opt filter by TcdIO, while ChtOdr3Opt adds no condition.
        If ChtOdr4Opt.Checked = True Then
            LsSql = LsSql & " And TcdIO=0 "
        End If

        If ChtOdr5Opt.Checked = True Then
            LsSql = LsSql & " And TcdIO=1 "
        End If

        ' Name order is the default for every case except ChtOdr1Opt, and GiTrsHelpIsName below
        ' depends on ChtOdr2Opt.
        If ChtOdr1Opt.Checked = True Then
            LsSql = LsSql & " Order By TcdNo "
        Else
            LsSql = LsSql & " Order By TcdName "
        End If

        ' The grid is hidden while the data is fetched and restyled, and shown again after the
        ' styles are applied.
        DataGrid1.Visible = False

        WelderixDataAdapter = New SqlCeDataAdapter(LsSql, GAdoCon)
        ' The table name must stay "WelderixDataTable", because the table style in ftInitColsRtn
        ' uses it as its MappingName and would not apply otherwise.
        WelderixDataTable = New DataTable("WelderixDataTable")
        WelderixBindSrc = New BindingSource

        Try

            WelderixDataAdapter.Fill(WelderixDataTable)
            WelderixBindSrc.DataSource = WelderixDataTable
            DataGrid1.DataSource = WelderixBindSrc
            GoTrsHelpRows = WelderixBindSrc.Count()
            GiTrsHelpIsName = 0
            ' The initial-letter jump uses a binary search that only works on name-sorted rows, so
            ' GoNameCmd is enabled only when the grid is in name order.
            If ChtOdr2Opt.Checked = True Then
                GiTrsHelpIsName = 1
            End If

        Catch ex As Exception

            ' On failure the row count becomes 0, so the navigation clamps and ftGotoDataGrid
            ' leave the grid alone; the error number and text are shown.
            GoTrsHelpRows = 0
            GiTrsHelpIsName = 0

            MsgBox("[" & GsCstr(Err.Number, 0) & "] " & Err.Description)

        Finally
            ' Only the adapter and its command are disposed; the shared GAdoCon connection is left
            ' to its owner.
            WelderixDataAdapter.SelectCommand.Dispose()
            WelderixDataAdapter.Dispose()
        End Try

        ' Set to 14 even when the query fails, so InitColsCmd can still restyle the grid
        ' afterwards.
        foMaxCol = 14

        If GoTrsHelpRows > 0 Then
            Call ftInitColsRtn(1)
            Call ftDisplayNotDisp()
        End If

        DataGrid1.Visible = True

        Call ftGotoDataGrid(0)


    End Sub

    Private Sub ftDisplayNotDisp()

        Dim oRow As Long

        For oRow = 0 To GoTrsHelpRows - 1

        Next oRow


    End Sub

    ''' <summary>
    ''' Selects the given row in column 0, clamped to the last row, and does nothing when the query
    ''' returned no rows.
    ''' </summary>
    Private Sub ftGotoDataGrid(ByVal oRow As Long)

        If GoTrsHelpRows <> 0 Then

            If oRow > GoTrsHelpRows - 1 Then oRow = GoTrsHelpRows - 1
            DataGrid1.CurrentCell = New DataGridCell(oRow, 0)
            DataGrid1.Select(oRow)

        End If

    End Sub

    Private Sub InitColsCmd_Click(sender As System.Object, e As System.EventArgs) Handles InitColsCmd.Click
        If foMaxCol > 0 Then
            Call ftInitColsRtn(0)
        End If
        Call ftGotoDataGrid(0)
    End Sub

    ''' <summary>
    ''' Rebuilds the one table style from scratch. iSel 1 uses each column's own width, and iSel 0
    ''' sets every column to 30 for a compact view. The order of the columns matters: index 0
    ''' (number) is read by ftChtEnterRtn and index 3 (name) by fsGetGridHangulSeek.
    ''' </summary>
    Private Sub ftInitColsRtn(ByVal iSel As Integer)

        Dim ts1 As New DataGridTableStyle()
        ts1.MappingName = "WelderixDataTable"

        Dim oCol As Integer
        Dim WelderixColStyle As DataGridTextBoxColumn

        ts1.GridColumnStyles.Clear()

        For oCol = 1 To foMaxCol

            WelderixColStyle = New DataGridTextBoxColumn

            If oCol = 1 Then
                WelderixColStyle.MappingName = "번호"
                WelderixColStyle.HeaderText = "번호"
                WelderixColStyle.Width = 30
                WelderixColStyle.NullText = ""
            End If

            If oCol = 2 Then
                WelderixColStyle.MappingName = "T"
                WelderixColStyle.HeaderText = "T"
                WelderixColStyle.Width = 10
                WelderixColStyle.NullText = ""
            End If

            If oCol = 3 Then
                WelderixColStyle.MappingName = "Ps"
                WelderixColStyle.HeaderText = "Ps"
                WelderixColStyle.Width = 20
                WelderixColStyle.NullText = ""
            End If

            If oCol = 4 Then
                WelderixColStyle.MappingName = "거래처명"
                WelderixColStyle.HeaderText = "거래처명"
                WelderixColStyle.Width = 80
                WelderixColStyle.NullText = ""
            End If

            If oCol = 5 Then
                WelderixColStyle.MappingName = "성명"
                WelderixColStyle.HeaderText = "성명"
                WelderixColStyle.Width = 50
                WelderixColStyle.NullText = ""
            End If

            If oCol = 6 Then
                WelderixColStyle.MappingName = "업종"
                WelderixColStyle.HeaderText = "업종"
                WelderixColStyle.Width = 50
                WelderixColStyle.NullText = ""
            End If

            If oCol = 7 Then
                WelderixColStyle.MappingName = "담당"
                WelderixColStyle.HeaderText = "담당"
                WelderixColStyle.Width = 50
                WelderixColStyle.NullText = ""
            End If

            If oCol = 8 Then
                WelderixColStyle.MappingName = "사업자번호"
                WelderixColStyle.HeaderText = "사업자번호"
                WelderixColStyle.Width = 80
                WelderixColStyle.NullText = ""
            End If

            If oCol = 9 Then
                WelderixColStyle.MappingName = "전화번호1"
                WelderixColStyle.HeaderText = "전화번호1"
                WelderixColStyle.Width = 50
                WelderixColStyle.NullText = ""
            End If

            If oCol = 10 Then
                WelderixColStyle.MappingName = "전화번호2"
                WelderixColStyle.HeaderText = "전화번호2"
                WelderixColStyle.Width = 50
                WelderixColStyle.NullText = ""
            End If

            If oCol = 11 Then
                WelderixColStyle.MappingName = "핸드폰"
                WelderixColStyle.HeaderText = "핸드폰"
                WelderixColStyle.Width = 50
                WelderixColStyle.NullText = ""
            End If

            If oCol = 12 Then
                WelderixColStyle.MappingName = "번호P"
                WelderixColStyle.HeaderText = "번호P"
                WelderixColStyle.Width = 40
                WelderixColStyle.NullText = ""
            End If

            If oCol = 13 Then
                WelderixColStyle.MappingName = "상태"
                WelderixColStyle.HeaderText = "상태"
                WelderixColStyle.Width = 30
                WelderixColStyle.NullText = ""
            End If

            If oCol = 14 Then
                WelderixColStyle.MappingName = "기타"
                WelderixColStyle.HeaderText = "기타"
                WelderixColStyle.Width = 50
                WelderixColStyle.NullText = ""
            End If

            If iSel = 0 Then
                WelderixColStyle.Width = 30
            End If

            ts1.GridColumnStyles.Add(WelderixColStyle)

        Next oCol

        ' Clearing before adding means only this style is registered, so repeated queries do not
        ' stack duplicate styles for the same mapping name.
        DataGrid1.TableStyles.Clear()

        DataGrid1.TableStyles.Add(ts1)

        DataGrid1.Focus()


    End Sub

    Private Sub GoNameCmd_Click(sender As System.Object, e As System.EventArgs) Handles GoNameCmd.Click
        If GiTrsHelpIsName = 1 Then
            If GoNameFme.Visible = False Then
                GoNameFme.Visible = True
            Else
                GoNameFme.Visible = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' An empty string goes to row 0; any other string goes to the first row whose name compares at
    ''' or after it, as found by foGoToGridHangulSeek.
    ''' </summary>
    Private Sub GoToGridHangul(ByVal sStr As String)
        Dim oNewRow As Long
        Dim oCurRow As Long
        Dim oCurCol As Long

        If DataGrid1.VisibleRowCount <> 0 Then
            oCurRow = DataGrid1.CurrentCell.RowNumber
            oCurCol = DataGrid1.CurrentCell.ColumnNumber
            DataGrid1.UnSelect(oCurRow)
            If sStr = "" Then
                oNewRow = 0
            Else
                oNewRow = foGoToGridHangulSeek(sStr, GoTrsHelpRows)
            End If
            DataGrid1.CurrentCell = New DataGridCell(oNewRow, oCurCol)
            DataGrid1.Select(oNewRow)

        End If
        DataGrid1.Focus()

    End Sub

    ''' <summary>
    ''' Searches 1-based rows 1 to oTot and returns a 0-based grid row. Bisection runs while the
    ''' span is 10 or more, and a linear scan finishes the rest. For example, with oTot 100, the
    ''' first midpoint is Int(101 / 2) = 50.
    ''' </summary>
    Private Function foGoToGridHangulSeek(ByVal sStr As String, ByVal oTot As Long) As Long

        Dim oBgn As Long
        Dim oEnd As Long
        Dim oMid As Long
        Dim oSeek As Long
        Dim oRow As Long

        foGoToGridHangulSeek = 0
        oRow = 0

        If oTot >= 1 Then
            oBgn = 1
            oEnd = oTot

            While (oEnd - oBgn >= 10)
                oMid = Int((oBgn + oEnd) / 2)
                If sStr = fsGetGridHangulSeek(oMid) Then
                    ' An exact match returns at once; converting the 1-based row to 0-based means
                    ' row 50 becomes grid row 49.
                    foGoToGridHangulSeek = oMid - 1
                    Exit Function
                End If
                If sStr < fsGetGridHangulSeek(oMid) Then
                    oBgn = oBgn
                    oEnd = oMid
                Else
                    oBgn = oMid
                    oEnd = oEnd
                End If
            End While

            ' The scan returns the first row in the window that compares at or after sStr; if none
            ' does, the result is the window's last row.
            For oSeek = oBgn To oEnd

                If fsGetGridHangulSeek(oSeek) >= sStr Then
                    foGoToGridHangulSeek = oSeek - 1
                    Exit Function
                End If

            Next oSeek

            oRow = oEnd - 1

        End If

        foGoToGridHangulSeek = oRow
        Exit Function

    End Function

    Private Function fsGetGridHangulSeek(ByVal oRow As Long) As String

        ' The row is 1-based, so grid row oRow - 1 is read, from column 3, which holds the name
        ' alias.
        fsGetGridHangulSeek = Trim(DataGrid1.Item(oRow - 1, 3).ToString)
        ' The marker strings are removed wherever they occur, not only at the start, before the
        ' name is compared.
        fsGetGridHangulSeek = Replace(fsGetGridHangulSeek, "'X'", "")
        fsGetGridHangulSeek = Replace(fsGetGridHangulSeek, "`X`", "")
        fsGetGridHangulSeek = Replace(fsGetGridHangulSeek, "'$'", "")
        fsGetGridHangulSeek = Replace(fsGetGridHangulSeek, "`$`", "")

        Exit Function

    End Function

    Private Sub GoTo00Cmd_Click(sender As System.Object, e As System.EventArgs) Handles GoTo00Cmd.Click
        Call GoToGridHangul("")
    End Sub

    Private Sub GoTo가Cmd_Click(sender As System.Object, e As System.EventArgs) Handles GoTo가Cmd.Click
        Call GoToGridHangul("가")
    End Sub

    Private Sub GoTo까Cmd_Click(sender As System.Object, e As System.EventArgs) Handles GoTo까Cmd.Click
        Call GoToGridHangul("까")
    End Sub

    Private Sub GoTo나Cmd_Click(sender As System.Object, e As System.EventArgs) Handles GoTo나Cmd.Click
        Call GoToGridHangul("나")
    End Sub

    Private Sub GoTo다Cmd_Click(sender As System.Object, e As System.EventArgs) Handles GoTo다Cmd.Click
        Call GoToGridHangul("다")
    End Sub

    Private Sub GoTo따Cmd_Click(sender As System.Object, e As System.EventArgs) Handles GoTo따Cmd.Click
        Call GoToGridHangul("따")
    End Sub

    Private Sub GoTo라Cmd_Click(sender As System.Object, e As System.EventArgs) Handles GoTo라Cmd.Click
        Call GoToGridHangul("라")
    End Sub

    Private Sub GoTo마Cmd_Click(sender As System.Object, e As System.EventArgs) Handles GoTo마Cmd.Click
        Call GoToGridHangul("마")
    End Sub

    Private Sub GoTo바Cmd_Click(sender As System.Object, e As System.EventArgs) Handles GoTo바Cmd.Click
        Call GoToGridHangul("바")
    End Sub

    Private Sub GoTo빠Cmd_Click(sender As System.Object, e As System.EventArgs) Handles GoTo빠Cmd.Click
        Call GoToGridHangul("빠")
    End Sub

    Private Sub GoTo사Cmd_Click(sender As System.Object, e As System.EventArgs) Handles GoTo사Cmd.Click
        Call GoToGridHangul("사")
    End Sub

    Private Sub GoTo싸Cmd_Click(sender As System.Object, e As System.EventArgs) Handles GoTo싸Cmd.Click
        Call GoToGridHangul("싸")
    End Sub

    Private Sub GoTo아Cmd_Click(sender As System.Object, e As System.EventArgs) Handles GoTo아Cmd.Click
        Call GoToGridHangul("아")
    End Sub

    Private Sub GoTo자Cmd_Click(sender As System.Object, e As System.EventArgs) Handles GoTo자Cmd.Click
        Call GoToGridHangul("자")
    End Sub

    Private Sub GoTo짜Cmd_Click(sender As System.Object, e As System.EventArgs) Handles GoTo짜Cmd.Click
        Call GoToGridHangul("짜")
    End Sub

    Private Sub GoTo차Cmd_Click(sender As System.Object, e As System.EventArgs) Handles GoTo차Cmd.Click
        Call GoToGridHangul("차")
    End Sub

    Private Sub GoTo카Cmd_Click(sender As System.Object, e As System.EventArgs) Handles GoTo카Cmd.Click
        Call GoToGridHangul("카")
    End Sub

    Private Sub GoTo타Cmd_Click(sender As System.Object, e As System.EventArgs) Handles GoTo타Cmd.Click
        Call GoToGridHangul("타")
    End Sub

    Private Sub GoTo파Cmd_Click(sender As System.Object, e As System.EventArgs) Handles GoTo파Cmd.Click
        Call GoToGridHangul("파")
    End Sub

    Private Sub GoTo하Cmd_Click(sender As System.Object, e As System.EventArgs) Handles GoTo하Cmd.Click
        Call GoToGridHangul("하")
    End Sub

    Private Sub ftReadSettingRtn()
        ' Both settings default to 1 when nothing is saved, which hides rows with a nonzero
        ' TcdDegree and sorts by name.
        fiCodeDelt = GiGetEnvironment(GsUserID, "TrsListDelt", 1)
        fiCodeOrder = GiGetEnvironment(GsUserID, "TrsHelpOrder", 1)
        If fiCodeOrder = 0 Then
            Me.ChtOdr1Opt.Checked = True
        Else
            Me.ChtOdr2Opt.Checked = True
        End If

    End Sub

    Private Sub ftWriteSettingRtn()
        If Me.ChtOdr1Opt.Checked = True Then
            fiCodeOrder = 0
        Else
            fiCodeOrder = 1
        End If
        ' Stores 0 for number order and 1 for name order, matching how ftReadSettingRtn reads the
        ' value back.
        Call GiUpdateEnvironment(GsUserID, "TrsHelpOrder", fiCodeOrder, 1)
    End Sub


End Class
