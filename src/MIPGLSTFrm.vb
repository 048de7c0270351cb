' Queries purchase lines for a date range, groups them per product and shows them in a grid, then
' can print the result on the attached line printer and write a log entry. A purchaser, a supplier
' and a product selection can each narrow the query. The Enter button copies the picker and text
' box values into fields and calls ftDisplayGdsCode. That routine builds one SQL string, fills
' DataGrid1 through an SqlCeDataAdapter and sets the column styles, then ftDisplayNotDisp rewrites
' every cell as formatted text and puts the column totals into row 0. Printing, the title bar and
' the product view read those formatted cells back by fixed column index, so the 33 selected
' columns, the style list and those indexes must stay in step; foMaxRow, set by each query, is the
' guard later actions check.
Option Explicit On

Imports System
Imports System.Data
Imports System.Data.SqlServerCe

''' <summary>
''' Helper dialogs are opened through shared run flags, and their results come back in shared
''' globals that this form reads right after ShowDialog returns.
''' </summary>
Public Class MipGlstFrm
    Inherits System.Windows.Forms.Form
    '/*-------------------------------------------------*/
    '  [ 매입상품집계 ]
    '/*-------------------------------------------------*/
    Dim fiSw As Integer


    ''' <summary>
    ''' Extra Where fragment from the product selection dialog, appended right after GcdNo&gt;0; an
    ''' empty string means no product filter.
    ''' </summary>
    Dim fsSeltSQL As String

    ''' <summary>
    ''' Row count of the last query, including the totals row; 0 when nothing was loaded or the fill
    ''' failed, and the navigation handlers exit on 0.
    ''' </summary>
    Dim foMaxRow As Long
    ''' <summary>
    ''' Number of grid columns; set to 33 after each query to match both the SELECT list and the
    ''' style list in ftInitColsRtn.
    ''' </summary>
    Dim foMaxCol As Long

    ''' <summary>
    ''' Start date parts taken from DateTimePicker1 at the last Enter; the query builder reads them.
    ''' </summary>
    Dim fiStYear As Integer
    Dim fiStMon As Integer
    Dim fiStDay As Integer

    ''' <summary>
    ''' End date parts from DateTimePicker2; the query treats this day as included.
    ''' </summary>
    Dim fiEdYear As Integer
    Dim fiEdMon As Integer
    Dim fiEdDay As Integer

    ''' <summary>
    ''' Key resolved from the purchaser number; a nonzero key adds an MctPsnKey condition to the
    ''' query, 0 means all purchasers.
    ''' </summary>
    Dim fcSetPsnKey As Decimal
    Dim foSetPsnNo As Long

    ''' <summary>
    ''' Supplier key; a nonzero key adds an MctTrsKey condition, 0 means all suppliers.
    ''' </summary>
    Dim fcSetTrsKey As Decimal
    Dim foSetTrsNo As Long

    '/*--------------------------*/
    '/* For Printer
    '/*--------------------------*/
    Dim BbPrt As New Bluebird.BIP.Printer.Printer

    ''' <summary>
    ''' Purchaser and supplier number and name captured at Enter, so the printout describes the
    ''' query that filled the grid even if the boxes were edited since.
    ''' </summary>
    Dim foPrtPsnNo As Long
    Dim fsPrtPsnName As String
    Dim foPrtTrsNo As Long
    Dim fsPrtTrsName As String

    ''' <summary>
    ''' Snapshot of the queried range for the printout heading and the log text.
    ''' </summary>
    Dim fiPrtStYear As Integer
    Dim fiPrtStMon As Integer
    Dim fiPrtStDay As Integer
    Dim fiPrtEdYear As Integer
    Dim fiPrtEdMon As Integer
    Dim fiPrtEdDay As Integer


    ''' <summary>
    ''' Date passed to the log insert, filled from the shared current date at print time.
    ''' </summary>
    Dim fiPrtYear As Integer
    Dim fiPrtMon As Integer
    Dim fiPrtDay As Integer
    Dim foPrtChtNo As Long
    Dim fsPrtIO As String
    Dim fiPrtChtPda As Integer
    Dim fsPrtChtPsnName As String
    Dim fsPrtChtTrsName As String

    ''' <summary>
    ''' Per-row values parsed back from the formatted grid cells while printing.
    ''' </summary>
    Dim fsPrtGcdNo As String
    Dim fsPrtGcdName As String
    Dim fsPrtGcdKyg As String
    Dim fsPrtGcdBarcode As String
    Dim fcPrtMcgSu As Decimal
    Dim fcPrtMcgDanga As Decimal
    Dim fcPrtMcgHab As Decimal
    Dim fcPrtGcdBoxSu As Decimal

    ''' <summary>
    ''' Running print totals; the unit-price total only ever has 0 added, so the totals line passes
    ''' 0 as its price.
    ''' </summary>
    Dim fcPrtMcgTSu As Decimal
    Dim fcPrtMcgTDanga As Decimal
    Dim fcPrtMcgTHab As Decimal
    ''' <summary>
    ''' Device number padded to two digits, plus the print date and time used in the footer.
    ''' </summary>
    Dim fsPrtPda As String
    Dim fsPrtDate As String
    Dim fsPrtTime As String


#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()
        'Windows Form 디자이너 지원에 필요합니다.
        InitializeComponent()
    End Sub

#End Region

    ''' <summary>
    ''' Resets the form state and loads the saved sort order before any query can run; GiRunMipGlst
    ''' = 1 marks the form as open until the Closed handler clears it.
    ''' </summary>
    Private Sub MipGlstFrm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        GtMouseWait(0)

        ChtTitleFme.Left = 0
        ChtTitleFme.Top = 2

        GiRunMipGlst = 1

        '/*-------------------------------------------------------------------------------*/
        Call ftReadSettingRtn()
        '/*-------------------------------------------------*/

        fsSeltSQL = ""

        foMaxRow = 0

        foMaxCol = 0

        '/*--------------------------------------------------*/
        fcSetPsnKey = 0
        foSetPsnNo = 0
        fcSetTrsKey = 0
        foSetTrsNo = 0

        ' Both pickers start on the shared current date, so an untouched range covers that single
        ' day.
        DateTimePicker1.Value = "#" & GiYear & "/" & GiMon & "/" & GiDay & "#"
        DateTimePicker2.Value = "#" & GiYear & "/" & GiMon & "/" & GiDay & "#"
    End Sub

    ''' <summary>
    ''' Saves the sort choice for the user and clears the run flag set in Load.
    ''' </summary>
    Private Sub MipGlstFrm_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed

        '/*-------------------------------------------------------------------------------*/
        Call ftWriteSettingRtn()
        '/*-------------------------------------------------------------------------------*/
        GiRunMipGlst = 0
    End Sub

    ''' <summary>
    ''' Runs a query: copies the inputs into fields, hides the settings frame and reloads the grid
    ''' with the button disabled and a wait cursor shown.
    ''' </summary>
    Private Sub ChtEnterCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtEnterCmd.Click
        Dim sNowDate As String

        ' The date is formatted as yyyy-MM-dd, so the fixed positions always hold.
        sNowDate = Format(DateTimePicker1.Value, "yyyy-MM-dd")
        fiStYear = Val(GsMid(sNowDate, 1, 4))
        fiStMon = Val(GsMid(sNowDate, 6, 2))
        fiStDay = Val(GsMid(sNowDate, 9, 2))
        sNowDate = Format(DateTimePicker2.Value, "yyyy-MM-dd")
        fiEdYear = Val(GsMid(sNowDate, 1, 4))
        fiEdMon = Val(GsMid(sNowDate, 6, 2))
        fiEdDay = Val(GsMid(sNowDate, 9, 2))

        ' Val turns an empty or non-numeric box into 0, which leaves the purchaser line off the
        ' printout; the supplier box works the same way.
        foPrtPsnNo = Val(ChtPsnNoTxt.Text)
        fsPrtPsnName = Trim(ChtPsnNameTxt.Text)

        foPrtTrsNo = Val(ChtTrsNoTxt.Text)
        fsPrtTrsName = Trim(ChtTrsNameTxt.Text)

        '/*-------------------------------------------------*/
        '/* 시작 날짜용 Global 변수
        '/*-------------------------------------------------*/
        fiPrtStYear = fiStYear
        fiPrtStMon = fiStMon
        fiPrtStDay = fiStDay
        fiPrtEdYear = fiEdYear
        fiPrtEdMon = fiEdMon
        fiPrtEdDay = fiEdDay


        '/*-------------------------------------------------*/
        ChtSetsFme.Visible = False

        ' Disabled during the query so a second click cannot start another load while the first is
        ' running.
        ChtEnterCmd.Enabled = False

        GtMouseWait(1)

        ' Lets the wait cursor and the hidden frame repaint before the blocking query starts.
        GtDoEvents()

        Call ftDisplayGdsCode()

        GtMouseWait(0)

        ChtEnterCmd.Enabled = True

    End Sub

    ''' <summary>
    ''' Toggles the settings frame that holds the filter inputs.
    ''' </summary>
    Private Sub ChtEditCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtEditCmd.Click
        If ChtSetsFme.Visible = False Then
            ChtSetsFme.Visible = True
        Else
            ChtSetsFme.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Opens the product selection dialog and turns its result into the Where fragment used by the
    ''' next query; a cancelled or blocked dialog clears the filter.
    ''' </summary>
    Private Sub ChtSeltCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtSeltCmd.Click
        ChtSeltCmd.Enabled = False

        '/*-------------------------------------------------*/
        If GiRunGdsSelt = 0 Then
            GiRunGdsSelt = 1
            GdsSeltFrm.ShowDialog()
        Else
            GiGdsSeltFlg = 0
        End If
        If GiGdsSeltFlg = 1 Then
            ' The 'A.' prefixes are stripped because this query names its columns without table
            ' aliases; the fragment is pasted after GcdNo>0, so it has to be text that can follow
            ' that condition.
            fsSeltSQL = Replace(GsGdsSeltString, "A.", "")
        Else
            fsSeltSQL = ""
        End If

        ChtSeltCmd.Enabled = True

    End Sub

    Private Sub ChtSetsCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtSetsCmd.Click
    End Sub

    '/* For Printer */
    Private Sub ChtPrintCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtPrintCmd.Click
        ChtPrintCmd.Enabled = False

        ' Only the form name and the first title are given values; the other shared settings are
        ' cleared so nothing left in them by an earlier request is reused.
        GsPrnConfigForm = "MipGlst"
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
        '/*-------------------------------------------------*/
        If GiRunPrnConfig = 0 Then
            GiRunPrnConfig = 1
            PrnConfigFrm.ShowDialog()
        Else
            GiPrnConfigFlg = 0
        End If

        ChtPrintCmd.Enabled = True

        '   확인(ok)일 때만 출력...
        If GiPrnConfigFlg = 1 Then
            ChtPrintCmd.Enabled = False

            GtMouseWait(1)

            GtDoEvents()

            ' Titles 1 and 2 have no print routine, so choosing them prints nothing.
            If GiPrnConfigTitle = 0 Then
                Call ftLinePrint0List()
            ElseIf GiPrnConfigTitle = 1 Then
            ElseIf GiPrnConfigTitle = 2 Then
            End If

            GtMouseWait(0)

            ChtPrintCmd.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Prints the grid in two lines per product with a totals line and a footer, reports the
    ''' printer status and then logs a summary of the printout.
    ''' </summary>
    Private Sub ftLinePrint0List()
        '/*-------------------------------------------------------------------*/
        Dim iRet As Integer, iRow As Long
        '/*-------------------------------------------------------------------*/
        If DataGrid1.VisibleRowCount = 0 Then
            Exit Sub
        End If

        iRet = GiPrtYes(0)
        If iRet <> 1 Then Exit Sub

        ' An already open printer is closed first so the density and spacing below apply to a
        ' fresh Open.
        If BbPrt.IsOpened Then
            BbPrt.Close()
        End If

        BbPrt.SetDensity(3)
        BbPrt.SetLineSpacing(24)
        BbPrt.Open(0)
        ' Prefixing "00" and keeping the right two characters pads the device number, e.g. 7
        ' becomes 07.
        fsPrtPda = GsRight("00" & GiDB_PdaNo, 2)
        fsPrtDate = GsNowDate8(1)
        fsPrtTime = GsNowTime6(1)

        '/*-------------------------------------------------*/
        ' Print
        '/*-------------------------------------------------*/
        BbPrt.PrintText("    매입상품집계" & vbCrLf, 24)
        BbPrt.PrintText(" " & vbCrLf, 0)

        ' Purchaser and supplier lines appear only when a number was entered at query time; the
        ' number is right-aligned in six characters.
        If foPrtPsnNo <> 0 Then
            BbPrt.PrintText("[매입자] " & GsRight(Space(6) & foPrtPsnNo, 6) & ":" & GsGetDbLeftHan(fsPrtPsnName, 24) & vbCrLf, 0)
        End If

        If foPrtTrsNo <> 0 Then
            BbPrt.PrintText("[매입처] " & GsRight(Space(6) & foPrtTrsNo, 6) & ":" & GsGetDbLeftHan(fsPrtTrsName, 24) & vbCrLf, 0)
        End If

        BbPrt.PrintText("[기  간] " & GsDateFormat8(fiPrtStYear, fiPrtStMon, fiPrtStDay, 1) & " ~ " & GsDateFormat8(fiPrtEdYear, fiPrtEdMon, fiPrtEdDay, 1) & "        " & vbCrLf, 0)

        BbPrt.PrintText("========================================" & vbCrLf, 0)
        BbPrt.PrintText("상품명            규격     바코드       " & vbCrLf, 0)
        BbPrt.PrintText("   수량    단가      금액 (Box/ Ea )입수" & vbCrLf, 0)
        BbPrt.PrintText("========================================" & vbCrLf, 0)

        ' Totals restart for each printout.
        fcPrtMcgTSu = 0
        fcPrtMcgTDanga = 0
        fcPrtMcgTHab = 0

        ' Cells are read by fixed index after ftDisplayNotDisp formatted them, so amounts are
        ' parsed back with GcStrToCurrency: 0 number, 1 name, 2 spec, 4 quantity, 5 unit price, 6
        ' amount, 7 box size, 10 barcode.
        For iRow = 0 To foMaxRow - 1
            fsPrtGcdNo = Trim(DataGrid1.Item(iRow, 0).ToString)
            fsPrtGcdName = Trim(DataGrid1.Item(iRow, 1).ToString)
            fsPrtGcdKyg = Trim(DataGrid1.Item(iRow, 2).ToString)
            fsPrtGcdBarcode = Trim(DataGrid1.Item(iRow, 10).ToString)
            fcPrtMcgSu = GcStrToCurrency(DataGrid1.Item(iRow, 4).ToString)
            fcPrtMcgDanga = GcStrToCurrency(DataGrid1.Item(iRow, 5).ToString)
            fcPrtMcgHab = GcStrToCurrency(DataGrid1.Item(iRow, 6).ToString)
            fcPrtGcdBoxSu = GcStrToCurrency(DataGrid1.Item(iRow, 7).ToString)

            ' Rows whose number ends in four zeros are skipped; this keeps the totals row, whose
            ' number is 0, out of both the printed lines and the sums.
            If Val(GsRight(fsPrtGcdNo, 4)) <> 0 Then
                BbPrt.PrintText("" & GsGetDbLeftHanSpace(fsPrtGcdName, 18) & "" & GsGetDbLeftHanSpace(fsPrtGcdKyg, 8) & " " & GsGetDbLeftHanSpace(fsPrtGcdBarcode, 13) & vbCrLf, 0)
                ' Second line: quantity and unit price, the amount right-aligned in 11 characters,
                ' the box and each split, then the box size in four characters with '-' when it is
                ' 0.
                BbPrt.PrintText("" & GsSu7Dan8String(fcPrtMcgSu, fcPrtMcgDanga) & GsRight(Space(11) & GsCurToString140(fcPrtMcgHab, 0), 11) & GsSuToBoxEa10(fcPrtMcgSu, fcPrtGcdBoxSu) & GsRight(Space(4) + IIf(fcPrtGcdBoxSu = 0, "-", CStr(fcPrtGcdBoxSu)), 4) & vbCrLf, 0)

                fcPrtMcgTSu = fcPrtMcgTSu + fcPrtMcgSu
                fcPrtMcgTDanga = fcPrtMcgTDanga + 0
                fcPrtMcgTHab = fcPrtMcgTHab + fcPrtMcgHab


            End If
        Next iRow

        BbPrt.PrintText("----------------------------------------" & vbCrLf, 0)
        BbPrt.PrintText("합    계                                " & vbCrLf, 0)
        BbPrt.PrintText("" & GsSu7Dan8String(fcPrtMcgTSu, fcPrtMcgTDanga) & GsRight(Space(11) & GsCurToString140(fcPrtMcgTHab, 0), 11) & vbCrLf, 0)
        BbPrt.PrintText("========================================" & vbCrLf, 0)
        BbPrt.PrintText(" PdaNo:" & fsPrtPda & " Date:" & fsPrtDate & " Time:" & fsPrtTime & " " & vbCrLf, 0)
        BbPrt.PrintText(" " & vbCrLf, 0)
        BbPrt.PrintText(" " & vbCrLf, 0)
        BbPrt.PrintText(" " & vbCrLf, 0)
        BbPrt.PrintText(" " & vbCrLf, 0)
        BbPrt.PrintText(" " & vbCrLf, 0)
        ' WaitUntilPrintEnd blocks until the job finishes; a result of 0, 1 or 3 selects the
        ' completion, paper-out or overheat message, and any other value shows none.
        iRet = BbPrt.WaitUntilPrintEnd()
        BbPrt.Close()

        If iRet = 0 Then MsgBox("* 출력완료 !")
        If iRet = 1 Then MsgBox("* 용지부족 !")
        If iRet = 3 Then MsgBox("* 과열대기 !")

        '/*==================================================*/
        GsClgText = "매입상품집계" & vbCrLf
        GsClgText = GsClgText & "[[ PDA -> " & GsGetDbLeftHan(GiDBA_Selt & ":" & GsDB_Bigo & "[" & GsUserName & "]", 30) & " ]]" & vbCrLf
        GsClgText = GsClgText & "매 입 자: " & fsPrtPsnName & vbCrLf
        GsClgText = GsClgText & "매 입 처: " & fsPrtTrsName & vbCrLf
        GsClgText = GsClgText & "조회기간: " & GsDateFormat8(fiPrtStYear, fiPrtStMon, fiPrtStDay, 1) & " ~ " & GsDateFormat8(fiPrtEdYear, fiPrtEdMon, fiPrtEdDay, 1) & vbCrLf
        GsClgText = GsClgText & "매입금액: " & GsCurToString140(fcPrtMcgTHab, 0) & vbCrLf
        fiPrtYear = GiYear
        fiPrtMon = GiMon
        fiPrtDay = GiDay
        Call GtChtLogsInsert(5, fiPrtYear, fiPrtMon, fiPrtDay, 90, 0, 9000, Replace(GsClgText, vbCrLf, "<BR>"))

    End Sub

    Private Sub ChtExitCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtExitCmd.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Hides the settings frame; the number boxes also send focus here on Escape and Down.
    ''' </summary>
    Private Sub ChtCloseCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtCloseCmd.Click
        ChtSetsFme.Visible = False
    End Sub

    ''' <summary>
    ''' Opens the product screen for the current grid row.
    ''' </summary>
    Private Sub ChtViewCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtViewCmd.Click
        Call ftChtEnterRtn()
    End Sub

    Private Sub ChtView2Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtView2Cmd.Click
    End Sub


    ''' <summary>
    ''' Toggles the totals frame filled by ftDisplayNotDisp.
    ''' </summary>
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
    ''' Passes the current row's product number to the main window's product screen; the totals row
    ''' (number 0) and an empty grid do nothing.
    ''' </summary>
    Private Sub ftChtEnterRtn()
        Dim cGcdNo As Decimal

        If DataGrid1.VisibleRowCount = 0 Then
            Exit Sub
        End If
        cGcdNo = Val(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 0).ToString)
        If cGcdNo = 0 Then
            Exit Sub
        End If
        ' The number travels through the shared GcGdsCodeNos, so it must be set before
        ' GtRunGdsCode is called.
        GcGdsCodeNos = cGcdNo
        '/*-------------------------------------------------*/
        mdiMain.GtRunGdsCode(0)
    End Sub

    ''' <summary>
    ''' Moves the selection to the first row, keeping the current column, and refreshes the title
    ''' bar; the other Goto handlers follow the same steps with a different target row.
    ''' </summary>
    Private Sub GotoHomeCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoHomeCmd.Click
        Dim iRow, iCol As Long

        If foMaxRow = 0 Then Exit Sub

        iRow = DataGrid1.CurrentCell.RowNumber
        iCol = DataGrid1.CurrentCell.ColumnNumber

        ' The old row is unselected before the new one is selected, so only the target row stays
        ' highlighted.
        DataGrid1.UnSelect(iRow)

        iRow = 0
        DataGrid1.CurrentCell = New DataGridCell(iRow, iCol)
        DataGrid1.Select(iRow)
        Call ftGridSeltTitle()
    End Sub

    Private Sub GotoPgUpCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoPgUpCmd.Click
        Dim iRow, iCol As Long

        If foMaxRow = 0 Then Exit Sub

        iRow = DataGrid1.CurrentCell.RowNumber
        iCol = DataGrid1.CurrentCell.ColumnNumber

        DataGrid1.UnSelect(iRow)

        ' Ten rows up, clamped at 0: from row 4 the target is -6, which becomes 0.
        iRow = iRow - 10
        If iRow < 0 Then iRow = 0
        DataGrid1.CurrentCell = New DataGridCell(iRow, iCol)
        DataGrid1.Select(iRow)
        Call ftGridSeltTitle()
    End Sub

    Private Sub GotoUpCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoUpCmd.Click
        Dim iRow, iCol As Long

        If foMaxRow = 0 Then Exit Sub

        iRow = DataGrid1.CurrentCell.RowNumber
        iCol = DataGrid1.CurrentCell.ColumnNumber

        DataGrid1.UnSelect(iRow)

        ' One row up, clamped at the first row.
        iRow = iRow - 1
        If iRow < 0 Then iRow = 0
        DataGrid1.CurrentCell = New DataGridCell(iRow, iCol)
        DataGrid1.Select(iRow)
        Call ftGridSeltTitle()
    End Sub

    Private Sub GotoDownCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoDownCmd.Click
        Dim iRow, iCol As Long

        If foMaxRow = 0 Then Exit Sub

        iRow = DataGrid1.CurrentCell.RowNumber
        iCol = DataGrid1.CurrentCell.ColumnNumber

        DataGrid1.UnSelect(iRow)

        ' One row down, clamped at the last row, foMaxRow - 1.
        iRow = iRow + 1
        If iRow > foMaxRow - 1 Then iRow = foMaxRow - 1
        DataGrid1.CurrentCell = New DataGridCell(iRow, iCol)
        DataGrid1.Select(iRow)
        Call ftGridSeltTitle()
    End Sub

    Private Sub GotoPgDnCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoPgDnCmd.Click
        Dim iRow, iCol As Long

        If foMaxRow = 0 Then Exit Sub

        iRow = DataGrid1.CurrentCell.RowNumber
        iCol = DataGrid1.CurrentCell.ColumnNumber

        DataGrid1.UnSelect(iRow)

        ' Ten rows down, clamped: with 25 rows, row 20 + 10 = 30 becomes row 24.
        iRow = iRow + 10
        If iRow > foMaxRow - 1 Then iRow = foMaxRow - 1
        DataGrid1.CurrentCell = New DataGridCell(iRow, iCol)
        DataGrid1.Select(iRow)
        Call ftGridSeltTitle()
    End Sub

    Private Sub GotoEndCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GotoEndCmd.Click
        Dim iRow, iCol As Long

        If foMaxRow = 0 Then Exit Sub

        iRow = DataGrid1.CurrentCell.RowNumber
        iCol = DataGrid1.CurrentCell.ColumnNumber

        DataGrid1.UnSelect(iRow)

        ' Jumps straight to the last row.
        iRow = foMaxRow - 1
        DataGrid1.CurrentCell = New DataGridCell(iRow, iCol)
        DataGrid1.Select(iRow)
        Call ftGridSeltTitle()
    End Sub


    Private Sub ChtPsnHelpCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtPsnHelpCmd.Click
        Call ftPsnHelpRtn()
    End Sub

    ''' <summary>
    ''' Opens the purchaser lookup dialog; on OK the chosen number goes into the box and is resolved
    ''' at once so key and name match it.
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
            Call ftDisplayPsnName()

            ChtPsnNoTxt.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Resolves the typed purchaser number to its key and shows GsCdeName as the name right after
    ''' the lookup, so it relies on that lookup leaving the matching name there; an unknown number
    ''' (key 0) clears number, key and name so no stale filter remains.
    ''' </summary>
    Private Sub ftDisplayPsnName()
        foSetPsnNo = GoStrToInteger6(ChtPsnNoTxt.Text)
        fcSetPsnKey = GcPSnoToPSkey(foSetPsnNo)

        If fcSetPsnKey <> 0 Then
            ' The box is rewritten in the form GsCstr gives, so the box, the query and the
            ' printout all use the resolved number.
            ChtPsnNoTxt.Text = GsCstr(foSetPsnNo, 1)
            ChtPsnNameTxt.Text = GsCdeName
        Else
            foSetPsnNo = 0
            fcSetPsnKey = 0
            ChtPsnNoTxt.Text = ""
            ChtPsnNameTxt.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Edits the purchaser number through the on-screen keyboard dialog, prefilled with the current
    ''' text; OK resolves it and moves on to the supplier box, cancel returns focus here.
    ''' </summary>
    Private Sub ChtPsnNoCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtPsnNoCmd.Click
        GsKeyBoardStr = Trim(ChtPsnNoTxt.Text)

        If GiRunKeyBoard = 0 Then
            GiRunKeyBoard = 1
            KeyBoardFrm.ShowDialog()
        Else
            GiKeyBoardFlg = 0
        End If

        If GiKeyBoardFlg = 1 Then
            ChtPsnNoTxt.Text = GsGetStringTrim(GsKeyBoardStr, 30)
            Call ftDisplayPsnName()

            ChtTrsNoTxt.Focus()
        Else
            ChtPsnNoTxt.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Arms the first-key switch and highlights the box while it has focus.
    ''' </summary>
    Private Sub ChtPsnNoTxt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtPsnNoTxt.GotFocus
        fiSw = 0

        ChtPsnNoTxt.BackColor = Color.Yellow
    End Sub

    ''' <summary>
    ''' The first key after focus that is a digit, a sign or a decimal point clears the box, so
    ''' typing replaces the old number instead of appending; later keys edit normally. Escape and
    ''' Down go to the close button, Enter to the supplier box, Up stays here and F1 opens the
    ''' lookup.
    ''' </summary>
    Private Sub ChtPsnNoTxt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChtPsnNoTxt.KeyDown
        If fiSw = 0 Then
            If (e.KeyCode >= Keys.D0 And e.KeyCode <= Keys.D9 And Not e.Shift) Or (e.KeyCode >= Keys.NumPad0 And e.KeyCode <= Keys.NumPad9) _
               Or e.KeyCode = Keys.OemPeriod Or e.KeyCode = Keys.Decimal Or e.KeyCode = Keys.Add Or (e.KeyCode = Keys.Oemplus And e.Shift) _
               Or e.KeyCode = Keys.Subtract Or e.KeyCode = Keys.OemMinus Then
                ChtPsnNoTxt.Text = ""
            End If
            fiSw = 1
        End If
        If e.KeyCode = 27 Then ChtCloseCmd.Focus()          ' Keys.Escape
        If e.KeyCode = 38 Then ChtPsnNoTxt.Focus()          ' Keys.Up
        If e.KeyCode = 13 Then ChtTrsNoTxt.Focus()          ' Keys.Enter
        If e.KeyCode = 40 Then ChtCloseCmd.Focus()          ' Keys.Down
        If e.KeyCode = 112 Then Call ftPsnHelpRtn()         ' Keys.F1
    End Sub

    ''' <summary>
    ''' Every exit from the box re-resolves the number, so an unknown value is cleared before it can
    ''' reach the query.
    ''' </summary>
    Private Sub ChtPsnNoTxt_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtPsnNoTxt.LostFocus
        ChtPsnNoTxt.BackColor = Color.White
        Call ftDisplayPsnName()
    End Sub


    Private Sub ChtTrsHelpCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtTrsHelpCmd.Click
        Call ftTrsHelpRtn()
    End Sub

    ''' <summary>
    ''' Sets the supplier lookup's shared inputs (GiTrsHelpSel to 1, the purchaser values to 0 and
    ''' an empty search text) before opening it; on OK the chosen number is resolved at once.
    ''' </summary>
    Private Sub ftTrsHelpRtn()
        GiTrsHelpSel = 1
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
            Call ftDisplayTrsName()
            ChtTrsNoTxt.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Supplier counterpart of ftDisplayPsnName, using GcTSnoToTSkey; key 0 clears number, key and
    ''' name.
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

    ''' <summary>
    ''' Keyboard entry for the supplier number; after OK, focus moves to the close button, the last
    ''' stop in this input order.
    ''' </summary>
    Private Sub ChtTrsNoCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtTrsNoCmd.Click
        GsKeyBoardStr = Trim(ChtTrsNoTxt.Text)

        If GiRunKeyBoard = 0 Then
            GiRunKeyBoard = 1
            KeyBoardFrm.ShowDialog()
        Else
            GiKeyBoardFlg = 0
        End If

        If GiKeyBoardFlg = 1 Then
            ChtTrsNoTxt.Text = GsGetStringTrim(GsKeyBoardStr, 30)
            Call ftDisplayTrsName()

            ChtCloseCmd.Focus()
        Else
            ChtTrsNoTxt.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Arms the first-key switch for the supplier box and highlights it.
    ''' </summary>
    Private Sub ChtTrsNoTxt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtTrsNoTxt.GotFocus
        fiSw = 0

        ChtTrsNoTxt.BackColor = Color.Yellow
    End Sub

    ''' <summary>
    ''' Same first-key rule as the purchaser box; Enter, Escape and Down all go to the close button,
    ''' Up goes back to the purchaser box and F1 opens the supplier lookup.
    ''' </summary>
    Private Sub ChtTrsNoTxt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChtTrsNoTxt.KeyDown
        If fiSw = 0 Then
            If (e.KeyCode >= Keys.D0 And e.KeyCode <= Keys.D9 And Not e.Shift) Or (e.KeyCode >= Keys.NumPad0 And e.KeyCode <= Keys.NumPad9) _
               Or e.KeyCode = Keys.OemPeriod Or e.KeyCode = Keys.Decimal Or e.KeyCode = Keys.Add Or (e.KeyCode = Keys.Oemplus And e.Shift) _
               Or e.KeyCode = Keys.Subtract Or e.KeyCode = Keys.OemMinus Then
                ChtTrsNoTxt.Text = ""
            End If
            fiSw = 1
        End If
        If e.KeyCode = 27 Then ChtCloseCmd.Focus()          ' Keys.Escape
        If e.KeyCode = 38 Then ChtPsnNoTxt.Focus()          ' Keys.Up
        If e.KeyCode = 13 Then ChtCloseCmd.Focus()          ' Keys.Enter
        If e.KeyCode = 40 Then ChtCloseCmd.Focus()          ' Keys.Down
        If e.KeyCode = 112 Then Call ftTrsHelpRtn()         ' Keys.F1
    End Sub

    ''' <summary>
    ''' Re-resolves the supplier number on every exit from the box.
    ''' </summary>
    Private Sub ChtTrsNoTxt_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtTrsNoTxt.LostFocus
        ChtTrsNoTxt.BackColor = Color.White
        Call ftDisplayTrsName()
    End Sub


    ''' <summary>
    ''' A click refreshes the title bar with the row that the click made current.
    ''' </summary>
    Private Sub DataGrid1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataGrid1.Click
        Call ftGridSeltTitle()
    End Sub

    Private Sub DataGrid1_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataGrid1.DoubleClick
        Call ftGridSeltTitle()
    End Sub


    ''' <summary>
    ''' Hides the title bar and returns focus to the grid.
    ''' </summary>
    Private Sub ChtTitleCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtTitleCmd.Click
        ChtTitleFme.Visible = False
        DataGrid1.Focus()
    End Sub

    ''' <summary>
    ''' Shows the current row's number, name and spec in the title bar, with inner spaces removed
    ''' from name and spec and the whole cut by GsGetDbLeftHan at 32. The number is split 3-3-4 and
    ''' each part passed through Val to drop leading zeros, so a ten-character 0010020345 shows as
    ''' 1-2-345.
    ''' </summary>
    Private Sub ftGridSeltTitle()
        Dim sSData As String
        Dim sData As String

        sData = ""
        If foMaxRow > 0 Then
            sSData = GsNos10(Val(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 0).ToString), 0)
            sData = sData & Val(Mid(sSData, 1, 3)) & "-" & Val(Mid(sSData, 4, 3)) & "-" & Val(Mid(sSData, 7, 4))
            sData = sData & " "
            sData = sData & Replace(Trim(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 1).ToString), " ", "")
            sData = sData & " "
            sData = sData & Replace(Trim(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 2).ToString), " ", "")
            sData = sData & " "
        End If

        ' The bar is shown even when the grid is empty, then with empty text.
        ChtTitleFme.Visible = True
        ChtTitleCmd.Text = GsGetDbLeftHan(Trim(sData), 32)
    End Sub

    ''' <summary>
    ''' Builds and runs the summary query, binds the result to the grid and, if rows came back,
    ''' applies the column styles and formats the cells. Every numeric column is converted to
    ''' nvarchar so all cells are text that ftDisplayNotDisp can overwrite with formatted values;
    ''' the columns selected as '' are filled there too.
    ''' </summary>
    Private Sub ftDisplayGdsCode()
        Dim WelderixBindingSrc As BindingSource
        Dim WelderixDataAdapter As SqlCeDataAdapter
        Dim WelderixDataTable As DataTable

        Dim sSQL As String

        Dim sStDate8 As String
        Dim sEdDate8 As String

        ' Both bounds become eight-character strings; the Mid slices below take the year from
        ' characters 1-4, the month from 5-6 and the day from 7-8.
        sStDate8 = GsDate8(fiStYear, fiStMon, fiStDay, 0, 0)
        sEdDate8 = GsDate8(fiEdYear, fiEdMon, fiEdDay, 0, 0)

        '/*===================================================*/
        sSQL = " Select "
        sSQL = sSQL & " GcdNo As 번호, "
        sSQL = sSQL & "         GcdName As 상품명, "
        sSQL = sSQL & "         GcdKyg As 규격, "
        ' Tax type column: blank unless GcdTax is 1, then one label when GcdZtax is 0 and the
        ' other label otherwise.
        sSQL = sSQL & "         Case When GcdTax=1 Then (Case When GcdZtax=0 Then '면세' Else '영세' End) "
        sSQL = sSQL & "Else '' End As 구분, "
        sSQL = sSQL & "         Convert(nVarChar(16),Sum(McgSu),0) As 수량, "
        sSQL = sSQL & "         '' As 단가, "
        sSQL = sSQL & "         Convert(nVarChar(16),Sum(McgHab),0) As 금액, "
        sSQL = sSQL & "         Convert(nVarChar(16),GcdBoxSu,0) As 박스수량, "
        sSQL = sSQL & "         '' As 박스, "
        sSQL = sSQL & "         '' As 낱개, "
        sSQL = sSQL & "         GcdBarcode As 바코드, "
        sSQL = sSQL & "         TcdName As 매입처, "
        sSQL = sSQL & "         Convert(nVarChar(16),Sum(McgChaek),0) As 차액, "
        ' Exchange columns sum only negative quantities and amounts; return columns sum only lines
        ' whose McgPasonChk is 1. These lines also count in the plain quantity and amount sums.
        sSQL = sSQL & "         Convert(nVarChar(16),Sum(Case When McgSu<0 Then McgSu Else 0 End),0) As 교환수, "
        sSQL = sSQL & "         Convert(nVarChar(16),Sum(Case When McgHab<0 Then McgHab Else 0 End),0) As 교환금액, "
        sSQL = sSQL & "         Convert(nVarChar(16),Sum(Case When McgPasonChk=1 Then McgSu Else 0 End),0) As 반품수, "
        sSQL = sSQL & "         Convert(nVarChar(16),Sum(Case When McgPasonChk=1 Then McgHab Else 0 End),0) As 반품금액, "
        sSQL = sSQL & "         '' As 예상판매, "
        sSQL = sSQL & "         Convert(nVarChar(16),Sum(McgIik),0) As 예상이익, "
        sSQL = sSQL & "         '' As 매익율, "
        sSQL = sSQL & "         '' As 이익율, "
        sSQL = sSQL & "         '' As 과세매입, "
        sSQL = sSQL & "         Convert(nVarChar(16),Sum(McgGum),0) As 공급가, "
        sSQL = sSQL & "         Convert(nVarChar(16),Sum(McgBuga),0) As 세액, "
        sSQL = sSQL & "         Convert(nVarChar(16),Sum(McgNtx),0) As 면세매입, "
        sSQL = sSQL & "         Convert(nVarChar(16),Sum(McgZtax),0) As 영세매입, "
        sSQL = sSQL & "         Convert(nVarChar(16),GcdDanga,0) As 매입단가i, "
        sSQL = sSQL & "         '' As 매입금액i, "
        sSQL = sSQL & "         Convert(nVarChar(16),GcdMech,0) As 매출단가o, "
        sSQL = sSQL & "         '' As 매출금액o, "
        sSQL = sSQL & "         '' As 입출차액, "
        sSQL = sSQL & "         Case When GcdPsel1=1 Then '단종' Else '' End As 상태, "
        sSQL = sSQL & "         '' As 기타 "

        sSQL = sSQL & " from   "
        ' Header and line rows are matched on date parts, IO and chit number, both restricted to
        ' IO 1; lines without a product row drop out, while the supplier join is outer so a
        ' product with no supplier still appears with an empty supplier name.
        sSQL = sSQL & " ((MipChit Inner Join MipGods "
        sSQL = sSQL & "    On   (MctYear=McgYear And MctMon=McgMon "
        sSQL = sSQL & "And MctDay=McgDay "
        sSQL = sSQL & "    And  MctIO=McgIO And MctChtNo=McgChtNo "
        sSQL = sSQL & "    And  MctIO=1 And McgIO=1)) "
        sSQL = sSQL & "         Inner Join GdsCode On McgGdsKey=GcdKey) "
        sSQL = sSQL & "         Left Outer Join TrsCode On GcdMeipKey=TcdKey "
        '/*-------------------------------------------------*/

        sSQL = sSQL & " Where  "
        ' GcdNo>0 keeps real products strictly above the 0 used by the totals row, which the
        ' number sort relies on.
        sSQL = sSQL & " GcdNo>0 " & fsSeltSQL & " "
        sSQL = sSQL & "   And   MctIO=1 And MctDay>0 "
        ' The range is applied both as a Between on the date column and as field-wise comparisons,
        ' for the header and for the line; a row must pass all of them. For a start of month 3,
        ' day 15, the start test passes a later year, a later month of that year, or month 3 from
        ' day 15 on.
        sSQL = sSQL & "   And   MctDate BetWeen '" & sStDate8 & "' And '" & sEdDate8 & "' "
        '/*===================================================*/
        sSQL = sSQL & "   And   ( ( MctYear>" & Val(Mid(sStDate8, 1, 4)) & " ) Or "
        sSQL = sSQL & "( MctYear=" & Val(Mid(sStDate8, 1, 4)) & " And "
        sSQL = sSQL & "MctMon>" & Val(Mid(sStDate8, 5, 2)) & " ) Or "
        sSQL = sSQL & "( MctYear=" & Val(Mid(sStDate8, 1, 4)) & " And "
        sSQL = sSQL & "MctMon=" & Val(Mid(sStDate8, 5, 2)) & " And "
        sSQL = sSQL & "MctDay>=" & Val(Mid(sStDate8, 7, 2)) & " ) ) "
        '/*===================================================*/
        sSQL = sSQL & "   And   ( ( MctYear<" & Val(Mid(sEdDate8, 1, 4)) & " ) Or "
        sSQL = sSQL & "( MctYear=" & Val(Mid(sEdDate8, 1, 4)) & " And "
        sSQL = sSQL & "MctMon<" & Val(Mid(sEdDate8, 5, 2)) & " ) Or "
        sSQL = sSQL & "( MctYear=" & Val(Mid(sEdDate8, 1, 4)) & " And "
        sSQL = sSQL & "MctMon=" & Val(Mid(sEdDate8, 5, 2)) & " And "
        sSQL = sSQL & "MctDay<=" & Val(Mid(sEdDate8, 7, 2)) & " ) ) "

        sSQL = sSQL & "   And   McgIO=1 And McgDay>0 "
        sSQL = sSQL & "   And   McgDate BetWeen '" & sStDate8 & "' And '" & sEdDate8 & "' "
        '/*===================================================*/
        sSQL = sSQL & "   And   ( ( McgYear>" & Val(Mid(sStDate8, 1, 4)) & " ) Or "
        sSQL = sSQL & "( McgYear=" & Val(Mid(sStDate8, 1, 4)) & " And "
        sSQL = sSQL & "McgMon>" & Val(Mid(sStDate8, 5, 2)) & " ) Or "
        sSQL = sSQL & "( McgYear=" & Val(Mid(sStDate8, 1, 4)) & " And "
        sSQL = sSQL & "McgMon=" & Val(Mid(sStDate8, 5, 2)) & " And "
        sSQL = sSQL & "McgDay>=" & Val(Mid(sStDate8, 7, 2)) & " ) ) "
        '/*===================================================*/
        sSQL = sSQL & "   And   ( ( McgYear<" & Val(Mid(sEdDate8, 1, 4)) & " ) Or "
        sSQL = sSQL & "( McgYear=" & Val(Mid(sEdDate8, 1, 4)) & " And "
        sSQL = sSQL & "McgMon<" & Val(Mid(sEdDate8, 5, 2)) & " ) Or "
        sSQL = sSQL & "( McgYear=" & Val(Mid(sEdDate8, 1, 4)) & " And "
        sSQL = sSQL & "McgMon=" & Val(Mid(sEdDate8, 5, 2)) & " And "
        sSQL = sSQL & "McgDay<=" & Val(Mid(sEdDate8, 7, 2)) & " ) ) "
        '/*===================================================*/
        sSQL = sSQL & "         " & IIf(fcSetPsnKey <> 0, " And MctPsnKey=" & fcSetPsnKey & " ", "")
        sSQL = sSQL & " "

        sSQL = sSQL & "         " & IIf(fcSetTrsKey <> 0, " And MctTrsKey=" & fcSetTrsKey & " ", "")
        sSQL = sSQL & " "
        ' Groups by every non-aggregated product and supplier column, so each product and supplier
        ' name pair gives one row.
        sSQL = sSQL & " Group by GcdNo, GcdName, GcdKyg, GcdTax, GcdZtax, "
        sSQL = sSQL & "         GcdBoxSu, GcdBarcode, TcdName, "
        sSQL = sSQL & "         GcdDanga, GcdMech, GcdPsel1 "
        '/*===================================================*/
        '/*===================================================*/
        '* Compute
        sSQL = sSQL & " Union All "
        sSQL = sSQL & " Select "
        sSQL = sSQL & " 0 As 번호, "
        sSQL = sSQL & "         '' As 상품명, "
        sSQL = sSQL & "         '' As 규격, "
        sSQL = sSQL & "         '' As 구분, "
        sSQL = sSQL & "         '' As 수량, "
        sSQL = sSQL & "         '' As 단가, "
        sSQL = sSQL & "         '' As 금액, "
        sSQL = sSQL & "         '' As 박스수량, "
        sSQL = sSQL & "         '' As 박스, "
        sSQL = sSQL & "         '' As 낱개, "
        sSQL = sSQL & "         '' As 바코드, "
        sSQL = sSQL & "         '' As 매입처, "
        sSQL = sSQL & "         '' As 차액, "
        sSQL = sSQL & "         '' As 교환수, "
        sSQL = sSQL & "         '' As 교환금액, "
        sSQL = sSQL & "         '' As 반품수, "
        sSQL = sSQL & "         '' As 반품금액, "
        sSQL = sSQL & "         '' As 예상판매, "
        sSQL = sSQL & "         '' As 예상이익, "
        sSQL = sSQL & "         '' As 매익율, "
        sSQL = sSQL & "         '' As 이익율, "
        sSQL = sSQL & "         '' As 과세매입, "
        sSQL = sSQL & "         '' As 공급가, "
        sSQL = sSQL & "         '' As 세액, "
        sSQL = sSQL & "         '' As 면세매입, "
        sSQL = sSQL & "         '' As 영세매입, "
        sSQL = sSQL & "         '' As 매입단가i, "
        sSQL = sSQL & "         '' As 매입금액i, "
        sSQL = sSQL & "         '' As 매출단가o, "
        sSQL = sSQL & "         '' As 매출금액o, "
        sSQL = sSQL & "         '' As 입출차액, "
        sSQL = sSQL & "         '' As 상태, "
        sSQL = sSQL & "         '' As 기타 "

        sSQL = sSQL & " from    ComCode "
        '/*-------------------------------------------------*/

        If ChtOdr1Opt.Checked = True Then
            sSQL = sSQL & " Order By 번호 "
        End If
        If ChtOdr2Opt.Checked = True Then
            sSQL = sSQL & " Order By 상품명, 규격 "
        End If

        ' Hidden while binding so the grid is not redrawn until styles and formatting are done.
        DataGrid1.Visible = False
        '/*-------------------------------------------------*/
        WelderixDataAdapter = New SqlCeDataAdapter(sSQL, GAdoCon)
        WelderixDataTable = New DataTable("WelderixDataTable")

        WelderixBindingSrc = New BindingSource()
        ' On any failure the row count becomes 0 and the error number and text are shown; the
        ' grid's data source is only replaced after a successful fill.
        Try
            WelderixDataAdapter.Fill(WelderixDataTable)
            WelderixBindingSrc.DataSource = WelderixDataTable
            DataGrid1.DataSource = WelderixBindingSrc

            foMaxRow = WelderixBindingSrc.Count
        Catch e As Exception
            foMaxRow = 0
            MsgBox("[" & GsCstr(Err.Number, 0) & "] " & Err.Description)
        End Try
        ' The command and adapter are disposed whether or not the fill worked.
        WelderixDataAdapter.SelectCommand.Dispose()
        WelderixDataAdapter.Dispose()

        ' Styles and formatting are skipped when no rows came back.
        foMaxCol = 33
        If foMaxRow > 0 Then
            Call ftInitColsRtn(1)
            Call ftDisplayNotDisp()
        End If

        DataGrid1.Visible = True
        ' Puts the cursor on the first row, which holds the totals after formatting.
        Call ftGotoDataGrid(0)

    End Sub

    ''' <summary>
    ''' Rewrites every grid row in place: raw sums become formatted text, the columns the query left
    ''' empty are computed, discontinued products get a marker, and column totals accumulate. The
    ''' totals then overwrite row 0, the placeholder row the query sorts first.
    ''' </summary>
    Private Sub ftDisplayNotDisp()
        Dim iRow As Long

        Dim sGcdNo As String
        Dim sGcdName As String
        Dim sGcdKyg As String
        Dim sGcdTax As String

        Dim sMcgSu As String
        Dim sMcgDanga As String
        Dim sMcgHab As String
        Dim sGcdBoxSu As String
        Dim sBox As String
        Dim sEa As String
        Dim sGcdBarcode As String
        Dim sTcdName As String
        Dim sMcgChaek As String
        Dim sMcgSu1 As String
        Dim sMcgHab1 As String
        Dim sMcgSu2 As String
        Dim sMcgHab2 As String
        Dim sMcgYsSunik As String
        Dim sMcgYsSmech As String
        Dim sMcgYsWiik As String
        Dim sMcgYsWimul As String
        Dim sMcgYssu As String
        Dim sMcgGum As String
        Dim sMcgBuga As String
        Dim sMcgNtx As String
        Dim sMcgZtax As String
        Dim sGcdDanga As String
        Dim sMipGum As String
        Dim sGcdMech As String
        Dim sMchGum As String
        Dim sIOChaek As String
        Dim sGcdPsel As String
        Dim sEtc As String


        ' Accumulators for the totals row, summed from the formatted cells so the totals match
        ' what is displayed.
        Dim iMcgSu As Object = 0
        Dim iMcgDanga As Object = 0
        Dim iMcgHab As Object = 0
        Dim iGcdBoxSu As Object = 0
        Dim iMcgChaek As Object = 0
        Dim iMcgSu1 As Object = 0
        Dim iMcgHab1 As Object = 0
        Dim iMcgSu2 As Object = 0
        Dim iMcgHab2 As Object = 0
        Dim iMcgYsSunik As Object = 0
        Dim iMcgYsSmech As Object = 0
        Dim iMcgYssu As Object = 0
        Dim iMcgGum As Object = 0
        Dim iMcgBuga As Object = 0
        Dim iMcgNtx As Object = 0
        Dim iMcgZtax As Object = 0
        Dim iMipGum As Object = 0
        Dim iMchGum As Object = 0
        Dim iIOChaek As Object = 0

        '/*================================================================================*/
        ChtTotTitle1Lbl.Text = "수량"
        ChtTotTitle2Lbl.Text = "매입금액"
        ChtTotTitle3Lbl.Text = "교환"
        ChtTotTitle4Lbl.Text = "반품"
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

        For iRow = 0 To foMaxRow - 1
            sGcdNo = Trim(DataGrid1.Item(iRow, 0).ToString)
            sGcdName = Trim(DataGrid1.Item(iRow, 1).ToString)
            sGcdKyg = Trim(DataGrid1.Item(iRow, 2).ToString)
            sGcdTax = Trim(DataGrid1.Item(iRow, 3).ToString)

            sMcgSu = Trim(DataGrid1.Item(iRow, 4).ToString)
            ' Each numeric cell is read as raw text, then overwritten with its formatted form
            ' (GsCurToString122 for quantities and prices, GsCurToString140 for amounts); the raw
            ' string stays in a local for the computed columns below.
            DataGrid1.Item(iRow, 4) = GsCurToString122(Val(sMcgSu), 0)
            sMcgDanga = Trim(DataGrid1.Item(iRow, 5).ToString)
            sMcgHab = Trim(DataGrid1.Item(iRow, 6).ToString)
            DataGrid1.Item(iRow, 6) = GsCurToString140(Val(sMcgHab), 0)
            sGcdBoxSu = Trim(DataGrid1.Item(iRow, 7).ToString)
            DataGrid1.Item(iRow, 7) = GsCurToString140(Val(sGcdBoxSu), 0)


            sBox = Trim(DataGrid1.Item(iRow, 8).ToString)
            sEa = Trim(DataGrid1.Item(iRow, 9).ToString)
            sGcdBarcode = Trim(DataGrid1.Item(iRow, 10).ToString)
            sTcdName = Trim(DataGrid1.Item(iRow, 11).ToString)
            sMcgChaek = Trim(DataGrid1.Item(iRow, 12).ToString)
            DataGrid1.Item(iRow, 12) = GsCurToString140(Val(sMcgChaek), 0)
            sMcgSu1 = Trim(DataGrid1.Item(iRow, 13).ToString)
            DataGrid1.Item(iRow, 13) = GsCurToString122(Val(sMcgSu1), 0)
            sMcgHab1 = Trim(DataGrid1.Item(iRow, 14).ToString)
            DataGrid1.Item(iRow, 14) = GsCurToString140(Val(sMcgHab1), 0)
            sMcgSu2 = Trim(DataGrid1.Item(iRow, 15).ToString)
            DataGrid1.Item(iRow, 15) = GsCurToString122(Val(sMcgSu2), 0)
            sMcgHab2 = Trim(DataGrid1.Item(iRow, 16).ToString)
            DataGrid1.Item(iRow, 16) = GsCurToString140(Val(sMcgHab2), 0)
            sMcgYsSunik = Trim(DataGrid1.Item(iRow, 17).ToString)
            sMcgYsSmech = Trim(DataGrid1.Item(iRow, 18).ToString)
            DataGrid1.Item(iRow, 18) = GsCurToString140(Val(sMcgYsSmech), 0)
            sMcgYsWiik = Trim(DataGrid1.Item(iRow, 19).ToString)

            '*****************************************************************************
            DataGrid1.Item(iRow, 19) = GsCurToString122(GcWiik1(Val(sMcgYsSmech), Val(sMcgHab)), 0)
            sMcgYsWimul = Trim(DataGrid1.Item(iRow, 20).ToString)

            DataGrid1.Item(iRow, 20) = GsCurToString122(GcWiik2(Val(sMcgYsSmech), Val(sMcgHab)), 0)
            sMcgYssu = Trim(DataGrid1.Item(iRow, 21).ToString)
            sMcgGum = Trim(DataGrid1.Item(iRow, 22).ToString)
            DataGrid1.Item(iRow, 22) = GsCurToString140(Val(sMcgGum), 0)
            sMcgBuga = Trim(DataGrid1.Item(iRow, 23).ToString)
            DataGrid1.Item(iRow, 23) = GsCurToString140(Val(sMcgBuga), 0)
            sMcgNtx = Trim(DataGrid1.Item(iRow, 24).ToString)
            DataGrid1.Item(iRow, 24) = GsCurToString140(Val(sMcgNtx), 0)
            sMcgZtax = Trim(DataGrid1.Item(iRow, 25).ToString)
            DataGrid1.Item(iRow, 25) = GsCurToString140(Val(sMcgZtax), 0)
            sGcdDanga = Trim(DataGrid1.Item(iRow, 26).ToString)
            DataGrid1.Item(iRow, 26) = GsCurToString122(Val(sGcdDanga), 0)
            sMipGum = Trim(DataGrid1.Item(iRow, 27).ToString)
            sGcdMech = Trim(DataGrid1.Item(iRow, 28).ToString)
            DataGrid1.Item(iRow, 28) = GsCurToString122(Val(sGcdMech), 0)
            sMchGum = Trim(DataGrid1.Item(iRow, 29).ToString)
            sIOChaek = Trim(DataGrid1.Item(iRow, 30).ToString)
            sGcdPsel = Trim(DataGrid1.Item(iRow, 31).ToString)
            sEtc = Trim(DataGrid1.Item(iRow, 32).ToString)

            ' GtSuBxConvertBoxEa splits the quantity by the box size into the shared GcBox and
            ' GcEa, which fill columns 8 and 9, so they are read right after the call.
            Call GtSuBxConvertBoxEa(Val(sMcgSu), Val(sGcdBoxSu))
            DataGrid1.Item(iRow, 8) = GsCurToString140(GcBox, 0)
            DataGrid1.Item(iRow, 9) = GsCurToString140(GcEa, 0)
            ' Unit price is amount over quantity to 2 places, e.g. amount 30000 for quantity 12
            ' gives 2500.
            DataGrid1.Item(iRow, 5) = GsCurToString122(GcDiv(Val(sMcgHab), Val(sMcgSu), 2), 0)
            ' Column 17 is amount plus expected profit; column 21 is supply price plus tax.
            DataGrid1.Item(iRow, 17) = GsCurToString140(Val(sMcgHab) + Val(sMcgYsSmech), 0)
            DataGrid1.Item(iRow, 21) = GsCurToString140(Val(sMcgGum) + Val(sMcgBuga), 0)
            ' Columns 27 and 29 value the quantity at the product's purchase and sales prices, and
            ' column 30 is their difference computed from the cells read back: 12 at 2500 and 12
            ' at 3000 give 30000, 36000 and 6000.
            DataGrid1.Item(iRow, 27) = GsCurToString140(GcMul(Val(sMcgSu), Val(sGcdDanga), 0), 0)
            DataGrid1.Item(iRow, 29) = GsCurToString140(GcMul(Val(sMcgSu), Val(sGcdMech), 0), 0)
            sMipGum = GcStrToCurrency(Trim(DataGrid1.Item(iRow, 27).ToString))
            sMchGum = GcStrToCurrency(Trim(DataGrid1.Item(iRow, 29).ToString))
            DataGrid1.Item(iRow, 30) = GsCurToString140(GcSub(Val(sMchGum), Val(sMipGum), 0), 0)

            ' Column 31 holds the status text, which the query sets only for discontinued
            ' products; such rows get 'X' in quotes before the name.
            If Trim(DataGrid1.Item(iRow, foMaxCol - 2).ToString) <> "" Then
                DataGrid1.Item(iRow, 1) = "'X'" & Trim(DataGrid1.Item(iRow, 1).ToString)
            End If

            ' Totals are read from the cells after this row's rewrite, so they use the displayed
            ' values.
            iMcgSu = iMcgSu + GcStrToCurrency(Trim(DataGrid1.Item(iRow, 4).ToString))
            iMcgHab = iMcgHab + GcStrToCurrency(Trim(DataGrid1.Item(iRow, 6).ToString))
            ' iGcdBoxSu sums column 8 and iMcgDanga column 9, the box and each split.
            iGcdBoxSu = iGcdBoxSu + GcStrToCurrency(Trim(DataGrid1.Item(iRow, 8).ToString))
            iMcgDanga = iMcgDanga + GcStrToCurrency(Trim(DataGrid1.Item(iRow, 9).ToString))
            iMcgChaek = iMcgChaek + GcStrToCurrency(Trim(DataGrid1.Item(iRow, 12).ToString))
            iMcgSu1 = iMcgSu1 + GcStrToCurrency(Trim(DataGrid1.Item(iRow, 13).ToString))
            iMcgHab1 = iMcgHab1 + GcStrToCurrency(Trim(DataGrid1.Item(iRow, 14).ToString))
            iMcgSu2 = iMcgSu2 + GcStrToCurrency(Trim(DataGrid1.Item(iRow, 15).ToString))
            iMcgHab2 = iMcgHab2 + GcStrToCurrency(Trim(DataGrid1.Item(iRow, 16).ToString))
            iMcgYsSunik = iMcgYsSunik + GcStrToCurrency(Trim(DataGrid1.Item(iRow, 17).ToString))
            iMcgYsSmech = iMcgYsSmech + GcStrToCurrency(Trim(DataGrid1.Item(iRow, 18).ToString))
            iMcgYssu = iMcgYssu + GcStrToCurrency(Trim(DataGrid1.Item(iRow, 21).ToString))
            iMcgGum = iMcgGum + GcStrToCurrency(Trim(DataGrid1.Item(iRow, 22).ToString))
            iMcgBuga = iMcgBuga + GcStrToCurrency(Trim(DataGrid1.Item(iRow, 23).ToString))
            iMcgNtx = iMcgNtx + GcStrToCurrency(Trim(DataGrid1.Item(iRow, 24).ToString))
            iMcgZtax = iMcgZtax + GcStrToCurrency(Trim(DataGrid1.Item(iRow, 25).ToString))
            iMipGum = iMipGum + GcStrToCurrency(Trim(DataGrid1.Item(iRow, 27).ToString))
            iMchGum = iMchGum + GcStrToCurrency(Trim(DataGrid1.Item(iRow, 29).ToString))
            iIOChaek = iIOChaek + GcStrToCurrency(Trim(DataGrid1.Item(iRow, 30).ToString))
        Next iRow

        ' Row 0 is the placeholder row placed first by the sort, so it receives the totals.
        iRow = 0
        DataGrid1.Item(iRow, 1) = "*[합  계]*"
        DataGrid1.Item(iRow, 4) = GsCurToString122(CDec(iMcgSu), 0)
        DataGrid1.Item(iRow, 6) = GsCurToString140(CDec(iMcgHab), 0)
        DataGrid1.Item(iRow, 8) = GsCurToString140(CDec(iGcdBoxSu), 0)
        DataGrid1.Item(iRow, 9) = GsCurToString140(CDec(iMcgDanga), 0)
        DataGrid1.Item(iRow, 12) = GsCurToString140(CDec(iMcgChaek), 0)
        DataGrid1.Item(iRow, 13) = GsCurToString122(CDec(iMcgSu1), 0)
        DataGrid1.Item(iRow, 14) = GsCurToString140(CDec(iMcgHab1), 0)
        DataGrid1.Item(iRow, 15) = GsCurToString122(CDec(iMcgSu2), 0)
        DataGrid1.Item(iRow, 16) = GsCurToString140(CDec(iMcgHab2), 0)
        DataGrid1.Item(iRow, 17) = GsCurToString140(CDec(iMcgYsSunik), 0)
        DataGrid1.Item(iRow, 18) = GsCurToString140(CDec(iMcgYsSmech), 0)
        DataGrid1.Item(iRow, 21) = GsCurToString140(CDec(iMcgYssu), 0)
        DataGrid1.Item(iRow, 22) = GsCurToString140(CDec(iMcgGum), 0)
        DataGrid1.Item(iRow, 23) = GsCurToString140(CDec(iMcgBuga), 0)
        DataGrid1.Item(iRow, 24) = GsCurToString140(CDec(iMcgNtx), 0)
        DataGrid1.Item(iRow, 25) = GsCurToString140(CDec(iMcgZtax), 0)
        DataGrid1.Item(iRow, 27) = GsCurToString140(CDec(iMipGum), 0)
        DataGrid1.Item(iRow, 29) = GsCurToString140(CDec(iMchGum), 0)
        DataGrid1.Item(iRow, 30) = GsCurToString140(CDec(iIOChaek), 0)

        ' Unit price and the two ratios of the totals row are recomputed from the totals, not
        ' summed: 60000 over 24 gives 2500.
        DataGrid1.Item(iRow, 5) = GsCurToString122(GcDiv(CDec(iMcgHab), CDec(iMcgSu), 2), 0)
        DataGrid1.Item(iRow, 19) = GsCurToString122(GcWiik1(CDec(iMcgYsSmech), CDec(iMcgHab)), 0)
        DataGrid1.Item(iRow, 20) = GsCurToString122(GcWiik2(CDec(iMcgYsSmech), CDec(iMcgHab)), 0)

        ' The totals frame shows quantity, amount, exchange amount and return amount.
        ChtTotGum1Lbl.Text = GsCurToString122(CDec(iMcgSu), 0)
        ChtTotGum2Lbl.Text = GsCurToString140(CDec(iMcgHab), 0)
        ChtTotGum3Lbl.Text = GsCurToString140(CDec(iMcgHab1), 0)
        ChtTotGum4Lbl.Text = GsCurToString140(CDec(iMcgHab2), 0)

    End Sub


    ''' <summary>
    ''' Selects the given row in column 0, clamped to the last row; does nothing on an empty grid.
    ''' </summary>
    Private Sub ftGotoDataGrid(ByVal oRow As Long)
        If foMaxRow = 0 Then Exit Sub

        If oRow > foMaxRow - 1 Then oRow = foMaxRow - 1
        DataGrid1.CurrentCell = New DataGridCell(oRow, 0)
        DataGrid1.Select(oRow)
    End Sub


    ''' <summary>
    ''' Reapplies the column styles with every width set to 30; foMaxCol stays 0 until the first
    ''' query, so before then only the row selection runs, which also exits on an empty grid.
    ''' </summary>
    Private Sub InitColsCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InitColsCmd.Click
        If foMaxCol > 0 Then
            Call ftInitColsRtn(0)
        End If

        Call ftGotoDataGrid(0)
    End Sub

    ''' <summary>
    ''' Builds a DataGridTableStyle whose entries map, in order, onto the query's column aliases.
    ''' Each entry is title[width]; an empty or zero width becomes 50, and iSel 0 sets every width
    ''' to 30.
    ''' </summary>
    Private Sub ftInitColsRtn(ByVal iSel As Integer)
        Dim iCol As Integer

        Dim sTitle As String
        Dim iWid As Integer
        Dim sData As String

        Dim WelderixDataGridTableStyle As DataGridTableStyle
        Dim WelderixDataGridTextBoxColumn As DataGridTextBoxColumn
        '//===============================================================================
        WelderixDataGridTableStyle = New DataGridTableStyle
        ' MappingName must equal the DataTable name given in ftDisplayGdsCode, otherwise the grid
        ' does not apply this style to the bound table.
        WelderixDataGridTableStyle.MappingName = "WelderixDataTable"
        sData = "번호[], 상품명[80], 규격[], 구분[30], "
        sData = sData & "수량[], 단가[], 금액[70], "
        sData = sData & "박스수량[], 박스[30], 낱개[30], 바코드[90], 매입처[80], "
        sData = sData & "차액[70], 교환수[], 교환금액[70], 반품수[], 반품금액[70], "
        sData = sData & "예상판매[70], 예상이익[70], 매익율[], 이익율[], "
        sData = sData & "과세매입[70], 공급가[70], 세액[70], 면세매입[70], 영세매입[70], 매입단가i[], 매입금액i[70], "
        sData = sData & "매출단가o[], 매출금액o[70], 입출차액[70], "
        sData = sData & "상태[30], 기타[] "

        ' GiGetTxtData splits the list at commas; the loop then reads the pieces from GsString
        ' starting at index 1, so the list must hold at least foMaxCol entries.
        iCol = GiGetTxtData(sData, ",")
        WelderixDataGridTableStyle.GridColumnStyles.Clear()

        '/*--------------------------------------------------------------------*/
        For iCol = 1 To foMaxCol
            WelderixDataGridTextBoxColumn = New DataGridTextBoxColumn
            ' The title is the text before '[' and must match a column alias; the width is read
            ' from after '[', so 상품명[80] gives 80 and 번호[] gives 0, which becomes 50.
            sTitle = GsLeft(GsString(iCol), InStr(GsString(iCol), "[") - 1)
            iWid = GiStrToInteger3(Mid(GsString(iCol), InStr(GsString(iCol), "[") + 1))
            If iWid = 0 Then iWid = 50

            WelderixDataGridTextBoxColumn.MappingName = sTitle
            WelderixDataGridTextBoxColumn.HeaderText = sTitle
            WelderixDataGridTextBoxColumn.Width = iWid
            WelderixDataGridTextBoxColumn.NullText = ""
            If iSel = 0 Then
                WelderixDataGridTextBoxColumn.Width = 30
            End If

            WelderixDataGridTableStyle.GridColumnStyles.Add(WelderixDataGridTextBoxColumn)
        Next iCol
        ' The old style is removed so only this one maps the table.
        DataGrid1.TableStyles.Clear()
        DataGrid1.TableStyles.Add(WelderixDataGridTableStyle)

        DataGrid1.Focus()

    End Sub


    ''' <summary>
    ''' Reads the user's saved sort order: 1 checks the name sort, any other value the number sort.
    ''' </summary>
    Private Sub ftReadSettingRtn()
        Dim iLen As Integer

        iLen = GiGetEnvironment(GsUserID, "MipGlstOrder", 1)

        If iLen = 1 Then
            ChtOdr2Opt.Checked = True
        Else
            ChtOdr1Opt.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Stores 1 for the name sort and 0 for the number sort, the values ftReadSettingRtn expects.
    ''' </summary>
    Private Sub ftWriteSettingRtn()
        Dim iLen As Integer

        iLen = 0
        If ChtOdr2Opt.Checked = True Then
            iLen = 1
        End If
        Call GiUpdateEnvironment(GsUserID, "MipGlstOrder", iLen, 1)
    End Sub

End Class
