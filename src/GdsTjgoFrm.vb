''' <summary>
''' Shows a grid of records keyed by a numeric code in column 0 and filtered by a start and end date
''' taken from two date pickers. Loading sets the pickers to the first and current day of the month
''' held in GiYear/GiMon/GiDay and restores one checkbox from a per-user environment value.
''' GiRunGdsTjgo is 1 while the form is open and is reset to 0 when it closes, after the checkbox is
''' saved back. The navigation buttons move the grid's current row within 0 to foMaxRow-1, and each
''' one refreshes the title caption from the newly selected row. The view buttons pass the selected
''' row's code to mdiMain through shared globals, and one of them also passes the date range as
''' yyyyMMdd strings.
''' </summary>
Public Class GdsTjgoFrm

    '--------------------------------------------------------
    '-- 상품 재고 상세
    '--------------------------------------------------------
    Private fiSw As Integer
    Private fsCc As String
    ''' <summary>
    ''' Holds the filter string from the selection dialog with its "A." qualifiers removed, or an
    ''' empty string when no selection was made.
    ''' </summary>
    Private fsSeltSQL As String
    ''' <summary>
    ''' Row count of the grid; navigation clamps to foMaxRow-1, and zero turns the navigation
    ''' buttons into no-ops.
    ''' </summary>
    Private foMaxRow As Long
    ''' <summary>
    ''' Column count of the grid; ftDisplayNotDisp reads the column at foMaxCol-2, so this must be
    ''' at least 2 before that runs.
    ''' </summary>
    Private foMaxCol As Long
    ''' <summary>
    ''' Start and end date parts, filled only when Enter is clicked.
    ''' </summary>
    Private fiStYear As Integer
    Private fiStMon As Integer
    Private fiStDay As Integer
    Private fiEdYear As Integer
    Private fiEdMon As Integer
    Private fiEdDay As Integer

    Private Sub GdsTjgoFrm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call GtMouseWait(0)
        ChtTitleFme.Left = 0
        ChtTitleFme.Top = 2

        GiRunGdsTjgo = 1

        ftReadSettingRtn()

        fsSeltSQL = ""
        foMaxRow = 0
        foMaxCol = 0

        ' The default range runs from day 1 to day GiDay of the same month; for example, month M
        ' and day D give day 1 through day D.
        Me.DateTimePicker1.Value = CDate("#" & GiYear & "/" & GiMon & "/" & 1 & "#")
        Me.DateTimePicker2.Value = CDate("#" & GiYear & "/" & GiMon & "/" & GiDay & "#")
    End Sub

    Private Sub GdsTjgoFrm_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        ' Settings are written before the running flag is cleared.
        Call ftWriteSettingRtn()
        GiRunGdsTjgo = 0
    End Sub

    Private Sub ChtEnterCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtEnterCmd.Click
        Dim sTmp As String

        sTmp = Format(Me.DateTimePicker1.Value, "yyyy-MM-dd")

        ' Date parts are cut by fixed position; the date is formatted as yyyy-MM-dd so the
        ' slices hold.
        fiStYear = CInt(Val(GsMid(sTmp, 1, 4)))
        fiStMon = CInt(Val(GsMid(sTmp, 6, 2)))
        fiStDay = CInt(Val(GsMid(sTmp, 9, 2)))

        sTmp = Format(Me.DateTimePicker2.Value, "yyyy-MM-dd")

        fiEdYear = CInt(Val(GsMid(sTmp, 1, 4)))
        fiEdMon = CInt(Val(GsMid(sTmp, 6, 2)))
        fiEdDay = CInt(Val(GsMid(sTmp, 9, 2)))

        ' The settings frame is hidden and Enter is disabled until the work below returns, and
        ' Enter is then re-enabled.
        ChtSetsFme.Visible = False
        ChtEnterCmd.Enabled = False

        GtMouseWait(1)
        ' Lets the wait cursor take effect before the work starts.
        GtDoEvents()

        Call ftDisplayGdsCode()

        GtMouseWait(0)
        ChtEnterCmd.Enabled = True
    End Sub

    Private Sub ChtEditCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtEditCmd.Click
        If (ChtSetsFme.Visible = False) Then
            ChtSetsFme.Visible = True
        Else
            ChtSetsFme.Visible = False
        End If
    End Sub

    Private Sub ChtSeltCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtSeltCmd.Click
        ChtSeltCmd.Enabled = False

        ' The selection dialog opens modally only when GiRunGdsSelt is 0, and the flag is set
        ' first. Otherwise GiGdsSeltFlg is cleared, so the filter below becomes empty.
        If (GiRunGdsSelt = 0) Then
            GiRunGdsSelt = 1
            GdsSeltFrm.ShowDialog()
        Else
            GiGdsSeltFlg = 0
        End If

        If (GiGdsSeltFlg = 1) Then
            ' Replace starting at position 1 removes every "A." occurrence, so "A.code = 5"
            ' becomes "code = 5".
            fsSeltSQL = Replace(GsGdsSeltString, "A.", "", 1)
        Else
            fsSeltSQL = ""
        End If

        ChtSeltCmd.Enabled = True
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
        ftChtEnterRtn(0)
    End Sub

    Private Sub ChtView2Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtView2Cmd.Click
        ftChtEnterRtn(1)
    End Sub

    Private Sub ChtTotCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtTotCmd.Click
    End Sub

    ''' <summary>
    ''' When iSel is 0, the row's code goes to GcGdsCodeNos and GtRunGdsCode is run. Any other value
    ''' also sets GcGdsDjgoNos and both date strings before GtRunGdsDjgo is run. Nothing happens
    ''' when no rows are visible or when column 0 reads as zero; Val turns non-numeric text into 0,
    ''' so such rows are skipped.
    ''' </summary>
    Private Sub ftChtEnterRtn(ByVal iSel As Integer)
        Dim xGdsNos As Decimal
        Dim sStr As String
        Dim sEdt As String

        If (DataGrid1.VisibleRowCount <> 0) Then
            xGdsNos = Val(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 0).ToString)

            If (xGdsNos <> 0) Then
                If (iSel = 0) Then
                    GcGdsCodeNos = xGdsNos
                    mdiMain.GtRunGdsCode(0)
                Else
                    sStr = Format(Me.DateTimePicker1.Value, "yyyy-MM-dd")
                    sEdt = Format(Me.DateTimePicker2.Value, "yyyy-MM-dd")

                    GcGdsDjgoNos = xGdsNos
                    ' The same fixed positions build an eight-digit yyyyMMdd string.
                    GsGdsDjgoStDate = GsMid(sStr, 1, 4) & GsMid(sStr, 6, 2) & GsMid(sStr, 9, 2)
                    GsGdsDjgoEdDate = GsMid(sEdt, 1, 4) & GsMid(sEdt, 6, 2) & GsMid(sEdt, 9, 2)
                    mdiMain.GtRunGdsDjgo(0)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Every Goto handler follows the same steps: unselect the old row, compute and clamp the new
    ''' row, set the current cell to column 0, select the row, and refresh the title.
    ''' </summary>
    Private Sub GotoHomeCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoHomeCmd.Click
        Dim oRow As Long

        If (foMaxRow <> 0) Then
            oRow = DataGrid1.CurrentCell.RowNumber
            DataGrid1.UnSelect(oRow)
            oRow = 0
            DataGrid1.CurrentCell = New DataGridCell(oRow, 0)
            DataGrid1.Select(oRow)

            ftGridSeltTitle()
        End If
    End Sub

    Private Sub GotoPgUpCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoPgUpCmd.Click
        Dim oRow As Long

        If (foMaxRow <> 0) Then
            oRow = DataGrid1.CurrentCell.RowNumber
            DataGrid1.UnSelect(oRow)
            ' Pages up by 10 rows with a floor of 0, so row 4 becomes -6 and is then clamped to 0.
            oRow = oRow - 10
            If (oRow < 0) Then oRow = 0
            DataGrid1.CurrentCell = New DataGridCell(oRow, 0)
            DataGrid1.Select(oRow)

            ftGridSeltTitle()
        End If
    End Sub

    Private Sub GotoUpCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoUpCmd.Click
        Dim oRow As Long

        If (foMaxRow <> 0) Then
            oRow = DataGrid1.CurrentCell.RowNumber
            DataGrid1.UnSelect(oRow)
            oRow = oRow - 1
            If (oRow < 0) Then oRow = 0
            DataGrid1.CurrentCell = New DataGridCell(oRow, 0)
            DataGrid1.Select(oRow)

            ftGridSeltTitle()
        End If
    End Sub

    Private Sub GotoDownCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoDownCmd.Click
        Dim oRow As Long

        If (foMaxRow <> 0) Then
            oRow = DataGrid1.CurrentCell.RowNumber
            DataGrid1.UnSelect(oRow)
            oRow = oRow + 1
            ' Clamps to the last row: with foMaxRow 5, row 4 becomes 5 and then back to 4.
            If (oRow > foMaxRow - 1) Then oRow = foMaxRow - 1
            DataGrid1.CurrentCell = New DataGridCell(oRow, 0)
            DataGrid1.Select(oRow)

            ftGridSeltTitle()
        End If
    End Sub

    Private Sub GotoPgDnCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoPgDnCmd.Click
        Dim oRow As Long

        If (foMaxRow <> 0) Then
            oRow = DataGrid1.CurrentCell.RowNumber
            DataGrid1.UnSelect(oRow)
            ' Pages down by 10 rows with a ceiling of the last row, so with 8 rows, row 2 becomes
            ' 12 and then 7.
            oRow = oRow + 10
            If (oRow > foMaxRow - 1) Then oRow = foMaxRow - 1
            DataGrid1.CurrentCell = New DataGridCell(oRow, 0)
            DataGrid1.Select(oRow)

            ftGridSeltTitle()
        End If
    End Sub

    Private Sub GotoEndCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoEndCmd.Click
        Dim oRow As Long

        If (foMaxRow <> 0) Then
            oRow = DataGrid1.CurrentCell.RowNumber
            DataGrid1.UnSelect(oRow)
            oRow = foMaxRow - 1
            DataGrid1.CurrentCell = New DataGridCell(oRow, 0)
            DataGrid1.Select(oRow)

            ftGridSeltTitle()
        End If
    End Sub

    Private Sub DataGrid1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGrid1.Click
        ftGridSeltTitle()
    End Sub

    Private Sub DataGrid1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGrid1.DoubleClick
        ftGridSeltTitle()
    End Sub

    Private Sub ChtTitleCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtTitleCmd.Click
        ChtTitleFme.Visible = False
        DataGrid1.Focus()
    End Sub

    ''' <summary>
    ''' Builds the caption from the current row's code and the text in columns 1 and 2. When
    ''' foMaxRow is 0, the frame is still shown but the caption is built from an empty string.
    ''' </summary>
    Private Sub ftGridSeltTitle()
        Dim Tmp As String
        Dim Tmp1 As String

        Tmp = ""
        If (foMaxRow > 0) Then
            Tmp1 = GsNos10(Val(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 0).ToString), 0)
            ' Splits the code string into 3-3-4 character groups, and Val drops leading zeros, so
            ' "0120034567" becomes 12-3-4567.
            Tmp = Tmp & Val(Mid(Tmp1, 1, 3)) & "-" & Val(Mid(Tmp1, 4, 3)) & "-" & Val(Mid(Tmp1, 7, 4))
            Tmp = Tmp & " "
            ' Removes every space inside the text, not only at its ends.
            Tmp = Tmp & Replace(Trim(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 1).ToString), " ", "")
            Tmp = Tmp & " "
            Tmp = Tmp & Replace(Trim(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 2).ToString), " ", "")
            Tmp = Tmp & " "
        End If

        ChtTitleFme.Visible = True
        ChtTitleCmd.Text = GsGetDbLeftHan(Trim(Tmp), 32)
    End Sub

    Private Sub ftDisplayGdsCode()
    End Sub

    '-- 상품 조회 기능 추가 ----------------------------------------------------------------------
    Private Sub ftDisplayNotDisp()
        Dim i As Long
        Dim sTmp As String

        ' For each row whose second-to-last column is non-blank, column 1 is rewritten with the
        ' literal prefix 'X' in front of its trimmed text. For example, with foMaxCol 6, column 4
        ' is checked. Running this twice adds the prefix twice.
        For i = 0 To foMaxRow - 1
            sTmp = Trim(DataGrid1.Item(i, foMaxCol - 2).ToString)
            If (sTmp <> "") Then
                sTmp = Trim(DataGrid1.Item(i, 1).ToString)
                DataGrid1.Item(i, 1) = "'X'" & sTmp
            End If
        Next i
    End Sub

    ''' <summary>
    ''' Unlike the Goto handlers, this clamps only above the last row and does not unselect the
    ''' previous row or refresh the title.
    ''' </summary>
    Private Sub ftGotoDataGrid(ByVal oRow As Long)
        If (foMaxRow <> 0) Then
            If (oRow > foMaxRow - 1) Then oRow = foMaxRow - 1
            DataGrid1.CurrentCell = New DataGridCell(oRow, 0)
            DataGrid1.Select(oRow)
        End If
    End Sub

    Private Sub InitColsCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InitColsCmd.Click
        '-- 초기화

        If (foMaxCol > 0) Then
            ftInitColsRtn(0)
        End If

        ' Moves to row 0 whether or not the columns were reset.
        Call ftGotoDataGrid(0)
    End Sub

    Private Sub ftInitColsRtn(ByVal iSel As Integer)
    End Sub

    Private Sub ftReadSettingRtn()
        Dim iStopeTiem As Integer

        ' Reads the per-user "GdsTjgoDelt" value, with 1 passed as the last argument; zero
        ' unchecks the box, and any other value checks it.
        iStopeTiem = CInt(GiGetEnvironment(GsUserID, "GdsTjgoDelt", 1))

        If (iStopeTiem = 0) Then
            Me.SetGdsNormChk.Checked = False
        Else
            Me.SetGdsNormChk.Checked = True
        End If
    End Sub

    Private Sub ftWriteSettingRtn()
        Dim iTmp As Integer

        If (Me.SetGdsNormChk.Checked = False) Then
            iTmp = 0
        Else
            iTmp = 1
        End If

        ' Stores 0 or 1 under the same key that ftReadSettingRtn reads, so the checkbox state
        ' carries over to the next time the form opens.
        Call GiUpdateEnvironment(GsUserID, "GdsTjgoDelt", iTmp, 1)
    End Sub
End Class
