' Shows records from the TrsCode table, joined to PsnCode, in DataGrid1 and lets the user filter
' them, page through them and open one. The Enter button runs ftDisplayTrsCode, which builds the
' SQL from the selection text in fsSeltSQL, the option buttons and the person key in fcSetPsnKey,
' then fills the grid and stores the row count in foMaxRow. Every navigation and title routine
' checks foMaxRow before it touches the grid. Helper dialogs (selection, person help, on-screen
' keyboard) open only when their shared run flag is 0, and they report back through shared
' globals. The order, status and IO options are read from per-user settings on load and written
' back on close.
Imports System.Data.SqlServerCe
Public Class TrsListFrm
    '---------------------------------------------------------------------------------------
    Dim fiSw As Int32
    '---------------------------------------------------------------------------------------
    Dim fsSeltSQL As String
    ''' <summary>
    ''' Number of rows loaded by the last query, or 0 after a failed or empty one; the navigation
    ''' buttons clamp to 0..foMaxRow-1 and do nothing while it is 0.
    ''' </summary>
    Dim foMaxRow As Int64
    ''' <summary>
    ''' Column count of the grid layout; it is set to 24 by each query, matching the 24 columns
    ''' selected, and stays 0 until the first query, so the column reset button does nothing before
    ''' then.
    ''' </summary>
    Dim foMaxCol As Int64
    ''' <summary>
    ''' Key of the chosen person, used as the TcdPsnKey filter in the query; 0 means no person
    ''' filter.
    ''' </summary>
    Dim fcSetPsnKey As Decimal
    ''' <summary>
    ''' Person number typed or picked, kept in step with fcSetPsnKey by ftDisplayPsnName.
    ''' </summary>
    Dim foSetPsnNo As Int64
    '---------------------------------------------------------------------------------------
    Private Sub TrsListFrm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        GtMouseWait(0)
        ChtTitleFme.Left = 0
        ChtTitleFme.Top = 2

        ' Set to 1 while this form is open and set back to 0 in the Closed handler.
        GiRunTrsList = 1

        ' Settings are read first so the option buttons are set before any query uses them; the
        ' fields below start empty, so the grid stays empty and navigation does nothing until
        ' Enter is pressed.
        ftReadSettingRtn()
        fsSeltSQL = ""
        foMaxRow = 0
        foMaxCol = 0
        fcSetPsnKey = 0
        foSetPsnNo = 0
    End Sub

    Private Sub TrsListFrm_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        ' Writes the current options back to the user settings before clearing the open flag.
        ftWriteSettingRtn()
        GiRunTrsList = 0
    End Sub

    Private Sub ChtEnterCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtEnterCmd.Click
        ChtSetsFme.Visible = False

        ' The button stays disabled while the query runs, so a second click cannot start another
        ' load; it is enabled again only after ftDisplayTrsCode returns.
        ChtEnterCmd.Enabled = False
        GtMouseWait(1)
        GtDoEvents()

        ftDisplayTrsCode()

        GtMouseWait(0)
        ChtEnterCmd.Enabled = True
    End Sub

    Private Sub ChtEditCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtEditCmd.Click
        ' Toggles the settings frame; Enter and the close button both hide it again.
        If ChtSetsFme.Visible = False Then
            ChtSetsFme.Visible = True
        Else
            ChtSetsFme.Visible = False
        End If
    End Sub

    Private Sub ChtSeltCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtSeltCmd.Click
        ChtSeltCmd.Enabled = False

        ' The selection dialog is shown only when its flag is 0; if the flag is already set, the
        ' click counts as cancelled and the filter is cleared below.
        If GiRunTrsSelt = 0 Then
            GiRunTrsSelt = 1
            TrsSeltFrm.ShowDialog()
        Else
            GiTrsSeltFlg = 0
        End If

        If GiTrsSeltFlg = 1 Then
            ' The query in ftDisplayTrsCode names TrsCode without an alias, so the "A." qualifiers
            ' are removed, e.g. " And A.TcdNo>5" becomes " And TcdNo>5".
            fsSeltSQL = Replace(GsTrsSeltString, "A.", "")
        Else
            ' Any outcome other than a confirmed selection drops the previous filter.
            fsSeltSQL = ""
        End If

        ChtSeltCmd.Enabled = True
    End Sub

    Private Sub ChtSetsCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtSetsCmd.Click

    End Sub

    Private Sub ChtPrintCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtPrintCmd.Click

    End Sub

    Private Sub ChtExitCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtExitCmd.Click
        Close()
    End Sub

    Private Sub ChtCloseCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtCloseCmd.Click
        ChtSetsFme.Visible = False
    End Sub

    Private Sub ChtViewCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtViewCmd.Click
        ftChtEnterRtn()
    End Sub

    Private Sub ChtView2Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtView2Cmd.Click

    End Sub

    Private Sub ftChtEnterRtn()
        Dim mcTcdKey As Decimal

        ' Nothing to open when the grid shows no rows.
        If DataGrid1.VisibleRowCount = 0 Then
            Exit Sub
        End If

        ' Column 0 holds TcdNo; Val turns a blank or non-numeric cell into 0, which is treated as
        ' no record.
        mcTcdKey = Val(Me.DataGrid1.Item(Me.DataGrid1.CurrentCell.RowNumber, 0).ToString)
        If mcTcdKey = 0 Then
            Exit Sub
        End If

        ' The number is handed over through the shared GcTrsCodeNos before the main form's routine
        ' is called.
        GcTrsCodeNos = mcTcdKey

        mdiMain.GtRunTrsCode(0)
    End Sub

    Private Sub GotoHomeCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoHomeCmd.Click
        Dim mcRow As Int64
        Dim mcCol As Int64

        ' Every Goto button follows the same steps: skip if there are no rows, unselect the
        ' current row, move within 0..foMaxRow-1 while keeping the column, select the new row and
        ' refresh the title.
        If foMaxRow = 0 Then
            Exit Sub
        End If

        mcRow = Me.DataGrid1.CurrentCell.RowNumber
        mcCol = Me.DataGrid1.CurrentCell.ColumnNumber
        Me.DataGrid1.UnSelect(mcRow)

        mcRow = 0
        Me.DataGrid1.CurrentCell = New DataGridCell(mcRow, mcCol)
        Me.DataGrid1.Select(mcRow)

        ftGridSeltTitle()
    End Sub

    Private Sub GotoPgUpCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoPgUpCmd.Click
        Dim mcRow As Int64
        Dim mcCol As Int64

        If foMaxRow = 0 Then
            Exit Sub
        End If

        mcRow = Me.DataGrid1.CurrentCell.RowNumber
        mcCol = Me.DataGrid1.CurrentCell.ColumnNumber
        Me.DataGrid1.UnSelect(mcRow)

        ' Pages move ten rows; e.g. from row 5 the target -5 is clamped to row 0.
        mcRow = mcRow - 10
        If mcRow < 0 Then
            mcRow = 0
        End If

        Me.DataGrid1.CurrentCell = New DataGridCell(mcRow, mcCol)
        Me.DataGrid1.Select(mcRow)

        ftGridSeltTitle()
    End Sub

    Private Sub GotoUpCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoUpCmd.Click
        Dim mcRow As Int64
        Dim mcCol As Int64

        If foMaxRow = 0 Then
            Exit Sub
        End If

        mcRow = Me.DataGrid1.CurrentCell.RowNumber
        mcCol = Me.DataGrid1.CurrentCell.ColumnNumber
        Me.DataGrid1.UnSelect(mcRow)

        mcRow = mcRow - 1
        If mcRow < 0 Then
            mcRow = 0
        End If

        Me.DataGrid1.CurrentCell = New DataGridCell(mcRow, mcCol)
        Me.DataGrid1.Select(mcRow)

        ftGridSeltTitle()
    End Sub


    Private Sub GotoDownCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoDownCmd.Click
        Dim mcRow As Int64
        Dim mcCol As Int64

        If foMaxRow = 0 Then
            Exit Sub
        End If

        mcRow = Me.DataGrid1.CurrentCell.RowNumber
        mcCol = Me.DataGrid1.CurrentCell.ColumnNumber
        Me.DataGrid1.UnSelect(mcRow)

        mcRow = mcRow + 1
        ' Clamped to the last row; with 25 rows, a move down from row 24 stays on row 24.
        If mcRow > foMaxRow - 1 Then
            mcRow = foMaxRow - 1
        End If

        Me.DataGrid1.CurrentCell = New DataGridCell(mcRow, mcCol)
        Me.DataGrid1.Select(mcRow)

        ftGridSeltTitle()
    End Sub


    Private Sub GotoPgDnCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoPgDnCmd.Click
        Dim mcRow As Int64
        Dim mcCol As Int64

        If foMaxRow = 0 Then
            Exit Sub
        End If

        mcRow = Me.DataGrid1.CurrentCell.RowNumber
        mcCol = Me.DataGrid1.CurrentCell.ColumnNumber
        Me.DataGrid1.UnSelect(mcRow)

        ' With 25 rows, PgDn from row 20 targets row 30 and is clamped to row 24.
        mcRow = mcRow + 10
        If mcRow > foMaxRow - 1 Then
            mcRow = foMaxRow - 1
        End If

        Me.DataGrid1.CurrentCell = New DataGridCell(mcRow, mcCol)
        Me.DataGrid1.Select(mcRow)

        ftGridSeltTitle()
    End Sub

    Private Sub GotoEndCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoEndCmd.Click
        Dim mcRow As Int64
        Dim mcCol As Int64

        If foMaxRow = 0 Then
            Exit Sub
        End If

        mcRow = Me.DataGrid1.CurrentCell.RowNumber
        mcCol = Me.DataGrid1.CurrentCell.ColumnNumber
        Me.DataGrid1.UnSelect(mcRow)

        ' Jumps straight to the last row, whatever the current one is.
        mcRow = foMaxRow - 1
        Me.DataGrid1.CurrentCell = New DataGridCell(mcRow, mcCol)
        Me.DataGrid1.Select(mcRow)

        ftGridSeltTitle()
    End Sub

    Private Sub ChtPsnHelpCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtPsnHelpCmd.Click
        ftPsnHelpRtn()
    End Sub

    Private Sub ftPsnHelpRtn()
        ' The help dialog opens only if its flag is 0, otherwise the call counts as cancelled. A
        ' picked number goes into the text box and is checked by ftDisplayPsnName, the same as
        ' typed input.
        GsPsnHelpStr = ""

        If GiRunPsnHelp = 0 Then
            GiRunPsnHelp = 1
            PsnHelpFrm.ShowDialog()
        Else
            GiPsnHelpFlg = 0
        End If

        If GiPsnHelpFlg = 1 Then
            ChtPsnNoTxt.Text = GcPsnHelpNos
            ftDisplayPsnName()
            ChtPsnNoTxt.Focus()
        End If
    End Sub

    Private Sub ftDisplayPsnName()
        ' The text is converted to a number and looked up as a key, and a key of 0 counts as not
        ' found. When a key is found, the number is written back through GsCstr and the name shown
        ' is whatever GsCdeName holds after the lookup.
        foSetPsnNo = GoStrToInteger6(ChtPsnNoTxt.Text)
        fcSetPsnKey = GcPSnoToPSkey(foSetPsnNo)

        If Not (fcSetPsnKey = 0) Then
            ChtPsnNoTxt.Text = GsCstr(foSetPsnNo, 1)
            ChtPsnNameTxt.Text = GsCdeName
        Else
            ' An unknown number clears both fields and both text boxes, so the person filter drops
            ' out of the next query.
            foSetPsnNo = 0
            fcSetPsnKey = 0
            ChtPsnNoTxt.Text = ""
            ChtPsnNameTxt.Text = ""
        End If
    End Sub

    Private Sub ChtPsnNoCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtPsnNoCmd.Click
        ' The current text is passed to the keyboard dialog as its starting value.
        GsKeyBoardStr = Trim(ChtPsnNoTxt.Text)

        If GiRunKeyBoard = 0 Then
            GiRunKeyBoard = 1
            KeyBoardFrm.ShowDialog()
        Else
            GiKeyBoardFlg = 0
        End If

        If GiKeyBoardFlg = 1 Then
            ' Accepted input goes through GsGetStringTrim with 30 before the check; on cancel,
            ' focus returns to the text box.
            ChtPsnNoTxt.Text = GsGetStringTrim(GsKeyBoardStr, 30)
            ftDisplayPsnName()
            ChtCloseCmd.Focus()
        Else
            ChtPsnNoTxt.Focus()
        End If
    End Sub

    Private Sub ChtPsnNoTxt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtPsnNoTxt.GotFocus
        ' Marks the next key press as the first one since the box got focus.
        fiSw = 0
        ChtPsnNoTxt.BackColor = Color.Yellow
    End Sub

    Private Sub ChtPsnNoTxt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChtPsnNoTxt.KeyDown
        ' On the first key after focus, a digit, period, plus or minus key clears the old text, so
        ' typing replaces the value instead of adding to it. Any other first key, such as an
        ' arrow, leaves the text as it is. fiSw then stays 1 until the box gets focus again.
        If fiSw = 0 Then
            If (e.KeyCode >= Keys.D0 And e.KeyCode <= Keys.D9) Or (e.KeyCode >= Keys.NumPad0 And e.KeyCode <= Keys.NumPad9) Or (e.KeyCode = Keys.OemPeriod) Or (e.KeyCode = Keys.Decimal) Or (e.KeyCode = Keys.Oemplus) Or (e.KeyCode = Keys.Add) Or (e.KeyCode = Keys.OemMinus) Or (e.KeyCode = Keys.Subtract) Then
                ChtPsnNoTxt.Text = ""
            End If
            fiSw = 1
        End If

        ' Escape, Enter and Down all move focus to the close button, which fires LostFocus and so
        ' the person lookup; F1 opens the person help.
        If e.KeyCode = Keys.Escape Then
            ChtCloseCmd.Focus()
        End If
        If e.KeyCode = Keys.Up Then
            ChtPsnNoTxt.Focus()
        End If
        If e.KeyCode = Keys.Enter Then
            ChtCloseCmd.Focus()
        End If
        If e.KeyCode = Keys.Down Then
            ChtCloseCmd.Focus()
        End If

        If e.KeyCode = Keys.F1 Then
            ftPsnHelpRtn()
        End If
    End Sub

    Private Sub ChtPsnNoTxt_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtPsnNoTxt.LostFocus
        ' Checking the box on LostFocus is what turns typed text into fcSetPsnKey.
        ChtPsnNoTxt.BackColor = Color.White
        ftDisplayPsnName()
    End Sub

    Private Sub DataGrid1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataGrid1.Click
        ftGridSeltTitle()
    End Sub

    Private Sub DataGrid1_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataGrid1.DoubleClick
        ftGridSeltTitle()
    End Sub

    Private Sub ChtTitleCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtTitleCmd.Click
        ChtTitleFme.Visible = False
        DataGrid1.Focus()
    End Sub

    Private Sub ftGridSeltTitle()
        Dim msTitle As String

        msTitle = ""
        ' With no rows the title is empty, but the frame is still shown.
        If foMaxRow > 0 Then
            '--------------------------------------------------------------------------
            msTitle = msTitle & Val(Me.DataGrid1.Item(Me.DataGrid1.CurrentCell.RowNumber, 0).ToString)
            '--------------------------------------------------------------------------
            msTitle = msTitle & Trim(Me.DataGrid1.Item(Me.DataGrid1.CurrentCell.RowNumber, 1).ToString)
            msTitle = msTitle & " "
            '--------------------------------------------------------------------------
            msTitle = msTitle & Replace(Trim(Me.DataGrid1.Item(Me.DataGrid1.CurrentCell.RowNumber, 2).ToString), " ", "")
            msTitle = msTitle & " "
            '--------------------------------------------------------------------------
            msTitle = msTitle & Replace(Trim(Me.DataGrid1.Item(Me.DataGrid1.CurrentCell.RowNumber, 3).ToString), " ", "")
            msTitle = msTitle & " "
            '--------------------------------------------------------------------------
            msTitle = msTitle & Replace(Trim(Me.DataGrid1.Item(Me.DataGrid1.CurrentCell.RowNumber, 4).ToString), " ", "")
            msTitle = msTitle & " "
            '--------------------------------------------------------------------------
        End If

        ChtTitleFme.Visible = True
        ' The trimmed title and the limit 32 are passed to GsGetDbLeftHan, and its result becomes
        ' the button caption.
        ChtTitleCmd.Text = GsGetDbLeftHan(Trim(msTitle), 32)
    End Sub

    Private Sub ftDisplayTrsCode()
        Dim mBs As BindingSource
        Dim Adapter As SqlCeDataAdapter
        Dim WelderixDataTable As DataTable
        Dim mSql As String
        Dim mException As Exception

        mSql = ""
        ' The column order here must match ftInitColsRtn and the index 22 read by ftDisplayNotDisp
        ' (foMaxCol - 2). The business number is split 3-2-5, e.g. "1234567890" shows as
        ' "123-45-67890". Rows with TcdIO 0 get a "#" marker, and TcdDegree 99, 91 and 92 map to
        ' status labels, any other value to blank. fsSeltSQL is spliced right after "TcdNo>0", so
        ' it must start with its own connective for the Where clause to stay valid.
        mSql = mSql & " Select " & _
                 " TcdNo As 번호, " & _
                 "         Case When TcdIO=0 Then '#' Else '' End As T, " & _
                 "         TcdName As 거래처명, " & _
                 "         TcdPsn As 성명, " & _
                 "         TcdUpjong As 업종, " & _
                 "         PcdName As 담당, " & _
                 "         Substring(TcdSaupNo,1,3)+'-'+Substring(TcdSaupNo,4,2)+'-'+Substring(TcdSaupNo,6,5) As 사업자번호, " & _
                 "         TcdUpte As 업태, " & _
                 "         TcdJongmok As 종목, " & _
                 "         TcdJuso As 주소, " & _
                 "         TcdTele1 As 전화번호1, " & _
                 "         TcdTele2 As 전화번호2, " & _
                 "         TcdMbTele As 핸드폰, " & _
                 "         TcdFax As 팩시, " & _
                 "         TcdDamdang As 담당자, " & _
                 "         TcdDamTele As 담당전화, " & _
                 "         TcdEmail As 이메일, " & _
                 "         TcdBank As 은행, " & _
                 "         TcdBankNo As 계좌번호, " & _
                 "         TcdBankPsn As 예금주, " & _
                 "         TcdBigo1 As 비고1, " & _
                 "         TcdBigo2 As 비고2, " & _
                 "         Case When TcdDegree=99 Then '폐업' Else (Case When TcdDegree=91 Then '중지' Else (Case When TcdDegree=92 Then '보류' Else '' End) End) End As 상태, " & _
                 "         '' As 기타 " & _
                 " from    TrsCode Left Outer Join PsnCode On TcdPsnKey=PcdKey " & _
                 " Where   TcdNo>0 " & fsSeltSQL & " "
        ' IO option 1 keeps rows with TcdIO=0, option 2 keeps TcdIO=1, and option 0 adds no
        ' condition.
        If ChtPtsSel1Opt.Checked = True Then
            mSql = mSql & " And TcdIO=0 "
        End If
        If ChtPtsSel2Opt.Checked = True Then
            mSql = mSql & " And TcdIO=1 "
        End If
        If Not (fcSetPsnKey = 0) Then
            mSql = mSql & " And TcdPsnKey=" & fcSetPsnKey & " "
        End If
        ' When checked, only rows with TcdDegree 0 or null are kept, so every listed row has a
        ' blank status column.
        If SetTrsNormChk.Checked = True Then
            mSql = mSql & " And ((TcdDegree=0) Or (TcdDegree Is Null)) "
        End If

        ' Option 1 orders by number, otherwise the list is ordered by name.
        If ChtOdr1Opt.Checked = True Then
            mSql = mSql & " Order By TcdNo "
        Else
            mSql = mSql & " Order By TcdName "
        End If

        ' The grid is hidden while its data source and styles are replaced, then shown again
        ' below.
        DataGrid1.Visible = False

        Adapter = New SqlCeDataAdapter(mSql, GAdoCon)
        WelderixDataTable = New DataTable("WelderixDataTable")
        mBs = New BindingSource

        Try
            ' On failure the row count is reset to 0, so styling and navigation are skipped, and
            ' the error number and text are shown; the adapter is disposed either way.
            Adapter.Fill(WelderixDataTable)
            mBs.DataSource = WelderixDataTable
            DataGrid1.DataSource = mBs
            foMaxRow = mBs.Count
        Catch mException
            foMaxRow = 0
            MsgBox("[" & GsCstr(Err.Number, 0) & "] " & Err.Description)
        Finally
            Adapter.SelectCommand.Dispose()
            Adapter.Dispose()
        End Try
        ' Set even when the query fails, so the column reset button still works afterwards.
        foMaxCol = 24

        If foMaxRow > 0 Then
            ' Styles and markers are applied only when rows came back; width mode 1 uses the
            ' per-column widths.
            ftInitColsRtn(1)
            ftDisplayNotDisp()
        End If

        DataGrid1.Visible = True
        ftGotoDataGrid(0)
    End Sub

    Private Sub ftDisplayNotDisp()
        Dim mcRow As Int64

        ' Index foMaxCol - 2 is 22, the status column. Any row with a status gets "'X'" put in
        ' front of its name in column 2, e.g. "ABC" shows as "'X'ABC". A second pass over the same
        ' rows would add the prefix again, so this runs only right after a fresh fill.
        For mcRow = 0 To foMaxRow - 1

            If Not (Trim(DataGrid1.Item(mcRow, foMaxCol - 2).ToString) = "") Then
                DataGrid1.Item(mcRow, 2) = "'X'" & Trim(DataGrid1.Item(mcRow, 2).ToString)
            End If

        Next

    End Sub

    Private Sub InitColsCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InitColsCmd.Click
        ' Works only after a query has set foMaxCol; it switches the grid to width mode 0, where
        ' every column is 30 wide.
        If foMaxCol > 0 Then
            ftInitColsRtn(0)
        End If
        ftGotoDataGrid(0)
    End Sub

    Private Sub ftInitColsRtn(ByVal iSel As Int32)
        Dim DataGridTableStyle1 As New DataGridTableStyle
        Dim cols1 As Int32
        Dim txtCol1 As DataGridTextBoxColumn

        With DataGridTableStyle1
            ' Matches the name given to the DataTable in ftDisplayTrsCode; the two must change
            ' together for this style to apply.
            .MappingName = "WelderixDataTable"
            .GridColumnStyles.Clear()
        End With

        ' Each pass adds one column style. cols1 counts from 1 while the select list and grid
        ' indexes count from 0, so cols1 = 1 styles column 0.
        For cols1 = 1 To foMaxCol
            txtCol1 = New DataGridTextBoxColumn

            If cols1 = 1 Then
                txtCol1.MappingName = "번호"
                txtCol1.HeaderText = "번호"
                txtCol1.Width = 40
                txtCol1.NullText = ""
            End If
            If cols1 = 2 Then
                txtCol1.MappingName = "T"
                txtCol1.HeaderText = "T"
                txtCol1.Width = 10
                txtCol1.NullText = ""
            End If
            If cols1 = 3 Then
                txtCol1.MappingName = "거래처명"
                txtCol1.HeaderText = "거래처명"
                txtCol1.Width = 90
                txtCol1.NullText = ""
            End If
            If cols1 = 4 Then
                txtCol1.MappingName = "성명"
                txtCol1.HeaderText = "성명"
                txtCol1.Width = 50
                txtCol1.NullText = ""
            End If
            If cols1 = 5 Then
                txtCol1.MappingName = "업종"
                txtCol1.HeaderText = "업종"
                txtCol1.Width = 50
                txtCol1.NullText = ""
            End If
            If cols1 = 6 Then
                txtCol1.MappingName = "담당"
                txtCol1.HeaderText = "담당"
                txtCol1.Width = 50
                txtCol1.NullText = ""
            End If
            If cols1 = 7 Then
                txtCol1.MappingName = "사업자번호"
                txtCol1.HeaderText = "사업자번호"
                txtCol1.Width = 80
                txtCol1.NullText = ""
            End If
            If cols1 = 8 Then
                txtCol1.MappingName = "업태"
                txtCol1.HeaderText = "업태"
                txtCol1.Width = 50
                txtCol1.NullText = ""
            End If
            If cols1 = 9 Then
                txtCol1.MappingName = "종목"
                txtCol1.HeaderText = "종목"
                txtCol1.Width = 50
                txtCol1.NullText = ""
            End If
            If cols1 = 10 Then
                txtCol1.MappingName = "주소"
                txtCol1.HeaderText = "주소"
                txtCol1.Width = 50
                txtCol1.NullText = ""
            End If
            If cols1 = 11 Then
                txtCol1.MappingName = "전화번호1"
                txtCol1.HeaderText = "전화번호1"
                txtCol1.Width = 50
                txtCol1.NullText = ""
            End If
            If cols1 = 12 Then
                txtCol1.MappingName = "전화번호2"
                txtCol1.HeaderText = "전화번호2"
                txtCol1.Width = 50
                txtCol1.NullText = ""
            End If
            If cols1 = 13 Then
                txtCol1.MappingName = "핸드폰"
                txtCol1.HeaderText = "핸드폰"
                txtCol1.Width = 50
                txtCol1.NullText = ""
            End If
            If cols1 = 14 Then
                txtCol1.MappingName = "팩시"
                txtCol1.HeaderText = "팩시"
                txtCol1.Width = 50
                txtCol1.NullText = ""
            End If
            If cols1 = 15 Then
                txtCol1.MappingName = "담당자"
                txtCol1.HeaderText = "담당자"
                txtCol1.Width = 50
                txtCol1.NullText = ""
            End If
            If cols1 = 16 Then
                txtCol1.MappingName = "담당전화"
                txtCol1.HeaderText = "담당전화"
                txtCol1.Width = 50
                txtCol1.NullText = ""
            End If
            If cols1 = 17 Then
                txtCol1.MappingName = "이메일"
                txtCol1.HeaderText = "이메일"
                txtCol1.Width = 50
                txtCol1.NullText = ""
            End If
            If cols1 = 18 Then
                txtCol1.MappingName = "은행"
                txtCol1.HeaderText = "은행"
                txtCol1.Width = 50
                txtCol1.NullText = ""
            End If
            If cols1 = 19 Then
                txtCol1.MappingName = "계좌번호"
                txtCol1.HeaderText = "계좌번호"
                txtCol1.Width = 50
                txtCol1.NullText = ""
            End If
            If cols1 = 20 Then
                txtCol1.MappingName = "예금주"
                txtCol1.HeaderText = "예금주"
                txtCol1.Width = 50
                txtCol1.NullText = ""
            End If
            If cols1 = 21 Then
                txtCol1.MappingName = "비고1"
                txtCol1.HeaderText = "비고1"
                txtCol1.Width = 50
                txtCol1.NullText = ""
            End If
            If cols1 = 22 Then
                txtCol1.MappingName = "비고2"
                txtCol1.HeaderText = "비고2"
                txtCol1.Width = 50
                txtCol1.NullText = ""
            End If
            If cols1 = 23 Then
                txtCol1.MappingName = "상태"
                txtCol1.HeaderText = "상태"
                txtCol1.Width = 30
                txtCol1.NullText = ""
            End If
            If cols1 = 24 Then
                txtCol1.MappingName = "기타"
                txtCol1.HeaderText = "기타"
                txtCol1.Width = 50
                txtCol1.NullText = ""
            End If
            ' Mode 0 overrides every width set above with 30.
            If iSel = 0 Then
                txtCol1.Width = 30
            End If

            DataGridTableStyle1.GridColumnStyles.Add(txtCol1)
        Next cols1

        With DataGrid1
            ' Old styles are cleared first, so only the style built here is in effect.
            .TableStyles.Clear()
            .TableStyles.Add(DataGridTableStyle1)
            .Focus()
        End With
    End Sub

    Private Sub ftGotoDataGrid(ByVal oRow As Int64)
        If foMaxRow = 0 Then
            Exit Sub
        End If

        ' A requested row past the end is clamped to the last row; negative rows are not checked,
        ' and the callers here pass 0.
        If oRow > foMaxRow - 1 Then
            oRow = foMaxRow - 1
        End If

        Me.DataGrid1.CurrentCell = New DataGridCell(oRow, 0)
        Me.DataGrid1.Select(oRow)
    End Sub

    Private Sub ftReadSettingRtn()
        Dim miOdr As Int32
        Dim miNormTrs As Int32
        Dim miPartCsts As Int32

        ' A stored value of 1 selects ordering by name and anything else ordering by number,
        ' matching what ftWriteSettingRtn stores.
        miOdr = GiGetEnvironment(GsUserID, "TrsListOrder", 1)
        If miOdr = 1 Then
            ChtOdr2Opt.Checked = True
        Else
            ChtOdr1Opt.Checked = True
        End If

        ' A stored 0 turns off the status filter; any other value turns it on.
        miNormTrs = GiGetEnvironment(GsUserID, "TrsListDelt", 1)
        If miNormTrs = 0 Then
            SetTrsNormChk.Checked = False
        Else
            SetTrsNormChk.Checked = True
        End If

        miPartCsts = GiGetEnvironment(GsUserID, "TrsListPts", 1)
        ' Values outside 0..2 fall back to option 0, which adds no IO filter.
        If (miPartCsts < 0) Or (miPartCsts > 2) Then
            miPartCsts = 0
        End If
        If miPartCsts = 0 Then
            ChtPtsSel0Opt.Checked = True
        End If
        If miPartCsts = 1 Then
            ChtPtsSel1Opt.Checked = True
        End If
        If miPartCsts = 2 Then
            ChtPtsSel2Opt.Checked = True
        End If
    End Sub

    Private Sub ftWriteSettingRtn()
        Dim miOdr As Int32
        Dim miNormTrs As Int32
        Dim miPartCsts As Int32

        ' Stays 0 unless option 2 is checked, the reverse of the mapping in ftReadSettingRtn.
        miOdr = 0
        If ChtOdr2Opt.Checked = True Then
            miOdr = 1
        End If
        GiUpdateEnvironment(GsUserID, "TrsListOrder", miOdr, 1)

        If SetTrsNormChk.Checked = False Then
            miNormTrs = 0
        Else
            miNormTrs = 1
        End If
        GiUpdateEnvironment(GsUserID, "TrsListDelt", miNormTrs, 1)

        ' Starts at 0 and is overridden by option 1 or 2, so the three option buttons round-trip
        ' through the stored values 0, 1 and 2.
        miPartCsts = 0
        If ChtPtsSel1Opt.Checked = True Then
            miPartCsts = 1
        End If
        If ChtPtsSel2Opt.Checked = True Then
            miPartCsts = 2
        End If
        GiUpdateEnvironment(GsUserID, "TrsListPts", miPartCsts, 1)
    End Sub

End Class
