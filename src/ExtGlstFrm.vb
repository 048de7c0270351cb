' Shows a per-product summary of chits of one selected kind over a date range, optionally narrowed
' to one person, one trading partner and a product filter, and prints it on the handheld's line
' printer. The Enter button copies the form's choices into fields. ftDisplayGdsCode then builds
' and runs a grouped SQL CE query into DataGrid1, and ftDisplayNotDisp rewrites the grid cells as
' formatted text, fills the box/each and amount columns and writes the totals into row 0.
' Printing, the caption bar and the log entry read those formatted cells back, so they depend on
' that post-processing having run. The sort order and chit kind are loaded from per-user settings
' on Load and saved back on Closed.
Option Explicit On

Imports System
Imports Bluebird.BIP.Printer
Imports System.Math

Imports System.Data
Imports System.Data.Common
Imports System.Data.SqlServerCe
Imports bbpdaapi.bb8api

Public Class ExtGlstFrm

    ''' <summary>
    ''' Set to 0 when either number box gains focus and to 1 after the first key press there, so
    ''' only the first digit-like key clears the box.
    ''' </summary>
    Private fiSw As Integer

    ''' <summary>
    ''' Extra WHERE fragment from the product selection dialog, appended right after "GcdNo&gt;0".
    ''' It is either empty or must begin with its own "And" connector.
    ''' </summary>
    Private fsSeltSQL As String
    ''' <summary>
    ''' Number of rows bound to DataGrid1 by the last query, including the filler row. A value of 0
    ''' makes the navigation buttons and the post-processing loops do nothing.
    ''' </summary>
    Private foMaxRow As Long
    ''' <summary>
    ''' Column count used by ftInitColsRtn and ftDisplayNotDisp. It is set to 18 after each query to
    ''' match the 18 columns the SELECT returns.
    ''' </summary>
    Private foMaxCol As Long

    ''' <summary>
    ''' Start date parts taken from DateTimePicker1 when Enter is pressed. ftDisplayGdsCode turns
    ''' them into the query's inclusive lower bound.
    ''' </summary>
    Private fiStYear As Integer
    Private fiStMon As Integer
    Private fiStDay As Integer

    ''' <summary>
    ''' End date parts from DateTimePicker2; they form the inclusive upper bound of the query.
    ''' </summary>
    Private fiEdYear As Integer
    Private fiEdMon As Integer
    Private fiEdDay As Integer

    ''' <summary>
    ''' fiExtChitIO is the chit kind used in the query, 2 to 9, chosen by the ChtSetIO option
    ''' buttons. fiExtViewIO holds the kind of the data currently on screen and is what printing
    ''' uses, so a changed but not yet applied choice does not alter the printed title.
    ''' </summary>
    Private fiExtChitIO As Integer
    Private fiExtViewIO As Integer
    ''' <summary>
    ''' Person key/number pair set by ftDisplayPsnName; a key of 0 means no person filter. The
    ''' trading-partner pair below works the same way through ftDisplayTrsName.
    ''' </summary>
    Private fcSetPsnKey As Decimal
    Private foSetPsnNo As Long
    Private fcSetTrsKey As Decimal
    Private foSetTrsNo As Long

    ''' <summary>
    ''' One printer object is reused for every print; ftLinePrint0List closes it first if it is
    ''' still open, then reopens it.
    ''' </summary>
    Private BbPrt As New Bluebird.BIP.Printer.Printer

    ''' <summary>
    ''' Filter values copied at Enter, so a printout describes the query that produced the grid even
    ''' if the text boxes changed afterwards.
    ''' </summary>
    Private foPrtPsnNo As Long
    Private fsPrtPsnName As String
    Private foPrtTrsNo As Long
    Private fsPrtTrsName As String

    ''' <summary>
    ''' Date range copied at Enter, used for the printout header and the log text.
    ''' </summary>
    Private fiPrtStYear As Integer
    Private fiPrtStMon As Integer
    Private fiPrtStDay As Integer
    Private fiPrtEdYear As Integer
    Private fiPrtEdMon As Integer
    Private fiPrtEdDay As Integer

    ''' <summary>
    ''' Date passed to the log entry written after printing, taken from GiYear/GiMon/GiDay.
    ''' </summary>
    Private fiPrtYear As Integer
    Private fiPrtMon As Integer
    Private fiPrtDay As Integer
    Private foPrtChtNo As Long
    Private fsPrtIO As String
    Private fiPrtChtPda As Integer

    ''' <summary>
    ''' Per-row values read back from grid cells while printing. fcPrtSaTSu and fcPrtHaTSu
    ''' accumulate the two quantities of the printed rows.
    ''' </summary>
    Private fsPrtChtPsnName As String
    Private fsPrtChtTrsName As String
    Private fsPrtGcdNo As String
    Private fsPrtGcdName As String
    Private fsPrtGcdKyg As String
    Private fsPrtGcdBarcode As String
    Private fcPrtSaSu As Decimal
    Private fcPrtHaSu As Decimal
    Private fcPrtGcdBoxSu As Decimal
    Private fcPrtSaTSu As Decimal
    Private fcPrtHaTSu As Decimal
    ''' <summary>
    ''' Footer values: the PDA number padded to two digits, plus the date and time at which printing
    ''' starts.
    ''' </summary>
    Private fsPrtPda As String
    Private fsPrtDate As String
    Private fsPrtTime As String


    Private Sub ExtGlstFrm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        GtMouseWait(0)

        ChtTitleFme.Left = 0
        ChtTitleFme.Top = 2

        ' Marks the form as open; the Closed handler clears the flag again.
        GiRunExtGlst = 1
        ' Must run before fiExtViewIO is copied, because it sets both the option buttons and
        ' fiExtChitIO from the stored settings.
        ftReadSettingRtn()

        ' No query has run yet, so the view kind starts equal to the stored choice.
        fiExtViewIO = fiExtChitIO

        fsSeltSQL = ""
        foMaxRow = 0
        foMaxCol = 0

        fcSetPsnKey = 0
        foSetPsnNo = 0

        fcSetTrsKey = 0
        foSetTrsNo = 0

        ' Both pickers start on the shared current date GiYear/GiMon/GiDay, so the default range
        ' covers a single day.
        DateTimePicker1.Value = "#" & GiYear & "/" & GiMon & "/" & GiDay & "#"
        DateTimePicker2.Value = "#" & GiYear & "/" & GiMon & "/" & GiDay & "#"

    End Sub

    Private Sub ExtGlstFrm_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        ' Saves the sort order and chit kind as they stand on the controls at close, then clears
        ' the open flag.
        ftWriteSettingRtn()
        GiRunExtGlst = 0
    End Sub

    Private Sub ChtEnterCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtEnterCmd.Click
        Dim StDate As String

        ' The option buttons are tested in order, and a later checked button overrides an earlier
        ' one. If none is checked, the kind stays 8.
        fiExtChitIO = 8

        If ChtSetIO2Opt.Checked = True Then
            fiExtChitIO = 2
        End If
        If ChtSetIO3Opt.Checked = True Then
            fiExtChitIO = 3
        End If
        If ChtSetIO4Opt.Checked = True Then
            fiExtChitIO = 4
        End If
        If ChtSetIO5Opt.Checked = True Then
            fiExtChitIO = 5
        End If
        If ChtSetIO6Opt.Checked = True Then
            fiExtChitIO = 6
        End If
        If ChtSetIO7Opt.Checked = True Then
            fiExtChitIO = 7
        End If
        If ChtSetIO8Opt.Checked = True Then
            fiExtChitIO = 8
        End If
        If ChtSetIO9Opt.Checked = True Then
            fiExtChitIO = 9
        End If

        ' The date is formatted as yyyy-MM-dd, so the slices hold.
        StDate = Format(DateTimePicker1.Value, "yyyy-MM-dd")
        fiStYear = Val(GsMid(StDate, 1, 4))
        fiStMon = Val(GsMid(StDate, 6, 2))
        fiStDay = Val(GsMid(StDate, 9, 2))

        StDate = Format(DateTimePicker2.Value, "yyyy-MM-dd")
        fiEdYear = Val(GsMid(StDate, 1, 4))
        fiEdMon = Val(GsMid(StDate, 6, 2))
        fiEdDay = Val(GsMid(StDate, 9, 2))

        ' Only the text is copied here. The keys the query filters on were set earlier by
        ' ftDisplayPsnName/ftDisplayTrsName, on focus loss or after a lookup.
        foPrtPsnNo = Val(ChtPsnNoTxt.Text)
        fsPrtPsnName = Trim(ChtPsnNameTxt.Text)
        foPrtTrsNo = Val(ChtTrsNoTxt.Text)
        fsPrtTrsName = Trim(ChtTrsNameTxt.Text)

        fiPrtStYear = fiStYear
        fiPrtStMon = fiStMon
        fiPrtStDay = fiStDay

        fiPrtEdYear = fiEdYear
        fiPrtEdMon = fiEdMon
        fiPrtEdDay = fiEdDay

        ' Hides the settings panel and disables Enter so it cannot be pressed again while the
        ' query runs. GtDoEvents lets the wait cursor appear before the blocking query starts.
        ChtSetsFme.Visible = False
        ChtEnterCmd.Enabled = False

        GtMouseWait(1)
        GtDoEvents()

        ftDisplayGdsCode()

        GtMouseWait(0)
        ChtEnterCmd.Enabled = True

        ' Updated only after the query has run, so printed titles follow the data on screen.
        fiExtViewIO = fiExtChitIO

    End Sub

    Private Sub ChtEditCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtEditCmd.Click
        ' Toggles the settings panel; ChtCloseCmd only hides it.
        If ChtSetsFme.Visible = False Then
            ChtSetsFme.Visible = True
        Else
            ChtSetsFme.Visible = False
        End If
    End Sub

    Private Sub ChtSeltCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtSeltCmd.Click

        ChtSeltCmd.Enabled = False
        ' GiRunGdsSelt stops the selection dialog from opening twice. When it is already set, the
        ' result flag is forced to 0, so the filter is cleared.
        If GiRunGdsSelt = 0 Then
            GiRunGdsSelt = 1
            GdsSeltFrm.ShowDialog()
        Else
            GiGdsSeltFlg = 0
        End If
        If GiGdsSeltFlg = 1 Then
            ' "A." prefixes are stripped because this query uses unaliased column names. The
            ' filter takes effect only on the next Enter.
            fsSeltSQL = Replace(GsGdsSeltString, "A.", "")
        Else
            fsSeltSQL = ""
        End If
        ChtSeltCmd.Enabled = True
    End Sub

    Private Sub ChtSetsCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtSetsCmd.Click

    End Sub

    Private Sub ChtPrintCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtPrintCmd.Click

        ChtPrintCmd.Enabled = False

        ' These globals configure the shared print setup dialog for this form. The title and
        ' option slots are blanked so nothing left by another caller carries over.
        GsPrnConfigForm = "ExtGlst"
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

        ' Same re-entry guard as the other dialogs: if the dialog is already running, the result
        ' flag is forced to 0 and nothing prints.
        If GiRunPrnConfig = 0 Then
            GiRunPrnConfig = 1
            PrnConfigFrm.ShowDialog()
        Else
            GiPrnConfigFlg = 0
        End If

        ChtPrintCmd.Enabled = True

        If GiPrnConfigFlg = 1 Then
            ChtPrintCmd.Enabled = False

            GtMouseWait(1)
            GtDoEvents()

            ' Only title style 0, this list layout, is handled; any other value prints nothing.
            If GiPrnConfigTitle = 0 Then
                ftLinePrint0List()
            End If

            GtMouseWait(0)

            ChtPrintCmd.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Prints the grid as a 40-character-wide list: a title by chit kind, optional person and
    ''' partner lines, the date range, two lines per product, a total line and a footer. It then
    ''' waits for the printer, reports the result and writes a log entry.
    ''' </summary>
    Private Sub ftLinePrint0List()
        Dim A As Long
        Dim nret As Integer

        ' Nothing is printed when the grid is empty or when printing is switched off in
        ' GiPrtYes(0).
        If DataGrid1.VisibleRowCount = 0 Then
            Exit Sub
        End If

        If GiPrtYes(0) <> 1 Then
            Exit Sub
        End If

        ' Closing first lets Open start from a known state if an earlier run left the port open.
        If BbPrt.IsOpened Then
            BbPrt.Close()
        End If

        BbPrt.SetDensity(3)
        BbPrt.SetLineSpacing(24)
        BbPrt.Open(0)

        fsPrtPda = GsRight("00" & GiDB_PdaNo, 2)
        fsPrtDate = GsNowDate8(1)
        fsPrtTime = GsNowTime6(1)

        ' The title depends on fiExtViewIO, the kind of the data shown, not on the option buttons.
        If fiExtViewIO = 1 Then
            BbPrt.PrintText("    차량상품집계" & vbCrLf, 24)
        End If
        If fiExtViewIO = 2 Then
            BbPrt.PrintText("    이관상품집계" & vbCrLf, 24)
        End If
        If fiExtViewIO = 3 Then
            BbPrt.PrintText("    미송상품집계" & vbCrLf, 24)
        End If
        If fiExtViewIO = 4 Then
            BbPrt.PrintText("    미착상품집계" & vbCrLf, 24)
        End If
        If fiExtViewIO = 5 Then
            BbPrt.PrintText("    차입상품집계" & vbCrLf, 24)
        End If
        If fiExtViewIO = 6 Then
            BbPrt.PrintText("    대여상품집계" & vbCrLf, 24)
        End If
        If fiExtViewIO = 7 Then
            BbPrt.PrintText("    반품상품집계" & vbCrLf, 24)
        End If
        If fiExtViewIO = 8 Then
            BbPrt.PrintText("    파손상품집계" & vbCrLf, 24)
        End If
        If fiExtViewIO = 9 Then
            BbPrt.PrintText("    손실상품집계" & vbCrLf, 24)
        End If

        BbPrt.PrintText(" " & vbCrLf, 0)

        ' Person and partner lines are printed only when a number was entered. The number is
        ' right-aligned in six characters and the name is cut to 24 display columns.
        If foPrtPsnNo <> 0 Then
            BbPrt.PrintText("[담당자] " & GsRight(Space(6) & foPrtPsnNo, 6) & ":" & GsGetDbLeftHan(fsPrtPsnName, 24) & vbCrLf, 0)
        End If
        If foPrtTrsNo <> 0 Then
            BbPrt.PrintText("[거래처] " & GsRight(Space(6) & foPrtTrsNo, 6) & ":" & GsGetDbLeftHan(fsPrtTrsName, 24) & vbCrLf, 0)
        End If


        BbPrt.PrintText("[기  간] " & GsDateFormat8(fiPrtStYear, fiPrtStMon, fiPrtStDay, 1) & " ~ " & GsDateFormat8(fiPrtEdYear, fiPrtEdMon, fiPrtEdDay, 1) & "        " & vbCrLf, 0)

        BbPrt.PrintText("========================================" & vbCrLf, 0)
        BbPrt.PrintText("상품명            규격     바코드       " & vbCrLf, 0)
        BbPrt.PrintText("   발생 (Box/ Ea )   완결 (Box/ Ea )입수" & vbCrLf, 0)
        BbPrt.PrintText("========================================" & vbCrLf, 0)

        ' Totals restart on every print and count only the rows that pass the row test below.
        fcPrtSaTSu = 0
        fcPrtHaTSu = 0

        For A = 0 To foMaxRow - 1
            ' Cells are read back as text: column 0 is the number, 1 the name, 2 the spec and 11
            ' the barcode. Columns 4 and 8 hold the two quantity sums and 5 the box size;
            ' ftDisplayNotDisp has already reformatted these, so GcStrToCurrency turns them back
            ' into numbers.
            fsPrtGcdNo = Trim(DataGrid1.Item(A, 0).ToString)
            fsPrtGcdName = Trim(DataGrid1.Item(A, 1).ToString)
            fsPrtGcdKyg = Trim(DataGrid1.Item(A, 2).ToString)
            fsPrtGcdBarcode = Trim(DataGrid1.Item(A, 11).ToString)

            fcPrtSaSu = GcStrToCurrency(DataGrid1.Item(A, 4).ToString)
            fcPrtHaSu = GcStrToCurrency(DataGrid1.Item(A, 8).ToString)

            fcPrtGcdBoxSu = GcStrToCurrency(DataGrid1.Item(A, 5).ToString)

            ' Rows whose number's last four characters read as 0 are skipped. This drops the
            ' number-0 row that carries the on-screen totals, so those totals are not printed as a
            ' product or added twice.
            If Val(GsRight(fsPrtGcdNo, 4)) <> 0 Then
                BbPrt.PrintText("" & GsGetDbLeftHanSpace(fsPrtGcdName, 18) & "" & GsGetDbLeftHanSpace(fsPrtGcdKyg, 8) & " " & GsGetDbLeftHanSpace(fsPrtGcdBarcode, 13) & "" & vbCrLf, 0)

                ' Second line: each quantity as an 8-wide number followed by its box/each split
                ' for the item's box size. The box size follows, right-aligned in four characters,
                ' or "-" when it is 0.
                BbPrt.PrintText("" & GsSu8String(fcPrtSaSu) & GsSuToBoxEa10(fcPrtSaSu, fcPrtGcdBoxSu) & GsSu8String(fcPrtHaSu) & GsSuToBoxEa10(fcPrtHaSu, fcPrtGcdBoxSu) & GsRight(Space(4) + IIf(fcPrtGcdBoxSu = 0, "-", CStr(fcPrtGcdBoxSu)), 4) & "" & vbCrLf, 0)

                fcPrtSaTSu = fcPrtSaTSu + fcPrtSaSu
                fcPrtHaTSu = fcPrtHaTSu + fcPrtHaSu
            End If

        Next A

        BbPrt.PrintText("----------------------------------------" & vbCrLf, 0)
        BbPrt.PrintText("합    계                                " & vbCrLf, 0)

        ' The total line leaves the box/each positions blank, since a sum over items with
        ' different box sizes has no single split.
        BbPrt.PrintText("" & GsSu8String(fcPrtSaTSu) & Space(10) & GsSu8String(fcPrtHaTSu) & Space(10) & Space(4) & "" & vbCrLf, 0)

        BbPrt.PrintText("========================================" & vbCrLf, 0)

        BbPrt.PrintText(" PdaNo:" & fsPrtPda & " Date:" & fsPrtDate & " Time:" & fsPrtTime & " " & vbCrLf, 0)
        BbPrt.PrintText(" " & vbCrLf, 0)
        BbPrt.PrintText(" " & vbCrLf, 0)
        BbPrt.PrintText(" " & vbCrLf, 0)
        BbPrt.PrintText(" " & vbCrLf, 0)
        BbPrt.PrintText(" " & vbCrLf, 0)

        ' Blocks until the printer finishes. Only return codes 0, 1 and 3 produce a message; any
        ' other code is silent.
        nret = BbPrt.WaitUntilPrintEnd()

        BbPrt.Close()

        If nret = 0 Then
            MsgBox("* 출력완료 !")
        End If

        If nret = 1 Then
            MsgBox("* 용지부족 !")
        End If

        If nret = 3 Then
            MsgBox("* 과열대기 !")
        End If

        ' Log text: the title by kind, then a header line with the database choice, note and user
        ' name cut to 30 display columns, then person, partner and date range. Unlike the
        ' printout, the name lines appear even when empty.
        If fiExtViewIO = 1 Then
            GsClgText = "차량상품집계" & vbCrLf
        End If
        If fiExtViewIO = 2 Then
            GsClgText = "이관상품집계" & vbCrLf
        End If
        If fiExtViewIO = 3 Then
            GsClgText = "미송상품집계" & vbCrLf
        End If
        If fiExtViewIO = 4 Then
            GsClgText = "미착상품집계" & vbCrLf
        End If
        If fiExtViewIO = 5 Then
            GsClgText = "차입상품집계" & vbCrLf
        End If
        If fiExtViewIO = 6 Then
            GsClgText = "대여상품집계" & vbCrLf
        End If
        If fiExtViewIO = 7 Then
            GsClgText = "반품상품집계" & vbCrLf
        End If
        If fiExtViewIO = 8 Then
            GsClgText = "파손상품집계" & vbCrLf
        End If
        If fiExtViewIO = 9 Then
            GsClgText = "손실상품집계" & vbCrLf
        End If

        GsClgText = GsClgText & "[[ PDA -> " & GsGetDbLeftHan(GiDBA_Selt & ":" & GsDB_Bigo & "[" & GsUserName & "]", 30) & " ]]" & vbCrLf

        GsClgText = GsClgText & "담 당 자: " & fsPrtPsnName & vbCrLf
        GsClgText = GsClgText & "거 래 처: " & fsPrtTrsName & vbCrLf
        GsClgText = GsClgText & "조회기간: " & GsDateFormat8(fiPrtStYear, fiPrtStMon, fiPrtStDay, 1) & " ~ " & GsDateFormat8(fiPrtEdYear, fiPrtEdMon, fiPrtEdDay, 1) & vbCrLf
        fiPrtYear = GiYear
        fiPrtMon = GiMon
        fiPrtDay = GiDay

        ' Line breaks become "<BR>" so the stored text is a single line. The remaining arguments
        ' are passed as fixed values.
        GtChtLogsInsert(5, fiPrtYear, fiPrtMon, fiPrtDay, 90, 0, 9000, Replace(GsClgText, vbCrLf, "<BR>"))
    End Sub

    Private Sub ChtExitCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtExitCmd.Click
        Me.Close()
    End Sub

    Private Sub ChtCloseCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtCloseCmd.Click
        ChtSetsFme.Visible = False

    End Sub

    Private Sub ChtViewCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtViewCmd.Click
        ' Opens the product behind the highlighted row.
        ftChtEnterRtn()
    End Sub

    Private Sub ChtView2Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtView2Cmd.Click

    End Sub

    Private Sub ChtTotCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtTotCmd.Click
        If ChtTotFme.Visible = False Then
            ChtTotFme.Visible = True
        Else
            ChtTotFme.Visible = False
        End If
    End Sub


    Private Sub ChtTotCloseCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtTotCloseCmd.Click
        ChtTotFme.Visible = False
    End Sub


    ''' <summary>
    ''' Opens the product record for the current grid row by putting its number in GcGdsCodeNos and
    ''' calling mdiMain.GtRunGdsCode. An empty grid, or number 0 (the totals row), does nothing.
    ''' </summary>
    Private Sub ftChtEnterRtn()

        Dim inos As Decimal

        If DataGrid1.VisibleRowCount = 0 Then
            Exit Sub
        End If

        inos = Val(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 0).ToString)

        If inos = 0 Then
            Exit Sub
        End If

        GcGdsCodeNos = inos
        mdiMain.GtRunGdsCode(0)

    End Sub

    ''' <summary>
    ''' Each navigation button unselects the current row, moves CurrentCell, selects the new row and
    ''' refreshes the caption bar. None of them act when no rows are loaded.
    ''' </summary>
    Private Sub GotoHomeCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoHomeCmd.Click

        Dim lRow As Long

        If foMaxRow = 0 Then
            Exit Sub
        End If

        lRow = DataGrid1.CurrentCell.RowNumber
        DataGrid1.UnSelect(lRow)

        lRow = 0
        DataGrid1.CurrentCell = New DataGridCell(lRow, 0)
        DataGrid1.Select(lRow)

        ftGridSeltTitle()

    End Sub

    Private Sub GotoPgUpCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoPgUpCmd.Click
        Dim lRow As Long

        If foMaxRow = 0 Then
            Exit Sub
        End If

        lRow = DataGrid1.CurrentCell.RowNumber
        DataGrid1.UnSelect(lRow)

        ' A page is ten rows, and moving up stops at row 0; from row 4, Page Up lands on row 0.
        lRow = lRow - 10
        If lRow < 0 Then lRow = 0

        DataGrid1.CurrentCell = New DataGridCell(lRow, 0)
        DataGrid1.Select(lRow)

        ftGridSeltTitle()

    End Sub

    Private Sub GotoUpCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoUpCmd.Click
        Dim lRow As Long

        If foMaxRow = 0 Then
            Exit Sub
        End If

        lRow = DataGrid1.CurrentCell.RowNumber

        DataGrid1.UnSelect(lRow)

        lRow = lRow - 1
        If lRow < 0 Then lRow = 0

        DataGrid1.CurrentCell = New DataGridCell(lRow, 0)
        DataGrid1.Select(lRow)

        ftGridSeltTitle()

    End Sub

    Private Sub GotoDownCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoDownCmd.Click
        Dim lRow As Long

        If foMaxRow = 0 Then
            Exit Sub
        End If

        lRow = DataGrid1.CurrentCell.RowNumber
        DataGrid1.UnSelect(lRow)

        lRow = lRow + 1
        ' Stops at the last row, foMaxRow - 1.
        If lRow > foMaxRow - 1 Then lRow = foMaxRow - 1

        DataGrid1.CurrentCell = New DataGridCell(lRow, 0)
        DataGrid1.Select(lRow)

        ftGridSeltTitle()

    End Sub

    Private Sub GotoPgDnCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoPgDnCmd.Click
        Dim lRow As Long

        If foMaxRow = 0 Then
            Exit Sub
        End If

        lRow = DataGrid1.CurrentCell.RowNumber
        DataGrid1.UnSelect(lRow)

        ' With 100 rows, Page Down from row 95 gives 105, which is clamped to 99.
        lRow = lRow + 10
        If lRow > foMaxRow - 1 Then lRow = foMaxRow - 1

        DataGrid1.CurrentCell = New DataGridCell(lRow, 0)
        DataGrid1.Select(lRow)

        ftGridSeltTitle()

    End Sub

    Private Sub GotoEndCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoEndCmd.Click

        Dim lRow As Long

        If foMaxRow = 0 Then
            Exit Sub
        End If

        lRow = DataGrid1.CurrentCell.RowNumber

        DataGrid1.UnSelect(lRow)

        ' Jumps straight to the last row.
        lRow = foMaxRow - 1

        DataGrid1.CurrentCell = New DataGridCell(lRow, 0)
        DataGrid1.Select(lRow)

        ftGridSeltTitle()

    End Sub

    Private Sub ChtPsnHelpCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtPsnHelpCmd.Click
        ftPsnHelpRtn()
    End Sub

    ''' <summary>
    ''' Opens the person search dialog, guarded like the other dialogs. On success the chosen number
    ''' goes into the box and is resolved to a key and name at once.
    ''' </summary>
    Private Sub ftPsnHelpRtn()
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

    ''' <summary>
    ''' Parses the typed person number and looks up its key. When the key is non-zero, it rewrites
    ''' the number in normalised form and shows the name taken from GsCdeName right after the
    ''' lookup. When the lookup gives 0, it clears the pair and both boxes, so the query gets no
    ''' person filter. Because this also runs on every focus loss, an entry that does not resolve is
    ''' wiped.
    ''' </summary>
    Private Sub ftDisplayPsnName()
        foSetPsnNo = GoStrToInteger6(ChtPsnNoTxt.Text)
        fcSetPsnKey = GcPSnoToPSkey(CDec(foSetPsnNo))

        If fcSetPsnKey <> 0 Then
            ChtPsnNoTxt.Text = GsCstr(CDec(foSetPsnNo), 1)
            ChtPsnNameTxt.Text = GsCdeName
        Else
            foSetPsnNo = 0
            fcSetPsnKey = 0

            ChtPsnNoTxt.Text = ""
            ChtPsnNameTxt.Text = ""
        End If
    End Sub

    Private Sub ChtPsnNoCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtPsnNoCmd.Click

        ' Opens the on-screen keyboard with the current text. On confirm the result is trimmed to
        ' 30 characters, resolved, and focus moves on to the partner box.
        GsKeyBoardStr = Trim(ChtPsnNoTxt.Text)

        If GiRunKeyBoard = 0 Then
            GiRunKeyBoard = 1
            KeyBoardFrm.ShowDialog()
        Else
            GiKeyBoardFlg = 0
        End If

        If GiKeyBoardFlg = 1 Then
            ChtPsnNoTxt.Text = GsGetStringTrim(GsKeyBoardStr, 30)
            ftDisplayPsnName()
            ChtTrsNoTxt.Focus()
        Else
            ChtPsnNoTxt.Focus()
        End If
    End Sub

    Private Sub ChtPsnNoTxt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtPsnNoTxt.GotFocus
        fiSw = 0
        ChtPsnNoTxt.BackColor = Color.Yellow
    End Sub

    Private Sub ChtPsnNoTxt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChtPsnNoTxt.KeyDown


        ' On the first key after focus, a digit, decimal point, plus or minus empties the box, so
        ' typing replaces the old number. Any other first key, such as an arrow, keeps the text.
        If fiSw = 0 Then

            If (e.KeyCode >= Keys.D0 And e.KeyCode <= Keys.D9) Or (e.KeyCode >= Keys.NumPad0 And e.KeyCode <= Keys.NumPad9) Or (e.KeyCode = Keys.OemPeriod) Or (e.KeyCode = Keys.Decimal) Or (e.KeyCode = Keys.Oemplus) Or (e.KeyCode = Keys.Add) Or (e.KeyCode = Keys.OemMinus) Or (e.KeyCode = Keys.Subtract) Then
                ChtPsnNoTxt.Text = ""
            End If

            fiSw = 1
        End If

        ' Escape and Down go to the close button, Enter moves to the partner box, and F1 opens the
        ' search.
        If e.KeyCode = Keys.Escape Then
            ChtCloseCmd.Focus()
        End If
        If e.KeyCode = Keys.Up Then
            ChtPsnNoTxt.Focus()
        End If
        If e.KeyCode = Keys.Enter Then
            ChtTrsNoTxt.Focus()
        End If
        If e.KeyCode = Keys.Down Then
            ChtCloseCmd.Focus()
        End If
        If e.KeyCode = Keys.F1 Then
            ftPsnHelpRtn()
        End If
    End Sub

    Private Sub ChtPsnNoTxt_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtPsnNoTxt.LostFocus
        ' Leaving the box resolves the number, so the key is current before Enter is pressed.
        ChtPsnNoTxt.BackColor = Color.White
        ftDisplayPsnName()
    End Sub

    Private Sub ChtTrsHelpCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtTrsHelpCmd.Click
        ftTrsHelpRtn()
    End Sub

    ''' <summary>
    ''' Sets the partner search to selection mode 2 with no person restriction and an empty search
    ''' string, then shows the dialog under the usual re-entry guard.
    ''' </summary>
    Private Sub ftTrsHelpRtn()
        GiTrsHelpSel = 2
        GiTrsHelpPsn = 0
        GcTrsHelpPsn = 0
        GsTrsHelpStr = ""

        If GiRunTrsHelp = 0 Then
            GiRunTrsHelp = 1
            TrsHelpFrm.ShowDialog()
        Else
            GiTrsHelpFlg = 0
        End If
        If GiTrsHelpFlg = 1 Then
            ChtTrsNoTxt.Text = GcTrsHelpNos
            ftDisplayTrsName()
            ChtTrsNoTxt.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Works like ftDisplayPsnName for the partner: a resolved key shows the name, and a zero key
    ''' clears the number, the key and both boxes.
    ''' </summary>
    Private Sub ftDisplayTrsName()

        foSetTrsNo = GoStrToInteger6(ChtTrsNoTxt.Text)
        fcSetTrsKey = GcTSnoToTSkey(foSetTrsNo)

        If fcSetTrsKey <> 0 Then
            ChtTrsNoTxt.Text = GsCstr(foSetTrsNo, 1)
            ChtTrsNameTxt.Text = GsCdeName
        Else
            foSetTrsNo = 0
            fcSetTrsKey = 0

            ChtTrsNoTxt.Text = ""
            ChtTrsNameTxt.Text = ""
        End If
    End Sub

    Private Sub ChtTrsNoCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtTrsNoCmd.Click

        ' Same keyboard flow as for the person number; on confirm, focus goes to the close button.
        GsKeyBoardStr = Trim(ChtTrsNoTxt.Text)

        If GiRunKeyBoard = 0 Then
            GiRunKeyBoard = 1
            KeyBoardFrm.ShowDialog()
        Else
            GiKeyBoardFlg = 0
        End If

        If GiKeyBoardFlg = 1 Then
            ChtTrsNoTxt.Text = GsGetStringTrim(GsKeyBoardStr, 30)
            ftDisplayTrsName()
            ChtCloseCmd.Focus()
        Else
            ChtTrsNoTxt.Focus()
        End If
    End Sub

    Private Sub ChtTrsNoTxt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtTrsNoTxt.GotFocus
        fiSw = 0
        ChtTrsNoTxt.BackColor = Color.Yellow
    End Sub

    Private Sub ChtTrsNoTxt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChtTrsNoTxt.KeyDown


        ' Same first-key rule as the person box.
        If fiSw = 0 Then

            If (e.KeyCode >= Keys.D0 And e.KeyCode <= Keys.D9) Or (e.KeyCode >= Keys.NumPad0 And e.KeyCode <= Keys.NumPad9) Or (e.KeyCode = Keys.OemPeriod) Or (e.KeyCode = Keys.Decimal) Or (e.KeyCode = Keys.Oemplus) Or (e.KeyCode = Keys.Add) Or (e.KeyCode = Keys.OemMinus) Or (e.KeyCode = Keys.Subtract) Then
                ChtTrsNoTxt.Text = ""
            End If

            fiSw = 1
        End If

        If e.KeyCode = Keys.Escape Then
            ChtCloseCmd.Focus()
        End If
        ' Up returns to the person box; Enter, Down and Escape all go to the close button.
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
            ftTrsHelpRtn()
        End If

    End Sub

    Private Sub ChtTrsNoTxt_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtTrsNoTxt.LostFocus
        ChtTrsNoTxt.BackColor = Color.White
        ftDisplayTrsName()
    End Sub

    Private Sub DataGrid1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGrid1.Click
        ' Click and double-click both refresh the caption for the row now current.
        ftGridSeltTitle()
    End Sub

    Private Sub DataGrid1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGrid1.DoubleClick
        ftGridSeltTitle()
    End Sub

    Private Sub ChtTitleCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtTitleCmd.Click
        ' Hides the caption bar and gives focus back to the grid.
        ChtTitleFme.Visible = False
        DataGrid1.Focus()

    End Sub

    ''' <summary>
    ''' Builds a one-line caption for the current row: the number split into three dash-separated
    ''' parts, then name and spec with all spaces removed, cut to 32 display columns. With no rows
    ''' the caption is empty but the bar is still shown.
    ''' </summary>
    Private Sub ftGridSeltTitle()

        Dim sChargeDate As String
        Dim sTitle As String

        sTitle = ""

        If foMaxRow > 0 Then

            ' The padded number is cut at characters 1–3, 4–6 and 7–10, and Val drops leading
            ' zeros from each part; a padded text "0010021234" gives a caption starting
            ' "10-2-1234".
            sChargeDate = GsNos10(Val(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 0).ToString), 0)
            sTitle = sTitle & Val(Mid(sChargeDate, 1, 3)) & "-" & Val(Mid(sChargeDate, 4, 3)) & "-" & Val(Mid(sChargeDate, 7, 4))

            sTitle = sTitle & " "
            sTitle = sTitle & Replace(Trim(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 1).ToString), " ", "")

            sTitle = sTitle & " "
            sTitle = sTitle & Replace(Trim(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 2).ToString), " ", "")
            sTitle = sTitle & " "

        End If

        ChtTitleFme.Visible = True
        ChtTitleCmd.Text = GsGetDbLeftHan(Trim(sTitle), 32)

    End Sub

    Private Sub ftDisplayGdsCode()
        Dim StString As String
        Dim EdString As String

        ' Both dates become eight-character strings. The slices below read them as year
        ' (characters 1–4), month (5–6) and day (7–8).
        StString = GsDate8(fiStYear, fiStMon, fiStDay)
        EdString = GsDate8(fiEdYear, fiEdMon, fiEdDay)

        Dim sSql As String

        ' Columns come back as nVarChar text or empty strings. The 18 aliases must keep this
        ' order, because ftDisplayNotDisp, printing and the caption address cells by index: 0
        ' number, 1 name, 2 spec, 3 tax class, 4 and 8 quantity sums, 5 box size, 6/7 and 9/10
        ' box/each, 11 barcode, 12 supplier, 13 unit price, 14/15 amounts, 16 status, 17 spare.
        sSql = " Select  GcdNo As 번호,"
        sSql = sSql & "          GcdName As 상품명,"
        sSql = sSql & "          GcdKyg As 규격,"
        sSql = sSql & "          Case When GcdTax=1 Then (Case When GcdZtax=0 Then '면세' Else '영세' End) Else '' End As 구분,"

        ' EcgSu is summed into two columns split on the header's EctSangHa flag: 0 goes into
        ' column 4 and 1 into column 8, so one product row carries both totals.
        sSql = sSql & "          Convert(nVarChar(16),Sum(Case When EctSangHa=0 Then EcgSu Else 0 End),0) As 발생수량,"
        sSql = sSql & "          Convert(nVarChar(16),GcdBoxSu,0) As 박스수량,"
        sSql = sSql & "          '' As 발생박스,"
        sSql = sSql & "          '' As 발생낱개,"

        sSql = sSql & "          Convert(nVarChar(16),Sum(Case When EctSangHa=1 Then EcgSu Else 0 End),0) As 완결수량,"
        sSql = sSql & "          '' As 완결박스,"
        sSql = sSql & "          '' As 완결낱개,"

        sSql = sSql & "          GcdBarcode As 바코드,"

        sSql = sSql & "          TcdName As 매입처,"
        sSql = sSql & "          Convert(nVarChar(16),GcdDanga,0) As 매입단가,"
        sSql = sSql & "          '' As 발생금액,"
        sSql = sSql & "          '' As 완결금액,"
        sSql = sSql & "          Case When GcdPsel1=1 Then '단종' Else '' End As 상태,"
        sSql = sSql & "          '' As 기타 "

        ' Header and line rows are matched on date parts and chit number. The chit kind is
        ' required on both tables, both in the join and again in the WHERE.
        sSql = sSql & " from    ((ExtChit Inner Join ExtGods     On   (EctYear=EcgYear And EctMon=EcgMon And EctDay=EcgDay"
        sSql = sSql & "     And  EcgIO=" & fiExtChitIO & " And EctChtNo=EcgChtNo "
        sSql = sSql & "    And  EctIO=" & fiExtChitIO & ")) "

        sSql = sSql & "         Inner Join GdsCode On EcgGdsKey=GcdKey) "

        ' The left join keeps products whose supplier key has no TrsCode row; their supplier name
        ' is then null.
        sSql = sSql & "         Left Outer Join TrsCode On GcdMeipKey=TcdKey "

        sSql = sSql & " Where   GcdNo>0 "

        ' The product filter lands right after "GcdNo>0", so it needs its own leading "And".
        sSql = sSql & fsSeltSQL & " "

        ' Each date bound is applied twice: as a BETWEEN on the stored date string, and as a
        ' comparison of the year, month and day columns. For a start of year Y, month 3, day 15,
        ' the second form passes rows with a year above Y, or year Y and a month above 3, or year
        ' Y, month 3 and day 15 or later.
        sSql = sSql & "   And   EctIO=" & fiExtChitIO & " And EctDay>0 "
        sSql = sSql & "   And   EctDate BetWeen '" & StString & "' And '" & EdString & "' "
        sSql = sSql & "   And   ( ( EctYear>" & Val(Mid(StString, 1, 4)) & " ) Or ( EctYear=" & Val(Mid(StString, 1, 4)) & " And EctMon>" & Val(Mid(StString, 5, 2)) & " ) Or ( EctYear=" & Val(Mid(StString, 1, 4)) & " And EctMon=" & Val(Mid(StString, 5, 2)) & " And EctDay>=" & Val(Mid(StString, 7, 2)) & " ) ) "
        sSql = sSql & "   And   ( ( EctYear<" & Val(Mid(EdString, 1, 4)) & " ) Or ( EctYear=" & Val(Mid(EdString, 1, 4)) & " And EctMon<" & Val(Mid(EdString, 5, 2)) & " ) Or ( EctYear=" & Val(Mid(EdString, 1, 4)) & " And EctMon=" & Val(Mid(EdString, 5, 2)) & " And EctDay<=" & Val(Mid(EdString, 7, 2)) & " ) ) "


        ' The same conditions are applied to the line table's own date columns.
        sSql = sSql & "   And   EcgIO=" & fiExtChitIO & " And EcgDay>0 "
        sSql = sSql & "   And   EcgDate BetWeen '" & StString & "' And '" & EdString & "' "
        sSql = sSql & "   And   ( ( EcgYear>" & Val(Mid(StString, 1, 4)) & " ) Or ( EcgYear=" & Val(Mid(StString, 1, 4)) & " And EcgMon>" & Val(Mid(StString, 5, 2)) & " ) Or ( EcgYear=" & Val(Mid(StString, 1, 4)) & " And EcgMon=" & Val(Mid(StString, 5, 2)) & " And EcgDay>=" & Val(Mid(StString, 7, 2)) & " ) ) "
        sSql = sSql & "   And   ( ( EcgYear<" & Val(Mid(EdString, 1, 4)) & " ) Or ( EcgYear=" & Val(Mid(EdString, 1, 4)) & " And EcgMon<" & Val(Mid(EdString, 5, 2)) & " ) Or ( EcgYear=" & Val(Mid(EdString, 1, 4)) & " And EcgMon=" & Val(Mid(EdString, 5, 2)) & " And EcgDay<=" & Val(Mid(EdString, 7, 2)) & " ) ) "

        sSql = sSql & "         "
        ' Person and partner conditions are added only when ftDisplayPsnName or ftDisplayTrsName
        ' resolved a non-zero key.
        sSql = sSql & IIf(fcSetPsnKey <> 0, " And EctPsnKey=" & fcSetPsnKey & " ", "")
        sSql = sSql & " "
        sSql = sSql & "         "
        sSql = sSql & IIf(fcSetTrsKey <> 0, " And EctTrsKey=" & fcSetTrsKey & " ", "")
        sSql = sSql & " "
        ' Grouping covers every non-aggregated product column, so each product yields one row.
        sSql = sSql & " Group by GcdNo, GcdName, GcdKyg, GcdTax, GcdZtax, "
        sSql = sSql & "         GcdBoxSu, GcdBarcode, TcdName, "
        sSql = sSql & "         GcdDanga, GcdMech, GcdPsel1 "

        ' The Union All adds one row per ComCode row, with number 0 and empty text in all 18
        ' columns. ftDisplayNotDisp writes the grand totals into row 0, and under the ascending
        ' number sort that is this row, because real rows have GcdNo above 0.
        sSql = sSql & " Union All "
        sSql = sSql & "  Select  0 As 번호,"
        sSql = sSql & "          '' As 상품명,"
        sSql = sSql & "          '' As 규격,"
        sSql = sSql & "          '' As 구분,"

        sSql = sSql & "          '' As 발생수량,"
        sSql = sSql & "          '' As 박스수량,"
        sSql = sSql & "          '' As 발생박스,"
        sSql = sSql & "          '' As 발생낱개,"

        sSql = sSql & "          '' As 완결수량,"
        sSql = sSql & "          '' As 완결박스,"
        sSql = sSql & "          '' As 완결낱개,"

        sSql = sSql & "          '' As 바코드,"

        sSql = sSql & "          '' As 매입처,"
        sSql = sSql & "          '' As 매입단가,"

        sSql = sSql & "          '' As 발생금액,"
        sSql = sSql & "          '' As 완결금액,"

        sSql = sSql & "          '' As 상태,"
        sSql = sSql & "          '' As 기타 "
        sSql = sSql & " from    ComCode "

        ' If neither order option is checked, no ORDER BY is added.
        If ChtOdr1Opt.Checked = True Then
            sSql = sSql & " Order By 번호 "
        End If

        If ChtOdr2Opt.Checked = True Then
            sSql = sSql & " Order By 상품명, 규격 "
        End If

        ' The grid stays hidden during the reload and is shown again once styles and formatting
        ' are applied.
        DataGrid1.Visible = False

        Dim sq As New SqlCeDataAdapter(sSql, GAdoCon)
        ' This table name is the mapping name ftInitColsRtn gives its table style, which ties the
        ' column widths to this data.
        Dim sqlTable As New DataTable("WelderixDataTable")
        Dim msBind As New BindingSource

        Try
            sq.Fill(sqlTable)
            msBind.DataSource = sqlTable

            DataGrid1.DataSource = msBind

            foMaxRow = msBind.Count

        Catch ex As Exception
            ' On any query failure the row count becomes 0, so the later steps skip, and the error
            ' number and text are shown.
            foMaxRow = 0
            MsgBox("[" & GsCstr(Err.Number, 0) & "] " & Err.Description)
        Finally
            ' The adapter and its command are released whether or not Fill succeeded.
            sq.SelectCommand.Dispose()
            sq.Dispose()
        End Try

        ' Fixed at 18 to match the SELECT list.
        foMaxCol = 18

        ' Styles and cell formatting are applied only when rows exist; ftGotoDataGrid also exits
        ' when there are 0 rows.
        If foMaxRow > 0 Then
            ftInitColsRtn(1)
            ftDisplayNotDisp()
        End If

        DataGrid1.Visible = True

        ftGotoDataGrid(0)
    End Sub


    ''' <summary>
    ''' Rewrites each grid row in place: it formats the numeric cells, fills the box/each and amount
    ''' columns, marks products that have a status, and sums the totals. It then writes the totals
    ''' into row 0 and the summary panel.
    ''' </summary>
    Private Sub ftDisplayNotDisp()
        Dim A As Long
        Dim B, C, D, E, F, G, H, I, J, K, L, M, N, O, P, Q, R, S As String

        Dim X1, Y1, Z1, X2, Y2, Z2, X3, Y3 As Object

        X1 = 0
        Y1 = 0
        Z1 = 0
        X2 = 0
        Y2 = 0
        Z2 = 0
        X3 = 0
        Y3 = 0

        ChtTotTitle1Lbl.Text = "발생수량"
        ChtTotTitle2Lbl.Text = "발생금액"
        ChtTotTitle3Lbl.Text = "완결수량"
        ChtTotTitle4Lbl.Text = "완결금액"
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

        For A = 0 To foMaxRow - 1
            B = Trim(DataGrid1.Item(A, 0).ToString)
            C = Trim(DataGrid1.Item(A, 1).ToString)
            D = Trim(DataGrid1.Item(A, 2).ToString)
            E = Trim(DataGrid1.Item(A, 3).ToString)

            F = Trim(DataGrid1.Item(A, 4).ToString)
            ' Columns 4, 5, 8 and 13 are replaced with formatted text. The raw values F, G, J and
            ' O read just before are what the conversions and products below use.
            DataGrid1.Item(A, 4) = GsCurToString122(Val(F), 0)

            G = Trim(DataGrid1.Item(A, 5).ToString)
            DataGrid1.Item(A, 5) = GsCurToString140(Val(G), 0)

            H = Trim(DataGrid1.Item(A, 6).ToString)
            I = Trim(DataGrid1.Item(A, 7).ToString)
            J = Trim(DataGrid1.Item(A, 8).ToString)
            DataGrid1.Item(A, 8) = GsCurToString122(Val(J), 0)

            K = Trim(DataGrid1.Item(A, 9).ToString)
            L = Trim(DataGrid1.Item(A, 10).ToString)
            M = Trim(DataGrid1.Item(A, 11).ToString)
            N = Trim(DataGrid1.Item(A, 12).ToString)

            O = Trim(DataGrid1.Item(A, 13).ToString)
            DataGrid1.Item(A, 13) = GsCurToString122(Val(O), 0)

            P = Trim(DataGrid1.Item(A, 14).ToString)
            Q = Trim(DataGrid1.Item(A, 15).ToString)
            R = Trim(DataGrid1.Item(A, 16).ToString)
            S = Trim(DataGrid1.Item(A, 17).ToString)

            ' GtSuBxConvertBoxEa leaves its result in GcBox and GcEa, which are read right after
            ' each call. The second call overwrites them, so each pair must be stored before the
            ' next call.
            GtSuBxConvertBoxEa(Val(F), Val(G))

            DataGrid1.Item(A, 6) = GsCurToString140(GcBox, 0)
            DataGrid1.Item(A, 7) = GsCurToString140(GcEa, 0)

            GtSuBxConvertBoxEa(Val(J), Val(G))

            DataGrid1.Item(A, 9) = GsCurToString140(GcBox, 0)
            DataGrid1.Item(A, 10) = GsCurToString140(GcEa, 0)

            ' Amounts are quantity times unit price via GcMul, one for the column-4 quantity and
            ' one for the column-8 quantity.
            DataGrid1.Item(A, 14) = GsCurToString140(GcMul(Val(F), Val(O), 0), 0)
            DataGrid1.Item(A, 15) = GsCurToString140(GcMul(Val(J), Val(O), 0), 0)

            ' Column foMaxCol - 2, index 16 here, is the status column. When it holds text, the
            ' name gets an "'X'" prefix.
            If Trim(DataGrid1.Item(A, foMaxCol - 2).ToString) <> "" Then
                DataGrid1.Item(A, 1) = "'X'" & Trim(DataGrid1.Item(A, 1).ToString)
            End If

            ' Sums are parsed back from the freshly formatted cells. X covers the column-4 side, Y
            ' the column-8 side, and Z the two amounts.
            X1 = X1 + GcStrToCurrency(Trim(DataGrid1.Item(A, 4).ToString))
            X2 = X2 + GcStrToCurrency(Trim(DataGrid1.Item(A, 6).ToString))
            X3 = X3 + GcStrToCurrency(Trim(DataGrid1.Item(A, 7).ToString))

            Y1 = Y1 + GcStrToCurrency(Trim(DataGrid1.Item(A, 8).ToString))
            Y2 = Y2 + GcStrToCurrency(Trim(DataGrid1.Item(A, 9).ToString))
            Y3 = Y3 + GcStrToCurrency(Trim(DataGrid1.Item(A, 10).ToString))

            Z1 = Z1 + GcStrToCurrency(Trim(DataGrid1.Item(A, 14).ToString))
            Z2 = Z2 + GcStrToCurrency(Trim(DataGrid1.Item(A, 15).ToString))

        Next A

        ' Totals overwrite row 0's name and numeric cells. With the filler row at index 0, its own
        ' cells are empty and added nothing to the sums.
        A = 0
        DataGrid1.Item(A, 1) = "*[합  계]*"
        DataGrid1.Item(A, 4) = GsCurToString122(X1, 0)
        DataGrid1.Item(A, 6) = GsCurToString140(X2, 0)
        DataGrid1.Item(A, 7) = GsCurToString140(X3, 0)
        DataGrid1.Item(A, 8) = GsCurToString122(Y1, 0)
        DataGrid1.Item(A, 9) = GsCurToString140(Y2, 0)
        DataGrid1.Item(A, 10) = GsCurToString140(Y3, 0)
        DataGrid1.Item(A, 14) = GsCurToString140(Z1, 0)
        DataGrid1.Item(A, 15) = GsCurToString140(Z2, 0)

        ' The same totals go to the summary panel: the column-4 quantity and its amount, then the
        ' column-8 quantity and its amount.
        ChtTotGum1Lbl.Text = GsCurToString122(X1, 0)
        ChtTotGum2Lbl.Text = GsCurToString140(Z1, 0)
        ChtTotGum3Lbl.Text = GsCurToString122(Y1, 0)
        ChtTotGum4Lbl.Text = GsCurToString140(Z2, 0)

    End Sub


    ''' <summary>
    ''' Makes oRow current and selected, clamped to the last row. Does nothing when no rows are
    ''' loaded.
    ''' </summary>
    Private Sub ftGotoDataGrid(ByVal oRow As Long)
        If foMaxRow = 0 Then
            Exit Sub
        End If

        If oRow > foMaxRow - 1 Then
            oRow = foMaxRow - 1
        End If

        DataGrid1.CurrentCell = New DataGridCell(oRow, 0)

        DataGrid1.Select(oRow)
    End Sub

    Private Sub InitColsCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InitColsCmd.Click
        ' Re-applies the column styles with every width forced to 30, then returns to row 0.
        If foMaxCol > 0 Then
            ftInitColsRtn(0)
        End If
        ftGotoDataGrid(0)

    End Sub

    Private Sub ftInitColsRtn(ByVal iSel As Integer)
        Dim aStr As String
        Dim bStr As String
        Dim inos As Integer

        Dim aTab As New DataGridTableStyle
        aTab.MappingName = "WelderixDataTable"

        Dim aCol As DataGridTextBoxColumn
        ' Each entry is "name[width]"; an empty bracket means the default width of 50.
        bStr = "번호[], 상품명[80], 규격[], 구분[30], 발생수량[], 박스수량[], 발생박스[30], 발생낱개[30], 완결수량[], 완결박스[30], 완결낱개[30], 바코드[90], 매입처[80], 매입단가[70], 발생금액[70], 완결금액[70], 상태[30], 기타[] "

        Dim Iret As Integer
        Dim I As Integer

        ' GiGetTxtData splits bStr on commas. The loop then reads pieces 1 to foMaxCol from
        ' GsString, so foMaxCol must not exceed the 18 entries listed.
        Iret = GiGetTxtData(bStr, ",")

        aTab.GridColumnStyles.Clear()

        For I = 1 To foMaxCol
            aCol = New DataGridTextBoxColumn
            ' The name is the text before "[" and the width the number after it. An entry ending
            ' in "[90]" gets width 90; for "[]" GiStrToInteger3 yields 0, which becomes 50.
            aStr = GsLeft(GsString(I), InStr(GsString(I), "[") - 1)
            inos = GiStrToInteger3(Mid(GsString(I), InStr(GsString(I), "[") + 1))

            If inos = 0 Then
                inos = 50
            End If

            ' MappingName must equal the SELECT alias, so renaming an alias in ftDisplayGdsCode
            ' needs the same change here.
            aCol.MappingName = aStr
            aCol.HeaderText = aStr
            aCol.Width = inos
            aCol.NullText = ""

            ' iSel 0, used by the reset button, makes every column 30 wide whatever the listed
            ' width.
            If iSel = 0 Then
                aCol.Width = 30
            End If

            aTab.GridColumnStyles.Add(aCol)

        Next I

        ' Replacing the table styles makes the grid use the new widths at once.
        DataGrid1.TableStyles.Clear()

        DataGrid1.TableStyles.Add(aTab)

        DataGrid1.Focus()
    End Sub

    ''' <summary>
    ''' Reads the per-user settings. A stored order of 1 selects name order; anything else selects
    ''' number order. A stored kind outside 2 to 9 falls back to 8, and the matching option button
    ''' is checked.
    ''' </summary>
    Private Sub ftReadSettingRtn()
        Dim iSw As Integer

        iSw = GiGetEnvironment(GsUserID, "ExtGlstOrder", 1)
        If iSw = 1 Then
            ChtOdr2Opt.Checked = True
        Else
            ChtOdr1Opt.Checked = True
        End If

        fiExtChitIO = GiGetEnvironment(GsUserID, "ExtGlstIO", 1)
        If fiExtChitIO < 2 Or fiExtChitIO > 9 Then
            fiExtChitIO = 8
        End If
        If fiExtChitIO = 2 Then
            ChtSetIO2Opt.Checked = True
        End If
        If fiExtChitIO = 3 Then
            ChtSetIO3Opt.Checked = True
        End If
        If fiExtChitIO = 4 Then
            ChtSetIO4Opt.Checked = True
        End If
        If fiExtChitIO = 5 Then
            ChtSetIO5Opt.Checked = True
        End If
        If fiExtChitIO = 6 Then
            ChtSetIO6Opt.Checked = True
        End If
        If fiExtChitIO = 7 Then
            ChtSetIO7Opt.Checked = True
        End If
        If fiExtChitIO = 8 Then
            ChtSetIO8Opt.Checked = True
        End If
        If fiExtChitIO = 9 Then
            ChtSetIO9Opt.Checked = True
        End If

    End Sub

    ''' <summary>
    ''' Saves the order choice as 1 or 0. It then recomputes fiExtChitIO from the option buttons by
    ''' the same rule as Enter, so the saved kind is whatever is selected at close, even if it was
    ''' never applied.
    ''' </summary>
    Private Sub ftWriteSettingRtn()
        Dim iSw As Integer

        iSw = 0
        If ChtOdr2Opt.Checked = True Then
            iSw = 1
        End If

        Call GiUpdateEnvironment(GsUserID, "ExtGlstOrder", iSw, 1)

        fiExtChitIO = 8

        If ChtSetIO2Opt.Checked = True Then
            fiExtChitIO = 2
        End If
        If ChtSetIO3Opt.Checked = True Then
            fiExtChitIO = 3
        End If
        If ChtSetIO4Opt.Checked = True Then
            fiExtChitIO = 4
        End If
        If ChtSetIO5Opt.Checked = True Then
            fiExtChitIO = 5
        End If
        If ChtSetIO6Opt.Checked = True Then
            fiExtChitIO = 6
        End If
        If ChtSetIO7Opt.Checked = True Then
            fiExtChitIO = 7
        End If
        If ChtSetIO8Opt.Checked = True Then
            fiExtChitIO = 8
        End If
        If ChtSetIO9Opt.Checked = True Then
            fiExtChitIO = 9
        End If

        Call GiUpdateEnvironment(GsUserID, "ExtGlstIO", fiExtChitIO, 1)

    End Sub

End Class
