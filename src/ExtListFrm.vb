' Lists ExtCode rows in DataGrid1 for one EcdIO group, chosen with the ChtSel option buttons and
' sorted by number or by name, and lets the user move the selected row with the Goto buttons.
' ftDisplayExtCode builds and runs the query over GAdoCon, binds the result and records the row
' count in foMaxRow. Every navigation handler and ftGotoDataGrid check foMaxRow before touching
' the grid. ftInitColsRtn then maps grid column styles onto the query's column aliases. The chosen
' group and sort order are read from per-user environment settings when the form loads and written
' back when it closes.
Imports bbpdaapi.basFunctions
Imports bbpdaapi.basString
Imports bbpdaapi.basCommon
Imports bbpdaapi.basEnvironment
Imports System.Data.SqlServerCe
Imports System.Data.SqlClient

Public Class ExtListFrm

    Dim fsSeltSQL As String
    ''' <summary>
    ''' Row count of the last successful fill; 0 when nothing is loaded or the fill failed. The
    ''' navigation handlers treat 0 as no data and keep row indexes within 0 to foMaxRow - 1.
    ''' </summary>
    Dim foMaxRow As Long
    ''' <summary>
    ''' Number of column styles ftInitColsRtn builds; 0 until the first display, and 4 after any
    ''' display.
    ''' </summary>
    Dim foMaxCol As Long

    ''' <summary>
    ''' Reading settings here checks the saved option buttons before any query runs, so the first
    ''' display uses the previous session's group and order.
    ''' </summary>
    Private Sub ExtListFrm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        GtMouseWait(0)
        GiRunExtList = 1
        ftReadSettingRtn()
        fsSeltSQL = ""
        foMaxRow = 0
        foMaxCol = 0
    End Sub

    Private Sub ExtListFrm_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed
        ' Saves whatever options are checked at close, even if they were never displayed, and then
        ' clears GiRunExtList, which Load set to 1.
        ftWriteSettingRtn()
        GiRunExtList = 0
    End Sub

    Private Sub ChtEnterCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtEnterCmd.Click
        ' Hides the settings panel and disables the button for the length of the query, so a
        ' second click cannot start another load until ftDisplayExtCode returns.
        ChtSetsFme.Visible = False
        ChtEnterCmd.Enabled = False

        GtMouseWait(1)
        GtDoEvents()

        ftDisplayExtCode()

        GtMouseWait(0)
        ChtEnterCmd.Enabled = True
    End Sub

    Private Sub ChtEditCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtEditCmd.Click
        ' Toggles the settings panel; ChtCloseCmd and ChtEnterCmd only ever hide it.
        If Not Me.ChtSetsFme.Visible Then
            Me.ChtSetsFme.Visible = True
        Else
            Me.ChtSetsFme.Visible = False
        End If
    End Sub

    Private Sub ChtSeltCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtSeltCmd.Click
    End Sub

    Private Sub ChtSetsCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtSetsCmd.Click
    End Sub

    Private Sub ChtPrintCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtPrintCmd.Click
    End Sub

    Private Sub ChtExitCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtExitCmd.Click
        Me.Close()
    End Sub

    Private Sub ChtCloseCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtCloseCmd.Click
        ChtSetsFme.Visible = False
    End Sub

    Private Sub ChtViewCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtViewCmd.Click
        ftChtEnterRtn()
    End Sub

    Private Sub ChtView2Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtView2Cmd.Click
    End Sub

    ''' <summary>
    ''' Reads the first grid column of the current row, the number alias, as a number; Val yields 0
    ''' for an empty or non-numeric cell. It exits first when no rows are visible, because
    ''' CurrentCell would then have no row to read.
    ''' </summary>
    Private Sub ftChtEnterRtn()
        Dim loRow As Decimal

        If DataGrid1.VisibleRowCount = 0 Then
            Exit Sub
        End If

        loRow = Val(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 0).ToString)
        If loRow = 0 Then
        End If
    End Sub


    Private Sub GotoHomeCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoHomeCmd.Click
        Dim lRow As Long
        Dim lCol As Long

        ' All six Goto handlers share one pattern: leave when nothing is loaded, unselect the
        ' current row, compute a new row in the same column, clamp it to 0 through foMaxRow - 1,
        ' then select it.
        If foMaxRow = 0 Then
            Exit Sub
        End If

        lRow = DataGrid1.CurrentCell.RowNumber
        lCol = DataGrid1.CurrentCell.ColumnNumber
        DataGrid1.UnSelect(lRow)

        lRow = 0
        DataGrid1.CurrentCell = New DataGridCell(lRow, lCol)
        DataGrid1.Select(lRow)

        ftGridSeltTitle()
    End Sub

    Private Sub GotoPgUpCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoPgUpCmd.Click
        Dim lRow As Long
        Dim lCol As Long

        If foMaxRow = 0 Then
            Exit Sub
        End If

        lRow = DataGrid1.CurrentCell.RowNumber
        lCol = DataGrid1.CurrentCell.ColumnNumber
        DataGrid1.UnSelect(lRow)

        ' Example: on row 3, 3 - 10 = -7 is clamped to row 0; on row 15 the move lands on row 5.
        lRow = lRow - 10
        If lRow < 0 Then lRow = 0
        DataGrid1.CurrentCell = New DataGridCell(lRow, lCol)
        DataGrid1.Select(lRow)

        ftGridSeltTitle()
    End Sub

    Private Sub GotoUpCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoUpCmd.Click
        Dim lRow As Long
        Dim lCol As Long

        If foMaxRow = 0 Then
            Exit Sub
        End If

        lRow = DataGrid1.CurrentCell.RowNumber
        lCol = DataGrid1.CurrentCell.ColumnNumber
        DataGrid1.UnSelect(lRow)

        lRow = lRow - 1
        If lRow < 0 Then lRow = 0
        DataGrid1.CurrentCell = New DataGridCell(lRow, lCol)
        DataGrid1.Select(lRow)

        ftGridSeltTitle()
    End Sub

    Private Sub GotoDownCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoDownCmd.Click
        Dim lRow As Long
        Dim lCol As Long

        If foMaxRow = 0 Then
            Exit Sub
        End If

        lRow = DataGrid1.CurrentCell.RowNumber
        lCol = DataGrid1.CurrentCell.ColumnNumber
        DataGrid1.UnSelect(lRow)

        lRow = lRow + 1
        ' With 25 rows, moving down from row 24 gives 25, which is clamped back to 24, so the last
        ' row stays selected.
        If lRow > foMaxRow - 1 Then lRow = foMaxRow - 1
        DataGrid1.CurrentCell = New DataGridCell(lRow, lCol)
        DataGrid1.Select(lRow)

        ftGridSeltTitle()
    End Sub

    Private Sub GotoPgDnCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoPgDnCmd.Click
        Dim lRow As Long
        Dim lCol As Long

        If foMaxRow = 0 Then
            Exit Sub
        End If

        lRow = DataGrid1.CurrentCell.RowNumber
        lCol = DataGrid1.CurrentCell.ColumnNumber
        DataGrid1.UnSelect(lRow)

        lRow = lRow + 10
        ' With 25 rows, row 20 + 10 = 30 is clamped to 24.
        If lRow > foMaxRow - 1 Then lRow = foMaxRow - 1
        DataGrid1.CurrentCell = New DataGridCell(lRow, lCol)
        DataGrid1.Select(lRow)

        ftGridSeltTitle()
    End Sub

    Private Sub GotoEndCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoEndCmd.Click
        Dim lRow As Long
        Dim lCol As Long

        If foMaxRow = 0 Then
            Exit Sub
        End If

        lRow = DataGrid1.CurrentCell.RowNumber
        lCol = DataGrid1.CurrentCell.ColumnNumber
        DataGrid1.UnSelect(lRow)

        ' The last row index is foMaxRow - 1 because grid rows are numbered from 0.
        lRow = foMaxRow - 1
        DataGrid1.CurrentCell = New DataGridCell(lRow, lCol)
        DataGrid1.Select(lRow)

        ftGridSeltTitle()
    End Sub

    Private Sub ftGridSeltTitle()
    End Sub

    Private Sub ftDisplayExtCode()

        Dim loDataSet As BindingSource
        Dim loDataAdapter As SqlCeDataAdapter
        Dim loDataTable As DataTable

        Dim lsSql As String
        Dim liEcdIO As Integer

        ' Starts at 0 and each checked option overwrites it, so if several were checked the last
        ' one listed would win. With none checked the query filters on EcdIO=0.
        liEcdIO = 0
        If ChtSel101Opt.Checked = True Then liEcdIO = 101
        If ChtSel102Opt.Checked = True Then liEcdIO = 102
        If ChtSel103Opt.Checked = True Then liEcdIO = 103
        If ChtSel104Opt.Checked = True Then liEcdIO = 104
        If ChtSel105Opt.Checked = True Then liEcdIO = 105
        If ChtSel106Opt.Checked = True Then liEcdIO = 106
        If ChtSel107Opt.Checked = True Then liEcdIO = 107

        If ChtSel201Opt.Checked = True Then liEcdIO = 201
        If ChtSel202Opt.Checked = True Then liEcdIO = 202
        If ChtSel203Opt.Checked = True Then liEcdIO = 203
        If ChtSel204Opt.Checked = True Then liEcdIO = 204

        If ChtSel301Opt.Checked = True Then liEcdIO = 301
        If ChtSel302Opt.Checked = True Then liEcdIO = 302
        If ChtSel303Opt.Checked = True Then liEcdIO = 303
        If ChtSel304Opt.Checked = True Then liEcdIO = 304
        If ChtSel305Opt.Checked = True Then liEcdIO = 305
        If ChtSel306Opt.Checked = True Then liEcdIO = 306
        If ChtSel307Opt.Checked = True Then liEcdIO = 307

        ' The four column aliases must match the MappingName values in ftInitColsRtn exactly, or
        ' the column styles bind to nothing. EcdNo>0 leaves out rows numbered 0 or below, and the
        ' fourth column is always an empty string.
        lsSql = " Select  EcdNo As 번호, " _
                & "         EcdName As 코드명, " _
                & "         EcdBigo As 비고, " _
                & "         '' As 기타  " _
                & "from    ExtCode  Where   EcdNo>0    And   EcdIO=" & liEcdIO & " "
        ' ChtOdr1Opt sorts by EcdNo; any other state sorts by EcdName.
        If ChtOdr1Opt.Checked = True Then
            lsSql = lsSql & " Order By EcdNo "
        Else
            lsSql = lsSql & " Order By EcdName "
        End If

        ' The grid stays hidden through the fill, the rebinding and the column styling, and is
        ' shown again before the first row is selected.
        DataGrid1.Visible = False
        loDataAdapter = New SqlCeDataAdapter(lsSql, GAdoCon)
        ' The table style built in ftInitColsRtn is matched to this table by this name, so the two
        ' strings must stay identical.
        loDataTable = New DataTable("WelderixDataTable")
        loDataSet = New BindingSource

        Try
            loDataAdapter.Fill(loDataTable)
            loDataSet.DataSource = loDataTable
            DataGrid1.DataSource = loDataSet
            ' foMaxRow takes the bound row count, so an empty result leaves every navigation
            ' button inert.
            foMaxRow = loDataSet.Count
        Catch ex As Exception
            ' A failed fill reports the error number and text and leaves foMaxRow at 0. The grid
            ' is not rebound, so it still shows any earlier result.
            foMaxRow = 0
            MsgBox("[" & GsCstr(Err().Number, 0) & "] " & Err().Description)
        Finally
            ' The adapter and the SelectCommand it created are disposed whether or not the fill
            ' succeeded. The filled DataTable lives on through the binding.
            loDataAdapter.SelectCommand.Dispose()
            loDataAdapter.Dispose()
        End Try

        ' foMaxCol is set to 4 even when the fill fails, which is enough for InitColsCmd to
        ' rebuild the styles later.
        foMaxCol = 4
        ' Column styles are applied only when rows came back, with iSel 1 for the full per-column
        ' widths.
        If foMaxRow > 0 Then
            ftInitColsRtn(1)
            ftDisplayNotDisp()
        End If
        DataGrid1.Visible = True

        ftGotoDataGrid(0)
    End Sub


    Private Sub ftDisplayNotDisp()
    End Sub

    ''' <summary>
    ''' Moves the current cell to column 0 of oRow and selects that row. An oRow past the end is
    ''' pulled back to the last row, for example 40 with 25 rows becomes 24.
    ''' </summary>
    Private Sub ftGotoDataGrid(ByVal oRow As Long)
        If foMaxRow = 0 Then
            Exit Sub
        End If

        If oRow > foMaxRow - 1 Then oRow = foMaxRow - 1
        DataGrid1.CurrentCell = New DataGridCell(oRow, 0)
        DataGrid1.Select(oRow)
    End Sub

    Private Sub InitColsCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InitColsCmd.Click
        ' The width reset runs only after a display has set foMaxCol; iSel 0 narrows every column
        ' to width 30.
        If foMaxCol > 0 Then
            ftInitColsRtn(0)
        End If
        ftGotoDataGrid(0)
    End Sub

    ''' <summary>
    ''' Builds a fresh table style with one text column for each index 1 to foMaxCol. Indexes 1 to 4
    ''' map onto the query's aliases with widths 50, 60, 50 and 40 when iSel is 1, and iSel 0
    ''' overrides every width to 30. Clearing the grid's table styles before adding this one
    ''' discards any earlier layout.
    ''' </summary>
    Private Sub ftInitColsRtn(ByVal iSel As Integer)

        Dim loTableStyle As DataGridTableStyle
        Dim loTextBoxColumn As DataGridTextBoxColumn
        Dim liCol As Integer

        loTableStyle = New DataGridTableStyle
        loTableStyle.MappingName = "WelderixDataTable"
        loTableStyle.GridColumnStyles.Clear()

        For liCol = 1 To foMaxCol
            loTextBoxColumn = New DataGridTextBoxColumn

            If liCol = 1 Then
                loTextBoxColumn.MappingName = "번호"
                loTextBoxColumn.HeaderText = "번호"
                loTextBoxColumn.Width = 50
                loTextBoxColumn.NullText = ""
            End If
            If liCol = 2 Then
                loTextBoxColumn.MappingName = "코드명"
                loTextBoxColumn.HeaderText = "코드명"
                loTextBoxColumn.Width = 60
                loTextBoxColumn.NullText = ""
            End If
            If liCol = 3 Then
                loTextBoxColumn.MappingName = "비고"
                loTextBoxColumn.HeaderText = "비고"
                loTextBoxColumn.Width = 50
                loTextBoxColumn.NullText = ""
            End If
            If liCol = 4 Then
                loTextBoxColumn.MappingName = "기타"
                loTextBoxColumn.HeaderText = "기타"
                loTextBoxColumn.Width = 40
                loTextBoxColumn.NullText = ""
            End If

            If iSel = 0 Then
                loTextBoxColumn.Width = 30
            End If

            loTableStyle.GridColumnStyles.Add(loTextBoxColumn)
        Next liCol

        DataGrid1.TableStyles.Clear()
        DataGrid1.TableStyles.Add(loTableStyle)
        DataGrid1.Focus()
    End Sub

    Private Sub ftReadSettingRtn()
        Dim liEcdOdr As Integer
        Dim liEcdIO As Integer

        ' A stored 1 checks ChtOdr2Opt, sorting by name; any other value checks ChtOdr1Opt. This
        ' is the same encoding ftWriteSettingRtn stores.
        liEcdOdr = GiGetEnvironment(GsUserID, "ExtListOrder", 1)
        If liEcdOdr = 1 Then
            ChtOdr2Opt.Checked = True
        Else
            ChtOdr1Opt.Checked = True
        End If

        ' A stored value outside the 101-107, 201-204 and 301-307 codes, such as 0 or 1, checks no
        ' option and leaves the buttons as they are.
        liEcdIO = GiGetEnvironment(GsUserID, "ExtListChit", 1)
        If liEcdIO = 101 Then
            ChtSel101Opt.Checked = True
        End If
        If liEcdIO = 102 Then
            ChtSel102Opt.Checked = True
        End If
        If liEcdIO = 103 Then
            ChtSel103Opt.Checked = True
        End If
        If liEcdIO = 104 Then
            ChtSel104Opt.Checked = True
        End If
        If liEcdIO = 105 Then
            ChtSel105Opt.Checked = True
        End If
        If liEcdIO = 106 Then
            ChtSel106Opt.Checked = True
        End If
        If liEcdIO = 107 Then
            ChtSel107Opt.Checked = True
        End If

        If liEcdIO = 201 Then
            ChtSel201Opt.Checked = True
        End If
        If liEcdIO = 202 Then
            ChtSel202Opt.Checked = True
        End If
        If liEcdIO = 203 Then
            ChtSel203Opt.Checked = True
        End If
        If liEcdIO = 204 Then
            ChtSel204Opt.Checked = True
        End If

        If liEcdIO = 301 Then
            ChtSel301Opt.Checked = True
        End If
        If liEcdIO = 302 Then
            ChtSel302Opt.Checked = True
        End If
        If liEcdIO = 303 Then
            ChtSel303Opt.Checked = True
        End If
        If liEcdIO = 304 Then
            ChtSel304Opt.Checked = True
        End If
        If liEcdIO = 305 Then
            ChtSel305Opt.Checked = True
        End If
        If liEcdIO = 306 Then
            ChtSel306Opt.Checked = True
        End If
        If liEcdIO = 307 Then
            ChtSel307Opt.Checked = True
        End If

    End Sub

    Private Sub ftWriteSettingRtn()
        Dim liEcdOdr As Integer
        Dim liEcdIO As Integer

        ' Stores 1 for ChtOdr2Opt and 0 otherwise, the pair ftReadSettingRtn decodes on the next
        ' load.
        liEcdOdr = 0
        If ChtOdr2Opt.Checked = True Then
            liEcdOdr = 1
        End If
        GiUpdateEnvironment(GsUserID, "ExtListOrder", liEcdOdr, 1)

        ' Uses the same last-checked-wins scan as ftDisplayExtCode. If nothing is checked 0 is
        ' saved, and ftReadSettingRtn then restores no selection.
        liEcdIO = 0
        If ChtSel101Opt.Checked = True Then liEcdIO = 101
        If ChtSel102Opt.Checked = True Then liEcdIO = 102
        If ChtSel103Opt.Checked = True Then liEcdIO = 103
        If ChtSel104Opt.Checked = True Then liEcdIO = 104
        If ChtSel105Opt.Checked = True Then liEcdIO = 105
        If ChtSel106Opt.Checked = True Then liEcdIO = 106
        If ChtSel107Opt.Checked = True Then liEcdIO = 107

        If ChtSel201Opt.Checked = True Then liEcdIO = 201
        If ChtSel202Opt.Checked = True Then liEcdIO = 202
        If ChtSel203Opt.Checked = True Then liEcdIO = 203
        If ChtSel204Opt.Checked = True Then liEcdIO = 204

        If ChtSel301Opt.Checked = True Then liEcdIO = 301
        If ChtSel302Opt.Checked = True Then liEcdIO = 302
        If ChtSel303Opt.Checked = True Then liEcdIO = 303
        If ChtSel304Opt.Checked = True Then liEcdIO = 304
        If ChtSel305Opt.Checked = True Then liEcdIO = 305
        If ChtSel306Opt.Checked = True Then liEcdIO = 306
        If ChtSel307Opt.Checked = True Then liEcdIO = 307

        GiUpdateEnvironment(GsUserID, "ExtListChit", liEcdIO, 1)
    End Sub

End Class
