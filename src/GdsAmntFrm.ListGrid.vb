' Loads up to fiTotRow rows of the GdsEditPda table from the local SQL Server Compact connection
' into DataGrid1, rewrites the cells for display, and lets the user move the selected row, edit
' quantities through a numeric keypad dialog, print, or open the goods-code screen for the
' selected row. foMaxRow is set only by ftDisplayGdsCode and guards every navigation and edit
' routine, so nothing moves or edits until a query has filled the grid. Each modal dialog is
' guarded by a global run flag set to 1 before it is shown; if that flag is already set, the
' dialog is skipped and its result flag is cleared so no action follows.
Imports System.Data.SqlServerCe

Partial Public Class GdsAmntFrm
    Inherits System.Windows.Forms.Form

    Private Sub GdsListFrm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Upper bound for GdsSeq in the query in ftDisplayGdsCode, so at most rows 1 through 1000
        ' are loaded.
        fiTotRow = 1000
        fiLastRow = 0
        Call GtMouseWait(0)

        ChtTitleFme.Left = 0
        ChtTitleFme.Top = 2

        ' Marks this form as open for other code; it is reset to 0 in the Closed handler.
        GiRunGdsAmnt = 1
        fiGdsHelpRun = 0
        fiWelderixDbConnect = 0
        ' Loads saved settings; ftWriteSettingRtn saves them again when the form closes.
        ftReadSettingRtn()

        fsSeltSQL = ""
        ' A zero row count keeps the navigation, edit and title routines inactive until the first
        ' query succeeds.
        foMaxRow = 0
        foMaxCol = 0

    End Sub

    Private Sub GdsListFrm_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed
        ftWriteSettingRtn()
        GiRunGdsAmnt = 0
    End Sub

    Private Sub ChtEnterCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtEnterCmd.Click
        GdsInputFme.Visible = False
        ChtSetsFme.Visible = False
        Me.ChtEnterCmd.Enabled = False
        Call GtMouseWait(1)
        Call GtDoEvents()

        ' Must be reset before reloading, because ftDisplayNotDisp records the first blank-barcode
        ' row only while fiLastRow is still 0.
        fiLastRow = 0
        Call ftDisplayGdsCode()

        Call GtMouseWait(0)
        Me.ChtEnterCmd.Enabled = True

    End Sub

    Private Sub ChtEditCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtEditCmd.Click
        ' Toggles the settings frame: the first click shows it and the next click hides it.
        If ChtSetsFme.Visible = False Then
            ChtSetsFme.Visible = True
            Exit Sub
        End If
        ChtSetsFme.Visible = False
    End Sub

    Private Sub ChtCloseCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtCloseCmd.Click
        ChtSetsFme.Visible = False
    End Sub

    Private Sub ChtSeltCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtSeltCmd.Click
    End Sub

    Private Sub ChtSetsCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtSetsCmd.Click
    End Sub

    Private Sub ChtPrintCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtPrintCmd.Click
        Me.ChtPrintCmd.Enabled = False
        ' Fills the global print settings that PrnConfigFrm reads; only the first title is given a
        ' value.
        GsPrnConfigForm = "GdsAmnt"
        GsPrnConfigTitle0 = "조회현황"
        GsPrnConfigTitle1 = ""
        GsPrnConfigTitle2 = ""
        GsPrnConfigTitle3 = ""
        GsPrnConfigTitle4 = ""
        GsPrnConfigTitle5 = ""
        GsPrnConfigStNo = ""
        GsPrnConfigEdNo = ""

        GsPrnConfigOpt10 = ""
        GsPrnConfigOpt11 = ""
        GsPrnConfigOpt12 = ""

        GsPrnConfigOpt20 = ""
        GsPrnConfigOpt21 = ""
        GsPrnConfigOpt22 = ""

        GsPrnConfigOpt30 = ""
        GsPrnConfigOpt31 = ""
        GsPrnConfigOpt32 = ""
        GsPsnHelpStr = ""
        ' The dialog opens only if it is not already running; otherwise the confirm flag is
        ' cleared so nothing is printed.
        If GiRunPrnConfig = 0 Then
            GiRunPrnConfig = 1
            PrnConfigFrm.ShowDialog()
        Else
            GiPrnConfigFlg = 0
        End If
        Me.ChtPrintCmd.Enabled = True
        ' A flag of 1 means the dialog was confirmed; only title mode 0 has a print routine here.
        If GiPrnConfigFlg = 1 Then
            Me.ChtPrintCmd.Enabled = False
            Call GtMouseWait(1)
            Call GtDoEvents()
            If GiPrnConfigTitle = 0 Then
                ftLinePrint0List()
            End If
            Call GtMouseWait(0)
            Me.ChtPrintCmd.Enabled = True
        End If

    End Sub

    Private Sub ftLinePrint0List()

    End Sub


    Private Sub ChtExitCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtExitCmd.Click
        Me.Close()
    End Sub

    Private Sub ChtViewCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtViewCmd.Click
        Call ftChtEnterRtn()
    End Sub

    Private Sub ftChtEnterRtn()
        Dim oGdsCodeNos As Decimal

        If DataGrid1.VisibleRowCount <> 0 Then
            ' Column 8 holds the number column; Val turns a blank cell into 0, so rows without a
            ' number do not open the goods-code screen.
            oGdsCodeNos = Val(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 8).ToString)
            If oGdsCodeNos <> 0 Then
                ' The number is handed over through the global GcGdsCodeNos before GtRunGdsCode
                ' reads it.
                GcGdsCodeNos = oGdsCodeNos
                Call mdiMain.GtRunGdsCode(0)
            End If
        End If

    End Sub

    Private Sub GotoHomeCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoHomeCmd.Click
        Dim oCol As Long
        Dim oRow As Long

        If foMaxRow = 0 Then
            Exit Sub
        End If

        oRow = DataGrid1.CurrentCell.RowNumber
        oCol = DataGrid1.CurrentCell.ColumnNumber
        ' Clears the highlight on the old row first, so only one row stays selected after the
        ' move; the column position is kept.
        DataGrid1.UnSelect(oRow)

        oRow = 0
        DataGrid1.CurrentCell = New DataGridCell(oRow, oCol)
        DataGrid1.Select(oRow)
        Call ftGridSeltTitle()
    End Sub

    Private Sub GotoPgUpCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoPgUpCmd.Click
        Dim oCol As Long
        Dim oRow As Long

        If foMaxRow = 0 Then
            Exit Sub
        End If

        oRow = DataGrid1.CurrentCell.RowNumber
        oCol = DataGrid1.CurrentCell.ColumnNumber
        DataGrid1.UnSelect(oRow)

        ' Moves up one page of 10 rows and stops at row 0, e.g. from row 4 to row 0.
        oRow = oRow - 10
        If oRow < 0 Then
            oRow = 0
        End If
        DataGrid1.CurrentCell = New DataGridCell(oRow, oCol)
        DataGrid1.Select(oRow)
        Call ftGridSeltTitle()
    End Sub

    Private Sub GotoUpCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoUpCmd.Click
        Dim oCol As Long
        Dim oRow As Long

        If foMaxRow = 0 Then
            Exit Sub
        End If

        oRow = DataGrid1.CurrentCell.RowNumber
        oCol = DataGrid1.CurrentCell.ColumnNumber
        DataGrid1.UnSelect(oRow)

        ' Moves up one row and stops at row 0.
        oRow = oRow - 1
        If oRow < 0 Then
            oRow = 0
        End If
        DataGrid1.CurrentCell = New DataGridCell(oRow, oCol)
        DataGrid1.Select(oRow)
        Call ftGridSeltTitle()
    End Sub

    Private Sub GotoDownCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoDownCmd.Click
        Dim oCol As Long
        Dim oRow As Long

        If foMaxRow = 0 Then
            Exit Sub
        End If

        oRow = DataGrid1.CurrentCell.RowNumber
        oCol = DataGrid1.CurrentCell.ColumnNumber
        DataGrid1.UnSelect(oRow)

        ' Moves down one row and stops at the last row, foMaxRow - 1.
        oRow = oRow + 1
        If oRow > foMaxRow - 1 Then
            oRow = foMaxRow - 1
        End If
        DataGrid1.CurrentCell = New DataGridCell(oRow, oCol)
        DataGrid1.Select(oRow)
        Call ftGridSeltTitle()
    End Sub

    Private Sub GotoPgDnCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoPgDnCmd.Click
        Dim oCol As Long
        Dim oRow As Long

        If foMaxRow = 0 Then
            Exit Sub
        End If

        oRow = DataGrid1.CurrentCell.RowNumber
        oCol = DataGrid1.CurrentCell.ColumnNumber
        DataGrid1.UnSelect(oRow)

        ' Moves down 10 rows and stops at the last row, e.g. row 95 of 100 rows becomes 105 and is
        ' clamped to 99.
        oRow = oRow + 10
        If oRow > foMaxRow - 1 Then
            oRow = foMaxRow - 1
        End If
        DataGrid1.CurrentCell = New DataGridCell(oRow, oCol)
        DataGrid1.Select(oRow)
        Call ftGridSeltTitle()
    End Sub

    Private Sub GotoEndCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoEndCmd.Click
        Dim oCol As Long
        Dim oRow As Long

        If foMaxRow = 0 Then
            Exit Sub
        End If

        oRow = DataGrid1.CurrentCell.RowNumber
        oCol = DataGrid1.CurrentCell.ColumnNumber
        DataGrid1.UnSelect(oRow)

        ' Jumps to the last loaded row, which is zero-based and so is foMaxRow - 1.
        oRow = foMaxRow - 1
        DataGrid1.CurrentCell = New DataGridCell(oRow, oCol)
        DataGrid1.Select(oRow)
        Call ftGridSeltTitle()
    End Sub

    Private Sub DataGrid1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGrid1.Click
        ftGridSeltTitle()
    End Sub

    Private Sub DataGrid1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGrid1.DoubleClick
        ' Refreshes the title bar for the clicked row before the edit uses that same current cell.
        ftGridSeltTitle()
        Call ftDataGridEdit()
    End Sub

    ''' <summary>
    ''' Edits the clicked cell through KeyBoardNumFrm: column 2 is total quantity, and columns 6 and
    ''' 7 are box and each counts. Each change is recalculated and then written back by
    ''' ftMoveGdsToDataUpdate.
    ''' </summary>
    Private Sub ftDataGridEdit()
        Dim oRow As Long
        Dim oCol As Long

        Dim oGdsBoxSu As Decimal
        Dim oGdsBarCode As String

        Dim oGdsBox As Decimal
        Dim oGdsEa As Decimal
        Dim oGdsSu As Decimal

        If foMaxRow = 0 Then
            Exit Sub
        End If

        oRow = DataGrid1.CurrentCell.RowNumber
        oCol = DataGrid1.CurrentCell.ColumnNumber

        oGdsBarCode = DataGrid1.Item(oRow, 1).ToString
        ' Rows with no barcode are empty slots and cannot be edited.
        If Trim(oGdsBarCode) = "" Then
            Exit Sub
        End If

        ' Reads back the display text that ftDisplayNotDisp wrote; GcStrToCurrency turns it into a
        ' number.
        oGdsSu = GcStrToCurrency(DataGrid1.Item(oRow, 2).ToString)

        oGdsBoxSu = GcStrToCurrency(DataGrid1.Item(oRow, 5).ToString)
        oGdsBox = GcStrToCurrency(DataGrid1.Item(oRow, 6).ToString)
        oGdsEa = GcStrToCurrency(DataGrid1.Item(oRow, 7).ToString)

        If oCol = 2 Then
            ' The keypad starts with the current value and returns the entered text in
            ' GsKeyBoardStr.
            GsKeyBoardStr = GsCurToString122int(oGdsSu, 1)
            If GiRunKeyBoard = 0 Then
                GiRunKeyBoard = 1
                KeyBoardNumFrm.ShowDialog()
            Else
                GiKeyBoardFlg = 0
            End If
            If GiKeyBoardFlg = 1 Then
                ' A new total quantity is passed with box and each set to zero, so
                ' ftComputeBoxEaSub works them out from the box size.
                fcGdsBoxSu = oGdsBoxSu
                fcGdsSu = GcStrToCurrency(GsKeyBoardStr)
                fcGdsBox = 0
                fcGdsEa = 0
                Call ftComputeBoxEaSub()
                ' The zero-based grid row index plus one is the row number that
                ' ftMoveGdsToDataUpdate reads from fiGdsRow.
                fiGdsRow = oRow + 1
                Call ftMoveGdsToDataUpdate()
            End If
        End If

        ' Box and each edits are allowed only when a box size is set; with a box size of 0, only
        ' total quantity can be changed.
        If Not oGdsBoxSu = 0 Then

            If oCol = 6 Then
                GsKeyBoardStr = GsCurToString122int(oGdsBox, 1)
                If GiRunKeyBoard = 0 Then
                    GiRunKeyBoard = 1
                    KeyBoardNumFrm.ShowDialog()
                Else
                    GiKeyBoardFlg = 0
                End If
                If GiKeyBoardFlg = 1 Then
                    fcGdsBoxSu = oGdsBoxSu
                    ' Total quantity is set to zero, and the new box count plus the existing each
                    ' count go to ftComputeSuSub to work out the total.
                    fcGdsSu = 0
                    fcGdsBox = GcStrToCurrency(GsKeyBoardStr)
                    fcGdsEa = oGdsEa
                    Call ftComputeSuSub()
                    fiGdsRow = oRow + 1
                    Call ftMoveGdsToDataUpdate()
                End If
            End If

            If oCol = 7 Then
                GsKeyBoardStr = GsCurToString122int(oGdsEa, 1)
                If GiRunKeyBoard = 0 Then
                    GiRunKeyBoard = 1
                    KeyBoardNumFrm.ShowDialog()
                Else
                    GiKeyBoardFlg = 0
                End If
                If GiKeyBoardFlg = 1 Then
                    fcGdsBoxSu = oGdsBoxSu
                    ' Same as the box case, but the new value is the each count and the existing
                    ' box count is kept.
                    fcGdsSu = 0
                    fcGdsBox = oGdsBox
                    fcGdsEa = GcStrToCurrency(GsKeyBoardStr)
                    Call ftComputeSuSub()
                    fiGdsRow = oRow + 1
                    Call ftMoveGdsToDataUpdate()
                End If
            End If

        End If


    End Sub

    Private Sub ChtTitleCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtTitleCmd.Click
        ' Hides the title bar and returns focus to the grid so the keyboard goes on working there.
        ChtTitleFme.Visible = False
        Call DataGrid1.Focus()
    End Sub

    ''' <summary>
    ''' Builds the title-bar text for the current row: the one-based row number, the number column
    ''' split as 3-3-4 digits, the barcode, then name and spec with spaces removed. With no rows,
    ''' the text is empty but the bar is still shown.
    ''' </summary>
    Private Sub ftGridSeltTitle()
        Dim oStr1 As String
        Dim oStr2 As String

        oStr1 = ""
        If foMaxRow > 0 Then
            oStr1 = oStr1 & GsCstr(DataGrid1.CurrentCell.RowNumber + 1, 0)
            oStr1 = oStr1 & ": "
            ' GsNos10 output is cut into characters 1-3, 4-6 and 7-10, and each part goes through
            ' Val so leading zeros drop, e.g. 0010020003 gives 1-2-3.
            oStr2 = GsNos10(Val(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 8).ToString), 0)
            oStr1 = oStr1 & _
                    Val(Mid$(oStr2, 1, 3)) & "-" & _
                    Val(Mid$(oStr2, 4, 3)) & "-" & _
                    Val(Mid$(oStr2, 7, 4))
            oStr1 = oStr1 & " "
            oStr2 = Trim(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 1).ToString)
            oStr1 = oStr1 & oStr2
            oStr1 = oStr1 & " "
            oStr1 = oStr1 & Replace(Trim(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 3).ToString), " ", "")
            oStr1 = oStr1 & " "
            oStr1 = oStr1 & Replace(Trim(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 4).ToString), " ", "")
            oStr1 = oStr1 & " "
        End If
        ChtTitleFme.Visible = True
        ' The trimmed text is shortened by GsGetDbLeftHan with a limit of 32 so it fits the title
        ' button.
        ChtTitleCmd.Text = GsGetDbLeftHan(Trim(oStr1), 32)

    End Sub

    Private Sub ftDisplayGdsCode()
        Dim oSql As String = ""

        ' Numeric columns are converted to text in SQL so ftDisplayNotDisp can later write
        ' formatted strings into the same cells; the status column holds text only when GdsPsel1
        ' is 1.
        oSql = " Select " & _
                " GdsSeq As No, " & _
                "         GdsBarcode As 바코드, " & _
                "         Convert(nVarChar(12),GdsSu,0) As 수량, " & _
                "         GdsName As 상품명, " & _
                "         GdsKyg As 규격, " & _
                "         Convert(nVarChar(10),GdsBoxSu,0) As 박스수량, " & _
                "         Convert(nVarChar(10),GdsBox,0) As 박스, " & _
                "         Convert(nVarChar(10),GdsEa,0) As 낱개, " & _
                "         Convert(nVarChar(10),GdsNo,0) As 번호, " & _
                "         GdsTrsName As 매입처, " & _
                "         GdsBigo As 비고, " & _
                "         Case When GdsPsel1=1 Then '단종' Else '' End As 상태, " & _
                "         '' As 기타 " & _
                " from   " & _
                " GdsEditPda " & _
                " Where " & _
                "  (GdsSeq>=1) And (GdsSeq<=" & fiTotRow & ") " & _
                " Order By GdsSeq "

        ' The grid stays hidden while it is refilled and reformatted, and is shown again
        ' afterwards.
        DataGrid1.Visible = False

        Dim adapter As SqlCeDataAdapter
        Dim table As DataTable
        Dim bindsource As BindingSource
        adapter = New SqlCeDataAdapter(oSql, GAdoCon)
        table = New DataTable("WelderixDataTable")
        bindsource = New BindingSource

        Try
            adapter.Fill(table)
            bindsource.DataSource = table
            DataGrid1.DataSource = bindsource
            ' The row count comes from the binding source and drives all later bounds checks; on
            ' failure it is 0, so the grid acts as empty.
            foMaxRow = bindsource.Count
        Catch ex As Exception
            foMaxRow = 0
            MsgBox("[" & GsCstr(Err.Number, 0) & "] " & Err.Description)
        Finally
            ' The adapter and its command are disposed; the filled DataTable stays bound to the
            ' grid.
            If adapter.SelectCommand IsNot Nothing Then
                adapter.SelectCommand.Dispose()
            End If
            adapter.Dispose()
        End Try

        ' Must be set before ftDisplayNotDisp, which reads the status column as foMaxCol - 2
        ' (column 11).
        foMaxCol = 13
        If foMaxRow > 0 Then
            Call ftInitColsRtn(1)
            Call ftDisplayNotDisp()
        End If
        DataGrid1.Visible = True

        ' Called even when no rows loaded.
        Call ftGotoGridLastRow(1)


    End Sub


    ''' <summary>
    ''' Post-processes every grid row: it finds the first empty row, marks names, formats the
    ''' numeric cells, and blanks the numeric cells of rows with no barcode.
    ''' </summary>
    Private Sub ftDisplayNotDisp()
        Dim oRow As Long
        Dim oBarCode As String
        Dim oGdsNo As String

        For oRow = 0 To foMaxRow - 1 Step 1
            oBarCode = Trim(DataGrid1.Item(oRow, 1).ToString)
            ' Stores the first blank-barcode row as index + 1, because 0 means not found yet. The
            ' decrement after the loop makes it zero-based, e.g. first blank at row 7 gives 8,
            ' then 7.
            If fiLastRow = 0 Then
                If oBarCode = "" Then
                    fiLastRow = oRow + 1
                End If
            End If

            If oBarCode <> "" Then
                oGdsNo = Trim(DataGrid1.Item(oRow, 8).ToString)
                If Val(oGdsNo) <> 0 Then
                    ' A nonzero number whose last four digits are zero gets a '$' prefix on the
                    ' name; otherwise a non-empty status column gets an 'X' prefix.
                    If Val(GsRight(oGdsNo, 4)) = 0 Then
                        DataGrid1.Item(oRow, 3) = "'$'" & Trim(DataGrid1.Item(oRow, 3).ToString)
                    Else
                        If Trim(DataGrid1.Item(oRow, foMaxCol - 2).ToString) <> "" Then
                            DataGrid1.Item(oRow, 3) = "'X'" & Trim(DataGrid1.Item(oRow, 3).ToString)
                        End If
                    End If
                End If

                ' Rewrites total quantity, box size, box count and each count with
                ' GsCurToString122int. ftDataGridEdit reads these back through GcStrToCurrency.
                DataGrid1.Item(oRow, 2) = GsCurToString122int(Val(Trim(DataGrid1.Item(oRow, 2).ToString)), 1)

                DataGrid1.Item(oRow, 5) = GsCurToString122int(Val(Trim(DataGrid1.Item(oRow, 5).ToString)), 1)
                DataGrid1.Item(oRow, 6) = GsCurToString122int(Val(Trim(DataGrid1.Item(oRow, 6).ToString)), 1)
                DataGrid1.Item(oRow, 7) = GsCurToString122int(Val(Trim(DataGrid1.Item(oRow, 7).ToString)), 1)

                If Val(Trim(DataGrid1.Item(oRow, 8).ToString)) = 0 Then
                    DataGrid1.Item(oRow, 8) = ""
                End If
            Else
                ' Rows without a barcode show no numbers at all.
                DataGrid1.Item(oRow, 2) = ""

                DataGrid1.Item(oRow, 5) = ""
                DataGrid1.Item(oRow, 6) = ""
                DataGrid1.Item(oRow, 7) = ""
                DataGrid1.Item(oRow, 8) = ""
            End If
        Next oRow
        ' If every row has a barcode, fiLastRow is still 0 here and ends at -1.
        fiLastRow = fiLastRow - 1
    End Sub

    Private Sub ftGotoDataGrid(ByVal oRow As Long)
        If foMaxRow = 0 Then
            Exit Sub
        End If
        ' Clamps only the upper bound; callers pass non-negative rows, and the cursor moves to
        ' column 0.
        If oRow > foMaxRow - 1 Then
            oRow = foMaxRow - 1
        End If
        DataGrid1.CurrentCell = New DataGridCell(oRow, 0)
        DataGrid1.Select(oRow)
    End Sub

    Private Sub InitColsCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InitColsCmd.Click
        ' foMaxCol is set only after a query runs, so column layout is reset only once the grid
        ' has been loaded.
        If foMaxCol > 0 Then
            Call ftInitColsRtn(0)
        End If
        Call ftGotoDataGrid(0)
    End Sub

End Class
