''' <summary>
''' A form that collects a date range and one of eight numbered options (2 to 9), lists rows in
''' DataGrid1 and hands the current row's code to other screens through shared globals. The stored
''' checkbox and option are read on load and saved again on close. GiRunExtTjgo is 1 while the form
''' is open. Row navigation, the title strip and the hand-off all key off the current grid cell, and
''' navigation needs foMaxRow to be above zero. The option in fiExtChitIO is refreshed from the
''' radio buttons on each Enter click and again on close.
''' </summary>
Public Class ExtTjgoFrm
    Dim fiSw As Integer
    Dim fsCc As String
    ''' <summary>
    ''' Row filter from the selection dialog with every "A." removed; it is cleared on load and
    ''' whenever the dialog is not confirmed.
    ''' </summary>
    Dim fsSeltSQL As String

    ''' <summary>
    ''' Row and column counts of the grid; every navigation handler exits while foMaxRow is 0, and
    ''' ftDisplayNotDisp reads column foMaxCol - 2.
    ''' </summary>
    Dim foMaxRow As Long
    Dim foMaxCol As Long
    ''' <summary>
    ''' Start and end date parts, split out of the two pickers by ChtEnterCmd_Click.
    ''' </summary>
    Dim fiStYear As Integer
    Dim fiStMon As Integer
    Dim fiStDay As Integer
    Dim fiEdYear As Integer
    Dim fiEdMon As Integer
    Dim fiEdDay As Integer
    ''' <summary>
    ''' Selected option from 2 to 9, falling back to 8; fiExtViewIO copies it once a display
    ''' finishes.
    ''' </summary>
    Dim fiExtChitIO As Integer
    Dim fiExtViewIO As Integer

    Private Sub ExtTjgoFrm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call GtMouseWait(0)
        ChtTitleFme.Left = 0
        ChtTitleFme.Top = 2
        ' Cleared again in ExtTjgoFrm_Closed.
        GiRunExtTjgo = 1

        ' Settings are read first so the stored option is already checked before the user can
        ' press Enter.
        Call ftReadSettingRtn()

        fsSeltSQL = "" : foMaxRow = 0 : foMaxCol = 0
        ' The range defaults from day 1 of giMon in giYear up to giDay of that month.
        DateTimePicker1.Value = "#" & giYear & "/" & giMon & "/" & 1 & "#"
        DateTimePicker2.Value = "#" & giYear & "/" & giMon & "/" & giDay & "#"

    End Sub

    Private Sub ExtTjgoFrm_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        ' Settings are saved before the open flag is cleared.
        Call ftWriteSettingRtn()
        GiRunExtTjgo = 0
    End Sub
    Private Sub ChtEnterCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtEnterCmd.Click
        Dim Tdate As String

        ' Starting at 8 keeps the value at 8 when no option is checked, matching the fallback used
        ' in ftReadSettingRtn.
        fiExtChitIO = 8
        If ChtSetIO2Opt.Checked = True Then fiExtChitIO = 2
        If ChtSetIO3Opt.Checked = True Then fiExtChitIO = 3
        If ChtSetIO4Opt.Checked = True Then fiExtChitIO = 4
        If ChtSetIO5Opt.Checked = True Then fiExtChitIO = 5
        If ChtSetIO6Opt.Checked = True Then fiExtChitIO = 6
        If ChtSetIO7Opt.Checked = True Then fiExtChitIO = 7
        If ChtSetIO8Opt.Checked = True Then fiExtChitIO = 8
        If ChtSetIO9Opt.Checked = True Then fiExtChitIO = 9

        Tdate = Format(DateTimePicker1.Value, "yyyy-MM-dd")
        ' The date is formatted as yyyy-MM-dd, so the fixed slices hold.
        fiStYear = Val(GsMid(Tdate, 1, 4)) : fiStMon = Val(GsMid(Tdate, 6, 2)) : fiStDay = Val(GsMid(Tdate, 9, 2))
        Tdate = Format(DateTimePicker2.Value, "yyyy-MM-dd")
        fiEdYear = Val(GsMid(Tdate, 1, 4)) : fiEdMon = Val(GsMid(Tdate, 6, 2)) : fiEdDay = Val(GsMid(Tdate, 9, 2))

        ' The Enter button stays disabled while the display runs, so it cannot be started again;
        ' GtDoEvents lets the form repaint first.
        ChtSetsFme.Visible = False
        ChtEnterCmd.Enabled = False
        Call GtMouseWait(1)
        Call GtDoEvents()
        Call ftDisplayGdsCode()
        Call GtMouseWait(0)
        ChtEnterCmd.Enabled = True

        ' This is set after the display, so during ftDisplayGdsCode fiExtViewIO still holds the
        ' option from the previous run.
        fiExtViewIO = fiExtChitIO
    End Sub

    Private Sub ChtEditCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtEditCmd.Click
        ' Toggles the settings frame.
        If ChtSetsFme.Visible = False Then
            ChtSetsFme.Visible = True
        Else
            ChtSetsFme.Visible = False
        End If
    End Sub

    Private Sub ChtSeltCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtSeltCmd.Click
        ' Disabled for the duration so a second click cannot open the dialog again.
        ChtSeltCmd.Enabled = False
        ' GiRunGdsSelt blocks a second dialog; when it is already set, GiGdsSeltFlg is forced to 0
        ' and the filter is cleared below.
        If GiRunGdsSelt = 0 Then
            GiRunGdsSelt = 1
            GdsSeltFrm.ShowDialog()
        Else
            GiGdsSeltFlg = 0
        End If
        If GiGdsSeltFlg = 1 Then
            ' For example, "A.Code = 5" becomes "Code = 5".
            fsSeltSQL = Replace(GsGdsSeltString, "A.", "")
        Else
            fsSeltSQL = ""
        End If
        ChtSeltCmd.Enabled = True
    End Sub
    '설정 미사용
    Private Sub ChtSetsCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtSetsCmd.Click
    End Sub
    '출력 미사용
    Private Sub ChtPrintCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtPrintCmd.Click
    End Sub

    Private Sub ChtExitCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtExitCmd.Click
        Me.Close()
    End Sub

    Private Sub ChtCloseCmd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtCloseCmd.Click
        ChtSetsFme.Visible = False
    End Sub

    Private Sub ChtViewCmd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtViewCmd.Click
        ' Option 0 opens the code screen; ChtView2Cmd passes 1 for the date-range screen.
        Call ftChtEnterRtn(0)
    End Sub
    Private Sub ChtView2Cmd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtView2Cmd.Click
        Call ftChtEnterRtn(1)
    End Sub
    '소계 미사용
    Private Sub ChtTotCmd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtTotCmd.Click
    End Sub

    ''' <summary>
    ''' Reads column 0 of the current row through Val, so blank or non-numeric text gives 0 and
    ''' nothing opens. With iSel 0 only GcGdsCodeNos is set; otherwise the option, the code and both
    ''' dates are stored first.
    ''' </summary>
    Private Sub ftChtEnterRtn(ByVal iSel As Integer)
        Dim fcGdsCodeNos As Decimal
        Dim fsStDate As String
        Dim fsEdDate As String

        With Me
            ' Skips everything when the grid shows no rows.
            If DataGrid1.VisibleRowCount <> 0 Then
                fcGdsCodeNos = Val((DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 0)).ToString)

                If fcGdsCodeNos <> 0 Then
                    If iSel = 0 Then
                        GcGdsCodeNos = fcGdsCodeNos
                        mdiMain.GtRunGdsCode(0)
                    Else
                        fsStDate = Format(DateTimePicker1.Value, "yyyy-MM-dd")
                        fsEdDate = Format(DateTimePicker2.Value, "yyyy-MM-dd")
                        ' This is the option from the last Enter click or from the loaded setting,
                        ' not the current radio state.
                        GiExtDjgoNos = fiExtChitIO
                        GcExtDjgoNos = fcGdsCodeNos
                        ' Dashes are dropped, so yyyy-MM-dd becomes yyyyMMdd.
                        GsExtDjgoStDate = GsMid(fsStDate, 1, 4) & GsMid(fsStDate, 6, 2) & GsMid(fsStDate, 9, 2)
                        GsExtDjgoEdDate = GsMid(fsEdDate, 1, 4) & GsMid(fsEdDate, 6, 2) & GsMid(fsEdDate, 9, 2)
                        mdiMain.GtRunExtDjgo(0)
                    End If

                End If
            End If
        End With
    End Sub

    Private Sub GotoHomeCmd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles GotoHomeCmd.Click
        Dim fiNextSW As Long

        If foMaxRow = 0 Then Exit Sub
        ' The old row is unselected before the move, so only one row stays highlighted.
        fiNextSW = DataGrid1.CurrentCell.RowNumber
        DataGrid1.UnSelect(fiNextSW)
        fiNextSW = 0
        DataGrid1.CurrentCell = New DataGridCell(fiNextSW, 0)
        DataGrid1.Select(fiNextSW)
        Call ftGridSeltTitle()
    End Sub
    Private Sub GotoPgUpCmd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles GotoPgUpCmd.Click
        Dim fiNextSW As Long

        If foMaxRow = 0 Then Exit Sub
        fiNextSW = DataGrid1.CurrentCell.RowNumber
        DataGrid1.UnSelect(fiNextSW)
        ' Moves ten rows up and stops at row 0; from row 4, 4 - 10 = -6 clamps to 0.
        fiNextSW = fiNextSW - 10
        If fiNextSW < 0 Then fiNextSW = 0
        DataGrid1.CurrentCell = New DataGridCell(fiNextSW, 0)
        DataGrid1.Select(fiNextSW)
        Call ftGridSeltTitle()
    End Sub
    Private Sub GotoUpCmd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles GotoUpCmd.Click
        Dim fiNextSW As Long

        If foMaxRow = 0 Then Exit Sub
        fiNextSW = DataGrid1.CurrentCell.RowNumber
        DataGrid1.UnSelect(fiNextSW)
        fiNextSW = fiNextSW - 1
        If fiNextSW < 0 Then fiNextSW = 0
        DataGrid1.CurrentCell = New DataGridCell(fiNextSW, 0)
        DataGrid1.Select(fiNextSW)
        Call ftGridSeltTitle()
    End Sub

    Private Sub GotoDownCmd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles GotoDownCmd.Click
        Dim fiNextSW As Long

        If foMaxRow = 0 Then Exit Sub
        fiNextSW = DataGrid1.CurrentCell.RowNumber
        DataGrid1.UnSelect(fiNextSW)
        fiNextSW = fiNextSW + 1
        ' Stops at the last row; with foMaxRow 5, row 4 + 1 = 5 clamps to 4.
        If fiNextSW > foMaxRow - 1 Then fiNextSW = foMaxRow - 1
        DataGrid1.CurrentCell = New DataGridCell(fiNextSW, 0)
        DataGrid1.Select(fiNextSW)
        Call ftGridSeltTitle()
    End Sub
    Private Sub GotoPgDnCmd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles GotoPgDnCmd.Click
        Dim fiNextSW As Long

        If foMaxRow = 0 Then Exit Sub
        fiNextSW = DataGrid1.CurrentCell.RowNumber
        DataGrid1.UnSelect(fiNextSW)
        ' Moves ten rows down and stops at the last row; with foMaxRow 8, row 3 + 10 = 13 clamps
        ' to 7.
        fiNextSW = fiNextSW + 10
        If fiNextSW > foMaxRow - 1 Then fiNextSW = foMaxRow - 1
        DataGrid1.CurrentCell = New DataGridCell(fiNextSW, 0)
        DataGrid1.Select(fiNextSW)
        Call ftGridSeltTitle()
    End Sub
    Private Sub GotoEndCmd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles GotoEndCmd.Click
        Dim fiNextSW As Long

        If foMaxRow = 0 Then Exit Sub
        fiNextSW = DataGrid1.CurrentCell.RowNumber
        DataGrid1.UnSelect(fiNextSW)
        fiNextSW = foMaxRow - 1
        DataGrid1.CurrentCell = New DataGridCell(fiNextSW, 0)
        DataGrid1.Select(fiNextSW)
        Call ftGridSeltTitle()
    End Sub

    ''' <summary>
    ''' Each click refreshes the title strip for the current row.
    ''' </summary>
    Private Sub DataGrid1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGrid1.Click
        Call ftGridSeltTitle()
    End Sub
    Private Sub DataGrid1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGrid1.DoubleClick
        Call ftGridSeltTitle()
    End Sub

    Private Sub ChtTitleCmd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtTitleCmd.Click
        ' Hides the title strip and gives focus back to the grid.
        ChtTitleFme.Visible = False
        DataGrid1.Focus()
    End Sub
    ''' <summary>
    ''' Builds a title from the current row: the code is padded by GsNos10 and sliced at characters
    ''' 1-3, 4-6 and 7-10, and Val drops leading zeros, so "0010020003" gives "1-2-3". Columns 1 and
    ''' 2 follow with inner spaces removed, and the result is cut to 32 by GsGetDbLeftHan. With
    ''' foMaxRow at 0 the strip is still shown, but empty.
    ''' </summary>
    Private Sub ftGridSeltTitle()
        Dim STemp As String
        Dim fsTemp As String
        Dim fcGdsCodeNos As Decimal

        fsTemp = ""
        If foMaxRow > 0 Then
            fcGdsCodeNos = Val((DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 0)).ToString)
            STemp = GsNos10(fcGdsCodeNos, 0)
            fsTemp = fsTemp & Val(Mid(STemp, 1, 3)) & "-" & Val(Mid(STemp, 4, 3)) & "-" & Val(Mid(STemp, 7, 4))
            fsTemp = fsTemp & " " & Replace(Trim((DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 1)).ToString), " ", "")
            fsTemp = fsTemp & " " & Replace(Trim((DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 2)).ToString), " ", "")
            fsTemp = fsTemp & " "
        End If
        ChtTitleFme.Visible = True
        ChtTitleCmd.Text = GsGetDbLeftHan(Trim(fsTemp), 32)
    End Sub
    Private Sub ftDisplayGdsCode()

    End Sub
    ''' <summary>
    ''' Marks each row whose column foMaxCol - 2 is not blank by putting the literal text 'X' in
    ''' front of column 1. A second call would add the mark again.
    ''' </summary>
    Private Sub ftDisplayNotDisp()
        Dim STemp As String
        Dim fiRow As Long

        For fiRow = 0 To foMaxRow - 1
            STemp = Trim((DataGrid1.Item(fiRow, foMaxCol - 2)).ToString)
            If STemp <> "" Then
                STemp = Trim((DataGrid1.Item(fiRow, 1)).ToString)
                DataGrid1.Item(fiRow, 1) = "'X'" & STemp
            End If
        Next
    End Sub
    ''' <summary>
    ''' Only the upper bound is clamped, and the previous selection is not cleared here.
    ''' </summary>
    Private Sub ftGotoDataGrid(ByVal oRow As Long)
        If foMaxRow = 0 Then Exit Sub
        If oRow > foMaxRow - 1 Then oRow = foMaxRow - 1
        DataGrid1.CurrentCell = New DataGridCell(oRow, 0)
        DataGrid1.Select(oRow)
    End Sub
    Private Sub InitColsCmd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles InitColsCmd.Click
        ' Column reset only runs when columns exist; the move to row 0 does nothing while foMaxRow
        ' is 0.
        If foMaxCol > 0 Then
            Call ftInitColsRtn(0)
        End If
        Call ftGotoDataGrid(0)
    End Sub
    Private Sub ftInitColsRtn(ByVal iSel As Integer)

    End Sub
    Private Sub ftReadSettingRtn()
        Dim GetSetting As Integer

        ' Any nonzero stored value checks the box.
        GetSetting = giGetEnvironment(gsUserID, "ExtTjgoDelt", 1)
        If GetSetting = 0 Then
            SetGdsNormChk.Checked = False
        Else
            SetGdsNormChk.Checked = True
        End If

        fiExtChitIO = giGetEnvironment(gsUserID, "ExtTjgoIO", 1)
        ' Values outside 2 to 9 fall back to 8.
        If fiExtChitIO < 2 Or fiExtChitIO > 9 Then fiExtChitIO = 8
        If fiExtChitIO = 2 Then ChtSetIO2Opt.Checked = True
        If fiExtChitIO = 3 Then ChtSetIO3Opt.Checked = True
        If fiExtChitIO = 4 Then ChtSetIO4Opt.Checked = True
        If fiExtChitIO = 5 Then ChtSetIO5Opt.Checked = True
        If fiExtChitIO = 6 Then ChtSetIO6Opt.Checked = True
        If fiExtChitIO = 7 Then ChtSetIO7Opt.Checked = True
        If fiExtChitIO = 8 Then ChtSetIO8Opt.Checked = True
        If fiExtChitIO = 9 Then ChtSetIO9Opt.Checked = True

    End Sub
    Private Sub ftWriteSettingRtn()
        Dim UpdValue As Integer

        ' The checkbox is stored as 0 or 1, which ftReadSettingRtn reads back.
        If SetGdsNormChk.Checked = False Then
            UpdValue = 0
        Else
            UpdValue = 1
        End If
        Call giUpdateEnvironment(gsUserID, "ExtTjgoDelt", UpdValue, 1)

        ' Recomputes the option from the radio buttons in the same way as ChtEnterCmd_Click, so an
        ' option changed without pressing Enter is still saved.
        fiExtChitIO = 8
        If ChtSetIO2Opt.Checked = True Then fiExtChitIO = 2
        If ChtSetIO3Opt.Checked = True Then fiExtChitIO = 3
        If ChtSetIO4Opt.Checked = True Then fiExtChitIO = 4
        If ChtSetIO5Opt.Checked = True Then fiExtChitIO = 5
        If ChtSetIO6Opt.Checked = True Then fiExtChitIO = 6
        If ChtSetIO7Opt.Checked = True Then fiExtChitIO = 7
        If ChtSetIO8Opt.Checked = True Then fiExtChitIO = 8
        If ChtSetIO9Opt.Checked = True Then fiExtChitIO = 9
        Call giUpdateEnvironment(gsUserID, "ExtTjgoIO", fiExtChitIO, 1)
    End Sub
End Class
