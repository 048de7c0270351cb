' Lists product records from the local SQL Server CE database in a grid, lets the user move
' through and pick rows, and prints the list on the handheld's line printer. A query button builds
' one SELECT from the optional filter text, the hide-discontinued check and the sort option; the
' result fills DataGrid1 and sets foMaxRow, which every navigation, title and print routine checks
' before touching the grid. After loading, ftInitColsRtn applies column styles and
' ftDisplayNotDisp adds markers to names, and printing reads those same grid cells by fixed column
' index. Sort, filter and the two price-column choices are read from per-user settings on load and
' written back on close.
Imports System.Data.SqlServerCe

Public Class GdsListFrm

#Region "Standard Variable for Smart C/S Chit Listform"
    ''' <summary>
    ''' Extra WHERE text from the selection dialog, with any "A." alias removed; it is appended
    ''' straight after "GcdNo&gt;0", so it is either empty or has to start with its own connector
    ''' such as And.
    ''' </summary>
    Private fsSeltSQL As String
    ''' <summary>
    ''' Row count of the last query, or 0 before any query and after a failed one; the navigation
    ''' buttons, ftGridSeltTitle and the print loop all use it as their row bound.
    ''' </summary>
    Private foMaxRow As Long
    ''' <summary>
    ''' Number of styled grid columns; it is 0 until the first query and then 33, matching the 33
    ''' aliased columns in the SELECT.
    ''' </summary>
    Private foMaxCol As Long
#End Region

#Region "Variable for Printzz"
    ''' <summary>
    ''' One printer object for the life of the form; ftLinePrint0List closes it if it is still open
    ''' before reconfiguring and reopening it.
    ''' </summary>
    Dim BbPrt As New Bluebird.BIP.Printer.Printer

    ''' <summary>
    ''' Per-row print buffers, refilled from the current grid row on each pass of the print loop.
    ''' </summary>
    Dim fcPrtGdsNo As Decimal
    Dim fsPrtGdsName As String
    Dim fsPrtGdsKyg As String
    Dim fsPrtGdsTax As String
    Dim fcPrtGdsBox As Decimal
    Dim fsPrtGdsBarcode As String
    Dim fcPrtGdsPrice As Decimal
    Dim fcPrtGdsPrice2 As Decimal

    ''' <summary>
    ''' Footer values for the printout, formatted once before the row loop.
    ''' </summary>
    Dim fsPrtPda As String
    Dim fsPrtDate As String
    Dim fsPrtTime As String
#End Region

#Region "Form Load / Closed"
    '----------------------------------------------------------------------------------------
    '   Form Loading
    '----------------------------------------------------------------------------------------
    Private Sub GdsListFrm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '----------------------------------------------------------------------------------------
        Call GtMouseWait(0)

        ' Pins the title frame to the top-left of the form so the selected-row caption always
        ' appears in the same place.
        ChtTitleFme.Left = 0
        ChtTitleFme.Top = 2

        ' Shared flag that is set while this form is open and reset in GdsListFrm_Closed.
        GiRunGdsList = 1

        ' Loads the saved sort, hide-discontinued and price-column choices into the option
        ' controls before any query runs, so the first query already uses them.
        Call ftReadSettingRtn()

        '----------------------------------------------------------------------------------------
        fsSeltSQL = ""

        ' No query has run yet, so the navigation handlers return at once and InitColsCmd does not
        ' rebuild styles.
        foMaxRow = 0
        foMaxCol = 0

    End Sub

    Private Sub GdsListFrm_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed

        ' Saves the current option choices for this user so the next load restores them.
        Call ftWriteSettingRtn()

        GiRunGdsList = 0
    End Sub
#End Region

#Region "Button Click"
    '----------------------------------------------------------------------------------------
    '   Button Click 
    '----------------------------------------------------------------------------------------
    Private Sub ChtEnterCmd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtEnterCmd.Click
        '----------------------------------------------------------------------------------------
        Me.ChtSetsFme.Visible = False
        ' Disables the button while the query runs so a second tap cannot start another query, and
        ' DoEvents lets the hidden settings frame and the wait cursor repaint first.
        Me.ChtEnterCmd.Enabled = False
        Call GtMouseWait(1)
        Call GtDoEvents()

        ' Rebuilds and reruns the whole query, which replaces the grid contents and resets
        ' foMaxRow.
        Call ftDisplayGdsCode()

        Call GtMouseWait(0)
        Me.ChtEnterCmd.Enabled = True
    End Sub

    ''' <summary>
    ''' Shows or hides the settings frame that holds the sort, filter and price options.
    ''' </summary>
    Private Sub ChtEditCmd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtEditCmd.Click
        '----------------------------------------------------------------------------------------
        If Me.ChtSetsFme.Visible = False Then
            Me.ChtSetsFme.Visible = True
        Else
            Me.ChtSetsFme.Visible = False
        End If
    End Sub

    Private Sub ChtSeltCmd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtSeltCmd.Click
        '----------------------------------------------------------------------------------------
        Me.ChtSeltCmd.Enabled = False

        ' GiRunGdsSelt guards against opening the selection dialog twice; if it is already
        ' running, the click counts as a cancel by clearing GiGdsSeltFlg.
        If GiRunGdsSelt = 0 Then
            GiRunGdsSelt = 1
            GdsSeltFrm.ShowDialog()
        Else
            GiGdsSeltFlg = 0
        End If

        ' The filter text is taken only when the dialog reports an accepted selection; otherwise
        ' the filter is cleared, so cancelling removes any earlier filter. The new filter takes
        ' effect on the next query, not right away.
        If GiGdsSeltFlg = 1 Then
            ' The shared selection string uses an "A." table prefix, and the query here has no
            ' alias, so the prefix is removed to leave bare column names.
            fsSeltSQL = Replace(GsGdsSeltString, "A.", "")

        Else
            fsSeltSQL = ""
        End If
        '----------------------------------------------------------------------------------------
        Me.ChtSeltCmd.Enabled = True
    End Sub

    Private Sub ChtSetsCmd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtSetsCmd.Click
        '----------------------------------------------------------------------------------------

    End Sub

    Private Sub ChtPrintCmd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtPrintCmd.Click
        '----------------------------------------------------------------------------------------
        Me.ChtPrintCmd.Enabled = False

        ' Tells the shared print-setup dialog which list is printing and clears every title, range
        ' and option value, so nothing carries over from another form's setup.
        GsPrnConfigForm = "GdsList"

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

        ' Same re-entry guard as the selection dialog: if the print-setup dialog is already
        ' running, this click is treated as not confirmed.
        If GiRunPrnConfig = 0 Then
            GiRunPrnConfig = 1
            PrnConfigFrm.ShowDialog()
        Else
            GiPrnConfigFlg = 0
        End If

        Me.ChtPrintCmd.Enabled = True

        ' Prints only when the setup dialog confirmed; the button is disabled again for the length
        ' of the print job.
        If GiPrnConfigFlg = 1 Then        ' 1:출력비밀번호 OK

            Me.ChtPrintCmd.Enabled = False
            Call GtMouseWait(1)
            Call GtDoEvents()

            ' Title mode 0 is the only layout handled here; any other value closes the dialog
            ' without printing.
            If GiPrnConfigTitle = 0 Then
                Call ftLinePrint0List()
            End If
            '----------------------------------------------------------------------------------------
            Call GtMouseWait(0)
            Me.ChtPrintCmd.Enabled = True
        End If
        '--------------------------------------------------------------------------------------------
    End Sub

    ''' <summary>
    ''' Prints every loaded grid row as two 40-character lines with the two chosen price columns,
    ''' reports the printer's result code and then writes a log entry that describes the job and the
    ''' chosen price types.
    ''' </summary>
    Private Sub ftLinePrint0List()
        '--------------------------------------------------------------------------------------------
        Dim OiRtn As Integer
        Dim OiRow As Long
        '-------------------------------------------------------------------------------------

        If DataGrid1.VisibleRowCount = 0 Then
            Exit Sub
        End If

        If GiPrtYes(0) <> 1 Then
            Exit Sub
        End If


        ' Closes an open session before the density and line spacing are set, so the settings
        ' apply to the freshly opened printer.
        If BbPrt.IsOpened = True Then
            BbPrt.Close()
        End If

        BbPrt.SetDensity(3)
        BbPrt.SetLineSpacing(24)
        BbPrt.Open(0)

        ' Pads the PDA number with zeros and keeps two characters, so PDA 7 prints as "07".
        fsPrtPda = GsRight("00" & GiDB_PdaNo, 2)
        fsPrtDate = GsNowDate8(1)
        fsPrtTime = GsNowTime6(1)

        BbPrt.PrintText("    상품판매가격" & vbCrLf, &H18)   '24P Dot Font
        '                123456789012345678901234567890123456789012345678
        BbPrt.PrintText(" " & vbCrLf, &H0)  '24P Dot Font
        BbPrt.PrintText("========================================" & vbCrLf, &H0)  '24P Dot Font
        ' The two header lines match the column widths used below: name 20, spec 10, a space, type
        ' 4 and box count 5 make 40, and barcode 13, a space and two 13-wide prices also make 40.
        BbPrt.PrintText("상품명              규격       구분 입수" & vbCrLf, &H0)  '24P Dot Font
        BbPrt.PrintText("바코드               가격#A       가격#B" & vbCrLf, &H0)  '24P Dot Font
        BbPrt.PrintText("========================================" & vbCrLf, &H0)  '24P Dot Font

        ' Iterates over foMaxRow rather than the visible row count, so rows that are scrolled out
        ' of view are printed as well.
        For OiRow = 0 To foMaxRow - 1              '등록건수
            ' Grid column indexes follow the SELECT order: 0 number, 1 name, 2 spec, 3 type, 4
            ' barcode, 7 box count.
            fcPrtGdsNo = Val(DataGrid1.Item(OiRow, 0).ToString)
            ' The name read here may carry the '$' or 'X' marker that ftDisplayNotDisp put on the
            ' grid cell.
            fsPrtGdsName = Trim(DataGrid1.Item(OiRow, 1).ToString)
            fsPrtGdsKyg = Trim(DataGrid1.Item(OiRow, 2).ToString)
            fsPrtGdsTax = Trim(DataGrid1.Item(OiRow, 3).ToString)
            fcPrtGdsBox = Val(DataGrid1.Item(OiRow, 7).ToString)

            fsPrtGdsBarcode = Trim(DataGrid1.Item(OiRow, 4).ToString)

            ' 출력 금액 
            fcPrtGdsPrice = 0
            If ChtPrsA1Opt.Checked = True Then
                fcPrtGdsPrice = Val(DataGrid1.Item(OiRow, 14).ToString)
            End If
            If ChtPrsA2Opt.Checked = True Then      '판매가A
                fcPrtGdsPrice = Val(DataGrid1.Item(OiRow, 15).ToString)
            End If
            If ChtPrsA3Opt.Checked = True Then      '판매가B
                fcPrtGdsPrice = Val(DataGrid1.Item(OiRow, 16).ToString)
            End If
            If ChtPrsA4Opt.Checked = True Then
                fcPrtGdsPrice = Val(DataGrid1.Item(OiRow, 17).ToString)
            End If
            If ChtPrsA5Opt.Checked = True Then
                fcPrtGdsPrice = Val(DataGrid1.Item(OiRow, 18).ToString)
            End If
            If ChtPrsA6Opt.Checked = True Then
                fcPrtGdsPrice = Val(DataGrid1.Item(OiRow, 19).ToString)
            End If
            If ChtPrsA7Opt.Checked = True Then
                fcPrtGdsPrice = Val(DataGrid1.Item(OiRow, 20).ToString)
            End If
            '20090128
            If ChtPrsA8Opt.Checked = True Then
                fcPrtGdsPrice = Val(DataGrid1.Item(OiRow, 21).ToString)
            End If
            '-------------------------------------
            ' 탑재 금액
            fcPrtGdsPrice2 = 0
            If ChtPrsB1Opt.Checked = True Then
                fcPrtGdsPrice2 = Val(DataGrid1.Item(OiRow, 14).ToString)
            End If
            If ChtPrsB2Opt.Checked = True Then      '판매가A
                fcPrtGdsPrice2 = Val(DataGrid1.Item(OiRow, 15).ToString)
            End If
            If ChtPrsB3Opt.Checked = True Then      '판매가B
                fcPrtGdsPrice2 = Val(DataGrid1.Item(OiRow, 16).ToString)
            End If
            If ChtPrsB4Opt.Checked = True Then
                fcPrtGdsPrice2 = Val(DataGrid1.Item(OiRow, 17).ToString)
            End If
            If ChtPrsB5Opt.Checked = True Then
                fcPrtGdsPrice2 = Val(DataGrid1.Item(OiRow, 18).ToString)
            End If
            If ChtPrsB6Opt.Checked = True Then
                fcPrtGdsPrice2 = Val(DataGrid1.Item(OiRow, 19).ToString)
            End If
            If ChtPrsB7Opt.Checked = True Then
                fcPrtGdsPrice2 = Val(DataGrid1.Item(OiRow, 20).ToString)
            End If
            If ChtPrsB8Opt.Checked = True Then
                fcPrtGdsPrice2 = Val(DataGrid1.Item(OiRow, 21).ToString)
            End If

            '------------------------------------------
            If Val(GsRight(fcPrtGdsNo, 4)) = 0 Then
            Else

                ' 라인 출력 
                '123456789012345678901234567890123456789012345678
                '상품명              규격       구분 입수 바코드   
                '                    가격#A       가격#B           
                '-------------------------------------------------
                BbPrt.PrintText(GsGetDbLeftHanSpace(fsPrtGdsName, 20) + GsGetDbLeftHanSpace(fsPrtGdsKyg, 10) + " " + GsGetDbLeftHanSpace(fsPrtGdsTax, 4) + GsRight(Space(5) & fcPrtGdsBox, 5) + vbCrLf, &H0) '24P Dot Font

                ' Formats each price, removes a ".00" ending and right-aligns it by padding with
                ' 13 spaces and keeping the last 13 characters, so shorter amounts line up at the
                ' right edge.
                BbPrt.PrintText(GsGetDbLeftHanSpace(fsPrtGdsBarcode, 13) + " " + GsRight(Space(13) + Replace(GsCurToString122(fcPrtGdsPrice, 0), ".00", ""), 13) + GsRight(Space(13) + Replace(GsCurToString122(fcPrtGdsPrice2, 0), ".00", ""), 13) + vbCrLf, &H0) '24P Dot Font

            End If

        Next OiRow

        BbPrt.PrintText("========================================" & vbCrLf, &H0)  '24P Dot Font

        ' Footer with the PDA number and the date and time taken before the row loop began.
        BbPrt.PrintText(" PdaNo:" & fsPrtPda & " Date:" & fsPrtDate & " Time:" & fsPrtTime & " " & vbCrLf, &H0)  '24P Dot Font
        ' The blank lines feed the paper so the last printed lines clear the tear-off edge.
        BbPrt.PrintText(" " & vbCrLf, &H0)  '24P Dot Font
        BbPrt.PrintText(" " & vbCrLf, &H0)  '24P Dot Font
        BbPrt.PrintText(" " & vbCrLf, &H0)  '24P Dot Font
        BbPrt.PrintText(" " & vbCrLf, &H0)  '24P Dot Font
        BbPrt.PrintText(" " & vbCrLf, &H0)  '24P Dot Font
        '' Start the printing.
        OiRtn = BbPrt.WaitUntilPrintEnd()

        BbPrt.Close()

        ' Only codes 0, 1 and 3 show a message; any other result closes without feedback.
        If OiRtn = 0 Then
            MsgBox("* 출력완료 !")
        End If
        If OiRtn = 1 Then
            MsgBox("* 용지부족 !")
        End If
        If OiRtn = 3 Then
            MsgBox("* 과열대기 !")
        End If

        '--------------------------------------------------------------------------------------
        GsClgText = "상품판매가격" & vbCrLf

        ' Records the database selection, its remark and the user name, cut to 30 by
        ' GsGetDbLeftHan.
        GsClgText = GsClgText & "[[ PDA -> " & GsGetDbLeftHan(GiDBA_Selt & ":" & GsDB_Bigo & "[" & GsUserName & "]", 30) & " ]]" & vbCrLf

        ' One line per price slot names the chosen price type, in the same order as the grid
        ' columns 14 to 21 used for printing.
        If ChtPrsA0Opt.Checked = True Then
            GsClgText = GsClgText & "가  격#A: 없음" & vbCrLf
        End If

        If ChtPrsA1Opt.Checked = True Then
            GsClgText = GsClgText & "가  격#A: 판매#A" & vbCrLf
        End If

        If ChtPrsA2Opt.Checked = True Then
            GsClgText = GsClgText & "가  격#A: 판매#B" & vbCrLf
        End If

        If ChtPrsA3Opt.Checked = True Then
            GsClgText = GsClgText & "가  격#A: 판매#C" & vbCrLf
        End If

        If ChtPrsA4Opt.Checked = True Then
            GsClgText = GsClgText & "가  격#A: 특판#A" & vbCrLf
        End If

        If ChtPrsA5Opt.Checked = True Then
            GsClgText = GsClgText & "가  격#A: 특판#B" & vbCrLf
        End If

        If ChtPrsA6Opt.Checked = True Then
            GsClgText = GsClgText & "가  격#A: 특판#C" & vbCrLf
        End If

        If ChtPrsA7Opt.Checked = True Then
            GsClgText = GsClgText & "가  격#A: 소매#A" & vbCrLf
        End If

        If ChtPrsA8Opt.Checked = True Then
            GsClgText = GsClgText & "가  격#A: 소매#B" & vbCrLf
        End If
        '---
        If ChtPrsB0Opt.Checked = True Then
            GsClgText = GsClgText & "가  격#B: 없음" & vbCrLf
        End If

        If ChtPrsB1Opt.Checked = True Then
            GsClgText = GsClgText & "가  격#B: 판매#A" & vbCrLf
        End If

        If ChtPrsB2Opt.Checked = True Then
            GsClgText = GsClgText & "가  격#B: 판매#B" & vbCrLf
        End If

        If ChtPrsB3Opt.Checked = True Then
            GsClgText = GsClgText & "가  격#B: 판매#C" & vbCrLf
        End If

        If ChtPrsB4Opt.Checked = True Then
            GsClgText = GsClgText & "가  격#B: 특판#A" & vbCrLf
        End If

        If ChtPrsB5Opt.Checked = True Then
            GsClgText = GsClgText & "가  격#B: 특판#B" & vbCrLf
        End If

        If ChtPrsB6Opt.Checked = True Then
            GsClgText = GsClgText & "가  격#B: 특판#C" & vbCrLf
        End If

        If ChtPrsB7Opt.Checked = True Then
            GsClgText = GsClgText & "가  격#B: 소매#A" & vbCrLf
        End If

        If ChtPrsB8Opt.Checked = True Then
            GsClgText = GsClgText & "가  격#B: 소매#B" & vbCrLf
        End If
        ' 90 9000 인쇄실행
        Call GtChtLogsInsert(5, GiNowYear, GiNowMon, GiNowDay, 90, 0, 9000, Replace(GsClgText, vbCrLf, "<BR>"))


    End Sub

    ''' <summary>
    ''' Closing the form raises Closed, which saves the settings and clears GiRunGdsList.
    ''' </summary>
    Private Sub ChtExitCmd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtExitCmd.Click
        '----------------------------------------------------------------------------------------

        Me.Close()
    End Sub

    Private Sub ChtCloseCmd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtCloseCmd.Click
        '----------------------------------------------------------------------------------------
        Me.ChtSetsFme.Visible = False
    End Sub

    ''' <summary>
    ''' Sends the current row's product to the main form's product screen.
    ''' </summary>
    Private Sub ChtViewCmd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtViewCmd.Click
        '----------------------------------------------------------------------------------------

        Call ftChtEnterRtn()

        '----------------------------------------------------------------------------------------

    End Sub

    Private Sub ChtView2Cmd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtView2Cmd.Click
        '------------------------------------------------------------------------------------

    End Sub

#End Region

#Region "Call Other Procedure"
    '----------------------------------------------------------------------------------------
    '   Smart C/S 상품 등록 실행
    '----------------------------------------------------------------------------------------
    Private Sub ftChtEnterRtn()
        '------------------------------------------------------------------------------------
        Dim OcGdsCodeNos As Decimal

        If Me.DataGrid1.VisibleRowCount = 0 Then
            Exit Sub
        End If

        OcGdsCodeNos = Val(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 0).ToString)

        ' A 0 number comes from an empty or non-numeric cell, so there is no product to open.
        If OcGdsCodeNos = 0 Then
            Exit Sub
        End If

        GcGdsCodeNos = OcGdsCodeNos

        ' GcGdsCodeNos must be set before this call, because the code is passed only through that
        ' shared value.
        mdiMain.GtRunGdsCode(0)

    End Sub

    ''' <summary>
    ''' Every navigation handler follows the same steps: unselect the current row, compute a clamped
    ''' target row, keep the current column, select the target and refresh the caption.
    ''' </summary>
    Private Sub GotoHomeCmd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles GotoHomeCmd.Click
        '--------------------------------------------------------------------------------
        Dim OiRow As Long
        Dim OiCol As Long

        ' With no rows loaded the grid has no current cell to move from.
        If foMaxRow = 0 Then
            Exit Sub
        End If

        OiRow = DataGrid1.CurrentCell.RowNumber
        OiCol = DataGrid1.CurrentCell.ColumnNumber

        ' Clears the old highlight first; otherwise both the old and the new row stay selected.
        DataGrid1.UnSelect(OiRow)

        OiRow = 0
        DataGrid1.CurrentCell = New System.Windows.Forms.DataGridCell(OiRow, OiCol)

        DataGrid1.Select(OiRow)
        Call ftGridSeltTitle()
    End Sub

    Private Sub GotoPgUpCmd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles GotoPgUpCmd.Click
        '--------------------------------------------------------------------------------
        Dim OiRow As Long
        Dim OiCol As Long

        If foMaxRow = 0 Then
            Exit Sub
        End If

        OiRow = DataGrid1.CurrentCell.RowNumber
        OiCol = DataGrid1.CurrentCell.ColumnNumber

        DataGrid1.UnSelect(OiRow)

        ' Moves ten rows up and stops at the top; from row 4 the target is -6, which clamps to 0.
        OiRow = OiRow - 10
        If OiRow < 0 Then
            OiRow = 0
        End If
        DataGrid1.CurrentCell = New System.Windows.Forms.DataGridCell(OiRow, OiCol)

        DataGrid1.Select(OiRow)
        Call ftGridSeltTitle()
    End Sub

    Private Sub GotoUpCmd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles GotoUpCmd.Click
        '--------------------------------------------------------------------------------
        Dim OiRow As Long
        Dim OiCol As Long

        If foMaxRow = 0 Then
            Exit Sub
        End If

        OiRow = DataGrid1.CurrentCell.RowNumber
        OiCol = DataGrid1.CurrentCell.ColumnNumber

        DataGrid1.UnSelect(OiRow)

        ' Moves one row up and stays at row 0 when already at the top.
        OiRow = OiRow - 1
        If OiRow < 0 Then
            OiRow = 0
        End If
        DataGrid1.CurrentCell = New System.Windows.Forms.DataGridCell(OiRow, OiCol)

        DataGrid1.Select(OiRow)
        Call ftGridSeltTitle()
    End Sub

    Private Sub GotoDownCmd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles GotoDownCmd.Click
        '--------------------------------------------------------------------------------
        Dim OiRow As Long
        Dim OiCol As Long

        If foMaxRow = 0 Then
            Exit Sub
        End If

        OiRow = DataGrid1.CurrentCell.RowNumber
        OiCol = DataGrid1.CurrentCell.ColumnNumber

        DataGrid1.UnSelect(OiRow)

        ' Moves one row down and stays on the last row, foMaxRow - 1, when already there.
        OiRow = OiRow + 1
        If OiRow > foMaxRow - 1 Then
            OiRow = foMaxRow - 1
        End If
        DataGrid1.CurrentCell = New System.Windows.Forms.DataGridCell(OiRow, OiCol)

        DataGrid1.Select(OiRow)
        Call ftGridSeltTitle()
    End Sub

    Private Sub GotoPgDnCmd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles GotoPgDnCmd.Click
        '--------------------------------------------------------------------------------
        Dim OiRow As Long
        Dim OiCol As Long

        If foMaxRow = 0 Then
            Exit Sub
        End If

        OiRow = DataGrid1.CurrentCell.RowNumber
        OiCol = DataGrid1.CurrentCell.ColumnNumber

        DataGrid1.UnSelect(OiRow)

        ' Moves ten rows down and stops at the last row; with 12 rows, starting at row 5 gives 15,
        ' which clamps to 11.
        OiRow = OiRow + 10
        If OiRow > foMaxRow - 1 Then
            OiRow = foMaxRow - 1
        End If
        DataGrid1.CurrentCell = New System.Windows.Forms.DataGridCell(OiRow, OiCol)

        DataGrid1.Select(OiRow)
        Call ftGridSeltTitle()
    End Sub

    Private Sub GotoEndCmd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles GotoEndCmd.Click
        '--------------------------------------------------------------------------------
        Dim OiRow As Long
        Dim OiCol As Long

        If foMaxRow = 0 Then
            Exit Sub
        End If

        OiRow = DataGrid1.CurrentCell.RowNumber
        OiCol = DataGrid1.CurrentCell.ColumnNumber

        DataGrid1.UnSelect(OiRow)

        ' The last row is foMaxRow - 1 because grid rows are zero-based.
        OiRow = foMaxRow - 1
        DataGrid1.CurrentCell = New System.Windows.Forms.DataGridCell(OiRow, OiCol)

        DataGrid1.Select(OiRow)

        Call ftGridSeltTitle()
    End Sub

    ''' <summary>
    ''' A tap or double-tap in the grid only refreshes the caption for the row under the current
    ''' cell; it does not open the product.
    ''' </summary>
    Private Sub DataGrid1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGrid1.Click
        '--------------------------------------------------------------------------------
        Call ftGridSeltTitle()

    End Sub

    Private Sub DataGrid1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGrid1.DoubleClick
        '--------------------------------------------------------------------------------
        Call ftGridSeltTitle()

    End Sub

#End Region

#Region "Sub control Button Click Event"
    ''' <summary>
    ''' Hides the caption bar and puts focus back on the grid so the navigation keys act on it
    ''' again.
    ''' </summary>
    Private Sub ChtTitleCmd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtTitleCmd.Click
        '----------------------------------------------------------------------------------------
        Me.ChtTitleFme.Visible = False

        DataGrid1.Focus()

        '-------------------------------------------------------------------------------------------

    End Sub

#End Region

#Region "Display Control Procedure"

    ''' <summary>
    ''' Builds the caption for the current row: the number as three dash-separated parts, then name
    ''' and spec with all spaces removed, cut to 32 by GsGetDbLeftHan.
    ''' </summary>
    Private Sub ftGridSeltTitle()
        Dim OsGdsCodeNos As String
        Dim OsString As String

        OsString = ""

        ' With no rows loaded the caption frame is still shown, but with empty text.
        If foMaxRow > 0 Then

            ' GsNos10 formats the number as a string that is then cut at fixed positions 1-3, 4-6
            ' and 7-10.
            OsGdsCodeNos = GsNos10(Val(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 0).ToString), 0)

            ' Each part goes through Val to drop leading zeros, so a string "0010020003" becomes
            ' "10-2-3".
            OsString = OsString + CStr(Val(Mid(OsGdsCodeNos, 1, 3))) & "-" & CStr(Val(Mid(OsGdsCodeNos, 4, 3))) & "-" & CStr(Val(Mid(OsGdsCodeNos, 7, 4)))

            OsString = OsString & " "

            ' Spaces inside the name and spec are removed so more of the text fits in the 32
            ' characters.
            OsString = OsString & Replace(Trim(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 1).ToString), " ", "")

            OsString = OsString & " "

            OsString = OsString & Replace(Trim(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 2).ToString), " ", "")

            OsString = OsString & " "


        End If

        Me.ChtTitleFme.Visible = True

        Me.ChtTitleCmd.Text = GsGetDbLeftHan(Trim(OsString), 32)

        '-------------------------------------------------------------------------------------
    End Sub

    ''' <summary>
    ''' Builds and runs the product query, binds the result to the grid, then styles the columns,
    ''' marks special rows and selects the first row.
    ''' </summary>
    Private Sub ftDisplayGdsCode()
        Dim OsSQL As String
        Dim OrdAdapter As SqlCeDataAdapter
        Dim OrdDataTable As DataTable
        Dim OrdBindSource As BindingSource

        ' The aliased column order fixes the grid indexes used elsewhere: 0 number through 31
        ' status and 32 an empty extra column, 33 in all. Printing reads columns 14-21, and
        ' ftDisplayNotDisp reads column 31.
        OsSQL = " Select " & _
                " GcdNo As 번호, " & _
                " GcdName As 상품명, " & _
                " GcdKyg As 규격, " & _
                " Case When GcdTax=1 Then (Case When GcdZtax=0 Then '면세' Else '영세' End) Else '' End As 구분, " & _
                " GcdBarcode As 바코드, " & _
                " TcdName As 매입처, " & _
                " GcdDanwi As 단위, " & _
                " GcdBoxSu As 박스수량, " & _
                " GcdMeip As 매입가1, " & _
                " GcdDanga As 매입단가1, " & _
                " GcdMeip2 As 매입가2, " & _
                " GcdDanga2 As 매입단가2, " & _
                " GcdMeip3 As 매입가3, " & _
                " GcdDanga3 As 매입단가3, " & _
                " GcdMech As 판매가1, " & _
                " GcdMech2 As 판매가2, " & _
                " GcdMech3 As 판매가3, " & _
                " GcdSpMech As 특판가1, " & _
                " GcdSpMech2 As 특판가2, " & _
                " GcdSpMech3 As 특판가3, " & _
                " GcdSome As 소매가1, " & _
                " GcdSome2 As 소매가2, " & _
                " GcdLabel As 라벨명, " & _
                " GcdYsIrt As 예상이율, " & _
                " GcdBigo1 As 비고1, " & _
                "GcdBigo2 As 비고2, " & _
                " GcdBoxBarcode As Bx바코드, " & _
                " GcdMboxBarcode As 중Bx바코드, " & _
                " GcdBboxBarcode As 대Bx바코드, " & _
                " GcdMboxSu As 중Bx수량, " & _
                " GcdBboxSu As 대Bx수량, " & _
                " Case When GcdPsel1=1 Then '단종' Else '' End As 상태, " & _
                " '' As 기타 " & _
                " from  " & _
                "   GdsCode Left Outer Join TrsCode On GcdMeipKey=TcdKey " & _
                " Where  " & _
                " GcdNo>0 " & _
                fsSeltSQL & " "

        ' Hiding discontinued items keeps rows where GcdPsel1 is 0 or null, so any other value
        ' hides the row and not only 1.
        If SetGdsNormChk.Checked = True Then
            OsSQL = OsSQL & " And ((GcdPsel1=0) Or (GcdPsel1 Is Null)) "
        End If

        ' At most one sort clause is added; if no sort option is checked, the rows come back in
        ' whatever order the database returns.
        If ChtOdr1Opt.Checked = True Then
            OsSQL = OsSQL & " Order By GcdNo "
        End If

        If ChtOdr2Opt.Checked = True Then
            OsSQL = OsSQL & " Order By GcdName, GcdKyg "
        End If

        If ChtOdr3Opt.Checked = True Then
            OsSQL = OsSQL & " Order By GcdBarcode "
        End If

        ' The grid stays hidden while the table fills and rebinds, so it does not repaint part-way
        ' through.
        DataGrid1.Visible = False

        OrdAdapter = New SqlCeDataAdapter(OsSQL, GAdoCon)
        ' The table name must equal the MappingName in ftInitColsRtn, or the grid ignores the
        ' column styles built there.
        OrdDataTable = New DataTable("WelderixDataTable")
        OrdBindSource = New BindingSource()

        Try
            OrdAdapter.Fill(OrdDataTable)

            OrdBindSource.DataSource = OrdDataTable

            DataGrid1.DataSource = OrdBindSource

            ' The bound row count becomes foMaxRow, the bound used by every later grid loop and by
            ' navigation.
            foMaxRow = OrdBindSource.Count

        Catch ex As Exception
            ' On any query error the grid counts as empty, the error number and text are shown,
            ' and the styling and marking steps below are skipped.
            foMaxRow = 0
            MsgBox("[" & GsCstr(Err.Number, 0) & "] " & Err.Description)
        Finally
            ' Disposes the command and adapter whether or not the fill succeeded; the filled table
            ' stays bound to the grid.
            OrdAdapter.SelectCommand.Dispose()
            OrdAdapter.Dispose()
        End Try

        ' Set after every query, even one that failed, so the reset-columns button can rebuild
        ' styles later.
        foMaxCol = 33

        If foMaxRow > 0 Then
            Call ftInitColsRtn(1)

            Call ftDisplayNotDisp()
        End If

        DataGrid1.Visible = True
        ' Selects row 0 in column 0; it returns at once when no rows were loaded.
        Call ftGotoDataGrid(0)
    End Sub

    ''' <summary>
    ''' Prefixes names in the grid cells: '$' when the number's last four digits are all zero,
    ''' otherwise 'X' when the status column is not empty. The grid shows these markers and printing
    ''' uses them as well.
    ''' </summary>
    Private Sub ftDisplayNotDisp()
        Dim OiRow As Long

        For OiRow = 0 To foMaxRow - 1
            If Val(GsRight(Trim(DataGrid1.Item(OiRow, 0).ToString), 4)) = 0 Then
                DataGrid1.Item(OiRow, 1) = "'$'" & Trim(DataGrid1.Item(OiRow, 1).ToString)
            Else
                ' foMaxCol - 2 is 31, the status column, which is not empty only for discontinued
                ' items.
                If Trim(DataGrid1.Item(OiRow, foMaxCol - 2).ToString) <> "" Then
                    DataGrid1.Item(OiRow, 1) = "'X'" & Trim(DataGrid1.Item(OiRow, 1).ToString)
                End If
            End If
        Next OiRow

    End Sub

    ''' <summary>
    ''' Selects the given row in column 0, lowering rows past the end to the last row; negative rows
    ''' are not adjusted.
    ''' </summary>
    Private Sub ftGotoDataGrid(ByVal oRow As Long)
        If foMaxRow = 0 Then
            Exit Sub
        End If

        If oRow > foMaxRow - 1 Then oRow = foMaxRow - 1

        DataGrid1.CurrentCell = New System.Windows.Forms.DataGridCell(oRow, 0)
        DataGrid1.Select(oRow)
    End Sub

    '----------------------------------------------------------------------------------------
    Private Sub InitColsCmd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles InitColsCmd.Click

        ' Before the first query there are no columns to style, so only the row selection is
        ' attempted.
        If foMaxCol > 0 Then
            Call ftInitColsRtn(0)
        End If

        Call ftGotoDataGrid(0)
    End Sub

    ''' <summary>
    ''' Creates a fresh table style with one text column for each of the 33 query aliases, where
    ''' column iCol maps to alias iCol - 1, and replaces the grid's styles with it. iSel 1 uses the
    ''' widths set per column, and iSel 0 sets every column to 30 for a compact view.
    ''' </summary>
    Private Sub ftInitColsRtn(ByVal iSel As Integer)
        Dim iCol As Integer
        Dim TableStyle As New DataGridTableStyle
        Dim TextColumn As DataGridTextBoxColumn

        '------------------------------------------------------------------------------------
        TableStyle.MappingName = "WelderixDataTable" ' Set the MappingName to the DataTable Name.
        ' Each iCol block sets the mapping name to the exact SQL alias, so a renamed alias in the
        ' query needs the same change here.
        TableStyle.GridColumnStyles.Clear()

        '-------------------------------------------------------------------------------------
        For iCol = 1 To foMaxCol
            '-------------------------------------------------- Numeric grid cell
            TextColumn = New DataGridTextBoxColumn()
            If iCol = 1 Then
                TextColumn.MappingName = "번호"
                TextColumn.HeaderText = "번호"
                TextColumn.Width = 50
                ' NullText is blank so null database values show as empty cells instead of the
                ' grid's default null text.
                TextColumn.NullText = ""
            End If
            If iCol = 2 Then
                TextColumn.MappingName = "상품명"
                TextColumn.HeaderText = "상품명"
                TextColumn.Width = 90
                TextColumn.NullText = ""
            End If
            If iCol = 3 Then
                TextColumn.MappingName = "규격"
                TextColumn.HeaderText = "규격"
                TextColumn.Width = 50
                TextColumn.NullText = ""
            End If
            If iCol = 4 Then
                TextColumn.MappingName = "구분"
                TextColumn.HeaderText = "구분"
                TextColumn.Width = 30
                TextColumn.NullText = ""
            End If
            If iCol = 5 Then
                TextColumn.MappingName = "바코드"
                TextColumn.HeaderText = "바코드"
                TextColumn.Width = 90
                TextColumn.NullText = ""
            End If
            If iCol = 6 Then
                TextColumn.MappingName = "매입처"
                TextColumn.HeaderText = "매입처"
                TextColumn.Width = 50
                TextColumn.NullText = ""
            End If
            If iCol = 7 Then
                TextColumn.MappingName = "단위"
                TextColumn.HeaderText = "단위"
                TextColumn.Width = 50
                TextColumn.NullText = ""
            End If
            If iCol = 8 Then
                TextColumn.MappingName = "박스수량"
                TextColumn.HeaderText = "박스수량"
                TextColumn.Width = 50
                TextColumn.NullText = ""
            End If

            If iCol = 9 Then
                TextColumn.MappingName = "매입가1"
                TextColumn.HeaderText = "매입가1"
                TextColumn.Width = 50
                TextColumn.NullText = ""
            End If
            If iCol = 10 Then
                TextColumn.MappingName = "매입단가1"
                TextColumn.HeaderText = "매입단가1"
                TextColumn.Width = 50
                TextColumn.NullText = ""
            End If
            '-----------
            If iCol = 11 Then
                TextColumn.MappingName = "매입가2"
                TextColumn.HeaderText = "매입가2"
                TextColumn.Width = 50
                TextColumn.NullText = ""
            End If
            If iCol = 12 Then
                TextColumn.MappingName = "매입단가2"
                TextColumn.HeaderText = "매입단가2"
                TextColumn.Width = 50
                TextColumn.NullText = ""
            End If
            '-----------
            If iCol = 13 Then
                TextColumn.MappingName = "매입가3"
                TextColumn.HeaderText = "매입가3"
                TextColumn.Width = 50
                TextColumn.NullText = ""
            End If
            If iCol = 14 Then
                TextColumn.MappingName = "매입단가3"
                TextColumn.HeaderText = "매입단가3"
                TextColumn.Width = 50
                TextColumn.NullText = ""
            End If
            '-----------
            If iCol = 15 Then
                TextColumn.MappingName = "판매가1"
                TextColumn.HeaderText = "판매가1"
                TextColumn.Width = 50
                TextColumn.NullText = ""
            End If
            If iCol = 16 Then
                TextColumn.MappingName = "판매가2"
                TextColumn.HeaderText = "판매가2"
                TextColumn.Width = 50
                TextColumn.NullText = ""
            End If
            If iCol = 17 Then
                TextColumn.MappingName = "판매가3"
                TextColumn.HeaderText = "판매가3"
                TextColumn.Width = 50
                TextColumn.NullText = ""
            End If

            If iCol = 18 Then
                TextColumn.MappingName = "특판가1"
                TextColumn.HeaderText = "특판가1"
                TextColumn.Width = 50
                TextColumn.NullText = ""
            End If
            If iCol = 19 Then
                TextColumn.MappingName = "특판가2"
                TextColumn.HeaderText = "특판가2"
                TextColumn.Width = 50
                TextColumn.NullText = ""
            End If
            If iCol = 20 Then
                TextColumn.MappingName = "특판가3"
                TextColumn.HeaderText = "특판가3"
                TextColumn.Width = 50
                TextColumn.NullText = ""
            End If

            If iCol = 21 Then
                TextColumn.MappingName = "소매가1"
                TextColumn.HeaderText = "소매가1"
                TextColumn.Width = 50
                TextColumn.NullText = ""
            End If
            If iCol = 22 Then
                TextColumn.MappingName = "소매가2"
                TextColumn.HeaderText = "소매가2"
                TextColumn.Width = 50
                TextColumn.NullText = ""
            End If
            '-------------
            If iCol = 23 Then
                TextColumn.MappingName = "라벨명"
                TextColumn.HeaderText = "라벨명"
                TextColumn.Width = 50
                TextColumn.NullText = ""
            End If
            If iCol = 24 Then
                TextColumn.MappingName = "예상이율"
                TextColumn.HeaderText = "예상이율"
                TextColumn.Width = 50
                TextColumn.NullText = ""
            End If
            If iCol = 25 Then
                TextColumn.MappingName = "비고1"
                TextColumn.HeaderText = "비고1"
                TextColumn.Width = 50
                TextColumn.NullText = ""
            End If
            If iCol = 26 Then
                TextColumn.MappingName = "비고2"
                TextColumn.HeaderText = "비고2"
                TextColumn.Width = 50
                TextColumn.NullText = ""
            End If
            '-----
            If iCol = 27 Then
                TextColumn.MappingName = "Bx바코드"
                TextColumn.HeaderText = "Bx바코드"
                TextColumn.Width = 90
                TextColumn.NullText = ""
            End If
            If iCol = 28 Then
                TextColumn.MappingName = "중Bx바코드"
                TextColumn.HeaderText = "중Bx바코드"
                TextColumn.Width = 90
                TextColumn.NullText = ""
            End If
            If iCol = 29 Then
                TextColumn.MappingName = "대Bx바코드"
                TextColumn.HeaderText = "대Bx바코드"
                TextColumn.Width = 90
                TextColumn.NullText = ""
            End If
            If iCol = 30 Then
                TextColumn.MappingName = "중Bx수량"
                TextColumn.HeaderText = "중Bx수량"
                TextColumn.Width = 50
                TextColumn.NullText = ""
            End If
            If iCol = 31 Then
                TextColumn.MappingName = "대Bx수량"
                TextColumn.HeaderText = "대Bx수량"
                TextColumn.Width = 50
                TextColumn.NullText = ""
            End If
            If iCol = 32 Then
                TextColumn.MappingName = "상태"
                TextColumn.HeaderText = "상태"
                TextColumn.Width = 30
                TextColumn.NullText = ""
            End If

            If iCol = 33 Then
                TextColumn.MappingName = "기타"
                TextColumn.HeaderText = "기타"
                TextColumn.Width = 50
                TextColumn.NullText = ""
            End If

            ' Applied after each column's own width, so it overrides all of them in compact mode.
            If iSel = 0 Then
                TextColumn.Width = 30
            End If

            TableStyle.GridColumnStyles.Add(TextColumn)

        Next iCol

        ' Clears the old style before adding the new one, since a grid cannot hold two styles with
        ' the same mapping name.
        DataGrid1.TableStyles.Clear()
        DataGrid1.TableStyles.Add(TableStyle)
        DataGrid1.Focus()

    End Sub

    ''' <summary>
    ''' Restores the saved per-user choices; each call to GiGetEnvironment reads one named integer
    ''' key for GsUserID.
    ''' </summary>
    Private Sub ftReadSettingRtn()
        Dim iSelData As Integer

        iSelData = GiGetEnvironment(GsUserID, "GdsListOrder", 1)
        ' The stored sort code is 0 for number, 1 for name and spec, and 2 for barcode; any other
        ' value falls back to sorting by number.
        If iSelData = 1 Then
            ChtOdr2Opt.Checked = True
        ElseIf iSelData = 2 Then
            ChtOdr3Opt.Checked = True
        Else
            ChtOdr1Opt.Checked = True
        End If

        iSelData = GiGetEnvironment(GsUserID, "GdsListDelt", 1)
        ' Only a stored 0 turns off hiding discontinued items; any other value turns it on.
        If iSelData = 0 Then
            SetGdsNormChk.Checked = False
        Else
            SetGdsNormChk.Checked = True
        End If

        iSelData = GiGetEnvironment(GsUserID, "GdsListPrsA", 1)
        ' Price choices outside 0 to 8 are set to 0, which checks none of options 1 to 8.
        If iSelData < 0 Or iSelData > 8 Then iSelData = 0
        If iSelData = 1 Then
            ChtPrsA1Opt.Checked = True
        End If
        If iSelData = 2 Then
            ChtPrsA2Opt.Checked = True
        End If
        If iSelData = 3 Then
            ChtPrsA3Opt.Checked = True
        End If
        If iSelData = 4 Then
            ChtPrsA4Opt.Checked = True
        End If
        If iSelData = 5 Then
            ChtPrsA5Opt.Checked = True
        End If
        If iSelData = 6 Then
            ChtPrsA6Opt.Checked = True
        End If
        If iSelData = 7 Then
            ChtPrsA7Opt.Checked = True
        End If
        If iSelData = 8 Then
            ChtPrsA8Opt.Checked = True
        End If
        '-----------------------
        iSelData = GiGetEnvironment(GsUserID, "GdsListPrsB", 1)
        ' The B price slot uses the same range check and option mapping as the A slot.
        If iSelData < 0 Or iSelData > 8 Then iSelData = 0
        If iSelData = 1 Then
            ChtPrsB1Opt.Checked = True
        End If
        If iSelData = 2 Then
            ChtPrsB2Opt.Checked = True
        End If
        If iSelData = 3 Then
            ChtPrsB3Opt.Checked = True
        End If
        If iSelData = 4 Then
            ChtPrsB4Opt.Checked = True
        End If
        If iSelData = 5 Then
            ChtPrsB5Opt.Checked = True
        End If
        If iSelData = 6 Then
            ChtPrsB6Opt.Checked = True
        End If
        If iSelData = 7 Then
            ChtPrsB7Opt.Checked = True
        End If
        If iSelData = 8 Then
            ChtPrsB8Opt.Checked = True
        End If

    End Sub

    ''' <summary>
    ''' Encodes the current choices with the same codes that ftReadSettingRtn decodes and saves each
    ''' one under its own key for GsUserID.
    ''' </summary>
    Private Sub ftWriteSettingRtn()
        Dim OiSelData As Integer

        ' Starts from 0, the number sort, so if neither of the other sort options is checked the
        ' code saved is 0.
        OiSelData = 0
        If ChtOdr2Opt.Checked = True Then OiSelData = 1
        If ChtOdr3Opt.Checked = True Then OiSelData = 2

        Call GiUpdateEnvironment(GsUserID, "GdsListOrder", OiSelData, 1)

        If SetGdsNormChk.Checked = False Then
            OiSelData = 0
        Else
            OiSelData = 1
        End If
        Call GiUpdateEnvironment(GsUserID, "GdsListDelt", OiSelData, 1)

        ' A price option of 0 (none) is saved as 0 because none of options 1 to 8 is checked; if
        ' several were checked, the highest number would win.
        OiSelData = 0
        If ChtPrsA1Opt.Checked = True Then OiSelData = 1
        If ChtPrsA2Opt.Checked = True Then OiSelData = 2
        If ChtPrsA3Opt.Checked = True Then OiSelData = 3
        If ChtPrsA4Opt.Checked = True Then OiSelData = 4
        If ChtPrsA5Opt.Checked = True Then OiSelData = 5
        If ChtPrsA6Opt.Checked = True Then OiSelData = 6
        If ChtPrsA7Opt.Checked = True Then OiSelData = 7
        If ChtPrsA8Opt.Checked = True Then OiSelData = 8

        Call GiUpdateEnvironment(GsUserID, "GdsListPrsA", OiSelData, 1)

        OiSelData = 0
        If ChtPrsB1Opt.Checked = True Then OiSelData = 1
        If ChtPrsB2Opt.Checked = True Then OiSelData = 2
        If ChtPrsB3Opt.Checked = True Then OiSelData = 3
        If ChtPrsB4Opt.Checked = True Then OiSelData = 4
        If ChtPrsB5Opt.Checked = True Then OiSelData = 5
        If ChtPrsB6Opt.Checked = True Then OiSelData = 6
        If ChtPrsB7Opt.Checked = True Then OiSelData = 7
        If ChtPrsB8Opt.Checked = True Then OiSelData = 8

        Call GiUpdateEnvironment(GsUserID, "GdsListPrsB", OiSelData, 1)

    End Sub

#End Region
End Class
