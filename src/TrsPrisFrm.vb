Imports System
Imports System.Data
Imports System.Data.DataTable
Imports System.Data.Odbc
Imports System.Windows.Forms
Imports System.Data.DataRow
Imports System.Data.SqlServerCe
Imports System.Data.Common
Imports System.Data.SqlClient

''' <summary>
''' Screen that lists agreed prices from TrsPris. With no product chosen it lists the products of
''' the chosen partner; with a product chosen it lists that product's partners. The grid columns are
''' read by position elsewhere in this class, so the select list in ftDisplayGdsCode fixes the
''' meaning of every column index used here.
''' </summary>
Public Class TrsPrisFrm
    '
    Private fiSw As Integer          ' TextBox Key Switch
    '
    Private fsSeltSQL As String      ' 선택문자열
    ''' <summary>
    ''' Row count of the last query result. It is taken from BindingSource.Count and set to 0 when
    ''' the fill fails. Every navigation handler, ftGotoDataGrid, ftDisplayNotDisp and the print
    ''' loop test or loop on it, so a 0 keeps them away from CurrentCell and grid items.
    ''' </summary>
    Private foMaxRow As Long         ' Data Grid 최대 Row Count
    ''' <summary>
    ''' Fixed at 16 after every query. ftInitColsRtn builds one column style for each value from 1
    ''' to 16. ftDisplayNotDisp reads the status columns at foMaxCol-3 and foMaxCol-2. InitColsCmd
    ''' rebuilds the style only once this is nonzero, which means after the first query.
    ''' </summary>
    Private foMaxCol As Long         ' Data Grid 최대 Column Count
    '
    Private fcSetTrsKey As Decimal
    ''' <summary>
    ''' Partner number parsed from ChtTrsNoTxt by ftDisplayTrsName. That method sets this number and
    ''' fcSetTrsKey together, and clears both when the lookup finds no key. The key is what
    ''' ftDisplayGdsCode puts into the TpsTrsKey join.
    ''' </summary>
    Private foSetTrsNo As Long
    ''' <summary>
    ''' Product key from ftDisplayGdsName. It chooses between the two queries in ftDisplayGdsCode: 0
    ''' lists the chosen partner's products, and nonzero lists the partners of this product.
    ''' ChtEnterCmd also copies it into fcPrtGdsKey.
    ''' </summary>
    Private fcSetGdsKey As Decimal
    ''' <summary>
    ''' Product number joined from the three part boxes. It is reset to 0 together with the key when
    ''' the lookup fails.
    ''' </summary>
    Private fcSetGdsNos As Decimal
    '
    Private BbPrt As New Bluebird.BIP.Printer.Printer
    '
    Private fcPrtGdsKey As Decimal
    ''' <summary>
    ''' The partner number and name are copied from the text boxes when 조회 is pressed. The print
    ''' header therefore shows the partner of the query that filled the grid, even if the boxes are
    ''' edited afterwards.
    ''' </summary>
    Private foPrtTrsNo As Long
    Private fsPrtTrsName As String
    ''' <summary>
    ''' Scratch values for one printed item. Each pass of the print loop overwrites them from the
    ''' grid row, so they carry nothing from one print to the next.
    ''' </summary>
    Private fcPrtGdsNo As Decimal
    Private fsPrtGdsName As String
    Private fsPrtGdsKyg As String
    Private fsPrtGdsTax As String
    Private fcPrtGdsBox As Decimal
    Private fsPrtGdsBarcode As String
    Private fsPrtGdsBarcode2 As String
    Private fcPrtGdsPrice As Decimal
    Private fcPrtGdsPrice2 As Decimal
    ''' <summary>
    ''' The PDA number, date and time are taken once when printing starts, so the footer carries a
    ''' single stamp however long the item loop runs.
    ''' </summary>
    Private fsPrtPda As String
    Private fsPrtDate As String
    Private fsPrtTime As String
    '
    Private Sub TrsPrisFrm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '
        GtMouseWait(0)
        '
        GiRunTrsPris = 1
        '
        ftReadSettingRtn()
        '
        fsSeltSQL = ""
        ' Both counts start at 0, so the navigation buttons and InitColsCmd do nothing until a
        ' query has run.
        foMaxRow = 0
        foMaxCol = 0
        '
        fcSetTrsKey = 0
        ' With the partner key still 0, a 조회 runs the partner-products query with TpsTrsKey=0 in
        ' its join.
        foSetTrsNo = 0
        '
        fcSetGdsKey = 0
        ' With the product key 0, the first 조회 always takes the partner-products branch.
        fcSetGdsNos = 0
        '
    End Sub

    Private Sub TrsPrisFrm_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        '
        ftWriteSettingRtn()
        ' Cleared after the settings are saved, so the running flag stays set until the write is
        ' done.
        GiRunTrsPris = 0
        '
    End Sub

    ''' <summary>
    ''' Copies the current selection into the print fields, hides the settings frame and runs the
    ''' query. The print fields hold what this query used, not later edits.
    ''' </summary>
    Private Sub ChtEnterCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtEnterCmd.Click
        '
        fcPrtGdsKey = fcSetGdsKey
        ' Val gives 0 for an empty or non-numeric box, and a 0 here makes ftLinePrint0List leave
        ' out the [거래처] header line.
        foPrtTrsNo = CLng(Val(ChtTrsNoTxt.Text))
        fsPrtTrsName = Trim(ChtTrsNameTxt.Text)
        ChtSetsFme.Visible = False
        ' The button stays disabled while the query runs, so a second tap cannot start another
        ' fill. ftDisplayGdsCode catches its own fill errors, so control returns to the line that
        ' enables it again.
        ChtEnterCmd.Enabled = False
        '
        GtMouseWait(1)
        ' Lets the wait cursor and the disabled button repaint before the query blocks the screen.
        GtDoEvents()
        '
        ftDisplayGdsCode()
        '
        GtMouseWait(0)
        ChtEnterCmd.Enabled = True
        '
    End Sub

    ''' <summary>
    ''' Shows or hides the settings frame. ChtCloseCmd and ChtEnterCmd also hide it.
    ''' </summary>
    Private Sub ChtEditCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtEditCmd.Click
        '
        If ChtSetsFme.Visible = False Then
            ChtSetsFme.Visible = True
        Else
            ChtSetsFme.Visible = False
        End If
        '
    End Sub

    ''' <summary>
    ''' Opens the product selection dialog and keeps its condition text for the next query. The text
    ''' is appended only in the partner-products branch of ftDisplayGdsCode.
    ''' </summary>
    Private Sub ChtSeltCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtSeltCmd.Click
        '
        ChtSeltCmd.Enabled = False
        '
        If GiRunGdsSelt = 0 Then
            ' Marks the dialog as running before ShowDialog. When the flag is already set, the
            ' dialog is not opened and the result flag is forced to 0.
            GiRunGdsSelt = 1
            GdsSeltFrm.ShowDialog()
        Else
            GiGdsSeltFlg = 0
        End If
        '
        If GiGdsSeltFlg = 1 Then
            ' The "A." alias prefix is removed because the query here uses bare column names.
            fsSeltSQL = Replace(GsGdsSeltString, "A.", "")
        Else
            ' A cancel, or a blocked dialog, clears the condition, so the next 조회 lists without
            ' extra conditions.
            fsSeltSQL = ""
        End If
        '
        ChtSeltCmd.Enabled = True
        '
    End Sub

    ''' <summary>
    ''' Has an empty body, so tapping this button has no effect.
    ''' </summary>
    Private Sub ChtSetsCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtSetsCmd.Click
        '
    End Sub

    ''' <summary>
    ''' Fills the shared print configuration globals, opens PrnConfigFrm, and prints only if the
    ''' dialog sets GiPrnConfigFlg to 1.
    ''' </summary>
    Private Sub ChtPrintCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtPrintCmd.Click
        '
        ChtPrintCmd.Enabled = False
        '
        GsPrnConfigForm = "TrsPris"
        ' Only the form name and the first title are given. The other titles, range and options
        ' are blanked so that values left in these globals by an earlier use are not carried into
        ' the dialog.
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
        '
        If GiRunPrnConfig = 0 Then
            ' Follows the same running-flag rule as the other dialogs: a second open is refused
            ' and counts as cancel.
            GiRunPrnConfig = 1
            PrnConfigFrm.ShowDialog()
        Else
            GiPrnConfigFlg = 0
        End If
        '
        ChtPrintCmd.Enabled = True
        '
        If GiPrnConfigFlg = 1 Then
            '
            ChtPrintCmd.Enabled = False
            ' Shows the wait cursor and repaints before the printer blocks the screen.
            GtMouseWait(1)
            GtDoEvents()
            '
            If GiPrnConfigTitle = 0 Then
                ' Only title choice 0 prints. Any other value returned by the dialog does nothing
                ' here.
                ftLinePrint0List()
            End If
            '
            GtMouseWait(0)
            ChtPrintCmd.Enabled = True
            '
        End If
        '
    End Sub

    ''' <summary>
    ''' Prints the price list on the receipt printer and writes a log entry. It prints only for a
    ''' partner-products query: fcPrtGdsKey is the product key captured at the last 조회, and a
    ''' nonzero key means the grid holds a product's partners.
    ''' </summary>
    Private Sub ftLinePrint0List()
        '
        Dim lRow As Long, lPrintNo As Integer
        '
        If DataGrid1.VisibleRowCount = 0 Then
            Exit Sub
        End If
        ' The test uses fcPrtGdsKey, the copy taken at 조회, not the live fcSetGdsKey, so editing
        ' the product boxes after the query does not change this decision.
        If fcPrtGdsKey <> 0 Then
            Exit Sub
        End If
        '
        If GiPrtYes(0) <> 1 Then
            ' Printing must be enabled in GiPrtYes(0). When it is not, the method returns with no
            ' message and no log entry.
            Exit Sub
        End If
        '
        If BbPrt.IsOpened() Then
            ' Closes a port left open so that density, spacing and Open(0) start from a closed
            ' printer.
            BbPrt.Close()
        End If
        '
        BbPrt.SetDensity(3)
        BbPrt.SetLineSpacing(24)     ' 줄간격 9point
        BbPrt.Open(0)
        '
        fsPrtPda = GsRight("00" & GiDB_PdaNo, 2)
        ' Keeps the last two characters of the zero-padded PDA number, so 7 prints as "07".
        fsPrtDate = GsNowDate8(1)
        fsPrtTime = GsNowTime6(1)
        '
        BbPrt.PrintText("    상품납품가격" & vbCrLf, 24)
        ' Separates the 24-size title from the body text, which is printed with size 0.
        BbPrt.PrintText(" " & vbCrLf, 0)               ' 보통
        '
        If foPrtTrsNo <> 0 Then
            ' Right-aligns the partner number in 6 characters, for example 123 becomes "   123".
            ' The name is cut by GsGetDbLeftHan to fit 24.
            BbPrt.PrintText("[거래처] " & GsRight(Space(6) & foPrtTrsNo, 6) & ":" & GsGetDbLeftHan(fsPrtTrsName, 24) & vbCrLf, 0)
        End If
        '
        BbPrt.PrintText("========================================" & vbCrLf, 0)
        ' The two heading lines match the two lines printed for each item: name, 규격, 구분 and 입수
        ' first, then barcode and the two prices.
        BbPrt.PrintText("상품명              규격       구분 입수" & vbCrLf, _
                        0)
        BbPrt.PrintText("바코드             납품가#A     납품가#B" & vbCrLf, 0)
        BbPrt.PrintText("========================================" & vbCrLf, 0)
        '
        For lRow = 0 To foMaxRow - 1
            '
            fcPrtGdsNo = Val(DataGrid1.Item(lRow, 0).ToString())
            ' Columns are read by position in select order: 1 상품명, 2 규격, 11 구분, 12 박스수량, 9 바코드, 10
            ' 지정바, 7 매출1 and 8 매출2. Changing the select list changes what is printed here.
            fsPrtGdsName = Trim(DataGrid1.Item(lRow, 1).ToString())
            fsPrtGdsKyg = Trim(DataGrid1.Item(lRow, 2).ToString())
            fsPrtGdsTax = Trim(DataGrid1.Item(lRow, 11).ToString())
            fcPrtGdsBox = Val(DataGrid1.Item(lRow, 12).ToString())
            fsPrtGdsBarcode = Trim(DataGrid1.Item(lRow, 9).ToString())
            fsPrtGdsBarcode2 = Trim(DataGrid1.Item(lRow, 10).ToString())
            ' Price A is 매출1 and price B is 매출2. The purchase prices in columns 5 and 6 are not
            ' printed.
            fcPrtGdsPrice = Val(DataGrid1.Item(lRow, 7).ToString())
            fcPrtGdsPrice2 = Val(DataGrid1.Item(lRow, 8).ToString())
            '
            If fsPrtGdsBarcode2 <> "" Then
                ' A barcode set for this partner in TrsPris (지정바) replaces the product's own
                ' barcode whenever it is not empty.
                fsPrtGdsBarcode = fsPrtGdsBarcode2
            End If
            ' Rows whose product number ends in four zeros are skipped. These are the last four
            ' digits, the third part of the 3-3-4 number. For example, 1002000000 is skipped and
            ' 1002003000 is printed.
            If Val(GsRight(fcPrtGdsNo, 4)) = 0 Then
                Continue For
            End If
            '
            BbPrt.PrintText(GsGetDbLeftHanSpace(fsPrtGdsName, 20) & GsGetDbLeftHanSpace(fsPrtGdsKyg, 10) & " " & _
                            GsGetDbLeftHanSpace(fsPrtGdsTax, 4) & GsRight(Space(5) & fcPrtGdsBox, 5) & vbCrLf, 0)
            ' Any ".00" in the formatted price is removed before the price is right-aligned in 13
            ' characters.
            BbPrt.PrintText(GsGetDbLeftHanSpace(fsPrtGdsBarcode, 13) & " " & _
                            GsRight(Space(13) & Replace(GsCurToString122(fcPrtGdsPrice, 0), ".00", ""), 13) & _
                            GsRight(Space(13) & Replace(GsCurToString122(fcPrtGdsPrice2, 0), ".00", ""), 13) & vbCrLf, 0)
            '
        Next
        ' Closes the item list before the footer, whether or not any row passed the zero-suffix
        ' skip.
        BbPrt.PrintText("========================================" & vbCrLf, 0)
        ' The footer uses the stamp taken before the header was printed.
        BbPrt.PrintText(" PdaNo:" & fsPrtPda & " Date:" & fsPrtDate & " Time:" & fsPrtTime & " " & vbCrLf, _
                        0)
        ' Five blank lines end the slip after the footer.
        BbPrt.PrintText(" " & vbCrLf, 0)
        BbPrt.PrintText(" " & vbCrLf, 0)
        BbPrt.PrintText(" " & vbCrLf, 0)
        BbPrt.PrintText(" " & vbCrLf, 0)
        BbPrt.PrintText(" " & vbCrLf, 0)
        ' The result is read before Close. Only 0, 1 and 3 produce a message; any other value
        ' passes silently.
        lPrintNo = BbPrt.WaitUntilPrintEnd()
        ' The port is closed whatever the result, before any message box is shown.
        BbPrt.Close()
        '
        If lPrintNo = 0 Then
            ' Each known result shows its own message. Paper-out (1) and overheat (3) are
            ' reported, but the log entry below is still written.
            MsgBox("* 출력완료 !")
        End If
        If lPrintNo = 1 Then
            MsgBox("* 용지부족 !")
        End If
        If lPrintNo = 3 Then
            MsgBox("* 과열대기 !")
        End If
        '
        '--------------------------------------------------------------------------
        GsClgText = "상품납품가격" & vbCrLf
        ' Builds a three-line log text: the title, the PDA line with GiDBA_Selt, GsDB_Bigo and the
        ' user name cut to 30, and the partner name.
        GsClgText = GsClgText & "[[ PDA -> " & GsGetDbLeftHan(GiDBA_Selt & ":" & GsDB_Bigo & "[" & GsUserName & "]", 30) & " ]]" & vbCrLf
        GsClgText = GsClgText & "거 래 처: " & fsPrtTrsName & vbCrLf
        ' The CRLF line breaks become <BR> before the text is stored by GtChtLogsInsert, together
        ' with today's year, month and day.
        GtChtLogsInsert(5, GiNowYear, GiNowMon, GiNowDay, 90, 0, 9000, Replace(GsClgText, vbCrLf, "<BR>"))
        '
    End Sub

    ''' <summary>
    ''' Closing the form raises Closed, which saves the order and filter settings.
    ''' </summary>
    Private Sub ChtExitCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtExitCmd.Click
        '
        Me.Close()
        '
    End Sub

    ''' <summary>
    ''' Hides the settings frame without running a query, so the grid keeps its last result.
    ''' </summary>
    Private Sub ChtCloseCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtCloseCmd.Click
        '
        ChtSetsFme.Visible = False
        '
    End Sub

    ''' <summary>
    ''' Opens the product screen for the product on the selected row.
    ''' </summary>
    Private Sub ChtViewCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtViewCmd.Click
        '
        ftChtEnterRtn()
        '
    End Sub

    ''' <summary>
    ''' Reads 번호G (column 0) of the current row into GcGdsCodeNos and asks mdiMain to open the
    ''' product screen. Column 0 is never prefixed by ftDisplayNotDisp, so Val sees the plain
    ''' number.
    ''' </summary>
    Private Sub ftChtEnterRtn()
        '
        Dim cWork_Gno As Decimal
        '
        If DataGrid1.VisibleRowCount = 0 Then
            Exit Sub
        End If
        '
        cWork_Gno = Val(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 0).ToString)
        ' An empty or non-numeric cell gives 0 through Val, and no screen is opened.
        If cWork_Gno = 0 Then
            Exit Sub
        End If
        '
        GcGdsCodeNos = cWork_Gno
        mdiMain.GtRunGdsCode(0)
        '
    End Sub

    Private Sub ChtView2Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtView2Cmd.Click
        '
        ftChtEnter2Rtn()
        '
    End Sub

    ''' <summary>
    ''' Reads 번호T (column 3) of the current row into GcTrsCodeNos and asks mdiMain to open the
    ''' partner screen. A 0 from Val opens nothing.
    ''' </summary>
    Private Sub ftChtEnter2Rtn()
        '
        Dim cWork_Tno As Decimal
        '
        If DataGrid1.VisibleRowCount = 0 Then
            Exit Sub
        End If
        '
        cWork_Tno = Val(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 3).ToString)
        If cWork_Tno = 0 Then
            Exit Sub
        End If
        '
        GcTrsCodeNos = cWork_Tno
        mdiMain.GtRunTrsCode(0)
        '
    End Sub

    ''' <summary>
    ''' Each Goto handler follows the same steps: unselect the current row, work out the target row
    ''' and clamp it, set CurrentCell, select the row, then call ftDisplayGdsName. That call
    ''' reparses the three product boxes; it does not read the grid row.
    ''' </summary>
    Private Sub GotoHomeCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoHomeCmd.Click
        '
        Dim lCurRow As Long
        '
        If foMaxRow = 0 Then
            Exit Sub
        End If
        '
        lCurRow = DataGrid1.CurrentCell.RowNumber
        ' Unselects first so only the new row stays highlighted after Select.
        DataGrid1.UnSelect(lCurRow)
        lCurRow = 0
        DataGrid1.CurrentCell() = New DataGridCell(lCurRow, 0)
        DataGrid1.Select(lCurRow)
        ftDisplayGdsName()
        '
    End Sub

    ''' <summary>
    ''' For example, from row 4 the target is 4-10 = -6, which is clamped to row 0.
    ''' </summary>
    Private Sub GotoPgUpCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoPgUpCmd.Click
        '
        Dim lCurRow As Long
        '
        If foMaxRow = 0 Then
            Exit Sub
        End If
        '
        lCurRow = DataGrid1.CurrentCell.RowNumber
        DataGrid1.UnSelect(lCurRow)
        ' Moves one page of 10 rows and clamps at the first row.
        lCurRow = lCurRow - 10
        If lCurRow < 0 Then
            lCurRow = 0
        End If
        DataGrid1.CurrentCell() = New DataGridCell(lCurRow, 0)
        DataGrid1.Select(lCurRow)
        ftDisplayGdsName()
        '
    End Sub

    ''' <summary>
    ''' Moves one row up. At row 0 it stays at row 0.
    ''' </summary>
    Private Sub GotoUpCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoUpCmd.Click
        '
        Dim lCurRow As Long
        '
        If foMaxRow = 0 Then
            Exit Sub
        End If
        '
        lCurRow = DataGrid1.CurrentCell.RowNumber
        DataGrid1.UnSelect(lCurRow)
        lCurRow = lCurRow - 1
        If lCurRow < 0 Then
            lCurRow = 0
        End If
        DataGrid1.CurrentCell() = New DataGridCell(lCurRow, 0)
        DataGrid1.Select(lCurRow)
        ftDisplayGdsName()
        '
    End Sub

    ''' <summary>
    ''' Moves one row down. The last row, foMaxRow-1, stays where it is.
    ''' </summary>
    Private Sub GotoDownCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoDownCmd.Click
        '
        Dim lCurRow As Long
        '
        If foMaxRow = 0 Then
            Exit Sub
        End If
        '
        lCurRow = DataGrid1.CurrentCell.RowNumber
        DataGrid1.UnSelect(lCurRow)
        lCurRow = lCurRow + 1
        If lCurRow > foMaxRow - 1 Then
            lCurRow = foMaxRow - 1
        End If
        DataGrid1.CurrentCell() = New DataGridCell(lCurRow, 0)
        DataGrid1.Select(lCurRow)
        ftDisplayGdsName()
        '
    End Sub

    ''' <summary>
    ''' For example, with 25 rows and row 20 current, 20+10 = 30 is clamped to row 24.
    ''' </summary>
    Private Sub GotoPgDnCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoPgDnCmd.Click
        '
        Dim lCurRow As Long
        '
        If foMaxRow = 0 Then
            Exit Sub
        End If
        '
        lCurRow = DataGrid1.CurrentCell.RowNumber
        DataGrid1.UnSelect(lCurRow)
        ' Moves 10 rows and clamps at the last row, foMaxRow-1.
        lCurRow = lCurRow + 10
        If lCurRow > foMaxRow - 1 Then
            lCurRow = foMaxRow - 1
        End If
        DataGrid1.CurrentCell() = New DataGridCell(lCurRow, 0)
        DataGrid1.Select(lCurRow)
        ftDisplayGdsName()
        '
    End Sub

    ''' <summary>
    ''' Jumps to row foMaxRow-1. The zero test above keeps this from ever being -1.
    ''' </summary>
    Private Sub GotoEndCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoEndCmd.Click
        '
        Dim lCurRow As Long
        '
        If foMaxRow = 0 Then
            Exit Sub
        End If
        '
        lCurRow = DataGrid1.CurrentCell.RowNumber
        DataGrid1.UnSelect(lCurRow)
        lCurRow = foMaxRow - 1
        DataGrid1.CurrentCell() = New DataGridCell(lCurRow, 0)
        DataGrid1.Select(lCurRow)
        ftDisplayGdsName()
        '
    End Sub

    Private Sub ChtTrsHelpCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtTrsHelpCmd.Click
        '
        ftTrsHelpRtn()
        '
    End Sub

    ''' <summary>
    ''' Clears the partner help inputs, opens the help dialog under the running-flag rule, and on a
    ''' pick writes the chosen number into the box and looks it up.
    ''' </summary>
    Private Sub ftTrsHelpRtn()
        '
        GiTrsHelpSel = 0
        GiTrsHelpPsn = 0
        GcTrsHelpPsn = 0
        GsTrsHelpStr = ""
        '
        If GiRunTrsHelp = 0 Then
            GiRunTrsHelp = 1
            TrsHelpFrm.ShowDialog()
        Else
            GiTrsHelpFlg = 0
        End If
        '
        If GiTrsHelpFlg = 1 Then
            ChtTrsNoTxt.Text = GcTrsHelpNos
            ftDisplayTrsName()
            ' When focus later leaves the box, LostFocus runs ftDisplayTrsName again on the
            ' normalised text.
            ChtTrsNoTxt.Focus()
        End If
        '
    End Sub

    ''' <summary>
    ''' Parses the box with GoStrToInteger6 and turns the number into a key with GcTSnoToTSkey. A
    ''' key of 0 counts as unknown. The help, the keyboard and LostFocus all call this method.
    ''' </summary>
    Private Sub ftDisplayTrsName()
        '
        foSetTrsNo = GoStrToInteger6(ChtTrsNoTxt.Text)
        fcSetTrsKey = GcTSnoToTSkey(foSetTrsNo)
        '
        If fcSetTrsKey <> 0 Then
            ' Writes the parsed number back in GsCstr form, so the box shows what was actually
            ' looked up.
            ChtTrsNoTxt.Text = GsCstr(foSetTrsNo, 1)
            ' The name comes from GsCdeName immediately after the key lookup. Nothing should run
            ' between the two calls.
            ChtTrsNameTxt.Text = GsCdeName
        Else
            ' An unknown number clears the key, the number and both boxes, so a later 조회 does not
            ' use a stale partner.
            foSetTrsNo = 0
            fcSetTrsKey = 0
            ChtTrsNoTxt.Text = ""
            ChtTrsNameTxt.Text = ""
        End If
        '
    End Sub

    ''' <summary>
    ''' Opens the on-screen keyboard with the current text. On OK it looks up the partner and moves
    ''' to the first product part; on cancel it returns focus to the box.
    ''' </summary>
    Private Sub ChtTrsNoCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtTrsNoCmd.Click
        '
        GsKeyBoardStr = Trim(ChtTrsNoTxt.Text)
        If GiRunKeyBoard = 0 Then
            GiRunKeyBoard = 1
            KeyBoardFrm.ShowDialog()
        Else
            GiKeyBoardFlg = 0
        End If
        '
        If GiKeyBoardFlg = 1 Then
            ' The on-screen keyboard result is cut to 30 characters before it is parsed.
            ChtTrsNoTxt.Text = GsGetStringTrim(GsKeyBoardStr, 30)
            ftDisplayTrsName()
            ChtGdsNo0Txt.Focus()
        Else
            ChtTrsNoTxt.Focus()
        End If
        '
    End Sub

    ''' <summary>
    ''' fiSw = 0 marks that no key has been pressed since the box got focus. KeyDown uses it to
    ''' decide whether the first key replaces the old text.
    ''' </summary>
    Private Sub ChtTrsNoTxt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtTrsNoTxt.GotFocus
        '
        fiSw = 0
        ChtTrsNoTxt.BackColor = Color.Yellow
        '
    End Sub

    Private Sub ChtTrsNoTxt_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChtTrsNoTxt.KeyDown
        '
        If fiSw = 0 Then
            ' Only a digit, a period, a plus or a minus as the first key clears the box, so typing
            ' replaces the old value. Any other first key, such as an arrow, leaves the text as it
            ' is.
            If (e.KeyCode >= Keys.D0 And e.KeyCode <= Keys.D9) Or (e.KeyCode >= Keys.NumPad0 And e.KeyCode <= Keys.NumPad9) Or (e.KeyCode = Keys.OemPeriod) Or (e.KeyCode = Keys.Decimal) Or (e.KeyCode = Keys.Oemplus) Or (e.KeyCode = Keys.Add) Or (e.KeyCode = Keys.OemMinus) Or (e.KeyCode = Keys.Subtract) Then
                ChtTrsNoTxt.Text = ""
            End If
            ' Set after the first key of any kind, so later keys add to the text instead of
            ' clearing it.
            fiSw = 1
        End If
        '
        If (e.KeyCode = Keys.Escape) Then
            ChtCloseCmd.Focus()
        End If
        If (e.KeyCode = Keys.Up) Then
            ChtTrsNoTxt.Focus()
        End If
        ' Enter and Down both move to the first product part. Escape moves to the close button,
        ' and F1 opens partner help.
        If (e.KeyCode = Keys.Enter) Then
            ChtGdsNo0Txt.Focus()
        End If
        If (e.KeyCode = Keys.Down) Then
            ChtGdsNo0Txt.Focus()
        End If
        If (e.KeyCode = Keys.F1) Then
            ftTrsHelpRtn()
        End If
        '
    End Sub

    ''' <summary>
    ''' Every way of leaving the box runs the lookup, so the number and name are checked even when
    ''' no help or keyboard was used.
    ''' </summary>
    Private Sub ChtTrsNoTxt_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtTrsNoTxt.LostFocus
        '
        ChtTrsNoTxt.BackColor = Color.White
        '
        ftDisplayTrsName()
        '
    End Sub

    Private Sub ChtGdsHelpCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtGdsHelpCmd.Click
        '
        ftGdsHelpRtn()
        '
    End Sub

    ''' <summary>
    ''' Clears the product help inputs and opens GdsHelpFrm under the running-flag rule. On a pick
    ''' it fills all three parts and looks the product up.
    ''' </summary>
    Private Sub ftGdsHelpRtn()
        '
        GiGdsHelpTrs = 0
        GcGdsHelpTrs = 0
        GsGdsHelpStr = ""
        '
        If GiRunGdsHelp = 0 Then
            GiRunGdsHelp = 1
            GdsHelpFrm.ShowDialog()
        Else
            GiGdsHelpFlg = 0
        End If
        '
        If GiGdsHelpFlg = 1 Then
            ChtGdsNo0Txt.Text = GiGdsHelpNo0
            ChtGdsNo1Txt.Text = GiGdsHelpNo1
            ChtGdsNo2Txt.Text = GiGdsHelpNo2
            ftDisplayGdsName()
            ChtGdsNo0Txt.Focus()
        End If
        '
    End Sub

    ''' <summary>
    ''' Builds the product number from three parts of 3, 3 and 4 digits. It writes the normalised
    ''' parts back into the boxes and looks up the key. An unknown number clears the key, the
    ''' number, the name and the 규격 field.
    ''' </summary>
    Private Sub ftDisplayGdsName()
        '
        Dim iGdsNo0 As Integer, iGdsNo1 As Integer, iGdsNo2 As Integer
        ' The joined 3-3-4 number string built from the three parsed parts.
        Dim sGdsNo As String
        '
        iGdsNo0 = GiStrToInteger3(ChtGdsNo0Txt.Text)
        iGdsNo1 = GiStrToInteger3(ChtGdsNo1Txt.Text)
        iGdsNo2 = GiStrToInteger4(ChtGdsNo2Txt.Text)
        sGdsNo = GsNos3t(iGdsNo0, iGdsNo1, iGdsNo2, 0)
        ' Val turns the joined string into the product number that GcGSnoToGSkey looks up.
        fcSetGdsNos = Val(sGdsNo)
        ' The boxes get the parsed parts back. An unknown number blanks the name and 규격 but leaves
        ' the boxes, so the next part can still be entered.
        ChtGdsNo0Txt.Text = GsCstr(iGdsNo0, 1)
        ChtGdsNo1Txt.Text = GsCstr(iGdsNo1, 1)
        ChtGdsNo2Txt.Text = GsCstr(iGdsNo2, 1)
        fcSetGdsKey = GcGSnoToGSkey(fcSetGdsNos)
        '
        If fcSetGdsKey <> 0 Then
            ' GsCdeName and GsCdeKyg are read right after GcGSnoToGSkey, in the same way as in
            ' ftDisplayTrsName.
            ChtGdsNameTxt.Text = GsCdeName
            ChtGdsKygTxt.Text = GsCdeKyg
        Else
            fcSetGdsNos = 0
            fcSetGdsKey = 0
            ChtGdsNameTxt.Text = ""
            ChtGdsKygTxt.Text = ""
        End If
        '
    End Sub

    Private Sub ChtGdsNo0Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtGdsNo0Cmd.Click
        '
        GsKeyBoardStr = Trim(ChtGdsNo0Txt.Text)
        If GiRunKeyBoard = 0 Then
            GiRunKeyBoard = 1
            KeyBoardFrm.ShowDialog()
        Else
            GiKeyBoardFlg = 0
        End If
        '
        If GiKeyBoardFlg = 1 Then
            ' If the keyboard text parses as a full number (first part nonzero), all three boxes
            ' are filled. Otherwise only this box is set, and focus moves to the next part.
            GtGetStringToNum334(GsKeyBoardStr, 0)
            ' A zero first part from GtGetStringToNum334 means the text was not a full number, and
            ' only this one box takes the parsed value.
            If GiGetGdsNo0 <> 0 Then
                ChtGdsNo0Txt.Text = GsCstr(GiGetGdsNo0, 1)
                ChtGdsNo1Txt.Text = GsCstr(GiGetGdsNo1, 1)
                ChtGdsNo2Txt.Text = GsCstr(GiGetGdsNo2, 1)
                ftDisplayGdsName()
                ChtCloseCmd.Focus()
            Else
                ' GiStrToInteger3 is used here, the same parser ftDisplayGdsName uses for the
                ' first part.
                ChtGdsNo0Txt.Text = GsCstr(GiStrToInteger3(GsKeyBoardStr), 1)
                ftDisplayGdsName()
                ChtGdsNo1Txt.Focus()
            End If
        Else
            ChtGdsNo0Txt.Focus()
        End If
        '
    End Sub

    ''' <summary>
    ''' Same first-key rule as the partner box: the next digit, period, plus or minus replaces the
    ''' text.
    ''' </summary>
    Private Sub ChtGdsNo0Txt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtGdsNo0Txt.GotFocus
        '
        fiSw = 0
        ChtGdsNo0Txt.BackColor = Color.Yellow
        '
    End Sub

    Private Sub ChtGdsNo0Txt_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChtGdsNo0Txt.KeyDown
        '
        If fiSw = 0 Then
            If (e.KeyCode >= Keys.D0 And e.KeyCode <= Keys.D9) Or (e.KeyCode >= Keys.NumPad0 And e.KeyCode <= Keys.NumPad9) Or (e.KeyCode = Keys.OemPeriod) Or (e.KeyCode = Keys.Decimal) Or (e.KeyCode = Keys.Oemplus) Or (e.KeyCode = Keys.Add) Or (e.KeyCode = Keys.OemMinus) Or (e.KeyCode = Keys.Subtract) Then
                ChtGdsNo0Txt.Text = ""
            End If
            fiSw = 1
        End If
        '
        If (e.KeyCode = Keys.Escape) Then
            ChtCloseCmd.Focus()
        End If
        If (e.KeyCode = Keys.Up) Then
            ChtTrsNoTxt.Focus()
        End If
        ' Enter moves to the second part. Up goes back to the partner box, and Down or Escape goes
        ' to the close button.
        If (e.KeyCode = Keys.Enter) Then
            ChtGdsNo1Txt.Focus()
        End If
        If (e.KeyCode = Keys.Down) Then
            ChtCloseCmd.Focus()
        End If
        If (e.KeyCode = Keys.F1) Then
            ftGdsHelpRtn()
        End If
        '
    End Sub

    ''' <summary>
    ''' Looks up the product each time a part loses focus, so the name follows the parts as they are
    ''' typed.
    ''' </summary>
    Private Sub ChtGdsNo0Txt_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtGdsNo0Txt.LostFocus
        '
        ChtGdsNo0Txt.BackColor = Color.White
        '
        ftDisplayGdsName()
        '
    End Sub

    Private Sub ChtGdsNo1Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtGdsNo1Cmd.Click
        '
        GsKeyBoardStr = Trim(ChtGdsNo1Txt.Text)
        If GiRunKeyBoard = 0 Then
            GiRunKeyBoard = 1
            KeyBoardFrm.ShowDialog()
        Else
            GiKeyBoardFlg = 0
        End If
        '
        If GiKeyBoardFlg = 1 Then
            GtGetStringToNum334(GsKeyBoardStr, 0)
            If GiGetGdsNo0 <> 0 Then
                ChtGdsNo0Txt.Text = GsCstr(GiGetGdsNo0, 1)
                ChtGdsNo1Txt.Text = GsCstr(GiGetGdsNo1, 1)
                ChtGdsNo2Txt.Text = GsCstr(GiGetGdsNo2, 1)
                ftDisplayGdsName()
                ChtCloseCmd.Focus()
            Else
                ' When the text is not a full number, the second part is parsed with
                ' GiStrToInteger3 and focus moves on to the third part.
                ChtGdsNo1Txt.Text = GsCstr(GiStrToInteger3(GsKeyBoardStr), 1)
                ftDisplayGdsName()
                ChtGdsNo2Txt.Focus()
            End If
        Else
            ChtGdsNo1Txt.Focus()
        End If
        '
    End Sub

    Private Sub ChtGdsNo1Txt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtGdsNo1Txt.GotFocus
        '
        fiSw = 0
        ChtGdsNo1Txt.BackColor = Color.Yellow
        '
    End Sub

    Private Sub ChtGdsNo1Txt_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChtGdsNo1Txt.KeyDown
        '
        If fiSw = 0 Then
            If (e.KeyCode >= Keys.D0 And e.KeyCode <= Keys.D9) Or (e.KeyCode >= Keys.NumPad0 And e.KeyCode <= Keys.NumPad9) Or (e.KeyCode = Keys.OemPeriod) Or (e.KeyCode = Keys.Decimal) Or (e.KeyCode = Keys.Oemplus) Or (e.KeyCode = Keys.Add) Or (e.KeyCode = Keys.OemMinus) Or (e.KeyCode = Keys.Subtract) Then
                ChtGdsNo1Txt.Text = ""
            End If
            fiSw = 1
        End If
        '
        If (e.KeyCode = Keys.Escape) Then
            ChtCloseCmd.Focus()
        End If
        If (e.KeyCode = Keys.Up) Then
            ChtGdsNo0Txt.Focus()
        End If
        ' Enter moves to the third part and Up back to the first.
        If (e.KeyCode = Keys.Enter) Then
            ChtGdsNo2Txt.Focus()
        End If
        If (e.KeyCode = Keys.Down) Then
            ChtCloseCmd.Focus()
        End If
        If (e.KeyCode = Keys.F1) Then
            ftGdsHelpRtn()
        End If
        '
    End Sub

    Private Sub ChtGdsNo1Txt_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtGdsNo1Txt.LostFocus
        '
        ChtGdsNo1Txt.BackColor = Color.White
        '
        ftDisplayGdsName()
        '
    End Sub

    Private Sub ChtGdsNo2Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtGdsNo2Cmd.Click
        '
        GsKeyBoardStr = Trim(ChtGdsNo2Txt.Text)
        If GiRunKeyBoard = 0 Then
            GiRunKeyBoard = 1
            KeyBoardFrm.ShowDialog()
        Else
            GiKeyBoardFlg = 0
        End If
        '
        If GiKeyBoardFlg = 1 Then
            GtGetStringToNum334(GsKeyBoardStr, 0)
            If GiGetGdsNo0 <> 0 Then
                ChtGdsNo0Txt.Text = GsCstr(GiGetGdsNo0, 1)
                ChtGdsNo1Txt.Text = GsCstr(GiGetGdsNo1, 1)
                ChtGdsNo2Txt.Text = GsCstr(GiGetGdsNo2, 1)
                ftDisplayGdsName()
                ChtCloseCmd.Focus()
            Else
                ' The third part uses the 4-digit parser. Both branches end on the close button,
                ' because this is the last part.
                ChtGdsNo2Txt.Text = GsCstr(GiStrToInteger4(GsKeyBoardStr), 1)
                ftDisplayGdsName()
                ChtCloseCmd.Focus()
            End If
        Else
            ChtGdsNo2Txt.Focus()
        End If
        '
    End Sub

    Private Sub ChtGdsNo2Txt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtGdsNo2Txt.GotFocus
        '
        fiSw = 0
        ChtGdsNo2Txt.BackColor = Color.Yellow
        '
    End Sub

    Private Sub ChtGdsNo2Txt_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChtGdsNo2Txt.KeyDown
        '
        If fiSw = 0 Then
            If (e.KeyCode >= Keys.D0 And e.KeyCode <= Keys.D9) Or (e.KeyCode >= Keys.NumPad0 And e.KeyCode <= Keys.NumPad9) Or (e.KeyCode = Keys.OemPeriod) Or (e.KeyCode = Keys.Decimal) Or (e.KeyCode = Keys.Oemplus) Or (e.KeyCode = Keys.Add) Or (e.KeyCode = Keys.OemMinus) Or (e.KeyCode = Keys.Subtract) Then
                ChtGdsNo2Txt.Text = ""
            End If
            fiSw = 1
        End If
        '
        If (e.KeyCode = Keys.Escape) Then
            ChtCloseCmd.Focus()
        End If
        If (e.KeyCode = Keys.Up) Then
            ChtGdsNo1Txt.Focus()
        End If
        ' Enter and Down both leave the last part for the close button.
        If (e.KeyCode = Keys.Enter) Then
            ChtCloseCmd.Focus()
        End If
        If (e.KeyCode = Keys.Down) Then
            ChtCloseCmd.Focus()
        End If
        If (e.KeyCode = Keys.F1) Then
            ftGdsHelpRtn()
        End If
        '
    End Sub

    Private Sub ChtGdsNo2Txt_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtGdsNo2Txt.LostFocus
        '
        ChtGdsNo2Txt.BackColor = Color.White
        '
        ftDisplayGdsName()
        '
    End Sub

    ''' <summary>
    ''' A single tap and a double tap both show the title bar for the current row.
    ''' </summary>
    Private Sub DataGrid1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGrid1.Click
        '
        ftGridSeltTitle()
        '
    End Sub

    Private Sub DataGrid1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGrid1.DoubleClick
        '
        ftGridSeltTitle()
        '
    End Sub

    ''' <summary>
    ''' Hides the title bar and returns focus to the grid.
    ''' </summary>
    Private Sub ChtTitleCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtTitleCmd.Click
        '
        ChtTitleFme.Visible = False
        DataGrid1.Focus()
        '
    End Sub

    ''' <summary>
    ''' Builds a short title from the current row: the number as 3-3-4 parts, then the name and 규격
    ''' without spaces. With no rows the title is empty, but the bar is still shown.
    ''' </summary>
    Private Sub ftGridSeltTitle()
        '
        Dim sTitle As String, sGds As String
        '
        sTitle = ""
        '
        If foMaxRow > 0 Then
            ' The product number is split 3-3-4 and each part goes through Val, which drops
            ' leading zeros. For example, "0010020030" becomes "1-2-30". Spaces inside the name
            ' and 규격 are removed to fit the title.
            sGds = GsNos10(Val(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 0).ToString()), 0)
            sTitle = sTitle & Val(Mid(sGds, 1, 3)) & "-" & _
                              Val(Mid(sGds, 4, 3)) & "-" & _
                              Val(Mid(sGds, 7, 4))
            ' Single spaces separate the number, name and 규격. Trim removes the last one before the
            ' title is cut.
            sTitle = sTitle & Space(1)
            sTitle = sTitle & Replace(Trim(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 1).ToString()), Space(1), "")
            sTitle = sTitle & Space(1)
            sTitle = sTitle & Replace(Trim(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 2).ToString()), Space(1), "")
            sTitle = sTitle & Space(1)
        End If
        '
        ChtTitleFme.Visible = True
        ' The title is cut to 32 by GsGetDbLeftHan. The title bar stays shown until it is tapped.
        ChtTitleCmd.Text = GsGetDbLeftHan(Trim(sTitle), 32)
        '
    End Sub

    ''' <summary>
    ''' Builds one of two queries, fills a new DataTable from GAdoCon, binds it to the grid, applies
    ''' the column style, marks discontinued or stopped rows, and selects the first row. Both
    ''' selects return the same 16 aliases in the same order, so the column indexes used elsewhere
    ''' hold in either mode.
    ''' </summary>
    Private Sub ftDisplayGdsCode()
        '
        Dim welderixAdapter As SqlCeDataAdapter
        ' The table name must stay "WelderixDataTable", because ftInitColsRtn maps its table style by
        ' that name. If the two names differ, the style is not applied and the column widths and
        ' order are lost.
        Dim welderixDataTable As DataTable = New DataTable("WelderixDataTable")
        ' A new table and binding source are made for every query, so the 'X' prefixes from the
        ' last result are never applied twice.
        Dim welderixBindingSource As BindingSource = New BindingSource()
        '
        Dim sSqlQuery As String, ex As Exception
        '
        If fcSetGdsKey = 0 Then
            '
            sSqlQuery = " Select " & _
            " GcdNo As 번호G, " & _
            " GcdName As 상품명, " & _
            " GcdKyg As 규격, " & _
            " TcdNo As 번호T, " & _
            " TcdName As 거래처명, " & _
            " TpsMeip1 As 매입1, " & _
            " TpsMeip2 As 매입2, " & _
            " TpsMech1 As 매출1, " & _
            " TpsMech2 As 매출2, " & _
            " GcdBarcode As 바코드, " & _
            " TpsBarcode As 지정바, " & _
            " Case When GcdTax=1 Then (Case When GcdZtax=0 Then '면세' Else '영세' End) Else '' End As 구분, " & _
            " GcdBoxSu As 박스수량, " & _
            " Case When GcdPsel1=1 Then '단종' Else '' End As 상태G, " & _
            " Case When TcdDegree=99 Then '폐업' Else (Case When TcdDegree=91 Then '중지' Else (Case When TcdDegree=92 Then '보류' Else '' End) End) End As 상태T, " & _
            " '' As 기타 " & _
            " from " & _
            "   (GdsCode Inner Join TrsPris On (TpsTrsKey=" & fcSetTrsKey & " And GcdKey=TpsGdsKey)) " & _
            "   Left Outer Join TrsCode On TpsTrsKey=TcdKey " & _
            " Where " & _
            "   GcdNo>0 " & fsSeltSQL & " "
            '
            If SetGdsNormChk.Checked Then
                ' The null test keeps products whose GcdPsel1 was never set. Without it they would
                ' drop out of the list.
                sSqlQuery = sSqlQuery & " And ((GcdPsel1=0) Or (GcdPsel1 Is Null)) "
            End If
            ' ftReadSettingRtn always checks one of the two order options. If neither were
            ' checked, the query would have no Order By.
            If ChtOdr1Opt.Checked Then
                sSqlQuery = sSqlQuery & " Order By GcdNo "
            End If
            ' Name order sorts by GcdName and then GcdKyg, so items with the same name come out by
            ' 규격.
            If ChtOdr2Opt.Checked Then
                sSqlQuery = sSqlQuery & " Order By GcdName, GcdKyg "
            End If
            '
        Else
            '
            sSqlQuery = " Select " & _
            " GcdNo As 번호G, " & _
            " GcdName As 상품명, " & _
            " GcdKyg As 규격, " & _
            " TcdNo As 번호T, " & _
            " TcdName As 거래처명, " & _
            " TpsMeip1 As 매입1, " & _
            " TpsMeip2 As 매입2, " & _
            " TpsMech1 As 매출1, " & _
            " TpsMech2 As 매출2, " & _
            " GcdBarcode As 바코드, " & _
            " TpsBarcode As 지정바, " & _
            " Case When GcdTax=1 Then (Case When GcdZtax=0 Then '면세' Else '영세' End) Else '' End As 구분, " & _
            " GcdBoxSu As 박스수량, " & _
            " Case When GcdPsel1=1 Then '단종' Else '' End As 상태G, " & _
            " Case When TcdDegree=99 Then '폐업' Else (Case When TcdDegree=91 Then '중지' Else (Case When TcdDegree=92 Then '보류' Else '' End) End) End As 상태T, " & _
            " '' As 기타 " & _
            "  from " & _
            "   (TrsCode Inner Join TrsPris On (TpsGdsKey=" & fcSetGdsKey & " And TcdKey=TpsTrsKey)) " & _
            "   Left Outer Join GdsCode On TpsGdsKey=GcdKey " & _
            " Where " & _
            "   TcdNo>0 "
            ' In the product's-partners branch, the checkbox filters partners by TcdDegree, and
            ' the product selection text fsSeltSQL is not applied.
            If SetGdsNorm2Chk.Checked Then
                ' The null test keeps partners whose TcdDegree was never set.
                sSqlQuery = sSqlQuery & " And ((TcdDegree=0) Or (TcdDegree Is Null)) "
            End If
            ' Number order uses TcdNo in this branch and GcdNo in the other, so the sort key
            ' always follows what the list shows.
            If ChtOdr1Opt.Checked Then
                sSqlQuery = sSqlQuery & " Order By TcdNo "
            End If
            If ChtOdr2Opt.Checked Then
                sSqlQuery = sSqlQuery & " Order By TcdName "
            End If
            '
        End If
        '
        DataGrid1.Visible = False
        '
        welderixAdapter = New SqlCeDataAdapter(sSqlQuery, GAdoCon)
        '
        Try
            ' On failure foMaxRow is forced to 0. Navigation, title and print code all check
            ' foMaxRow before touching CurrentCell.
            welderixAdapter.Fill(welderixDataTable)
            ' The grid binds through the BindingSource, so the row count below is the bound
            ' table's row count.
            welderixBindingSource.DataSource = welderixDataTable
            DataGrid1.DataSource = welderixBindingSource
            ' Set only after a successful bind, so a failed fill leaves nothing bound with a
            ' nonzero count.
            foMaxRow = welderixBindingSource.Count
        Catch ex
            '
            foMaxRow = 0
            '
            MsgBox("[" & GsCstr(Err.Number, 0) & "] " & Err.Description)
            '
        Finally
            ' Runs on both paths. The command and the adapter are disposed, while the filled
            ' DataTable stays bound to the grid.
            welderixAdapter.SelectCommand.Dispose()
            welderixAdapter.Dispose()
        End Try
        '
        foMaxCol = 16
        '
        If foMaxRow > 0 Then
            ' The style is built before the marking pass. Grid indexes follow the style's column
            ' order, which lists the columns in select order.
            ftInitColsRtn(1)
            ' Needs foMaxCol already set to 16, because it reads the status columns at foMaxCol-3
            ' and foMaxCol-2.
            ftDisplayNotDisp()
        End If
        '
        DataGrid1.Visible = True
        ' Puts the cursor on row 0 after every query. With no rows it returns at once.
        ftGotoDataGrid(0)
        '
    End Sub

    ''' <summary>
    ''' Prefixes 'X' to the product name (column 1) when 상태G is not empty, and to the partner name
    ''' (column 4) when 상태T is not empty. This rewrites the bound data, so the printout and the
    ''' title bar also show the prefix.
    ''' </summary>
    Private Sub ftDisplayNotDisp()
        '
        Dim lRow As Long
        Dim sGds As String, sTrs As String
        '
        For lRow = 0 To foMaxRow - 1
            '
            sGds = Trim(DataGrid1.Item(lRow, foMaxCol - 3).ToString())
            ' With foMaxCol 16, index 13 is 상태G ('단종' when GcdPsel1=1). When it is not empty, the
            ' product name in column 1 gets the prefix.
            If sGds <> "" Then
                sGds = Trim(DataGrid1.Item(lRow, 1).ToString())
                DataGrid1.Item(lRow, 1) = "'X'" & sGds
            End If
            '
            sTrs = Trim(DataGrid1.Item(lRow, foMaxCol - 2).ToString())
            ' Index 14 is 상태T ('폐업', '중지' or '보류' by TcdDegree). When it is not empty, the partner
            ' name in column 4 gets the prefix.
            If sTrs <> "" Then
                sTrs = Trim(DataGrid1.Item(lRow, 4).ToString())
                DataGrid1.Item(lRow, 4) = "'X'" & sTrs
            End If
            '
        Next
        '
    End Sub

    ''' <summary>
    ''' The target row is clamped to the last row. A negative row is not checked, so callers pass 0
    ''' or more.
    ''' </summary>
    Private Sub ftGotoDataGrid(ByVal oRow As Long)
        '
        If foMaxRow = 0 Then
            Exit Sub
        End If
        '
        If oRow > foMaxRow - 1 Then
            ' For example, with 5 rows a request for row 9 moves the cursor to row 4.
            oRow = foMaxRow - 1
        End If
        DataGrid1.CurrentCell() = New DataGridCell(oRow, 0)
        DataGrid1.Select(oRow)
        '
    End Sub

    ''' <summary>
    ''' Rebuilds the style with every column 30 wide so more columns fit on screen. Normal widths
    ''' come back only with the next query, which calls ftInitColsRtn(1).
    ''' </summary>
    Private Sub InitColsCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InitColsCmd.Click
        '
        If foMaxCol > 0 Then
            ftInitColsRtn(0)
        End If
        '
        ftGotoDataGrid(0)
        '
    End Sub

    ''' <summary>
    ''' iSel 1 uses the normal widths; iSel 0 narrows every column to 30 for an overview.
    ''' MappingName must match the DataTable name and each column alias, or the grid falls back to
    ''' its default layout.
    ''' </summary>
    Private Sub ftInitColsRtn(ByVal iSel As Integer)
        '
        Dim myTableStyle As New DataGridTableStyle
        ' A new column object is made on each pass, because the style keeps every object added to
        ' it.
        Dim myGridColumn As DataGridTextBoxColumn
        '
        Dim foCol As Integer
        '
        myTableStyle.MappingName = "WelderixDataTable"
        ' Each MappingName below must equal a select alias exactly, or that column shows empty.
        myTableStyle.GridColumnStyles.Clear()
        '
        For foCol = 1 To foMaxCol
            myGridColumn = New DataGridTextBoxColumn()
            '
            If foCol = 1 Then
                myGridColumn.MappingName = "번호G"
                myGridColumn.HeaderText = "번호G"
                myGridColumn.Width = 50
                myGridColumn.NullText = ""
            End If
            If foCol = 2 Then
                myGridColumn.MappingName = "상품명"
                myGridColumn.HeaderText = "상품명"
                myGridColumn.Width = 50
                myGridColumn.NullText = ""
            End If
            If foCol = 3 Then
                myGridColumn.MappingName = "규격"
                myGridColumn.HeaderText = "규격"
                myGridColumn.Width = 50
                myGridColumn.NullText = ""
            End If
            If foCol = 4 Then
                myGridColumn.MappingName = "번호T"
                myGridColumn.HeaderText = "번호T"
                myGridColumn.Width = 50
                myGridColumn.NullText = ""
            End If
            If foCol = 5 Then
                myGridColumn.MappingName = "거래처명"
                myGridColumn.HeaderText = "거래처명"
                myGridColumn.Width = 50
                myGridColumn.NullText = ""
            End If
            If foCol = 6 Then
                myGridColumn.MappingName = "매입1"
                myGridColumn.HeaderText = "매입1"
                myGridColumn.Width = 50
                myGridColumn.NullText = ""
            End If
            If foCol = 7 Then
                myGridColumn.MappingName = "매입2"
                myGridColumn.HeaderText = "매입2"
                myGridColumn.Width = 50
                myGridColumn.NullText = ""
            End If
            If foCol = 8 Then
                myGridColumn.MappingName = "매출1"
                myGridColumn.HeaderText = "매출1"
                myGridColumn.Width = 50
                myGridColumn.NullText = ""
            End If
            If foCol = 9 Then
                myGridColumn.MappingName = "매출2"
                myGridColumn.HeaderText = "매출2"
                myGridColumn.Width = 50
                myGridColumn.NullText = ""
            End If
            If foCol = 10 Then
                myGridColumn.MappingName = "바코드"
                myGridColumn.HeaderText = "바코드"
                myGridColumn.Width = 50
                myGridColumn.NullText = ""
            End If
            If foCol = 11 Then
                myGridColumn.MappingName = "지정바"
                myGridColumn.HeaderText = "지정바"
                myGridColumn.Width = 50
                myGridColumn.NullText = ""
            End If
            If foCol = 12 Then
                myGridColumn.MappingName = "구분"
                myGridColumn.HeaderText = "구분"
                ' In normal mode 구분 is 30 wide and every other column is 50.
                myGridColumn.Width = 30
                myGridColumn.NullText = ""
            End If
            If foCol = 13 Then
                myGridColumn.MappingName = "박스수량"
                myGridColumn.HeaderText = "박스수량"
                myGridColumn.Width = 50
                myGridColumn.NullText = ""
            End If
            If foCol = 14 Then
                myGridColumn.MappingName = "상태G"
                myGridColumn.HeaderText = "상태G"
                myGridColumn.Width = 50
                myGridColumn.NullText = ""
            End If
            If foCol = 15 Then
                myGridColumn.MappingName = "상태T"
                myGridColumn.HeaderText = "상태T"
                myGridColumn.Width = 50
                myGridColumn.NullText = ""
            End If
            If foCol = 16 Then
                myGridColumn.MappingName = "기타"
                myGridColumn.HeaderText = "기타"
                myGridColumn.Width = 50
                myGridColumn.NullText = ""
            End If
            '
            If iSel = 0 Then
                ' In the narrow mode this overrides the width set above for every column, 구분
                ' included.
                myGridColumn.Width = 30
            End If
            '
            myTableStyle.GridColumnStyles.Add(myGridColumn)
        Next
        '
        DataGrid1.TableStyles.Clear()
        ' Clearing first leaves the grid with this one style for the table name.
        DataGrid1.TableStyles.Add(myTableStyle)
        DataGrid1.Focus()
        '
    End Sub

    ''' <summary>
    ''' Restores the order and the two filter checkboxes saved per user by ftWriteSettingRtn.
    ''' </summary>
    Private Sub ftReadSettingRtn()
        '
        Dim iOrder As Integer, iDelt As Integer, iDelt2 As Integer
        '
        iOrder = GiGetEnvironment(GsUserID, "TrsPrisOrder", 1)
        ' A stored 1 means name order and any other value means number order. This must mirror
        ' ftWriteSettingRtn.
        If iOrder = 1 Then
            ChtOdr2Opt.Checked = True
        Else
            ' Any stored value other than 1 selects number order, so one order option is always
            ' checked after load.
            ChtOdr1Opt.Checked = True
        End If
        '
        iDelt = GiGetEnvironment(GsUserID, "TrsPrisDelt", 1)
        iDelt2 = GiGetEnvironment(GsUserID, "TrsPrisDelt2", 1)
        ' A stored 0 turns the filter off; any other value turns it on.
        If iDelt = 0 Then
            SetGdsNormChk.Checked = False
        Else
            SetGdsNormChk.Checked = True
        End If
        ' The second flag controls the partner filter, SetGdsNorm2Chk.
        If iDelt2 = 0 Then
            SetGdsNorm2Chk.Checked = False
        Else
            SetGdsNorm2Chk.Checked = True
        End If
        '
    End Sub

    ''' <summary>
    ''' Saves the order and the two filter settings under the user's ID as 0 or 1, matching what
    ''' ftReadSettingRtn expects.
    ''' </summary>
    Private Sub ftWriteSettingRtn()
        '
        Dim iOrder As Integer, iDelt As Integer, iDelt2 As Integer
        '
        iOrder = 0
        ' Name order is stored as 1 and number order as 0.
        If ChtOdr2Opt.Checked Then
            iOrder = 1
        End If
        ' The settings are saved per user ID when the form closes, so they persist between
        ' sessions.
        Call GiUpdateEnvironment(GsUserID, "TrsPrisOrder", iOrder, 1)
        If SetGdsNormChk.Checked = False Then
            iDelt = 0
        Else
            iDelt = 1
        End If
        If SetGdsNorm2Chk.Checked = False Then
            iDelt2 = 0
        Else
            iDelt2 = 1
        End If
        ' Each checkbox is stored as 1 when checked and 0 when not; the reader treats any nonzero
        ' value as checked.
        Call GiUpdateEnvironment(GsUserID, "TrsPrisDelt", iDelt, 1)
        Call GiUpdateEnvironment(GsUserID, "TrsPrisDelt2", iDelt2, 1)
        '
    End Sub

End Class
