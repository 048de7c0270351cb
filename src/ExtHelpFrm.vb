' A lookup dialog lists ExtCode rows for the section in GiExtHelpSel, optionally filtered by a
' search string, and hands the chosen code back to the caller through shared globals. Load seeds
' the search box from GsExtHelpStr and restores the per-user sort order. The first Activated event
' runs the query. Closed saves the sort order. Picking a row fills GcExtHelpNos and GcExtHelpKey,
' sets GiExtHelpFlg to 1 and closes, so a close that leaves the flag at 0 means nothing was
' chosen. The navigation and Hangul buttons only move the current row, clamped to GoExtHelpRows,
' which each query refreshes.
Option Strict Off
Option Explicit On

Imports System.Data
Imports System.Data.SqlServerCe
Public Class ExtHelpFrm
    Inherits System.Windows.Forms.Form

    '=============================================================================
    '[클레스명/폼명] : ExtHelpFrm
    '=============================================================================
    Private fiFirstRun As Integer
    ''' <summary>
    ''' Sort choice kept per user: 0 orders by EcdNo, 1 orders by EcdName.
    ''' </summary>
    Private fiCodeOrder As Integer

    ''' <summary>
    ''' Number of grid columns to style. It stays 0 until a query has run, then becomes 4, and
    ''' InitColsCmd does nothing to the columns while it is 0.
    ''' </summary>
    Private foMaxCol As Long

    '=============================================================================
    '                     Private Event Routine Part Start
    '=============================================================================
    Private Sub ExtHelpFrm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        GtMouseWait(0)

        Me.Left = 0 : Me.Top = 20
        ' The flag is cleared here so that closing through the exit button or the window reports
        ' no selection to the caller.
        GiRunExtHelp = 0
        GiExtHelpFlg = 0
        fiFirstRun = 0
        ' The caller's last search text is shown again, and ftDisplayExtCode reads it back from
        ' this box.
        SetSeekTxt.Text = GsExtHelpStr

        ' Must run before the first query, because ftDisplayExtCodeSub picks its ORDER BY from the
        ' radio buttons this sets.
        ftReadSettingRtn()

        foMaxCol = 0
    End Sub

    Private Sub ExtHelpFrm_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Activated
        If fiFirstRun = 0 Then
            fiFirstRun = 1
            ' Running the query here rather than in Load lets the form show before the possibly
            ' slow fill.
            ftDisplayExtCode()
        End If
    End Sub

    Private Sub ExtHelpFrm_Closed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        ' Persists whichever order option is checked at close time.
        ftWriteSettingRtn()
    End Sub

    Private Sub ChtEnterCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtEnterCmd.Click

        ftChtEnterRtn()

    End Sub

    Private Sub DataGrid1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGrid1.DoubleClick

        ftChtEnterRtn()

    End Sub

    Private Sub DataGrid1_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DataGrid1.KeyDown

        If e.KeyCode = Keys.Enter Then ftChtEnterRtn()

    End Sub

    ''' <summary>
    ''' Shared by the Enter button, a grid double-click and the Enter key. It reads column 0 (the
    ''' number alias) of the current row with Val. A value of 0, as from an empty or non-numeric
    ''' cell, leaves the form open with nothing returned.
    ''' </summary>
    Private Sub ftChtEnterRtn()
        Dim oExtCodeNo As Decimal

        If DataGrid1.VisibleRowCount <> 0 Then
            oExtCodeNo = Val(DataGrid1(DataGrid1.CurrentCell.RowNumber, 0).ToString())
            If oExtCodeNo = 0 Then Exit Sub

            GcExtHelpNos = oExtCodeNo
            ' The number is converted to its key with the same section value the query filtered
            ' on, so both globals describe the same ExtCode row.
            GcExtHelpKey = GcESnoToESkey(GcExtHelpNos, GiExtHelpSel)

            GiExtHelpFlg = 1
            Me.Close()
        End If

    End Sub

    Private Sub ChtExitCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtExitCmd.Click
        Me.Close()
    End Sub

    Private Sub ChtListCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtListCmd.Click

        GsExtHelpStr = Trim(SetSeekTxt.Text)
        ' The stored string is trimmed again to 20 characters inside ftDisplayExtCode.
        ftDisplayExtCode()
        ' Hides the initial-letter frame, since the new result may no longer be in name order.
        GoNameFme.Visible = False

    End Sub

    ''' <summary>
    ''' All six navigation handlers share one pattern: unselect the current row, compute the target
    ''' row while keeping the column, clamp it to 0..GoExtHelpRows-1, then select it. They do
    ''' nothing while the grid shows no rows.
    ''' </summary>
    Private Sub GotoHomeCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoHomeCmd.Click
        Dim oRow, oCol As Long

        If DataGrid1.VisibleRowCount <> 0 Then
            oRow = DataGrid1.CurrentCell.RowNumber
            oCol = DataGrid1.CurrentCell.ColumnNumber
            DataGrid1.UnSelect(oRow)
            oRow = 0 : DataGrid1.CurrentCell = New DataGridCell(oRow, oCol)
            DataGrid1.Select(oRow)
        End If
    End Sub

    Private Sub GotoPgUpCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoPgUpCmd.Click
        Dim oRow, oCol As Long

        If DataGrid1.VisibleRowCount <> 0 Then
            oRow = DataGrid1.CurrentCell.RowNumber
            oCol = DataGrid1.CurrentCell.ColumnNumber
            DataGrid1.UnSelect(oRow)
            ' Page moves are 8 rows. For example, row 3 minus 8 gives -5, which clamps to 0.
            oRow = oRow - 8 : If oRow < 0 Then oRow = 0
            DataGrid1.CurrentCell = New DataGridCell(oRow, oCol)
            DataGrid1.Select(oRow)
        End If
    End Sub

    Private Sub GotoUpCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoUpCmd.Click
        Dim oRow, oCol As Long

        If DataGrid1.VisibleRowCount <> 0 Then
            oRow = DataGrid1.CurrentCell.RowNumber
            oCol = DataGrid1.CurrentCell.ColumnNumber
            DataGrid1.UnSelect(oRow)
            oRow = oRow - 1 : If oRow < 0 Then oRow = 0
            DataGrid1.CurrentCell = New DataGridCell(oRow, oCol)
            DataGrid1.Select(oRow)
        End If
    End Sub

    Private Sub GotoDownCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoDownCmd.Click
        Dim oRow, oCol As Long

        If DataGrid1.VisibleRowCount <> 0 Then
            oRow = DataGrid1.CurrentCell.RowNumber
            oCol = DataGrid1.CurrentCell.ColumnNumber
            DataGrid1.UnSelect(oRow)
            oRow = oRow + 1 : If oRow > GoExtHelpRows - 1 Then oRow = GoExtHelpRows - 1
            DataGrid1.CurrentCell = New DataGridCell(oRow, oCol)
            DataGrid1.Select(oRow)
        End If
    End Sub

    Private Sub GotoPgDnCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoPgDnCmd.Click
        Dim oRow, oCol As Long

        If DataGrid1.VisibleRowCount <> 0 Then
            oRow = DataGrid1.CurrentCell.RowNumber
            oCol = DataGrid1.CurrentCell.ColumnNumber
            DataGrid1.UnSelect(oRow)
            ' With 20 rows, row 15 plus 8 gives 23, which clamps to the last row, 19.
            oRow = oRow + 8 : If oRow > GoExtHelpRows - 1 Then oRow = GoExtHelpRows - 1
            DataGrid1.CurrentCell = New DataGridCell(oRow, oCol)
            DataGrid1.Select(oRow)
        End If
    End Sub

    Private Sub GotoEndCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoEndCmd.Click
        Dim oRow, oCol As Long

        If DataGrid1.VisibleRowCount <> 0 Then
            oRow = DataGrid1.CurrentCell.RowNumber
            oCol = DataGrid1.CurrentCell.ColumnNumber
            DataGrid1.UnSelect(oRow)
            oRow = GoExtHelpRows - 1
            DataGrid1.CurrentCell = New DataGridCell(oRow, oCol)
            DataGrid1.Select(oRow)
        End If
    End Sub

    ''' <summary>
    ''' Opens the on-screen keyboard with the current text. If GiRunKeyBoard is already 1, the
    ''' keyboard is not opened and the flag is forced to 0, so the text stays unchanged and focus
    ''' returns to the box.
    ''' </summary>
    Private Sub SetSeekCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetSeekCmd.Click

        GsKeyBoardStr = Trim(SetSeekTxt.Text)
        If GiRunKeyBoard = 0 Then
            GiRunKeyBoard = 1
            KeyBoardFrm.ShowDialog()
        Else
            GiKeyBoardFlg = 0
        End If
        ' GiKeyBoardFlg = 1 means the keyboard returned text. That text is cut to 20 characters
        ' and the list is queried again right away.
        If GiKeyBoardFlg = 1 Then
            SetSeekTxt.Text = GsKeyBoardStr
            SetSeekTxt.Text = GsGetStringTrim(SetSeekTxt.Text, 20)
            ftDisplayExtCode()
        Else
            SetSeekTxt.Focus()
        End If
    End Sub

    Private Sub SetSeekTxt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles SetSeekTxt.GotFocus
        SetSeekTxt.BackColor = Color.Yellow
    End Sub

    Private Sub SetSeekTxt_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles SetSeekTxt.KeyDown

        If e.KeyCode = Keys.Escape Then ChtExitCmd.Focus()
        If e.KeyCode = Keys.Enter Then ftDisplayExtCode()
        ' Up keeps focus in the box. Down moves to the list button, and Escape moves to the exit
        ' button.
        If e.KeyCode = Keys.Up Then SetSeekTxt.Focus()
        If e.KeyCode = Keys.Down Then ChtListCmd.Focus()

    End Sub

    Private Sub SetSeekTxt_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles SetSeekTxt.LostFocus

        SetSeekTxt.BackColor = Color.White
        ' Enforces the same 20-character limit that the query uses.
        SetSeekTxt.Text = GsGetStringTrim(SetSeekTxt.Text, 20)

    End Sub

    Private Sub ftDisplayExtCode()

        GsExtHelpStr = GsGetStringTrim(SetSeekTxt.Text, 20)
        ' Disabling the list button while the fill runs keeps a second click from starting a
        ' nested query.
        ChtListCmd.Enabled = False
        ' GtDoEvents lets the wait cursor paint before the blocking fill starts.
        GtMouseWait(1) : GtDoEvents()

        ftDisplayExtCodeSub()

        GtMouseWait(0)
        ChtListCmd.Enabled = True
    End Sub
    ''' <summary>
    ''' Builds and runs the ExtCode query, binds it to the grid, and updates GoExtHelpRows and
    ''' GiExtHelpIsName, which the navigation and name-jump code depend on.
    ''' </summary>
    Private Sub ftDisplayExtCodeSub()
        Dim oSql As String
        Dim oSqlDataAdapter As SqlCeDataAdapter
        Dim oDataTable As DataTable
        Dim oBindingSource As BindingSource

        ' The Korean aliases become the DataTable column names. ftInitColsRtn maps its column
        ' styles to these exact strings, and ftChtEnterRtn and fsGetGridHangulSeek read columns 0
        ' and 1 by position.
        oSql = " Select  EcdNo As 번호," _
             & "          EcdName As 코드명," _
             & "          EcdBigo As 비고," _
             & "          '' As 기타 " _
             & " from    ExtCode " _
             & " Where   EcdNo>0 " _
             & "   And   EcdIO=" & GiExtHelpSel & " "

        ' The search text is bound as a parameter, while GiExtHelpSel is concatenated into the
        ' SQL. The second condition compares against the name with spaces removed, so a search for
        ' "ABCD" also finds a stored name "AB CD".
        If GsExtHelpStr <> "" Then
            oSql = oSql & " And ( "
            oSql = oSql & "     (EcdName Like @Seek1) "
            oSql = oSql & "  Or (Replace(EcdName,' ','') Like @Seek2) "
            oSql = oSql & " ) "
        End If

        If ChtOdr1Opt.Checked Then
            oSql = oSql & " Order By EcdNo "
        Else
            oSql = oSql & " Order By EcdName "
        End If

        ' The grid is hidden while it is rebound and restyled, and shown again afterward.
        DataGrid1.Visible = False

        oSqlDataAdapter = New SqlCeDataAdapter(oSql, GAdoCon)
        If GsExtHelpStr <> "" Then
            oSqlDataAdapter.SelectCommand.Parameters.AddWithValue("@Seek1", "%" & GsExtHelpStr & "%")
            oSqlDataAdapter.SelectCommand.Parameters.AddWithValue("@Seek2", "%" & GsExtHelpStr & "%")
        End If
        ' The table name is the same string ftInitColsRtn uses as its style MappingName.
        oDataTable = New DataTable("WelderixDataTable")
        oBindingSource = New BindingSource

        Try
            oSqlDataAdapter.Fill(oDataTable)
            oBindingSource.DataSource = oDataTable
            DataGrid1.DataSource = oBindingSource
            ' Every row clamp in the form uses this count.
            GoExtHelpRows = oBindingSource.Count

            ' Name-jump is enabled only when the list is sorted by name, because the search in
            ' foGoToGridHangulSeek assumes ascending names.
            GiExtHelpIsName = 0 : If ChtOdr2Opt.Checked Then GiExtHelpIsName = 1

        Catch ex As Exception
            GoExtHelpRows = 0
            GiExtHelpIsName = 0
            ' On failure, the grid gets an empty, non-editable view and the row count is 0, so the
            ' navigation handlers and ftGotoDataGrid do nothing.
            DataGrid1.DataSource = New DataView(New DataTable("WelderixDataTable")) With {.AllowNew = False}
            MsgBox("[" & GsCstr(Err.Number, 0) & "] " & Err.Description)
        Finally
            oSqlDataAdapter.SelectCommand.Dispose()
            oSqlDataAdapter.Dispose()
        End Try

        ' Set even when no rows came back, so a later InitColsCmd click can still restyle the
        ' columns.
        foMaxCol = 4
        If GoExtHelpRows > 0 Then
            Call ftInitColsRtn(1)
            ftDisplayNotDisp()
        End If

        DataGrid1.Visible = True
        ftGotoDataGrid(0)
    End Sub
    Private Sub ftDisplayNotDisp()
    End Sub

    ''' <summary>
    ''' Selects the given row in column 0, clamped to the last row. It does nothing when the result
    ''' is empty.
    ''' </summary>
    Private Sub ftGotoDataGrid(ByVal oRow As Long)

        If Not (GoExtHelpRows = 0) Then
            If oRow > GoExtHelpRows - 1 Then oRow = GoExtHelpRows - 1
            DataGrid1.CurrentCell = New DataGridCell(oRow, 0)
            DataGrid1.Select(oRow)
        End If

    End Sub

    ''' <summary>
    ''' Rebuilds the column styles in the narrow layout (iSel 0), then returns to the first row.
    ''' </summary>
    Private Sub InitColsCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InitColsCmd.Click

        If foMaxCol > 0 Then
            ftInitColsRtn(0)
        End If

        ftGotoDataGrid(0)
    End Sub

    ''' <summary>
    ''' Builds a new table style with four text columns mapped to the query aliases and replaces any
    ''' existing style. Widths are 50, 60, 50 and 40 when iSel is nonzero. When iSel is 0, every
    ''' column is 30 wide.
    ''' </summary>
    Private Sub ftInitColsRtn(ByVal iSel As Integer)
        Dim aaGridTableStyle As DataGridTableStyle
        Dim oTextBoxColumn As DataGridTextBoxColumn
        Dim oCol As Integer

        aaGridTableStyle = New DataGridTableStyle
        aaGridTableStyle.MappingName = "WelderixDataTable"
        aaGridTableStyle.GridColumnStyles.Clear()
        For oCol = 1 To foMaxCol
            oTextBoxColumn = New DataGridTextBoxColumn
            If oCol = 1 Then
                oTextBoxColumn.MappingName = "번호"
                oTextBoxColumn.HeaderText = "번호"
                oTextBoxColumn.Width = 50
                oTextBoxColumn.NullText = ""
            End If
            If oCol = 2 Then
                oTextBoxColumn.MappingName = "코드명"
                oTextBoxColumn.HeaderText = "코드명"
                oTextBoxColumn.Width = 60
                oTextBoxColumn.NullText = ""
            End If
            If oCol = 3 Then
                oTextBoxColumn.MappingName = "비고"
                oTextBoxColumn.HeaderText = "비고"
                oTextBoxColumn.Width = 50
                oTextBoxColumn.NullText = ""
            End If
            If oCol = 4 Then
                oTextBoxColumn.MappingName = "기타"
                oTextBoxColumn.HeaderText = "기타"
                oTextBoxColumn.Width = 40
                oTextBoxColumn.NullText = ""
            End If
            If iSel = 0 Then
                oTextBoxColumn.Width = 30
            End If
            aaGridTableStyle.GridColumnStyles.Add(oTextBoxColumn)
        Next

        DataGrid1.TableStyles.Clear()
        DataGrid1.TableStyles.Add(aaGridTableStyle)

        DataGrid1.Focus()

    End Sub

    Private Sub GoNameCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GoNameCmd.Click
        ' Does nothing unless the current result was loaded in name order.
        If GiExtHelpIsName = 1 Then
            If GoNameFme.Visible = False Then
                GoNameFme.Visible = True
            Else
                GoNameFme.Visible = False
            End If
        End If

    End Sub

    ''' <summary>
    ''' An empty string jumps to the top row. Otherwise the row comes from foGoToGridHangulSeek, and
    ''' the current column is kept.
    ''' </summary>
    Private Sub GoToGridHangul(ByVal sStr As String)
        Dim oRow, oCol As Long

        If DataGrid1.VisibleRowCount <> 0 Then
            oRow = DataGrid1.CurrentCell.RowNumber : oCol = DataGrid1.CurrentCell.ColumnNumber
            DataGrid1.UnSelect(oRow)
            If sStr = "" Then
                oRow = 0
            Else
                oRow = foGoToGridHangulSeek(sStr, GoExtHelpRows)
            End If
            DataGrid1.CurrentCell = New DataGridCell(oRow, oCol)
            DataGrid1.Select(oRow)
        End If

        DataGrid1.Focus()
    End Sub
    ''' <summary>
    ''' Works on 1-based row numbers and returns a 0-based grid row. It halves the range [oStr1,
    ''' oStr2] while the range spans 10 or more rows, then scans that range for the first name that
    ''' sorts at or after sStr. For example, with oTot = 100 the first midpoint is Int(101/2) = 50.
    ''' If sStr sorts before row 50's name, the range becomes 1..50, then 1..25, then 1..13, then
    ''' 1..7, and the linear scan starts there.
    ''' </summary>
    Private Function foGoToGridHangulSeek(ByVal sStr As String, ByVal oTot As Long) As Long
        Dim oResult As Long
        Dim oRow, oCode, oStr1, oStr2 As Long

        oResult = 0

        If oTot >= 1 Then

            oStr1 = 1 : oStr2 = oTot
            Do While oStr2 - oStr1 >= 10
                oCode = Int((oStr1 + oStr2) / 2)
                If sStr = fsGetGridHangulSeek(oCode) Then
                    ' An exact match returns its 0-based row right away.
                    oResult = oCode - 1 : GoTo Exit_Line
                ElseIf (sStr < fsGetGridHangulSeek(oCode)) Then
                    oStr1 = oStr1 : oStr2 = oCode
                Else
                    oStr1 = oCode : oStr2 = oStr2
                End If
            Loop
            For oRow = oStr1 To oStr2
                If fsGetGridHangulSeek(oRow) >= sStr Then
                    oResult = oRow - 1 : GoTo Exit_Line
                End If
            Next

            ' If no name in the range reaches sStr, the last row of the range is returned, which
            ' is the end of the list when sStr sorts after every name.
            oResult = oStr2 - 1
        End If
Exit_Line:
        foGoToGridHangulSeek = oResult
    End Function

    ''' <summary>
    ''' Takes a 1-based row and reads column 1 (the name alias) of grid row oRow - 1. It trims the
    ''' value and removes the literal marker substrings 'X', `X`, '$' and `$`, so those markers do
    ''' not affect ordering.
    ''' </summary>
    Private Function fsGetGridHangulSeek(ByVal oRow As Long) As String
        Dim oResult As String

        oResult = Trim(DataGrid1(oRow - 1, 1).ToString())
        oResult = Replace(oResult, "'X'", "")
        oResult = Replace(oResult, "`X`", "")
        oResult = Replace(oResult, "'$'", "")
        oResult = Replace(oResult, "`$`", "")

        fsGetGridHangulSeek = oResult

    End Function

    ''' <summary>
    ''' Jumps to the first row.
    ''' </summary>
    Private Sub GoTo00Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GoTo00Cmd.Click
        GoToGridHangul("")
    End Sub

    ''' <summary>
    ''' Each syllable button jumps to the first name sorting at or after that syllable. For example,
    ''' "나" lands past the names that sort before it, such as those starting with 가 or 까.
    ''' </summary>
    Private Sub GoTo가Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GoTo가Cmd.Click
        GoToGridHangul("가")
    End Sub

    Private Sub GoTo까Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GoTo까Cmd.Click
        GoToGridHangul("까")
    End Sub

    Private Sub GoTo나Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GoTo나Cmd.Click
        GoToGridHangul("나")
    End Sub

    Private Sub GoTo다Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GoTo다Cmd.Click
        GoToGridHangul("다")
    End Sub

    Private Sub GoTo따Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GoTo따Cmd.Click
        GoToGridHangul("따")
    End Sub

    Private Sub GoTo라Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GoTo라Cmd.Click
        GoToGridHangul("라")
    End Sub

    Private Sub GoTo마Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GoTo마Cmd.Click
        GoToGridHangul("마")
    End Sub

    Private Sub GoTo바Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GoTo바Cmd.Click
        GoToGridHangul("바")
    End Sub

    Private Sub GoTo빠Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GoTo빠Cmd.Click
        GoToGridHangul("빠")
    End Sub

    Private Sub GoTo사Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GoTo사Cmd.Click
        GoToGridHangul("사")
    End Sub

    Private Sub GoTo싸Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GoTo싸Cmd.Click
        GoToGridHangul("싸")
    End Sub

    Private Sub GoTo아Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GoTo아Cmd.Click
        GoToGridHangul("아")
    End Sub

    Private Sub GoTo자Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GoTo자Cmd.Click
        GoToGridHangul("자")
    End Sub

    Private Sub GoTo짜Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GoTo짜Cmd.Click
        GoToGridHangul("짜")
    End Sub

    Private Sub GoTo차Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GoTo차Cmd.Click
        GoToGridHangul("차")
    End Sub

    Private Sub GoTo카Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GoTo카Cmd.Click
        GoToGridHangul("카")
    End Sub

    Private Sub GoTo타Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GoTo타Cmd.Click
        GoToGridHangul("타")
    End Sub

    Private Sub GoTo파Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GoTo파Cmd.Click
        GoToGridHangul("파")
    End Sub

    Private Sub GoTo하Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GoTo하Cmd.Click
        GoToGridHangul("하")
    End Sub


    Private Sub ftReadSettingRtn()
        ' Any stored value other than 0 selects name order.
        fiCodeOrder = GiGetEnvironment(GsUserID, "ExtHelpOrder", 1)
        If fiCodeOrder = 0 Then
            ChtOdr1Opt.Checked = True
        Else
            ChtOdr2Opt.Checked = True
        End If

    End Sub

    Private Sub ftWriteSettingRtn()
        ' Stores 0 for number order and 1 for name order, matching how ftReadSettingRtn reads the
        ' value back.
        If ChtOdr1Opt.Checked Then fiCodeOrder = 0 Else fiCodeOrder = 1

        Call GiUpdateEnvironment(GsUserID, "ExtHelpOrder", fiCodeOrder, 1)

    End Sub

End Class
