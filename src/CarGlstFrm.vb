' Totals goods loaded (EctSangHa 0) and unloaded (EctSangHa 1) per product over a chosen date
' range, optionally narrowed to one employee and to a goods selection, then shows, prints and logs
' the result. ChtEnterCmd_Click copies the pickers and inputs into form fields, then
' ftDisplayGdsCode runs one SQL Server CE query into DataGrid1. It hands off to ftInitColsRtn for
' the column layout and to ftDisplayNotDisp for formatting, box/each splits, amounts and the
' totals written into row 0. Navigation buttons, the title bar and ftChtEnterRtn all work from the
' current grid row, bounded by foMaxRow. Printing reads the already formatted grid cells back, so
' it only produces output after a query has filled the grid. Modal helper dialogs are guarded by
' shared run flags and report back through shared globals.
Imports System.Data.SqlServerCe

Imports Bluebird.BIP.Printer


'========================================================================================
'
'       차량상품집계 (CarGlstFrm)
'
'========================================================================================
''' <summary>
''' Form that totals goods loaded and unloaded over a date range, optionally for one employee. Row 0
''' of the grid always holds the grand totals.
''' </summary>
Public Class CarGlstFrm
    '----------------------------------------------------------------------------------------
    Dim fiSw As Integer
    '----------------------------------------------------------------------------------------
    Dim fsSeltSQL As String
    '----------------------------------------------------------------------------------------
    Dim foMaxRow As Long                  '-- Grid Users Row Limit
    ''' <summary>
    ''' Set to 18 once a query finishes, matching the 18 column aliases in the SQL and the header
    ''' list in ftInitColsRtn; it stays 0 until then, which keeps InitColsCmd from building styles.
    ''' </summary>
    Dim foMaxCol As Long                  '-- Grid Users Column Limit
    '----------------------------------------------------------------------------------------
    Dim fiStYear As Integer
    ''' <summary>
    ''' fiStYear through fiEdDay hold the range parsed from the two pickers in ChtEnterCmd_Click;
    ''' ftDisplayGdsCode turns them into the yyyyMMdd bounds of the query.
    ''' </summary>
    Dim fiStMon As Integer
    Dim fiStDay As Integer
    Dim fiEdYear As Integer
    Dim fiEdMon As Integer
    Dim fiEdDay As Integer
    '----------------------------------------------------------------------------------------
    Dim fcSetPsnKey As Decimal
    ''' <summary>
    ''' foSetPsnNo and fcSetPsnKey are either both filled or both zeroed by ftDisplayPsnName; a
    ''' nonzero fcSetPsnKey adds an EctPsnKey condition to the query.
    ''' </summary>
    Dim foSetPsnNo As Long
    ''' <summary>
    ''' Zeroed on load; when nonzero the query adds an EctTrsKey condition.
    ''' </summary>
    Dim fcSetTrsKey As Decimal
    Dim foSetTrsNo As Long

    '----------------------------------------------------------------------------------------
    Dim BbPrt As New Printer

    '----------------------------------------------------------------------------------------
    Dim foPrtPsnNo As Long
    ''' <summary>
    ''' These print fields are a snapshot taken in ChtEnterCmd_Click, so the printed heading and the
    ''' log describe the last query run rather than whatever the inputs hold at print time.
    ''' </summary>
    Dim fsPrtPsnName As String
    Dim foPrtTrsNo As Long
    Dim fsPrtTrsName As String
    Dim fiPrtStYear As Integer
    Dim fiPrtStMon As Integer
    Dim fiPrtStDay As Integer
    Dim fiPrtEdYear As Integer
    Dim fiPrtEdMon As Integer
    Dim fiPrtEdDay As Integer
    ''' <summary>
    ''' Date parts taken from GiYear, GiMon and GiDay when printing starts and passed to the log
    ''' insert.
    ''' </summary>
    Dim fiPrtYear As Integer
    Dim fiPrtMon As Integer
    Dim fiPrtDay As Integer
    Dim foPrtChtNo As Long

    Dim fsPrtIO As String
    ''' <summary>
    ''' Per-row buffers that ftLinePrint0List refills from each grid row before printing it.
    ''' </summary>
    Dim fiPrtChtPda As Integer
    Dim fsPrtChtPsnName As String
    Dim fsPrtChtTrsName As String
    Dim fsPrtGcdNo As String
    Dim fsPrtGcdName As String
    Dim fsPrtGcdKyg As String
    Dim fsPrtGcdBarcode As String
    Dim fcPrtSaSu As Decimal
    Dim fcPrtHaSu As Decimal
    Dim fcPrtGcdBoxSu As Decimal
    ''' <summary>
    ''' Running load and unload totals, reset at the start of each printout and summed only over the
    ''' rows actually printed.
    ''' </summary>
    Dim fcPrtSaTSu As Decimal
    Dim fcPrtHaTSu As Decimal
    ''' <summary>
    ''' Footer stamp: the two-digit PDA number plus the date and time text captured when printing
    ''' starts.
    ''' </summary>
    Dim fsPrtPda As String
    Dim fsPrtDate As String
    Dim fsPrtTime As String

    '========================================================================================
    Private Sub CarGlstFrm_Load(ByVal sender As Object, _
                             ByVal e As System.EventArgs) Handles MyBase.Load
        '----------------------------------------------------------------------------------------
        '----------------------------------------------------------------------------------------
        Call GtMouseWait(0)
        '----------------------------------------------------------------------------------------
        ChtTitleFme.Left = 0
        ' The title frame is pinned to the top-left corner; ftGridSeltTitle later shows it over
        ' the grid.
        ChtTitleFme.Top = 2

        ' Marks this form as open in a shared run flag; CarGlstFrm_Closed puts it back to 0.
        GiRunCarGlst = 1                          'RUN_상품집계 (0:Stop, 1:Run) 

        ' Restores the saved sort choice into the two order options before any query reads them.
        Call ftReadSettingRtn()
        '
        fsSeltSQL = ""
        '
        foMaxRow = 0
        ' Zero rows and columns make the navigation, print and InitCols handlers do nothing until
        ' a query runs.
        foMaxCol = 0
        '
        fcSetPsnKey = 0
        foSetPsnNo = 0
        '
        fcSetTrsKey = 0
        ' With no employee or trading-partner key the first query runs unfiltered.
        foSetTrsNo = 0
        '
        DateTimePicker1.Value = "#" & giYear & "/" & giMon & "/" & giDay & "#"
        DateTimePicker2.Value = "#" & giYear & "/" & giMon & "/" & giDay & "#"
        '
    End Sub

    Private Sub CarGlstFrm_Closed(ByVal sender As Object, _
                 ByVal e As System.EventArgs) Handles MyBase.Closed
        ' Saves the current sort option for this user so the next load restores it.
        Call ftWriteSettingRtn()

        ' Clears the run flag set on load.
        GiRunCarGlst = 0                          'RUN_상품집계 (0:Stop, 1:Run) 
    End Sub
    '========================================================================================
    Private Sub ChtEnterCmd_Click(ByVal sender As System.Object, _
                                  ByVal e As System.EventArgs) Handles ChtEnterCmd.Click
        '-------------------------------------------------------------------------------------
        Dim sDate As String
        ' The date is formatted as yyyy-MM-dd for the Mid positions. For "yyyy-03-05" this
        ' yields month 3 and day 5.
        sDate = Format(DateTimePicker1.Value, "yyyy-MM-dd")
        fiStYear = Val(GsMid(sDate, 1, 4))
        fiStMon = Val(GsMid(sDate, 6, 2))
        fiStDay = Val(GsMid(sDate, 9, 2))

        ' An end date before the start date makes the BETWEEN conditions match nothing, so only
        ' the blank ComCode row comes back.
        sDate = Format(DateTimePicker2.Value, "yyyy-MM-dd")
        fiEdYear = Val(GsMid(sDate, 1, 4))
        fiEdMon = Val(GsMid(sDate, 6, 2))
        fiEdDay = Val(GsMid(sDate, 9, 2))
        '
        foPrtPsnNo = Val(ChtPsnNoTxt.Text)
        fsPrtPsnName = Trim(ChtPsnNameTxt.Text)
        ' Clearing the partner fields means the printout's 거래처 line is skipped and the log's
        ' partner name stays empty for this form.
        foPrtTrsNo = 0
        fsPrtTrsName = ""
        '
        fiPrtStYear = fiStYear
        fiPrtStMon = fiStMon
        fiPrtStDay = fiStDay
        fiPrtEdYear = fiEdYear
        fiPrtEdMon = fiEdMon
        fiPrtEdDay = fiEdDay
        '
        ChtSetsFme.Visible = False
        ' Disabled while the query runs so a second click cannot start another fill.
        ChtEnterCmd.Enabled = False
        '
        Call GtMouseWait(1)
        '
        Call GtDoEvents()
        ' GtDoEvents first lets the hidden frame and the wait cursor appear before the blocking
        ' query starts.
        Call ftDisplayGdsCode()
        '
        Call GtMouseWait(0)
        '
        ChtEnterCmd.Enabled = True
        '
    End Sub

    Private Sub ChtEditCmd_Click(ByVal sender As System.Object, _
                                 ByVal e As System.EventArgs) Handles ChtEditCmd.Click
        ' Toggles the settings frame; ChtEnterCmd_Click and ChtCloseCmd_Click also hide it.
        If ChtSetsFme.Visible = False Then
            ChtSetsFme.Visible = True
        Else
            ChtSetsFme.Visible = False
        End If
        '
    End Sub
    '========================================================================================
    Private Sub ChtSeltCmd_Click(ByVal sender As System.Object, _
                                 ByVal e As System.EventArgs) Handles ChtSeltCmd.Click
        '
        ChtSeltCmd.Enabled = False
        '
        If GiRunGdsSelt = 0 Then
            ' The run flag is set before the modal dialog opens; if it is already set the dialog
            ' is not shown and the selection is treated as cancelled.
            GiRunGdsSelt = 1
            GdsSeltFrm.ShowDialog()
        Else
            GiGdsSeltFlg = 0
        End If
        '
        If GiGdsSeltFlg = 1 Then
            ' The selection string is spliced into the WHERE clause right after GcdNo>0; the A.
            ' prefixes are stripped because this query names its columns without table aliases.
            fsSeltSQL = Replace(GsGdsSeltString, "A.", "")
        Else
            ' A cancelled or blocked selection removes any earlier goods filter.
            fsSeltSQL = ""
        End If
        '
        ChtSeltCmd.Enabled = True
        '
    End Sub
    '========================================================================================
    Private Sub ChtSetsCmd_Click(ByVal sender As System.Object, _
                                 ByVal e As System.EventArgs) Handles ChtSetsCmd.Click
        '
    End Sub
    '========================================================================================
    Private Sub ChtPrintCmd_Click(ByVal sender As System.Object, _
                             ByVal e As System.EventArgs) Handles ChtPrintCmd.Click
        '----------------------------------------------------------------------------------------
        ChtPrintCmd.Enabled = False
        '----------------------------------------------------------------------------------------
        GsPrnConfigForm = "CarGlst"
        ' These shared settings tell PrnConfigFrm which form is printing and give it only this
        ' title; every other title, range and option slot is blanked so values left by another
        ' caller do not carry over.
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
        '
        GsPsnHelpStr = ""
        '----------------------------------------------------------------------------------------
        If GiRunPrnConfig = 0 Then
            ' Same run-flag guard as the other dialogs: if the dialog is already running, the flag
            ' is forced to 0 and nothing prints.
            GiRunPrnConfig = 1                  'RUN_유비WPhone_프린터설정 (0:Stop, 1:Run) 
            '----------------------------------------------------------------------------------------
            PrnConfigFrm.ShowDialog()
        Else
            GiPrnConfigFlg = 0
        End If
        '----------------------------------------------------------------------------------------
        ChtPrintCmd.Enabled = True
        '----------------------------------------------------------------------------------------
        If GiPrnConfigFlg = 1 Then
            ' Printing happens only when the dialog confirmed and left title option 0 selected;
            ' the button stays disabled for the whole printout.
            ChtPrintCmd.Enabled = False
            '----------------------------------------------------------------------------------------
            Call GtMouseWait(1)
            '----------------------------------------------------------------------------------------
            Call GtDoEvents()
            '----------------------------------------------------------------------------------------
            If GiPrnConfigTitle = 0 Then Call ftLinePrint0List()
            '----------------------------------------------------------------------------------------
            Call GtMouseWait(0)
            '----------------------------------------------------------------------------------------
            ChtPrintCmd.Enabled = True
            '----------------------------------------------------------------------------------------
        End If
        '----------------------------------------------------------------------------------------
    End Sub
    '========================================================================================
    Private Sub ftLinePrint0List()
        '----------------------------------------------------------------------------------------
        Dim ii As Long
        Dim iRc As Integer
        '-------------------------------------------------------------------------------------
        If DataGrid1.VisibleRowCount = 0 Then Exit Sub
        '----------------------------------------------------------------------------------------
        If GiPrtYes(0) <> 1 Then Exit Sub
        '----------------------------------------------------------------------------------------
        If BbPrt.IsOpened = True Then BbPrt.Close()
        '----------------------------------------------------------------------------------------
        Call BbPrt.SetDensity(3)
        ' Density and line spacing are applied after any open port is closed and before Open(0).
        Call BbPrt.SetLineSpacing(24)
        Call BbPrt.Open(0)
        '----------------------------------------------------------------------------------------
        fsPrtPda = GsRight("00" & giDB_PdaNo, 2)
        ' Stamp text and the log date are captured once, at the start of the printout.
        fsPrtDate = GsNowDate8(1)
        fsPrtTime = GsNowTime6(1)
        fiPrtYear = GiYear
        fiPrtMon = GiMon
        fiPrtDay = GiDay
        '----------------------------------------------------------------------------------------
        Call BbPrt.PrintText("    차량상품집계" & vbCrLf, 24)
        '----------------------------------------------------------------------------------------
        Call BbPrt.PrintText(" " & vbCrLf, 0)
        '----------------------------------------------------------------------------------------
        If foPrtPsnNo <> 0 Then
            ' Employee and partner lines print only for nonzero numbers; the number is
            ' right-aligned in six characters, e.g. 123 becomes three spaces then 123, and the
            ' name is cut to 24 by GsGetDbLeftHan.
            Call BbPrt.PrintText("[담당자] " & GsRight(Space(6) & foPrtPsnNo, 6) & ":" & GsGetDbLeftHan(fsPrtPsnName, 24) & vbCrLf, 0)
        End If
        If foPrtTrsNo <> 0 Then
            Call BbPrt.PrintText("[거래처] " & GsRight(Space(6) & foPrtTrsNo, 6) & ":" & GsGetDbLeftHan(fsPrtTrsName, 24) & vbCrLf, 0)
        End If
        ' The period always prints, taken from the snapshot of the last query.
        Call BbPrt.PrintText("[기  간] " & GsDateFormat8(fiPrtStYear,fiPrtStMon,fiPrtStDay,1) & " ~ " & GsDateFormat8(fiPrtEdYear,fiPrtEdMon,fiPrtEdDay,1) &  "        " & vbCrLf, 0)
        '----------------------------------------------------------------------------------------
        Call BbPrt.PrintText("========================================" & vbCrLf, 0)
        ' Each item takes two printed lines, name, spec and barcode, then load and unload
        ' quantities with their box/each split and the box size, matching these two heading rows.
        Call BbPrt.PrintText("상품명            규격     바코드       " & vbCrLf, 0)
        Call BbPrt.PrintText("   상차 (Box/ Ea )   하차 (Box/ Ea )입수" & vbCrLf, 0)
        Call BbPrt.PrintText("========================================" & vbCrLf, 0)
        '-------------------------------------------------------------------------------------
        fcPrtSaTSu = 0
        fcPrtHaTSu = 0
        '----------------------------------------------------------------------------------------
        For ii = 0 To foMaxRow - 1
            '----------------------------------------------------------------------------------------
            fsPrtGcdNo = Trim(DataGrid1(ii, 0).ToString)
            fsPrtGcdName = Trim(DataGrid1(ii, 1).ToString)
            fsPrtGcdKyg = Trim(DataGrid1(ii, 2).ToString)
            fsPrtGcdBarcode = Trim(DataGrid1(ii, 11).ToString)
            '----------------------------------------------------------------------------------------
            fcPrtSaSu = GcStrToCurrency(DataGrid1(ii, 4).ToString)
            fcPrtHaSu = GcStrToCurrency(DataGrid1(ii, 8).ToString)
            fcPrtGcdBoxSu = GcStrToCurrency(DataGrid1(ii, 5).ToString)
            '----------------------------------------------------------------------------------------
            If Val(GsRight(fsPrtGcdNo, 4)) <> 0 Then
                Call BbPrt.PrintText("" & GsGetDbLeftHanSpace(fsPrtGcdName, 18) & "" & GsGetDbLeftHanSpace(fsPrtGcdKyg, 8) & " " & GsGetDbLeftHanSpace(fsPrtGcdBarcode, 13) & vbCrLf, 0)
                ' A box size of zero prints as a dash; any value is right-aligned in four
                ' characters, e.g. 12 prints as two spaces then 12.
                Call BbPrt.PrintText("" & GsSu8String(fcPrtSaSu) & GsSuToBoxEa10(fcPrtSaSu, fcPrtGcdBoxSu) & GsSu8String(fcPrtHaSu) & GsSuToBoxEa10(fcPrtHaSu, fcPrtGcdBoxSu) & GsRight(Space(4) + IIf(fcPrtGcdBoxSu = 0, "-", CStr(fcPrtGcdBoxSu)), 4) & vbCrLf, 0)
                ' Totals add the quantities of printed rows only.
                fcPrtSaTSu = fcPrtSaTSu + fcPrtSaSu
                fcPrtHaTSu = fcPrtHaTSu + fcPrtHaSu
            End If
            '----------------------------------------------------------------------------------------
        Next
        '----------------------------------------------------------------------------------------
        Call BbPrt.PrintText("----------------------------------------" & vbCrLf, 0)
        Call BbPrt.PrintText("합    계                                " & vbCrLf, 0)
        ' The sums line puts ten blank characters where each item line carries its GsSuToBoxEa10
        ' box/each text, so the two totals follow the item line's layout.
        Call BbPrt.PrintText("" & GsSu8String(fcPrtSaTSu) & Space(10) & GsSu8String(fcPrtHaTSu) & Space(10) & Space(4) & vbCrLf, 0)
        Call BbPrt.PrintText("========================================" & vbCrLf, 0)
        Call BbPrt.PrintText(" PdaNo:" & fsPrtPda & " Date:" & fsPrtDate & " Time:" & fsPrtTime & " " & vbCrLf, 0)
        ' Trailing blank lines advance the paper after the footer.
        Call BbPrt.PrintText(" " & vbCrLf, 0)
        Call BbPrt.PrintText(" " & vbCrLf, 0)
        Call BbPrt.PrintText(" " & vbCrLf, 0)
        Call BbPrt.PrintText(" " & vbCrLf, 0)
        Call BbPrt.PrintText(" " & vbCrLf, 0)
        '----------------------------------------------------------------------------------------
        iRc = BbPrt.WaitUntilPrintEnd()
        '----------------------------------------------------------------------------------------
        Call BbPrt.Close()
        '----------------------------------------------------------------------------------------
        If iRc = 0 Then MsgBox("* 출력완료 !")
        ' Return codes 0, 1 and 3 each get a message; any other code from WaitUntilPrintEnd passes
        ' silently, and the port is already closed in every case.
        If iRc = 1 Then MsgBox("* 용지부족 !")
        If iRc = 3 Then MsgBox("* 과열대기 !")
        '----------------------------------------------------------------------------------------
        GsClgText = "차량상품집계" & vbCrLf
        GsClgText = GsClgText & "[[ PDA -> " & GsGetDbLeftHan(giDBA_Selt & ":" & gsDB_Bigo & "[" & gsUserName & "]", 30) & " ]]" & vbCrLf
        ' The employee name here is the one snapshotted at query time, which is empty when no
        ' employee was chosen.
        GsClgText = GsClgText & "담 당 자: " & fsPrtPsnName & vbCrLf
        GsClgText = GsClgText & "거 래 처: " & fsPrtTrsName & vbCrLf
        GsClgText = GsClgText & "조회기간: " & GsDateFormat8(fiPrtStYear, fiPrtStMon, fiPrtStDay, 1) & " ~ " & GsDateFormat8(fiPrtEdYear, fiPrtEdMon, fiPrtEdDay, 1) & vbCrLf
        '
        Call GtChtLogsInsert(5, fiPrtYear, fiPrtMon, fiPrtDay, 90, 0, 9000, Replace(GsClgText, vbCrLf, "<BR>"))
    End Sub
    '========================================================================================
    Private Sub ChtExitCmd_Click(ByVal sender As System.Object, _
                                 ByVal e As System.EventArgs) Handles ChtExitCmd.Click
        '
        Me.Close()
        '
    End Sub
    '========================================================================================
    Private Sub ChtCloseCmd_Click(ByVal sender As System.Object, _
                                  ByVal e As System.EventArgs) Handles ChtCloseCmd.Click
        '
        ChtSetsFme.Visible = False
        '
    End Sub
    '========================================================================================
    Private Sub ChtViewCmd_Click(ByVal sender As System.Object, _
                                 ByVal e As System.EventArgs) Handles ChtViewCmd.Click
        ' Opens the goods screen for the current row.
        ftChtEnterRtn()
    End Sub
    '========================================================================================
    Private Sub ChtView2Cmd_Click(ByVal sender As System.Object, _
                             ByVal e As System.EventArgs) Handles ChtView2Cmd.Click
        '
        '
    End Sub
    '========================================================================================
    Private Sub ChtTotCmd_Click(ByVal sender As Object, _
                                 ByVal e As EventArgs) Handles ChtTotCmd.Click
        '
        If ChtTotFme.Visible = False Then
            ChtTotFme.Visible = True
        Else
            ChtTotFme.Visible = False
        End If
        '
    End Sub
    '========================================================================================
    Private Sub ChtTotCloseCmd_Click(ByVal sender As System.Object, _
                                    ByVal e As System.EventArgs) Handles ChtTotCloseCmd.Click
        '
        ChtTotFme.Visible = False
        '
    End Sub
    '========================================================================================
    Private Sub ftChtEnterRtn()
        '-------------------------------------------------------------------------------------
        Dim oGcd As Decimal
        '-------------------------------------------------------------------------------------
        If DataGrid1.VisibleRowCount = 0 Then Exit Sub
        '-------------------------------------------------------------------------------------
        oGcd = Val(DataGrid1(DataGrid1.CurrentCell.RowNumber, 0).ToString)
        '-------------------------------------------------------------------------------------
        If oGcd = 0 Then Exit Sub
        '-------------------------------------------------------------------------------------
        GcGdsCodeNos = oGcd
        ' The selected row's code reaches the main form's goods screen through the shared
        ' GcGdsCodeNos; the totals row has code 0, so it exits before this and never opens the
        ' screen.
        Call mdiMain.GtRunGdsCode(0)
        '
    End Sub
    '========================================================================================
    Private Sub GotoHomeCmd_Click(ByVal sender As System.Object, _
                                  ByVal e As System.EventArgs) Handles GotoHomeCmd.Click
        '------------------------------------------------------------------------------------
        Dim oRow As Long
        '------------------------------------------------------------------------------------
        If foMaxRow = 0 Then Exit Sub
        '------------------------------------------------------------------------------------
        oRow = DataGrid1.CurrentCell.RowNumber
        ' The old row is unselected before moving so only one row stays highlighted.
        DataGrid1.UnSelect(oRow)
        '
        oRow = 0
        ' Row 0 is the totals row.
        DataGrid1.CurrentCell = New DataGridCell(oRow, 0)
        DataGrid1.Select(oRow)
        '
        ftGridSeltTitle()
        '
        '------------------------------------------------------------------------------------
    End Sub
    '========================================================================================
    Private Sub GotoPgUpCmd_Click(ByVal sender As System.Object, _
                                  ByVal e As System.EventArgs) Handles GotoPgUpCmd.Click
        '------------------------------------------------------------------------------------
        Dim oRow As Long
        '------------------------------------------------------------------------------------
        If foMaxRow = 0 Then Exit Sub
        '------------------------------------------------------------------------------------
        oRow = DataGrid1.CurrentCell.RowNumber
        DataGrid1.UnSelect(oRow)
        '
        oRow = oRow - 10
        If oRow < 0 Then oRow = 0
        DataGrid1.CurrentCell = New DataGridCell(oRow, 0)
        DataGrid1.Select(oRow)
        '
        ftGridSeltTitle()
    End Sub
    '========================================================================================
    Private Sub GotoUpCmd_Click(ByVal sender As System.Object, _
                                ByVal e As System.EventArgs) Handles GotoUpCmd.Click
        '------------------------------------------------------------------------------------
        Dim oRow As Long
        '------------------------------------------------------------------------------------
        If foMaxRow = 0 Then Exit Sub
        '------------------------------------------------------------------------------------
        oRow = DataGrid1.CurrentCell.RowNumber
        DataGrid1.UnSelect(oRow)
        ' One row up, never above row 0.
        oRow = oRow - 1
        If oRow < 0 Then oRow = 0
        DataGrid1.CurrentCell = New DataGridCell(oRow, 0)
        DataGrid1.Select(oRow)
        '
        ftGridSeltTitle()
        '
    End Sub
    '========================================================================================
    Private Sub GotoDownCmd_Click(ByVal sender As System.Object, _
                                  ByVal e As System.EventArgs) Handles GotoDownCmd.Click
        '------------------------------------------------------------------------------------
        Dim oRow As Long
        '------------------------------------------------------------------------------------
        If foMaxRow = 0 Then Exit Sub
        '------------------------------------------------------------------------------------
        oRow = DataGrid1.CurrentCell.RowNumber
        DataGrid1.UnSelect(oRow)
        oRow = oRow + 1
        ' One row down, capped at the last row foMaxRow - 1.
        If oRow > foMaxRow - 1 Then oRow = foMaxRow - 1
        DataGrid1.CurrentCell = New DataGridCell(oRow, 0)
        DataGrid1.Select(oRow)
        '
        ftGridSeltTitle()

    End Sub
    '========================================================================================
    Private Sub GotoPgDnCmd_Click(ByVal sender As System.Object, _
                                        ByVal e As System.EventArgs) Handles GotoPgDnCmd.Click
        '------------------------------------------------------------------------------------
        Dim oRow As Long
        '------------------------------------------------------------------------------------
        If foMaxRow = 0 Then Exit Sub
        '------------------------------------------------------------------------------------
        oRow = DataGrid1.CurrentCell.RowNumber
        DataGrid1.UnSelect(oRow)
        oRow = oRow + 10
        ' Ten rows down, capped at the last row; with 12 rows and the cursor on row 8, 18 becomes
        ' 11.
        If oRow > foMaxRow - 1 Then oRow = foMaxRow - 1
        DataGrid1.CurrentCell = New DataGridCell(oRow, 0)
        DataGrid1.Select(oRow)
        '
        ftGridSeltTitle()

    End Sub
    '========================================================================================
    Private Sub GotoEndCmd_Click(ByVal sender As System.Object, _
                                ByVal e As System.EventArgs) Handles GotoEndCmd.Click
        '------------------------------------------------------------------------------------
        Dim oRow As Long
        '------------------------------------------------------------------------------------
        If foMaxRow = 0 Then Exit Sub
        '------------------------------------------------------------------------------------
        oRow = DataGrid1.CurrentCell.RowNumber
        DataGrid1.UnSelect(oRow)
        ' Jumps to the last row, foMaxRow - 1.
        oRow = foMaxRow - 1
        DataGrid1.CurrentCell = New DataGridCell(oRow, 0)
        DataGrid1.Select(oRow)
        '
        ftGridSeltTitle()
        '
    End Sub
    '========================================================================================
    '========================================================================================
    Private Sub ChtPsnHelpCmd_Click(ByVal sender As System.Object, _
                                    ByVal e As System.EventArgs) Handles ChtPsnHelpCmd.Click
        '
        ftPsnHelpRtn()
        '
    End Sub
    '========================================================================================
    Private Sub ftPsnHelpRtn()
        '------------------------------------------------------------------------------------
        GsPsnHelpStr = ""
        '------------------------------------------------------------------------------------
        If GiRunPsnHelp = 0 Then
            ' The help dialog opens only when not already running; otherwise the result flag is
            ' forced to 0 so nothing is taken over.
            GiRunPsnHelp = 1                  'RUN_사원번호찾기도움말 (0:Stop, 1:Run) 
            '------------------------------------------------------------------------------------
            PsnHelpFrm.ShowDialog()
        Else
            GiPsnHelpFlg = 0
        End If
        '------------------------------------------------------------------------------------
        If GiPsnHelpFlg = 1 Then
            ' The picked number is written back and validated at once, which also fills the name.
            ChtPsnNoTxt.Text = GcPsnHelpNos
            Call ftDisplayPsnName()
            ' Focus returns to the number box; its GotFocus resets fiSw so the next number key
            ' replaces the text.
            ChtPsnNoTxt.Focus()
        End If
        '
    End Sub
    '========================================================================================
    Private Sub ftDisplayPsnName()
        '----------------------------------------------------------------------------------------
        foSetPsnNo = GoStrToInteger6(ChtPsnNoTxt.Text)
        ' The typed number is converted and looked up; a zero key means no matching employee.
        fcSetPsnKey = GcPSnoToPSkey(foSetPsnNo)
        If fcSetPsnKey <> 0 Then
            ' A valid number is rewritten in its standard form and the name is taken from the
            ' shared gsCdeName.
            ChtPsnNoTxt.Text = GsCstr(foSetPsnNo, 1)
            ChtPsnNameTxt.Text = gsCdeName
        Else
            ' An unknown or empty number clears both boxes and both fields, so the next query runs
            ' without an employee filter.
            foSetPsnNo = 0
            fcSetPsnKey = 0
            ChtPsnNoTxt.Text = ""
            ChtPsnNameTxt.Text = ""
        End If
        '----------------------------------------------------------------------------------------
    End Sub
    '========================================================================================
    Private Sub ChtPsnNoCmd_Click(ByVal sender As System.Object, _
                                  ByVal e As System.EventArgs) Handles ChtPsnNoCmd.Click
        '----------------------------------------------------------------------------------------
        GsKeyBoardStr = Trim(ChtPsnNoTxt.Text)
        '----------------------------------------------------------------------------------------
        If GiRunKeyBoard = 0 Then
            ' The on-screen keyboard opens with the current text; the run flag blocks a second
            ' instance.
            GiRunKeyBoard = 1                   'RUN_키보드 (0:Stop, 1:Run) 
            '----------------------------------------------------------------------------------------
            KeyBoardFrm.ShowDialog()
            '----------------------------------------------------------------------------------------
        Else
            GiKeyBoardFlg = 0
        End If
        '----------------------------------------------------------------------------------------
        If GiKeyBoardFlg = 1 Then
            ' Accepted text is trimmed to at most 30 characters and validated, and focus moves on
            ' to the close button.
            ChtPsnNoTxt.Text = GsGetStringTrim(GsKeyBoardStr, 30)
            Call ftDisplayPsnName()
            ChtCloseCmd.Focus()
        Else
            ' On cancel, focus simply returns to the number box.
            ChtPsnNoTxt.Focus()
        End If
        '----------------------------------------------------------------------------------------
    End Sub
    '========================================================================================
    Private Sub ChtPsnNoTxt_GotFocus(ByVal sender As Object, _
                                     ByVal e As System.EventArgs) Handles ChtPsnNoTxt.GotFocus
        ' Each new focus arms fiSw so the first number key typed clears the old text.
        fiSw = 0
        ChtPsnNoTxt.BackColor = Color.Yellow
    End Sub
    '========================================================================================
    Private Sub ChtPsnNoTxt_KeyDown(ByVal sender As Object, _
                                    ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChtPsnNoTxt.KeyDown
        '
        If fiSw = 0 Then
            ' Only on the first key after focus: digits, period, plus, minus and their keypad
            ' forms empty the box so typing starts fresh; any other first key, such as an arrow,
            ' leaves the text as it is.
            If (e.KeyCode >= System.Windows.Forms.Keys.D0 And e.KeyCode <= System.Windows.Forms.Keys.D9) Or (e.KeyCode >= System.Windows.Forms.Keys.NumPad0 And e.KeyCode <= System.Windows.Forms.Keys.NumPad9) _
                Or e.KeyCode = System.Windows.Forms.Keys.OemPeriod Or e.KeyCode = System.Windows.Forms.Keys.Decimal Or (e.KeyCode = System.Windows.Forms.Keys.Oemplus And e.Shift) _
                Or e.KeyCode = System.Windows.Forms.Keys.Add Or e.KeyCode = System.Windows.Forms.Keys.OemMinus Or e.KeyCode = System.Windows.Forms.Keys.Subtract Then
                ChtPsnNoTxt.Text = ""
            End If
            ' Later keys edit normally until the box regains focus.
            fiSw = 1
        End If
        '
        If e.KeyCode = System.Windows.Forms.Keys.Escape Then
            ' Escape leaves the box for the close button, which fires LostFocus and so the
            ' employee lookup.
            ChtCloseCmd.Focus()
        End If
        '
        If e.KeyCode = System.Windows.Forms.Keys.Up Then
            ' Up keeps focus in this box.
            ChtPsnNoTxt.Focus()
        End If

        ' Enter and Down also move to the close button, validating the number on the way.
        If e.KeyCode = System.Windows.Forms.Keys.Enter Then
            ChtCloseCmd.Focus()
        End If

        If e.KeyCode = System.Windows.Forms.Keys.Down Then
            ChtCloseCmd.Focus()
        End If
        '
        If e.KeyCode = System.Windows.Forms.Keys.F1 Then
            ' F1 opens the employee help the same way as the help button.
            ftPsnHelpRtn()
        End If
        '
    End Sub
    '========================================================================================
    Private Sub ChtPsnNoTxt_LostFocus(ByVal sender As Object, _
                                      ByVal e As System.EventArgs) Handles ChtPsnNoTxt.LostFocus
        ChtPsnNoTxt.BackColor = Color.White
        ' Leaving the box restores its colour and validates the number, so fcSetPsnKey matches the
        ' box once focus moves.
        Call ftDisplayPsnName()
    End Sub

    '========================================================================================
    Private Sub DataGrid1_Click(ByVal sender As System.Object, _
                                 ByVal e As System.EventArgs) Handles DataGrid1.Click
        ' Clicking a row refreshes the title bar with that row's code, name and spec.
        ftGridSeltTitle()
        '
    End Sub
    '========================================================================================
    Private Sub DataGrid1_DoubleClick(ByVal sender As System.Object, _
                                      ByVal e As System.EventArgs) Handles DataGrid1.DoubleClick
        ftGridSeltTitle()
        '
    End Sub
    '========================================================================================
    Private Sub ChtTitleCmd_Click(ByVal sender As System.Object, _
                                  ByVal e As System.EventArgs) Handles ChtTitleCmd.Click
        ' Hides the title bar so the grid rows beneath it are visible again.
        ChtTitleFme.Visible = False
        DataGrid1.Focus()
    End Sub
    '========================================================================================
    Private Sub ftGridSeltTitle()
        '----------------------------------------------------------------------------------------
        Dim fsCstr As String
        '
        Dim sTitle As String
        '----------------------------------------------------------------------------------------
        sTitle = ""
        '----------------------------------------------------------------------------------------
        If foMaxRow > 0 Then
            ' The code is formatted by GsNos10 and split 3-3-4 with Val dropping leading zeros; if
            ' GsNos10 yields 0010020003, the title starts 10-2-3.
            fsCstr = GsNos10(Val(DataGrid1(DataGrid1.CurrentCell.RowNumber, 0).ToString), 0)
            sTitle = sTitle & Val(Mid(fsCstr, 1, 3)) & "-" & Val(Mid(fsCstr, 4, 3)) & "-" & Val(Mid(fsCstr, 7, 4))
            sTitle = sTitle & " "
            ' Name and spec lose all inner spaces; the whole title is then cut by GsGetDbLeftHan
            ' to 32.
            sTitle = sTitle & Replace(Trim(DataGrid1(DataGrid1.CurrentCell.RowNumber, 1).ToString), " ", "")
            sTitle = sTitle & " "
            sTitle = sTitle & Replace(Trim(DataGrid1(DataGrid1.CurrentCell.RowNumber, 2).ToString), " ", "")
            sTitle = sTitle & " "
        End If
        '----------------------------------------------------------------------------------------
        ChtTitleFme.Visible = True
        ' With no rows the title is blank but the frame is still shown.
        ChtTitleCmd.Text = GsGetDbLeftHan(Trim(sTitle), 32)
        '----------------------------------------------------------------------------------------
    End Sub
    '========================================================================================
    Private Sub ftDisplayGdsCode()
        '-------------------------------------------------------------------------------------
        Dim WelderixBindingSource As BindingSource
        Dim WelderixDataAdapter As SqlCeDataAdapter
        Dim WelderixDataTable As DataTable
        '----------------------------------------------------------------------------------------
        Dim sSQL As String
        Dim sStDate As String
        Dim sEdDate As String
        '-------------------------------------------------------------------------------------
        sStDate = GsDate8(fiStYear, fiStMon, fiStDay, 0, 0)
        ' The query joins chit headers (ExtChit) to chit goods (ExtGods) on year, month, day and
        ' chit number with IO 1 on both, then to GdsCode and, optionally, TrsCode for the supplier
        ' name. Per product it sums EcgSu into the load column when EctSangHa is 0 and into the
        ' unload column when it is 1; the '' columns are placeholders for ftDisplayNotDisp. Both
        ' tables are limited by date text and by year/month/day checks; for start month 3, day 5
        ' of year Y, rows pass when year exceeds Y, or is Y with month above 3, or is Y month 3
        ' day 5 or later.
        sEdDate = GsDate8(fiEdYear, fiEdMon, fiEdDay, 0, 0)
        '----------------------------------------------------------------------------------------
        sSQL = " Select  GcdNo As 번호, " & _
               "         GcdName As 상품명, " & _
               "         GcdKyg As 규격, " & _
               "         Case When GcdTax=1 Then (Case When GcdZtax=0 Then '면세' Else '영세' End) Else '' End As 구분, " & _
               "         Convert(nVarChar(16),Sum(Case When EctSangHa=0 Then EcgSu Else 0 End),0) As 상차수량, " & _
               "         Convert(nVarChar(16),GcdBoxSu,0) As 박스수량, " & _
               "         '' As 상차박스, " & _
               "         '' As 상차낱개, " & _
               "         Convert(nVarChar(16),Sum(Case When EctSangHa=1 Then EcgSu Else 0 End),0) As 하차수량, " & _
               "         '' As 하차박스, " & _
               "         '' As 하차낱개, " & _
               "         GcdBarcode As 바코드, " & _
               "         TcdName As 매입처, " & _
               "         Convert(nVarChar(16),GcdDanga,0) As 매입단가, " & _
               "         '' As 상차금액, " & _
               "         '' As 하차금액, " & _
               "         Case When GcdPsel1=1 Then '단종' Else '' End As 상태, " & _
               "         '' As 기타 " & _
               " from    ((ExtChit Inner Join ExtGods     On   (EctYear=EcgYear And EctMon=EcgMon And EctDay=EcgDay " & _
               "    And  EcgIO=1 And EctChtNo=EcgChtNo " & _
               "    And  EctIO=1)) " & _
               "         Inner Join GdsCode On EcgGdsKey=GcdKey) " & _
               "         Left Outer Join TrsCode On GcdMeipKey=TcdKey " & _
               " Where   GcdNo>0 " & _
               fsSeltSQL & _
               " " & _
               "   And   EctIO=1 And EctDay>0 " & _
               "   And   EctDate BetWeen '" & sStDate & "' And '" & sEdDate & "' " & _
               "   And   ( ( EctYear>" & Val(Mid(sStDate, 1, 4)) & " ) Or ( EctYear=" & Val(Mid(sStDate, 1, 4)) & " And EctMon>" & Val(Mid(sStDate, 5, 2)) & " ) Or ( EctYear=" & Val(Mid(sStDate, 1, 4)) & " And EctMon=" & Val(Mid(sStDate, 5, 2)) & " And EctDay>=" & Val(Mid(sStDate, 7, 2)) & " ) ) " & _
               "   And   ( ( EctYear<" & Val(Mid(sEdDate, 1, 4)) & " ) Or ( EctYear=" & Val(Mid(sEdDate, 1, 4)) & " And EctMon<" & Val(Mid(sEdDate, 5, 2)) & " ) Or ( EctYear=" & Val(Mid(sEdDate, 1, 4)) & " And EctMon=" & Val(Mid(sEdDate, 5, 2)) & " And EctDay<=" & Val(Mid(sEdDate, 7, 2)) & " ) ) " & _
               "   And   EcgIO=1 And EcgDay>0 " & _
               "   And   EcgDate BetWeen '" & sStDate & "' And '" & sEdDate & "' " & _
               "   And   ( ( EcgYear>" & Val(Mid(sStDate, 1, 4)) & " ) Or ( EcgYear=" & Val(Mid(sStDate, 1, 4)) & " And EcgMon>" & Val(Mid(sStDate, 5, 2)) & " ) Or ( EcgYear=" & Val(Mid(sStDate, 1, 4)) & " And EcgMon=" & Val(Mid(sStDate, 5, 2)) & " And EcgDay>=" & Val(Mid(sStDate, 7, 2)) & " ) ) " & _
               "   And   ( ( EcgYear<" & Val(Mid(sEdDate, 1, 4)) & " ) Or ( EcgYear=" & Val(Mid(sEdDate, 1, 4)) & " And EcgMon<" & Val(Mid(sEdDate, 5, 2)) & " ) Or ( EcgYear=" & Val(Mid(sEdDate, 1, 4)) & " And EcgMon=" & Val(Mid(sEdDate, 5, 2)) & " And EcgDay<=" & Val(Mid(sEdDate, 7, 2)) & " ) ) " & _
               "         " & IIf(fcSetPsnKey <> 0, " And EctPsnKey=" & fcSetPsnKey & " ", "") & " " & _
               "         " & IIf(fcSetTrsKey <> 0, " And EctTrsKey=" & fcSetTrsKey & " ", "") & " " & _
               " Group by GcdNo, GcdName, GcdKyg, GcdTax, GcdZtax, " & _
               "         GcdBoxSu, GcdBarcode, TcdName, " & _
               "         GcdDanga, GcdMech, GcdPsel1 "
        '----------------------------------------------------------------------------------------
        sSQL = sSQL & " Union All " & _
               " Select  0 As 번호, " & _
               "         '' As 상품명, " & _
               "         '' As 규격, " & _
               "         '' As 구분, " & _
               "         '' As 상차수량, " & _
               "         '' As 박스수량, " & _
               "         '' As 상차박스, " & _
               "         '' As 상차낱개, " & _
               "         '' As 하차수량, " & _
               "         '' As 하차박스, " & _
               "         '' As 하차낱개, " & _
               "         '' As 바코드, " & _
               "         '' As 매입처, " & _
               "         '' As 매입단가, " & _
               "         '' As 상차금액, " & _
               "         '' As 하차금액, " & _
               "         '' As 상태, " & _
               "         '' As 기타 " & _
               " from    ComCode "
        '----------------------------------------------------------------------------------------
        If ChtOdr1Opt.Checked = True Then sSQL = sSQL & " Order By 번호 "
        ' The UNION ALL adds a blank row with 번호 0 and empty texts for each ComCode row; because
        ' goods rows need GcdNo>0 and nonempty names sort after the empty string, either ordering
        ' puts a blank row first, and ftDisplayNotDisp writes the grand totals into row 0.
        If ChtOdr2Opt.Checked = True Then sSQL = sSQL & " Order By 상품명, 규격 "
        '-------------------------------------------------------------------------------------
        DataGrid1.Visible = False
        '-------------------------------------------------------------------------------------
        WelderixDataAdapter = New SqlCeDataAdapter(sSQL, GAdoCon)
        ' The table name matches the MappingName of the style built in ftInitColsRtn, which is
        ' what lets that style apply.
        WelderixDataTable = New DataTable("WelderixDataTable")
        WelderixBindingSource = New BindingSource()
        Try
            WelderixDataAdapter.Fill(WelderixDataTable)
            WelderixBindingSource.DataSource = WelderixDataTable
            DataGrid1.DataSource = WelderixBindingSource
            ' foMaxRow counts every returned row, the blank ComCode row included.
            foMaxRow = WelderixBindingSource.Count
        Catch ex As Exception
            ' A failed fill leaves foMaxRow 0, which skips formatting and navigation, and shows
            ' the error number and text.
            foMaxRow = 0
            MsgBox("[" & GsCstr(Err().Number, 0) & "] " & Err().Description)
        End Try
        ' The adapter and its command are disposed whether or not the fill worked; the DataTable
        ' stays bound to the grid through the BindingSource.
        WelderixDataAdapter.SelectCommand.Dispose()
        WelderixDataAdapter.Dispose()

        ' Eighteen matches the columns selected; ftDisplayNotDisp uses foMaxCol - 2, column 16, as
        ' the status column.
        foMaxCol = 18

        If foMaxRow > 0 Then
            ' Column styles and the formatting pass run only when rows came back; an empty result
            ' leaves whatever styles the grid already had.
            Call ftInitColsRtn(1)
            Call ftDisplayNotDisp()
        End If
        '-------------------------------------------------------------------------------------
        DataGrid1.Visible = True
        '----------------------------------------------------------------------------------------
        Call ftGotoDataGrid(0)
    End Sub
    '========================================================================================
    Private Sub ftDisplayNotDisp()
        '----------------------------------------------------------------------------------------
        Dim iRow As Long
        Dim sGcd As String
        Dim sGcdName As String
        Dim sGcdKyg As String
        Dim sGcdTax As String
        Dim sSaSu As String
        Dim sSaBoxSu As String
        Dim sSaBoxEaSu As String
        Dim sHaSu As String
        Dim sHaBoxSu As String
        Dim sHaBoxEaSu As String
        Dim sGcdBoxSu As String
        Dim sGcdBarcode As String
        Dim sGcdTrs As String
        Dim sGcdDanga As String
        Dim sSaGum As String
        Dim sHaGum As String
        Dim sGcdState As String
        Dim sGcdEtc As String
        '
        Dim iTSaSu
        ' Running sums across all rows, the totals row included; row 0 is still blank when the
        ' loop reads it, so it adds nothing.
        Dim iTSaBoxSu
        Dim iTSaBoxEaSu
        Dim iTHaSu
        Dim iTHaBoxSu
        Dim iTHaBoxEaSu
        Dim iTSaGum
        Dim iTHaGum
        '----------------------------------------------------------------------------------------
        iTSaSu = 0
        iTSaBoxSu = 0
        iTSaBoxEaSu = 0
        iTHaSu = 0
        iTHaBoxSu = 0
        iTHaBoxEaSu = 0
        iTSaGum = 0
        iTHaGum = 0
        '
        ChtTotTitle1Lbl.Text = "상차수량"
        ' The totals frame's titles are set fresh and its amounts cleared before recomputing.
        ChtTotTitle2Lbl.Text = "상차금액"
        ChtTotTitle3Lbl.Text = "하차수량"
        ChtTotTitle4Lbl.Text = "하차금액"
        ChtTotTitle5Lbl.Text = ""
        ChtTotTitle6Lbl.Text = ""
        ChtTotTitle7Lbl.Text = ""
        ChtTotGum1Lbl.Text = ""
        ChtTotGum2Lbl.Text = ""
        ChtTotGum3Lbl.Text = ""
        ChtTotGum4Lbl.Text = ""
        ChtTotGum5Lbl.Text = ""
        ChtTotGum6Lbl.Text = ""
        ChtTotGum7Lbl.Text = ""
        '----------------------------------------------------------------------------------------
        For iRow = 0 To foMaxRow - 1
            '----------------------------------------------------------------------------------------
            sGcd = Trim(DataGrid1(iRow, 0).ToString)
            ' Columns 6, 7, 9, 10, 14 and 15 arrive empty from the query and are filled further
            ' down.
            sGcdName = Trim(DataGrid1(iRow, 1).ToString)
            sGcdKyg = Trim(DataGrid1(iRow, 2).ToString)
            sGcdTax = Trim(DataGrid1(iRow, 3).ToString)
            '----------------------------------------------------------------------------------------
            sSaSu = Trim(DataGrid1(iRow, 4).ToString)
            ' The raw text is kept in sSaSu before the cell gets formatted text, because Val stops
            ' at the first non-numeric character and would read a formatted "1,234" as 1.
            DataGrid1(iRow, 4) = GsCurToString122(Val(sSaSu), 0)
            sGcdBoxSu = Trim(DataGrid1(iRow, 5).ToString)
            ' Box size and unit price are reformatted the same way after their raw text is kept.
            DataGrid1(iRow, 5) = GsCurToString140(Val(sGcdBoxSu), 0)
            sSaBoxSu = Trim(DataGrid1(iRow, 6).ToString)
            sSaBoxEaSu = Trim(DataGrid1(iRow, 7).ToString)
            sHaSu = Trim(DataGrid1(iRow, 8).ToString)
            DataGrid1(iRow, 8) = GsCurToString122(Val(sHaSu), 0)
            sHaBoxSu = Trim(DataGrid1(iRow, 9).ToString)
            sHaBoxEaSu = Trim(DataGrid1(iRow, 10).ToString)
            sGcdBarcode = Trim(DataGrid1(iRow, 11).ToString)
            sGcdTrs = Trim(DataGrid1(iRow, 12).ToString)
            sGcdDanga = Trim(DataGrid1(iRow, 13).ToString)
            DataGrid1(iRow, 13) = GsCurToString122(Val(sGcdDanga), 0)
            sSaGum = Trim(DataGrid1(iRow, 14).ToString)
            sHaGum = Trim(DataGrid1(iRow, 15).ToString)
            sGcdState = Trim(DataGrid1(iRow, 16).ToString)
            sGcdEtc = Trim(DataGrid1(iRow, 17).ToString)
            '----------------------------------------------------------------------------------------
            Call GtSuBxConvertBoxEa(Val(sSaSu), Val(sGcdBoxSu))
            ' GtSuBxConvertBoxEa leaves its result in the shared gcBox and gcEa, so each pair is
            ' copied into the grid before the next call overwrites them.
            DataGrid1(iRow, 6) = GsCurToString140(gcBox, 0)
            DataGrid1(iRow, 7) = GsCurToString140(gcEa, 0)
            Call GtSuBxConvertBoxEa(Val(sHaSu), Val(sGcdBoxSu))
            DataGrid1(iRow, 9) = GsCurToString140(gcBox, 0)
            DataGrid1(iRow, 10) = GsCurToString140(gcEa, 0)
            '----------------------------------------------------------------------------------------
            DataGrid1(iRow, 14) = GsCurToString140(Gcmul(Val(sSaSu), Val(sGcdDanga), 0), 0)
            ' Load and unload amounts are quantity times purchase unit price, both taken from the
            ' raw text kept above.
            DataGrid1(iRow, 15) = GsCurToString140(Gcmul(Val(sHaSu), Val(sGcdDanga), 0), 0)
            '----------------------------------------------------------------------------------------
            If Trim(DataGrid1(iRow, foMaxCol - 2).ToString) <> "" Then
                ' Column foMaxCol - 2 is the 상태 column, which the query fills only when GcdPsel1
                ' is 1; such names get an 'X' prefix.
                DataGrid1(iRow, 1) = "'X'" & Trim(DataGrid1(iRow, 1).ToString)
            End If
            '----------------------------------------------------------------------------------------
            iTSaSu = iTSaSu + GcStrToCurrency(Trim(DataGrid1(iRow, 4).ToString))
            ' Totals are summed from the formatted cells, parsed back by GcStrToCurrency.
            iTSaBoxSu = iTSaBoxSu + GcStrToCurrency(Trim(DataGrid1(iRow, 6).ToString))
            iTSaBoxEaSu = iTSaBoxEaSu + GcStrToCurrency(Trim(DataGrid1(iRow, 7).ToString))
            iTHaSu = iTHaSu + GcStrToCurrency(Trim(DataGrid1(iRow, 8).ToString))
            iTHaBoxSu = iTHaBoxSu + GcStrToCurrency(Trim(DataGrid1(iRow, 9).ToString))
            iTHaBoxEaSu = iTHaBoxEaSu + GcStrToCurrency(Trim(DataGrid1(iRow, 10).ToString))
            iTSaGum = iTSaGum + GcStrToCurrency(Trim(DataGrid1(iRow, 14).ToString))
            iTHaGum = iTHaGum + GcStrToCurrency(Trim(DataGrid1(iRow, 15).ToString))
            '----------------------------------------------------------------------------------------
        Next
        '----------------------------------------------------------------------------------------
        iRow = 0
        '----------------------------------------------------------------------------------------
        DataGrid1(iRow, 1) = "*[합  계]*"
        ' Row 0 is then overwritten with the grand totals; only the label and the quantity, box,
        ' each and amount columns are set, leaving code 0 so printing and the goods screen skip
        ' it.
        DataGrid1(iRow, 4) = GsCurToString122(iTSaSu, 0)
        DataGrid1(iRow, 6) = GsCurToString140(iTSaBoxSu, 0)
        DataGrid1(iRow, 7) = GsCurToString140(iTSaBoxEaSu, 0)
        DataGrid1(iRow, 8) = GsCurToString122(iTHaSu, 0)
        DataGrid1(iRow, 9) = GsCurToString140(iTHaBoxSu, 0)
        DataGrid1(iRow, 10) = GsCurToString140(iTHaBoxEaSu, 0)
        DataGrid1(iRow, 14) = GsCurToString140(iTSaGum, 0)
        DataGrid1(iRow, 15) = GsCurToString140(iTHaGum, 0)
        '----------------------------------------------------------------------------------------
        ChtTotGum1Lbl.Text = GsCurToString122(iTSaSu, 0)
        ' The totals frame shows the same load and unload quantities and amounts as row 0.
        ChtTotGum2Lbl.Text = GsCurToString140(iTSaGum, 0)
        ChtTotGum3Lbl.Text = GsCurToString122(iTHaSu, 0)
        ChtTotGum4Lbl.Text = GsCurToString140(iTHaGum, 0)
        '----------------------------------------------------------------------------------------
    End Sub
    '========================================================================================
    Private Sub ftGotoDataGrid(ByVal oRow As Long)
        '------------------------------------------------------------------------------------
        If foMaxRow = 0 Then Exit Sub
        '------------------------------------------------------------------------------------
        If oRow > foMaxRow - 1 Then oRow = foMaxRow - 1
        ' A row past the end is clamped to the last row; with no rows the method has already
        ' returned.
        DataGrid1.CurrentCell = New DataGridCell(oRow, 0)
        DataGrid1.Select(oRow)
        '
    End Sub
    '========================================================================================
    Private Sub InitColsCmd_Click(ByVal sender As System.Object, _
                                ByVal e As System.EventArgs) Handles InitColsCmd.Click
        '
        If foMaxCol > 0 Then
            ' Argument 0 rebuilds the styles with every column 30 wide; this only happens after a
            ' query has set foMaxCol.
            Call ftInitColsRtn(0)
        End If
        '
        Call ftGotoDataGrid(0)
        '
    End Sub
    '========================================================================================
    Private Sub ftInitColsRtn(ByVal iSel As Integer)
        '-------------------------------------------------------------------------------------
        Dim jj As Integer
        Dim sHeader As String
        Dim iWidth As Integer
        Dim Column As Windows.Forms.DataGridTextBoxColumn
        Dim Style As New Windows.Forms.DataGridTableStyle
        ' Matches the DataTable name set in ftDisplayGdsCode, so the grid applies this style to
        ' it.
        Style.MappingName = "WelderixDataTable"
        '----------------------------------------------------------------------------------------
        sHeader = "번호[], 상품명[80], 규격[], 구분[30], 상차수량[], 박스수량[], 상차박스[30], 상차낱개[30], 하차수량[], 하차박스[30], 하차낱개[30], 바코드[90], 매입처[80], 매입단가[70], 상차금액[70], 하차금액[70], 상태[30], 기타[] "
        ' Each entry is name[width]; GiGetTxtData splits the list on commas into GsString, which
        ' the loop reads from index 1.
        Call GiGetTxtData(sHeader, ",")
        '-------------------------------------------------------------------------------------
        Style.GridColumnStyles.Clear()
        '-------------------------------------------------------------------------------------
        For jj = 1 To foMaxCol
            Column = New DataGridTextBoxColumn()
            ' The name is everything before the bracket and has to equal a query column alias for
            ' the column to map.
            sHeader = GsLeft(GsString(jj), InStr(GsString(jj), "[") - 1)
            iWidth = GiStrToInteger3(Mid(GsString(jj), InStr(GsString(jj), "[") + 1))
            ' A zero width falls back to 50, while 상품명[80] gives 80.
            If iWidth = 0 Then iWidth = 50
            Column.MappingName = sHeader
            Column.HeaderText = sHeader
            Column.Width = iWidth
            ' Null cells show as empty text.
            Column.NullText = ""
            ' iSel 0 overrides every width with 30 for the compact layout from InitColsCmd.
            If iSel = 0 Then Column.Width = 30
            Style.GridColumnStyles.Add(Column)
        Next
        '-------------------------------------------------------------------------------------
        DataGrid1.TableStyles.Clear()
        ' Clearing first leaves exactly one table style on the grid.
        DataGrid1.TableStyles.Add(Style)
        '-------------------------------------------------------------------------------------
        DataGrid1.Focus()
        '
    End Sub

    '========================================================================================
    Private Sub ftReadSettingRtn()
        Dim iRcd As Integer

        ' Stored value 1 selects name-and-spec order; anything else selects code order.
        iRcd = GiGetEnvironment(gsUserID, "CarGlstOrder", 1)
        If iRcd = 1 Then
            ChtOdr2Opt.Checked = True
        Else
            ChtOdr1Opt.Checked = True
        End If

        '
    End Sub
    '========================================================================================
    Private Sub ftWriteSettingRtn()
        Dim iRcd As Integer

        iRcd = 0
        If ChtOdr2Opt.Checked = True Then
            iRcd = 1
        End If
        ' Writes 1 for name order and 0 for code order, the same encoding the read uses.
        Call giUpdateEnvironment(gsUserID, "CarGlstOrder", iRcd, 1)

    End Sub
    '========================================================================================
End Class
