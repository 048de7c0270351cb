' Shows a list of PsnCode records from SQL Server Compact, filtered by a name fragment and
' optionally hiding records whose PcdSss4 is set, and passes the chosen number back through shared
' fields in basCommon. Loading restores the saved search text and sort order. The first activation
' runs the query, and each later search, keyboard entry or Enter key rebuilds the grid through
' ftDisplayPsnCode. The navigation buttons and the Hangul jump buttons move the selection within
' the row count kept in basCommon.GoPsnHelpRows. The jump buttons work only while rows are sorted
' by name. Choosing a row sets GiPsnHelpFlg to 1 before closing, and closing saves the sort order.
Imports System.Data.SqlServerCe
Imports bbpdaapi
Imports bbpdaapi.basCommon
Imports bbpdaapi.basDbFunction
Imports bbpdaapi.basString
Imports bbpdaapi.basEnvironment

Public Class PsnHelpFrm

    '------------------------------------------------------------------------------
    '  선언
    '------------------------------------------------------------------------------

    Dim fiFirstRun As Integer
    ''' <summary>
    ''' When 1, the query keeps only rows whose PcdSss4 is 0 or null. It is read from the user
    ''' settings and never written back by this form.
    ''' </summary>
    Dim fiCodeDelt As Integer
    ''' <summary>
    ''' 0 means number order and 1 means name order, mirroring the ChtOdr1Opt and ChtOdr2Opt option
    ''' buttons.
    ''' </summary>
    Dim fiCodeOrder As Integer
    ''' <summary>
    ''' Column count of the grid style. It stays 0 until ftDisplayPsnCodeSub has run and is then 9.
    ''' InitColsCmd_Click treats it as a has-loaded test, and ftDisplayNotDisp uses foMaxCol - 2 to
    ''' reach the status column.
    ''' </summary>
    Dim foMaxCol As Long

    '******************************************************************************
    '  Control을 설정
    '******************************************************************************

    Private Sub PsnHelpFrm_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        basCommon.GtMouseWait(0)
        Me.Left = 0
        Me.Top = 20

        '----------------------------------------------------------------------
        basCommon.GiRunPsnHelp = 0
        ' GiPsnHelpFlg stays 0 unless a row is chosen, so a caller can tell a pick from closing
        ' through the exit button or the window.
        basCommon.GiPsnHelpFlg = 0

        ' Cleared so that only the first Activated event runs the query.
        fiFirstRun = 0

        ' The last search string kept in basCommon is shown again, so reopening the form repeats
        ' the previous search.
        SetSeekTxt.Text = basCommon.GsPsnHelpStr

        ' Settings must be read before the first query because they check the sort option button
        ' and set fiCodeDelt, both of which shape the SQL.
        ftReadSettingRtn()

        foMaxCol = 0

    End Sub

    Private Sub PsnHelpFrm_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        ' Activated fires again whenever the form regains focus, for example after KeyBoardFrm
        ' closes. The flag keeps the automatic query to the first time.
        If fiFirstRun = 0 Then
            fiFirstRun = 1

            Call ftDisplayPsnCode()
        End If
    End Sub

    Private Sub PsnHelpFrm_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed

        Call ftWriteSettingRtn()

    End Sub

    '******************************************************************************
    '  Process별 초기화
    '******************************************************************************

    Private Sub ChtEnterCmd_Click(sender As System.Object, e As System.EventArgs) Handles ChtEnterCmd.Click

        Call ftChtEnterRtn()

    End Sub

    Private Sub DataGrid1_DoubleClick(sender As System.Object, e As System.EventArgs) Handles DataGrid1.DoubleClick

        Call ftChtEnterRtn()

    End Sub


    Private Sub DataGrid1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DataGrid1.KeyDown

        ' Key code 13 is Enter.
        If e.KeyCode = 13 Then
            Call ftChtEnterRtn()
        End If

    End Sub

    Private Sub ftChtEnterRtn()

        Dim oTcod As Decimal

        With Me.DataGrid1
            If .VisibleRowCount = 0 Then Exit Sub

            ' Column 0 holds PcdNo under the alias 번호. Val yields 0 for text that does not start
            ' with a number, and 0 is treated as no selection.
            oTcod = Val(.Item(.CurrentCell.RowNumber, 0).ToString)
            If oTcod = 0 Then Exit Sub

            basCommon.GcPsnHelpNos = oTcod
            ' The caller receives both the number and the key derived from it by
            ' basDbFunction.GcPSnoToPSkey.
            basCommon.GcPsnHelpKey = basDbFunction.GcPSnoToPSkey(basCommon.GcPsnHelpNos)

            ' Set before Close so the code that opened the form sees the pick once the form
            ' returns.
            basCommon.GiPsnHelpFlg = 1

            Call Me.Close()

        End With

    End Sub

    Private Sub ChtExitCmd_Click(sender As System.Object, e As System.EventArgs) Handles ChtExitCmd.Click

        Call Me.Close()

    End Sub

    Private Sub ChtListCmd_Click(sender As System.Object, e As System.EventArgs) Handles ChtListCmd.Click

        ' The stored text is trimmed again to 20 characters inside ftDisplayPsnCode. The jump
        ' panel is hidden because the new result may not be in name order.
        GsPsnHelpStr = Trim(Me.SetSeekTxt.Text)

        Call ftDisplayPsnCode()

        GoNameFme.Visible = False

    End Sub

    Private Sub GotoHomeCmd_Click(sender As System.Object, e As System.EventArgs) Handles GotoHomeCmd.Click

        Dim oRow As Long, oCol As Long

        With Me.DataGrid1

            ' Every navigation button stops on an empty grid, because CurrentCell has no row to
            ' move from.
            If .VisibleRowCount = 0 Then Exit Sub

            oRow = DataGrid1.CurrentCell.RowNumber
            oCol = DataGrid1.CurrentCell.ColumnNumber

            ' The old row is unselected before the cursor moves, so only one row stays
            ' highlighted. The current column is kept.
            .UnSelect(oRow)
            oRow = 0

            .CurrentCell = New DataGridCell(oRow, oCol)
            .Select(oRow)

        End With

    End Sub

    Private Sub GotoPgUpCmd_Click(sender As System.Object, e As System.EventArgs) Handles GotoPgUpCmd.Click

        Dim oRow As Long, oCol As Long

        With Me.DataGrid1

            If .VisibleRowCount = 0 Then Exit Sub

            oRow = DataGrid1.CurrentCell.RowNumber
            oCol = DataGrid1.CurrentCell.ColumnNumber

            .UnSelect(oRow)
            ' Pages move 8 rows and stop at row 0. For example, row 5 gives -3, which becomes 0.
            oRow = oRow - 8
            If oRow < 0 Then
                oRow = 0
            End If

            .CurrentCell = New DataGridCell(oRow, oCol)
            .Select(oRow)

        End With

    End Sub

    Private Sub GotoUpCmd_Click(sender As System.Object, e As System.EventArgs) Handles GotoUpCmd.Click

        Dim oRow As Long, oCol As Long

        With Me.DataGrid1

            If .VisibleRowCount = 0 Then Exit Sub

            oRow = DataGrid1.CurrentCell.RowNumber
            oCol = DataGrid1.CurrentCell.ColumnNumber

            .UnSelect(oRow)
            oRow = oRow - 1
            If oRow < 0 Then
                oRow = 0
            End If

            .CurrentCell = New DataGridCell(oRow, oCol)
            .Select(oRow)

        End With

    End Sub

    Private Sub GotoDownCmd_Click(sender As System.Object, e As System.EventArgs) Handles GotoDownCmd.Click

        Dim oRow As Long, oCol As Long

        With Me.DataGrid1

            If .VisibleRowCount = 0 Then Exit Sub

            oRow = DataGrid1.CurrentCell.RowNumber
            oCol = DataGrid1.CurrentCell.ColumnNumber

            .UnSelect(oRow)
            oRow = oRow + 1
            ' The bound comes from the row count of the last query, so pressing down on the last
            ' row leaves the selection where it is.
            If oRow > basCommon.GoPsnHelpRows - 1 Then
                oRow = basCommon.GoPsnHelpRows - 1
            End If

            .CurrentCell = New DataGridCell(oRow, oCol)
            .Select(oRow)

        End With

    End Sub

    Private Sub GotoPgDnCmd_Click(sender As System.Object, e As System.EventArgs) Handles GotoPgDnCmd.Click

        Dim oRow As Long, oCol As Long

        With Me.DataGrid1

            If .VisibleRowCount = 0 Then Exit Sub

            oRow = DataGrid1.CurrentCell.RowNumber
            oCol = DataGrid1.CurrentCell.ColumnNumber

            .UnSelect(oRow)
            ' For example, row 20 of 25 rows gives 28, which is clamped to row 24.
            oRow = oRow + 8

            If oRow > basCommon.GoPsnHelpRows - 1 Then
                oRow = basCommon.GoPsnHelpRows - 1
            End If

            .CurrentCell = New DataGridCell(oRow, oCol)
            .Select(oRow)

        End With

    End Sub

    Private Sub GotoEndCmd_Click(sender As System.Object, e As System.EventArgs) Handles GotoEndCmd.Click

        Dim oRow As Long, oCol As Long

        With Me.DataGrid1

            If .VisibleRowCount = 0 Then Exit Sub

            oRow = DataGrid1.CurrentCell.RowNumber
            oCol = DataGrid1.CurrentCell.ColumnNumber

            .UnSelect(oRow)
            oRow = basCommon.GoPsnHelpRows - 1

            .CurrentCell = New DataGridCell(oRow, oCol)
            .Select(oRow)

        End With

    End Sub

    Private Sub SetSeekCmd_Click(sender As System.Object, e As System.EventArgs) Handles SetSeekCmd.Click

        ' The current text goes to the on-screen keyboard through GsKeyBoardStr, and the edited
        ' value is read back from the same field.
        basCommon.GsKeyBoardStr = Trim(Me.SetSeekTxt.Text)

        ' If GiRunKeyBoard is already 1, KeyBoardFrm is not opened again. GiKeyBoardFlg is then
        ' cleared, so the text is kept and no query runs.
        If basCommon.GiRunKeyBoard = 0 Then
            basCommon.GiRunKeyBoard = 1
            KeyBoardFrm.ShowDialog()
        Else
            basCommon.GiKeyBoardFlg = 0
        End If

        ' A flag of 1 means the keyboard returned text. That text is limited to 20 characters by
        ' GsGetStringTrim before the query reruns.
        If basCommon.GiKeyBoardFlg = 1 Then
            Me.SetSeekTxt.Text = basCommon.GsKeyBoardStr
            Me.SetSeekTxt.Text = GsGetStringTrim(Me.SetSeekTxt.Text, 20)

            Call ftDisplayPsnCode()
        Else
            SetSeekTxt.Focus()
        End If

    End Sub

    Private Sub SetSeekTxt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles SetSeekTxt.GotFocus

        Me.SetSeekTxt.BackColor = System.Drawing.Color.Yellow

    End Sub

    Private Sub SetSeekTxt_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles SetSeekTxt.KeyDown

        ' Escape only moves focus to the exit button and does not close the form. Down moves focus
        ' to the list button, and Up keeps focus in the box.
        If e.KeyCode = Keys.Escape Then
            Me.ChtExitCmd.Focus()
        End If

        If e.KeyCode = Keys.Enter Then
            Call ftDisplayPsnCode()
        End If

        If e.KeyCode = Keys.Up Then
            Me.SetSeekTxt.Focus()
        End If

        If e.KeyCode = Keys.Down Then
            Me.ChtListCmd.Focus()
        End If

    End Sub

    Private Sub SetSeekTxt_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles SetSeekTxt.LostFocus

        Me.SetSeekTxt.BackColor = System.Drawing.Color.White

        ' Trimming on focus loss keeps the box within the same 20-character limit the query
        ' applies.
        Me.SetSeekTxt.Text = GsGetStringTrim(Me.SetSeekTxt.Text, 20)

    End Sub

    '******************************************************************************
    '  Process별 함수
    '******************************************************************************

    Private Sub ftDisplayPsnCode()

        ' The search fields are built from this shared string, and the next opening of the form
        ' starts with it.
        basCommon.GsPsnHelpStr = GsGetStringTrim(Me.SetSeekTxt.Text, 20)

        ' The list button stays disabled while the query runs. GtDoEvents lets the disabled state
        ' and the wait cursor appear before the blocking fill.
        Me.ChtListCmd.Enabled = False

        basCommon.GtMouseWait(1)
        basCommon.GtDoEvents()

        Call ftDisplayPsnCodeSub()

        basCommon.GtMouseWait(0)

        Me.ChtListCmd.Enabled = True

    End Sub

    ''' <summary>
    ''' Builds and runs the query, binds the result, and sets GoPsnHelpRows and GiPsnHelpIsName,
    ''' which navigation and jumping rely on. It then styles the columns and selects the first row.
    ''' Columns come back in a fixed order: number at index 0, name at 1 and the 상태 text at 7. Other
    ''' methods read those cells by index.
    ''' </summary>
    Private Sub ftDisplayPsnCodeSub()

        Dim iAdo As SqlCeDataAdapter
        Dim iDt As DataTable
        Dim iBs As BindingSource
        Dim iSql As String

        '-------------------------------------------------------------------------------

        iSql = " Select " & _
               " PcdNo As 번호, " & _
               "         PcdName As 사원명, " & _
               "         PcdCarNumber As 차량번호, " & _
               "         PcdTele1 As 전화번호1, " & _
               "         PcdTele2 As 전화번호2, " & _
               "         PcdMbTele As 핸드폰, " & _
               "         Case When PcdSangcha<>0 Then '상차' Else '' End As 상차, " & _
               "         Case When PcdSss4=1 Then '퇴사' Else '' End As 상태, " & _
               "         '' As 기타 " & _
               " from    PsnCode " & _
               " Where   PcdNo>0 "

        ' The name matches either as stored or with its spaces removed. For example, a search for
        ' 김철 matches a stored 김 철수 through the second condition, because Replace turns it into
        ' 김철수. Spaces in the search text itself are kept.
        If basCommon.GsPsnHelpStr <> "" Then
            iSql = iSql & " And ( "
            iSql = iSql & "     (PcdName Like @SeekStr1) "
            iSql = iSql & "  Or (Replace(PcdName,' ','') Like @SeekStr2) "
            iSql = iSql & " ) "
        End If

        ' With this filter, any row whose PcdSss4 is 1 is dropped, so the 상태 column is always
        ' empty and no name gets the 'X' mark. Marks appear only when fiCodeDelt is 0.
        If fiCodeDelt = 1 Then
            iSql = iSql & " And ((PcdSss4=0) Or (PcdSss4 Is Null)) "
        End If

        ' Name order is what the Hangul jump search depends on, and GiPsnHelpIsName below records
        ' which order is in use.
        If Me.ChtOdr1Opt.Checked = True Then
            iSql = iSql & " Order By PcdNo "
        Else
            iSql = iSql & " Order By PcdName "
        End If

        ' The grid stays hidden while it is rebound and styled, and it is shown again after the
        ' row marking.
        Me.DataGrid1.Visible = False

        '-------------------------------------------------------------------------------

        iAdo = New SqlCeDataAdapter(iSql, basCommon.GAdoCon)
        If basCommon.GsPsnHelpStr <> "" Then
            ' Both placeholders get the same %text% pattern. The text is passed as a parameter
            ' value, but any % or _ it contains still acts as a Like wildcard.
            iAdo.SelectCommand.Parameters.AddWithValue("@SeekStr1", "%" & basCommon.GsPsnHelpStr & "%")
            iAdo.SelectCommand.Parameters.AddWithValue("@SeekStr2", "%" & basCommon.GsPsnHelpStr & "%")
        End If
        ' This table name must equal the MappingName set in ftInitColsRtn, or the grid will not
        ' apply that column style.
        iDt = New DataTable("WelderixDataTable")
        iBs = New BindingSource

        '-------------------------------------------------------------------------------
        Try
            iAdo.Fill(iDt)
            iBs.DataSource = iDt
            DataGrid1.DataSource = iBs
            ' This cached count bounds every navigation button, ftGotoDataGrid and the jump
            ' search.
            basCommon.GoPsnHelpRows = iBs.Count

            basCommon.GiPsnHelpIsName = 0
            ' The jump panel opens only when this is 1, which requires both name order and a
            ' successful fill.
            If Me.ChtOdr2Opt.Checked = True Then
                basCommon.GiPsnHelpIsName = 1
            End If

        Catch ex As Exception
            ' With the count at 0, the styling step and ftGotoDataGrid do nothing. The error
            ' number and text are shown in a message box.
            basCommon.GoPsnHelpRows = 0

            basCommon.GiPsnHelpIsName = 0
            MsgBox("[" & basString.GsCstr(Err.Number, 0) & "] " & Err.Description)
        Finally
            ' The command and the adapter are disposed whether the fill succeeded or failed. The
            ' filled DataTable stays bound through the BindingSource.
            iAdo.SelectCommand.Dispose()
            iAdo.Dispose()
        End Try
        '-------------------------------------------------------------------------------

        foMaxCol = 9

        ' Column styling and name marking run only for a non-empty result.
        If basCommon.GoPsnHelpRows > 0 Then
            Call ftInitColsRtn(1)
            Call ftDisplayNotDisp()
        End If

        '-------------------------------------------------------------------------------

        Me.DataGrid1.Visible = True

        Call ftGotoDataGrid(0)

        '-------------------------------------------------------------------------------

    End Sub

    ''' <summary>
    ''' Prefixes the name cell with 'X' in every row whose 상태 cell, at index foMaxCol - 2 = 7, is
    ''' not blank. For example, 홍길동 marked 퇴사 becomes 'X'홍길동. fsGetGridHangulSeek removes the marker
    ''' again before comparing names.
    ''' </summary>
    Private Sub ftDisplayNotDisp()

        Dim oRow As Long

        For oRow = 0 To basCommon.GoPsnHelpRows - 1

            If Trim(Me.DataGrid1.Item(oRow, foMaxCol - 2).ToString) <> "" Then
                Me.DataGrid1.Item(oRow, 1) = "'X'" & Trim(Me.DataGrid1.Item(oRow, 1).ToString)
            End If

        Next

    End Sub

    ''' <summary>
    ''' Clamps only at the top end, to the last row. The selection lands in column 0.
    ''' </summary>
    Private Sub ftGotoDataGrid(ByVal oRow As Long)

        If basCommon.GoPsnHelpRows = 0 Then Exit Sub

        If oRow > basCommon.GoPsnHelpRows - 1 Then
            oRow = basCommon.GoPsnHelpRows - 1
        End If

        Me.DataGrid1.CurrentCell = New DataGridCell(oRow, 0)
        Me.DataGrid1.Select(oRow)

    End Sub

    Private Sub InitColsCmd_Click(sender As System.Object, e As System.EventArgs) Handles InitColsCmd.Click

        ' foMaxCol is 0 until a query has run, so no style is built before the grid has been
        ' loaded once.
        If foMaxCol > 0 Then
            Call ftInitColsRtn(0)
        End If
        Call ftGotoDataGrid(0)

    End Sub

    ''' <summary>
    ''' An iSel of 1 gives each column its own width, and 0 sets every column to 30. Each column
    ''' style is tied to a SQL alias by name, so renaming an alias means changing the MappingName
    ''' here as well. Clearing and re-adding the table style replaces any earlier one.
    ''' </summary>
    Private Sub ftInitColsRtn(ByVal iSel As Integer)

        Dim oTableStyle As DataGridTableStyle, oColStyle As DataGridTextBoxColumn
        Dim oCol As Integer

        oTableStyle = New DataGridTableStyle()
        oTableStyle.MappingName = "WelderixDataTable"

        oTableStyle.GridColumnStyles.Clear()

        For oCol = 1 To foMaxCol
            oColStyle = New DataGridTextBoxColumn

            If oCol = 1 Then
                oColStyle.MappingName = "번호"
                oColStyle.HeaderText = "번호"
                oColStyle.Width = 40
                oColStyle.NullText = ""
            End If

            If oCol = 2 Then
                oColStyle.MappingName = "사원명"
                oColStyle.HeaderText = "사원명"
                oColStyle.Width = 60
                oColStyle.NullText = ""
            End If

            If oCol = 3 Then
                oColStyle.MappingName = "차량번호"
                oColStyle.HeaderText = "차량번호"
                oColStyle.Width = 50
                oColStyle.NullText = ""
            End If

            If oCol = 4 Then
                oColStyle.MappingName = "전화번호1"
                oColStyle.HeaderText = "전화번호1"
                oColStyle.Width = 50
                oColStyle.NullText = ""
            End If

            If oCol = 5 Then
                oColStyle.MappingName = "전화번호2"
                oColStyle.HeaderText = "전화번호2"
                oColStyle.Width = 50
                oColStyle.NullText = ""
            End If

            If oCol = 6 Then
                oColStyle.MappingName = "핸드폰"
                oColStyle.HeaderText = "핸드폰"
                oColStyle.Width = 50
                oColStyle.NullText = ""
            End If

            If oCol = 7 Then
                oColStyle.MappingName = "상차"
                oColStyle.HeaderText = "상차"
                oColStyle.Width = 50
                oColStyle.NullText = ""
            End If

            If oCol = 8 Then
                oColStyle.MappingName = "상태"
                oColStyle.HeaderText = "상태"
                oColStyle.Width = 30
                oColStyle.NullText = ""
            End If

            If oCol = 9 Then
                oColStyle.MappingName = "기타"
                oColStyle.HeaderText = "기타"
                oColStyle.Width = 50
                oColStyle.NullText = ""
            End If

            ' This overrides whatever width the matching branch above set.
            If iSel = 0 Then
                oColStyle.Width = 30
            End If

            oTableStyle.GridColumnStyles.Add(oColStyle)
        Next oCol

        Me.DataGrid1.TableStyles.Clear()
        Me.DataGrid1.TableStyles.Add(oTableStyle)

        Me.DataGrid1.Focus()

    End Sub

    '******************************************************************************
    '  한글 순
    '******************************************************************************
    Private Sub GoNameCmd_Click(sender As System.Object, e As System.EventArgs) Handles GoNameCmd.Click

        ' The panel opens only for a name-ordered result, because foGoToGridHangulSeek assumes the
        ' names are sorted.
        If basCommon.GiPsnHelpIsName <> 1 Then
            Exit Sub
        End If

        If GoNameFme.Visible = False Then
            GoNameFme.Visible = True
        Else
            GoNameFme.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' An empty string jumps to row 0. Any other string jumps to the row found by
    ''' foGoToGridHangulSeek, keeping the current column and returning focus to the grid.
    ''' </summary>
    Private Sub GoToGridHangul(ByVal sStr As String)

        Dim oRow As Long, oCol As Long

        ' sStr ="" => 처음으로

        With Me.DataGrid1

            If .VisibleRowCount = 0 Then Exit Sub

            oRow = DataGrid1.CurrentCell.RowNumber
            oCol = DataGrid1.CurrentCell.ColumnNumber

            .UnSelect(oRow)

            If sStr = "" Then
                oRow = 0
            Else
                oRow = foGoToGridHangulSeek(sStr, basCommon.GoPsnHelpRows)
            End If

            .CurrentCell = New DataGridCell(oRow, oCol)
            .Select(oRow)

        End With

        Me.DataGrid1.Focus()

    End Sub

    ''' <summary>
    ''' Returns the zero-based row of the first name at or after sStr. It works on positions 1 to
    ''' oTot, and fsGetGridHangulSeek converts each position to a grid row. It halves the range
    ''' while the range is at least 10 wide, then scans the remaining range in order. It returns 0
    ''' when there are no rows.
    ''' </summary>
    Private Function foGoToGridHangulSeek(ByVal sStr As String, ByVal oTot As Long) As Long

        Dim oRtn As Long

        Dim oSta As Long, oEnd As Long, oMid As Long, ioRow As Long

        '------------------------------------------------------------------------------
        oRtn = 0

        If oTot < 1 Then
            GoTo ExitPath
        End If

        oSta = 1
        oEnd = oTot

        '------------------------------------------------------------------------------
        Do While True

            ' Example with 25 rows: the range 1..25 gives mid 13. If sStr is smaller, the range
            ' becomes 1..13 and mid is 7. If sStr is larger, the range becomes 7..13, which is
            ' narrower than 10, so the scan covers positions 7 to 13.
            If oEnd - oSta < 10 Then
                Exit Do
            End If

            oMid = Int((oSta + oEnd) / 2)

            ' An exact hit happens only when a stripped name equals the search syllable exactly.
            ' mid is one-based, so 1 is subtracted to get the grid row.
            If sStr = fsGetGridHangulSeek(oMid) Then
                oRtn = oMid - 1
                GoTo ExitPath
            End If

            ' The comparison uses Visual Basic string operators, so jumps land correctly only if
            ' the database's ORDER BY PcdName sorts names the same way.
            If sStr < fsGetGridHangulSeek(oMid) Then
                oSta = oSta
                oEnd = oMid
            Else
                oSta = oMid
                oEnd = oEnd
            End If

        Loop

        '------------------------------------------------------------------------------
        For ioRow = oSta To oEnd

            ' Returns the first position whose name is greater than or equal to sStr. For example,
            ' a search for 나 over the names 김, 남, 노 stops at 남.
            If fsGetGridHangulSeek(ioRow) >= sStr Then
                oRtn = ioRow - 1
                GoTo ExitPath
            End If
        Next ioRow

        ' If no name in the scanned range reaches sStr, the last position of the range is used.
        ' When the range ends at oTot, that is the last row.
        oRtn = oEnd - 1

        '------------------------------------------------------------------------------
ExitPath:

        foGoToGridHangulSeek = oRtn
    End Function

    ''' <summary>
    ''' Converts the one-based position oRow to grid row oRow - 1, reads the name in column 1, and
    ''' strips the 'X', `X`, '$' and `$` markers so a marked name compares by its own text. This
    ''' form adds only the 'X' marker.
    ''' </summary>
    Private Function fsGetGridHangulSeek(ByVal oRow As Long) As String

        '-------------------------------------------------------------------------------

        Dim sKey As String

        '-------------------------------------------------------------------------------
        sKey = Trim(Me.DataGrid1.Item(oRow - 1, 1).ToString)

        sKey = Replace(sKey, "'X'", "")
        sKey = Replace(sKey, "`X`", "")
        sKey = Replace(sKey, "'$'", "")
        sKey = Replace(sKey, "`$`", "")

        '-------------------------------------------------------------------------------
        fsGetGridHangulSeek = sKey
    End Function

    Private Sub GoTo00Cmd_Click(sender As System.Object, e As System.EventArgs) Handles GoTo00Cmd.Click
        ' An empty string sends GoToGridHangul straight to the first row.
        Call GoToGridHangul("")
    End Sub

    Private Sub GoTo가Cmd_Click(sender As System.Object, e As System.EventArgs) Handles GoTo가Cmd.Click
        ' Each Hangul button passes the first syllable of one initial consonant. The selection
        ' lands on the first name sorted at or after that syllable.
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

    ''' <summary>
    ''' Loads per-user settings keyed by GsUserID through GiGetEnvironment. These are the row-hiding
    ''' switch and the sort order, and both must be set before the first query.
    ''' </summary>
    Private Sub ftReadSettingRtn()

        ' 1 : Delt
        ' 0 : Include Delt

        fiCodeDelt = GiGetEnvironment(GsUserID, "PsnListDelt", 1)
        fiCodeOrder = GiGetEnvironment(GsUserID, "PsnHelpOrder", 1)

        ' 0 selects number order, and any other stored value selects name order.
        If fiCodeOrder = 0 Then
            Me.ChtOdr1Opt.Checked = True
        Else
            Me.ChtOdr2Opt.Checked = True
        End If

    End Sub

    ''' <summary>
    ''' Saves only the sort order. fiCodeDelt is read at load time but never stored here, so the
    ''' hiding setting stays as it was.
    ''' </summary>
    Private Sub ftWriteSettingRtn()

        If Me.ChtOdr1Opt.Checked = True Then
            fiCodeOrder = 0
        Else
            fiCodeOrder = 1
        End If

        ' Stored under GsUserID and the key PsnHelpOrder, which ftReadSettingRtn reads the next
        ' time the form loads.
        Call GiUpdateEnvironment(GsUserID, "PsnHelpOrder", fiCodeOrder, 1)

    End Sub

End Class
