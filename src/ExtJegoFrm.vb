' Shows a per-product stock report for one EmsIO code and date range, read from a SQL Server CE
' database into a DataGrid. Loading restores the sort order, the discontinued-product filter and
' the IO code from settings keyed by GsUserID, and closing saves them again. ChtEnterCmd copies
' the chosen IO code and dates into fields and calls ftDisplayGdsCode, which builds and runs the
' query; ftInitColsRtn then styles the columns, and ftDisplayNotDisp fills in computed quantities,
' amounts and a totals row at row 0. foMaxRow is set by each query and gates the navigation
' buttons, which move the selection and refresh the title strip. The two view buttons pass the
' selected product to mdiMain through global variables.
Imports bbpdaapi
Imports bbpdaapi.basCommon
Imports System.Data.SqlServerCe

Public Class ExtJegoFrm
    Private fiSw As Integer
    Private fsCc As String
    ''' <summary>
    ''' Extra product filter from the selection dialog, spliced into the Where clause as is; empty
    ''' when no selection is active.
    ''' </summary>
    Private fsSeltSQL As String
    ''' <summary>
    ''' Row count of the last query result, including the blank totals row; 0 after a failed query,
    ''' and then navigation does nothing.
    ''' </summary>
    Private foMaxRow As Long
    ''' <summary>
    ''' Column count of the grid; 17 matches both the query's select list and the column spec in
    ''' ftInitColsRtn.
    ''' </summary>
    Private foMaxCol As Long
    Private fiStYear, fiStMon, fiStDay As Integer
    Private fiEdYear, fiEdMon, fiEdDay As Integer
    ''' <summary>
    ''' EmsIO value the query filters on, 2 to 9 from the ChtSetIO options, falling back to 8.
    ''' </summary>
    Private fiExtChitIO As Integer 'Prived
    ''' <summary>
    ''' Set to fiExtChitIO once a display has finished.
    ''' </summary>
    Private fiExtViewIO As Integer 'Prived

#Region "Form Load"
    ''' <summary>
    ''' Sets GiRunExtJego to 1 while the form is open and restores saved settings before the pickers
    ''' are filled.
    ''' </summary>
    Private Sub ExtJegoFrm_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        GtMouseWait(0)   ''-------
        ChtTitleFme.Left = 0
        ChtTitleFme.Top = 2
        '========================================================================
        GiRunExtJego = 1
        '-----------------------------
        Call ftReadSettingRtn()
        ' No query has run yet, so there is no filter, no rows and no columns, and the navigation
        ' buttons stay inert.
        fsSeltSQL = ""
        foMaxRow = 0
        foMaxCol = 0
        '-----------------------------
        DateTimePicker1.Value = CDate("#" + CStr(GiYear) + "/" + CStr(GiMon) + "/" + CStr( 1 ) + "#")
        DateTimePicker2.Value = CDate("#" + CStr(GiYear) + "/" + CStr(GiMon) + "/" + CStr( GiDay ) + "#")
    End Sub
    ''' <summary>
    ''' Saves the current option states, then clears GiRunExtJego.
    ''' </summary>
    Private Sub ExtJegoFrm_Closed(sender As System.Object, e As System.EventArgs) Handles MyBase.Closed
        Call ftWriteSettingRtn()
        GiRunExtJego = 0
    End Sub
#End Region

#Region "Top Button"
    Private Sub ChtEnterCmd_Click(sender As System.Object, e As System.EventArgs) Handles ChtEnterCmd.Click
        ' Starts at 8 so that some code is used even if no option is checked; when several are
        ' checked, the last check below wins.
        fiExtChitIO = 8
        If ChtSetIO2Opt.Checked = True Then fiExtChitIO = 2
        If ChtSetIO3Opt.Checked = True Then fiExtChitIO = 3
        If ChtSetIO4Opt.Checked = True Then fiExtChitIO = 4
        If ChtSetIO5Opt.Checked = True Then fiExtChitIO = 5
        If ChtSetIO6Opt.Checked = True Then fiExtChitIO = 6
        If ChtSetIO7Opt.Checked = True Then fiExtChitIO = 7
        If ChtSetIO8Opt.Checked = True Then fiExtChitIO = 8
        If ChtSetIO9Opt.Checked = True Then fiExtChitIO = 9

        ' The fields filled below are read later by ftDisplayGdsCode, so they must be set before
        ' it is called.
        Dim iDate As String
        ' StartDate
        iDate = CStr(Format(DateTimePicker1.Value, "yyyy-MM-dd"))
        ' The date is formatted as yyyy-MM-dd, so year, month and day are at positions 1, 6 and 9.
        fiStYear = Val(GsMid(iDate, 1, 4))
        fiStMon = Val(GsMid(iDate, 6, 2))
        fiStDay = Val(GsMid(iDate, 9, 2))
        ' EndDate
        iDate = CStr(Format(DateTimePicker2.Value, "yyyy-MM-dd"))
        fiEdYear = Val(GsMid(iDate, 1, 4))
        fiEdMon = Val(GsMid(iDate, 6, 2))
        fiEdDay = Val(GsMid(iDate, 9, 2))

        ' The run button is disabled and GtDoEvents is called so the UI repaints with the wait
        ' cursor and no second click can start a query while one is running.
        ChtSetsFme.Visible = False
        ChtEnterCmd.Enabled = False
        GtMouseWait(1)   ''-------
        Call GtDoEvents()
        Call ftDisplayGdsCode()
        GtMouseWait(0)   ''-------
        ChtEnterCmd.Enabled = True
        fiExtViewIO = fiExtChitIO
    End Sub
    Private Sub ChtEditCmd_Click(sender As System.Object, e As System.EventArgs) Handles ChtEditCmd.Click
        If ChtSetsFme.Visible = False Then
            ChtSetsFme.Visible = True
        Else
            ChtSetsFme.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Opens the product selection dialog only when GiRunGdsSelt is 0; otherwise GiGdsSeltFlg is
    ''' cleared, which drops any filter.
    ''' </summary>
    Private Sub ChtSeltCmd_Click(sender As System.Object, e As System.EventArgs) Handles ChtSeltCmd.Click
        ChtSeltCmd.Enabled = False
        If GiRunGdsSelt = 0 Then
            GiRunGdsSelt = 1
            GdsSeltFrm.ShowDialog()
        Else
            GiGdsSeltFlg = 0
        End If
        If GiGdsSeltFlg = 1 Then
            ' This query names its columns without a table alias, so the 'A.' qualifiers in the
            ' dialog's filter string are stripped before use.
            fsSeltSQL = Replace(GsGdsSeltString, "A.", "")
        Else
            fsSeltSQL = ""
        End If
        ChtSeltCmd.Enabled = True
    End Sub
    Private Sub ChtSetsCmd_Click(sender As System.Object, e As System.EventArgs) Handles ChtSetsCmd.Click

    End Sub
    Private Sub ChtPrintCmd_Click(sender As System.Object, e As System.EventArgs) Handles ChtPrintCmd.Click

    End Sub
    Private Sub ChtExitCmd_Click(sender As System.Object, e As System.EventArgs) Handles ChtExitCmd.Click
        Close()
    End Sub
#End Region

#Region "Set Form"
    Private Sub ChtCloseCmd_Click(sender As System.Object, e As System.EventArgs) Handles ChtCloseCmd.Click
        ChtSetsFme.Visible = False
    End Sub
#End Region

#Region "View Cancel"
    ''' <summary>
    ''' iSel 0 opens the product record; 1 opens the detail view for the same product, IO code and
    ''' date range.
    ''' </summary>
    Private Sub ChtViewCmd_Click(sender As System.Object, e As System.EventArgs) Handles ChtViewCmd.Click
        ftChtEnterRtn( 0 )
    End Sub
    Private Sub ChtView2Cmd_Click(sender As System.Object, e As System.EventArgs) Handles ChtView2Cmd.Click
        ftChtEnterRtn( 1 )
    End Sub
#End Region

#Region "Total Form"
    Private Sub ChtTotCmd_Click(sender As System.Object, e As System.EventArgs) Handles ChtTotCmd.Click
        If ChtTotFme.Visible = False Then
            ChtTotFme.Visible = True
        Else
            ChtTotFme.Visible = False
        End If
    End Sub
    Private Sub ChtTotCloseCmd_Click(sender As System.Object, e As System.EventArgs) Handles ChtTotCloseCmd.Click
        ChtTotFme.Visible = False
    End Sub
#End Region

#Region "Grid View"

    ''' <summary>
    ''' Reads the product number from column 0 of the current row; iSel picks which mdiMain routine
    ''' receives it through globals.
    ''' </summary>
    Private Sub ftChtEnterRtn( iSel as Integer )
        If DataGrid1.VisibleRowCount = 0 Then
            Exit Sub
        End If
        Dim iGdsNos As Decimal  ''상품번호
        Dim iStr As String
        Dim iEdr As String


        iGdsNos = CDec(Val(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 0).ToString()))
        ' The totals row has number 0, because it comes from the Union All row, so it opens
        ' nothing.
        If iGdsNos = 0 Then Exit Sub
        If iSel = 0 Then
            GcGdsCodeNos = iGdsNos
            mdiMain.GtRunGdsCode(0)
        Else
            ' StartDate
            iStr = CStr(Format(DateTimePicker1.Value, "yyyy-MM-dd"))
            ' EndDate
            iEdr = CStr(Format(DateTimePicker2.Value, "yyyy-MM-dd"))
            GiExtDjgoNos = fiExtChitIO
            GcExtDjgoNos = iGdsNos
            ' yyyy-MM-dd is cut down to yyyyMMdd by joining the year, month and day pieces.
            GsExtDjgoStDate = GsMid(iStr, 1, 4) + GsMid(iStr, 6, 2) + GsMid(iStr, 9, 2)
            GsExtDjgoEdDate = GsMid(iEdr, 1, 4) + GsMid(iEdr, 6, 2) + GsMid(iEdr, 9, 2)
            mdiMain.GtRunExtDjgo(0)
        End If
    End Sub


    ''' <summary>
    ''' Each navigation button unselects the current row, moves to a clamped target index, selects
    ''' it and refreshes the title strip.
    ''' </summary>
    Private Sub GotoHomeCmd_Click(sender As System.Object, e As System.EventArgs) Handles GotoHomeCmd.Click
        If foMaxRow = 0 Then
            Exit Sub
        End If
        Dim ix As Long
        ix = DataGrid1.CurrentCell.RowNumber()
        DataGrid1.UnSelect(ix)
        ix = 0
        DataGrid1.CurrentCell = New DataGridCell(ix, 0)
        DataGrid1.Select(ix)
        Call ftGridSeltTitle()
    End Sub
    Private Sub GotoPgUpCmd_Click(sender As System.Object, e As System.EventArgs) Handles GotoPgUpCmd.Click
        If foMaxRow = 0 Then
            Exit Sub
        End If
        Dim ix As Long
        ix = DataGrid1.CurrentCell.RowNumber()
        DataGrid1.UnSelect(ix)
        ' Page moves are 10 rows and stop at row 0 instead of wrapping.
        ix = ix - 10
        If ix < 0 Then ix = 0
        DataGrid1.CurrentCell = New DataGridCell(ix, 0)
        DataGrid1.Select(ix)
        Call ftGridSeltTitle()
    End Sub
    Private Sub GotoUpCmd_Click(sender As System.Object, e As System.EventArgs) Handles GotoUpCmd.Click
        If foMaxRow = 0 Then
            Exit Sub
        End If
        Dim ix As Long
        ix = DataGrid1.CurrentCell.RowNumber()
        DataGrid1.UnSelect(ix)
        ix = ix - 1
        If ix < 0 Then ix = 0
        DataGrid1.CurrentCell = New DataGridCell(ix, 0)
        DataGrid1.Select(ix)
        Call ftGridSeltTitle()
    End Sub
    Private Sub GotoDownCmd_Click(sender As System.Object, e As System.EventArgs) Handles GotoDownCmd.Click
        If foMaxRow = 0 Then
            Exit Sub
        End If
        Dim ix As Long
        ix = DataGrid1.CurrentCell.RowNumber()
        DataGrid1.UnSelect(ix)
        ix = ix + 1
        ' Clamped to the last index, foMaxRow - 1, so the grid is never given a row past the end.
        If ix > foMaxRow - 1 Then ix = foMaxRow - 1
        DataGrid1.CurrentCell = New DataGridCell(ix, 0)
        DataGrid1.Select(ix)
        Call ftGridSeltTitle()
    End Sub
    Private Sub GotoPgDnCmd_Click(sender As System.Object, e As System.EventArgs) Handles GotoPgDnCmd.Click
        If foMaxRow = 0 Then
            Exit Sub
        End If
        Dim ix As Long
        ix = DataGrid1.CurrentCell.RowNumber()
        DataGrid1.UnSelect(ix)
        ix = ix + 10
        If ix > foMaxRow - 1 Then ix = foMaxRow - 1
        DataGrid1.CurrentCell = New DataGridCell(ix, 0)
        DataGrid1.Select(ix)
        Call ftGridSeltTitle()
    End Sub
    Private Sub GotoEndCmd_Click(sender As System.Object, e As System.EventArgs) Handles GotoEndCmd.Click
        If foMaxRow = 0 Then
            Exit Sub
        End If
        Dim ix As Long
        ix = DataGrid1.CurrentCell.RowNumber()
        DataGrid1.UnSelect(ix)
        ix = foMaxRow - 1
        DataGrid1.CurrentCell = New DataGridCell(ix, 0)
        DataGrid1.Select(ix)
        Call ftGridSeltTitle()
    End Sub
    Private Sub DataGrid1_Click(sender As Object, e As System.EventArgs) Handles DataGrid1.Click
        Call ftGridSeltTitle()
    End Sub
    Private Sub DataGrid1_DoubleClick(sender As Object, e As System.EventArgs) Handles DataGrid1.DoubleClick
        Call ftGridSeltTitle()
    End Sub
#End Region

#Region "Title Form"
    Private Sub ChtTitleCmd_Click(sender As System.Object, e As System.EventArgs) Handles ChtTitleCmd.Click
        ChtTitleFme.Visible = False
        DataGrid1.Focus()
    End Sub
#End Region

#Region "Table View"

    ''' <summary>
    ''' Builds the title text from the current row: the number from GsNos10 is cut into 3, 3 and 4
    ''' character pieces, each put through Val so leading zeros drop. A string "0010020003" gives
    ''' "1-2-3". The name and spec follow with all spaces removed, and GsGetDbLeftHan trims the
    ''' result to 32.
    ''' </summary>
    Private Sub ftGridSeltTitle()
        Dim iCode As String
        Dim iVal As String = ""
        ' With no rows, the title frame is still shown but holds an empty string.
        If foMaxRow > 0 Then
            iCode = GsNos10(Val(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 0).ToString()), 0)
            iVal = iVal + CStr(Val(Mid(iCode, 1, 3))) + "-" + CStr(Val(Mid(iCode, 4, 3))) + "-" + CStr(Val(Mid(iCode, 7, 4)))
            iVal = iVal + " "
            iVal = iVal + Replace(Trim(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 1).ToString()), " ", "")
            iVal = iVal + " "
            iVal = iVal + Replace(Trim(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 2).ToString()), " ", "")
            iVal = iVal + " "
        End If
        ChtTitleFme.Visible = True
        ChtTitleCmd.Text = GsGetDbLeftHan(Trim(iVal), 32)
    End Sub
    ''' <summary>
    ''' Builds the report SQL from the stored dates, IO code, filter and options, fills the grid,
    ''' then styles the columns and computes the values.
    ''' </summary>
    Private Sub ftDisplayGdsCode()
        Dim iDb As String
        Dim iStDate, iEdDate As String
        ' iStDate and iEdDate are read below as 8-character yyyyMMdd strings, with Mid at 1, 5 and
        ' 7.
        iStDate = GsDate8(fiStYear, fiStMon, fiStDay, 0, 0)
        iEdDate = GsDate8(fiEdYear, fiEdMon, fiEdDay, 0, 0)
        iDb = " Select "
        iDb = iDb & " GcdNo As 번호, "
        iDb = iDb & "         GcdName As 상품명, "
        iDb = iDb & "         GcdKyg As 규격, "
        iDb = iDb & "         '' As 이전수량, "
        ' Rows dated on or after the start with a non-zero EmsDay count as movements inside the
        ' period.
        iDb = iDb & "         Convert(nVarChar(16),Sum(Case When EmsDate>=" & iStDate & " And EmsDay>0 Then EmsBaSu Else 0 End),0) As 발생수량, "
        iDb = iDb & "         Convert(nVarChar(16),Sum(Case When EmsDate>=" & iStDate & " And EmsDay>0 Then EmsWaSu Else 0 End),0) As 완결수량, "
        iDb = iDb & "         '' As 현재수량, "
        iDb = iDb & "         Convert(nVarChar(16),GcdBoxSu,0) As 박스수, "
        iDb = iDb & "         '' As Box, "
        iDb = iDb & "         '' As Ea, "
        iDb = iDb & "         Convert(nVarChar(16),GcdDanga,0) As 상품단가, "
        iDb = iDb & "         '' As 이전금액, "
        iDb = iDb & "         '' As 현재금액, "
        ' Rows dated before the start, which the range below limits to the start month's day-00
        ' row and earlier days of that month, form the opening balance.
        iDb = iDb & "         Convert(nVarChar(16),Sum(Case When EmsDate<" & iStDate & " Then EmsBaSu Else 0 End),0) As cBaSu, "
        iDb = iDb & "         Convert(nVarChar(16),Sum(Case When EmsDate<" & iStDate & " Then EmsWaSu Else 0 End),0) As cWaSu, "
        iDb = iDb & "         Case When GcdPsel1=1 Then '단종' Else '' End As 상태, "
        iDb = iDb & "         '' As 기타 "
        iDb = iDb & " From    ExtMast Inner Join GdsCode On EmsGdsKey=GcdKey "
        iDb = iDb & " Where   EmsGdsKey>0 "
        iDb = iDb & fsSeltSQL & " "
        iDb = iDb & IIf(SetGdsNormChk.Checked = True, " And ((GcdPsel1=0) Or (GcdPsel1 Is Null)) ", "") & " "
        iDb = iDb & "   And   EmsIO=" & fiExtChitIO & " And EmsTrsKey=0 "
        ' The lower bound is the start month with day "00", so the month's opening row is included
        ' even when the start day is later than 1.
        iDb = iDb & "   And   EmsDate BetWeen '" & GsLeft(iStDate, 6) & "00" & "' And '" & iEdDate & "' "
        ' The EmsYear, EmsMon and EmsDay columns repeat the same range check, from the start month
        ' inclusive up to the end date inclusive.
        iDb = iDb & "   And   ( ( EmsYear>" & Val(Mid(iStDate, 1, 4)) & " ) Or ( EmsYear=" & Val(Mid(iStDate, 1, 4)) & " And EmsMon>" & Val(Mid(iStDate, 5, 2)) & " ) Or ( EmsYear=" & Val(Mid(iStDate, 1, 4)) & " And EmsMon=" & Val(Mid(iStDate, 5, 2)) & " And EmsDay>=00 ) ) "
        iDb = iDb & "   And   ( ( EmsYear<" & Val(Mid(iEdDate, 1, 4)) & " ) Or ( EmsYear=" & Val(Mid(iEdDate, 1, 4)) & " And EmsMon<" & Val(Mid(iEdDate, 5, 2)) & " ) Or ( EmsYear=" & Val(Mid(iEdDate, 1, 4)) & " And EmsMon=" & Val(Mid(iEdDate, 5, 2)) & " And EmsDay<=" & Val(Mid(iEdDate, 7, 2)) & " ) ) "
        iDb = iDb & " Group By GcdNo, GcdName, GcdKyg, GcdBoxSu, GcdDanga, GcdPsel1 "

        ' Adds blank rows numbered 0 to hold the totals; ftDisplayNotDisp writes the totals into
        ' grid row 0, which relies on this row sorting first.
        iDb = iDb + " Union All  Select  0 As 번호,          '' As 상품명,          '' As 규격,          '' As 이전수량,          '' As 발생수량,          '' As 완결수량,          '' As 현재수량,          '' As 박스수,          '' As Box,          '' As Ea,          '' As 상품단가,          '' As 이전금액,          '' As 현재금액,          '' As cBaSu,          '' As cWaSu,          '' As 상태,          '' As 기타  from    ComCode "
        ' The Order By applies to the whole Union All; with neither option checked the rows come
        ' back unordered.
        If ChtOdr1Opt.Checked = True Then
            iDb = iDb + " Order By 번호 "
        End If
        If ChtOdr2Opt.Checked = True Then
            iDb = iDb + " Order By 상품명, 규격, 번호 "
        End If

        DataGrid1.Visible = False

        Dim Adapter As New SqlCeDataAdapter(iDb, GAdoCon)
        ' The table name must equal ds.MappingName in ftInitColsRtn, or the column styles are not
        ' applied.
        Dim Table As New DataTable("WelderixDataTable")
        Dim bs As New BindingSource
        Try
            Adapter.Fill(Table)
            bs.DataSource = Table
            DataGrid1.DataSource = bs
            ' The binding source count includes the blank totals row.
            foMaxRow = bs.Count
        Catch ex As Exception
            foMaxRow = 0
            MsgBox("[" & GsCstr(Err.Number(), 0) & "] " & Err.Description())
        Finally
            Adapter.SelectCommand.Dispose()
            Adapter.Dispose()
        End Try

        foMaxCol = 17
        If foMaxRow > 0 Then
            Call ftInitColsRtn(1)    ' InitCol
            Call ftDisplayNotDisp()   ' 수량 금액 계산
        End If

        DataGrid1.Visible = True
        Call ftGotoDataGrid(0)   ' GotoGrid
    End Sub
    ''' <summary>
    ''' For each row, the opening quantity is cBaSu minus cWaSu, and the current quantity is opening
    ''' + 발생수량 - 완결수량. With cBaSu 120, cWaSu 20, 발생 30 and 완결 50 this gives an opening of 100 and a
    ''' current quantity of 80. Each cell is reformatted in place, and the totals are then written
    ''' into row 0 and the total labels.
    ''' </summary>
    Private Sub ftDisplayNotDisp()
        Dim iNum, iGDS, iGK As String
        Dim iBaSu, iWaSu As String
        Dim iChaSu, iCurSu As Decimal
        Dim iBoxSu, iBox, iEA As String
        Dim iDan, iIjeonDanga, iWanSu, iCurDanga, iTotDanga, iIjeonGum, iCurGum As String
        Dim iTotBoxSu, iTotEA, iTotDan, iTotIjeonDanga, iTotCurDanga As Decimal
        Dim iTot2Box, iTot2Ea, iTot2Dan As String
        Dim iRow As Long

        iTotBoxSu = 0
        iTotEA = 0
        iTotDan = 0
        iTotIjeonDanga = 0
        iTotCurDanga = 0

        ChtTotTitle1Lbl.Text = "이전금액"
        ChtTotTitle2Lbl.Text = ""
        ChtTotTitle3Lbl.Text = ""
        ChtTotTitle4Lbl.Text = "현재금액"
        ChtTotTitle5Lbl.Text = ""
        ChtTotTitle6Lbl.Text = ""
        ChtTotTitle7Lbl.Text = ""

        For iRow = 0 To foMaxRow - 1
            ' 이전금액
            iBaSu = Trim(DataGrid1.Item(iRow, 13).ToString())    ' BaSu
            iWaSu = Trim(DataGrid1.Item(iRow, 14).ToString())    ' WaSu
            ' Columns 13 and 14 are the hidden cBaSu and cWaSu sums; their difference overwrites
            ' the empty 이전수량 column 3.
            iChaSu = Val(iBaSu) - Val(iWaSu)
            iNum = Trim(DataGrid1.Item(iRow, 0).ToString())
            iGDS = Trim(DataGrid1.Item(iRow, 1).ToString())
            iGK = Trim(DataGrid1.Item(iRow, 2).ToString())
            iIjeonDanga = Trim(DataGrid1.Item(iRow, 3).ToString())
            DataGrid1.Item(iRow, 3) = GsCurToString122int(iChaSu, 1)
            iDan = Trim(DataGrid1.Item(iRow, 4).ToString())
            DataGrid1.Item(iRow, 4) = GsCurToString122int(Val(iDan), 1)
            iWanSu = Trim(DataGrid1.Item(iRow, 5).ToString())
            DataGrid1.Item(iRow, 5) = GsCurToString122int(Val(iWanSu), 1)
            iCurSu = iChaSu + Val(iDan) - Val(iWanSu)
            iCurDanga = Trim(DataGrid1.Item(iRow, 6).ToString())
            DataGrid1.Item(iRow, 6) = GsCurToString122int(iCurSu, 1)
            iBoxSu = Trim(DataGrid1.Item(iRow, 7).ToString())
            DataGrid1.Item(iRow, 7) = GsCurToString122int(Val(iBoxSu), 1)
            ' GtSuBxConvertBoxEa sets the globals GcBox and GcEa from the current quantity and the
            ' box count; they are read straight after, so nothing may run between.
            GtSuBxConvertBoxEa(iCurSu, Val(iBoxSu))
            iBox = Trim(DataGrid1.Item(iRow, 8).ToString())
            DataGrid1.Item(iRow, 8) = GsCurToString122int(GcBox, 1)
            iEA = Trim(DataGrid1.Item(iRow, 9).ToString())
            DataGrid1.Item(iRow, 9) = GsCurToString122int(GcEa, 1)
            iTotDanga = Trim(DataGrid1.Item(iRow, 10).ToString())    ' TotDanga
            DataGrid1.Item(iRow, 10) = GsCurToString122int(Val(iTotDanga), 1)
            iIjeonGum = Trim(DataGrid1.Item(iRow, 11).ToString())
            ' The opening amount comes from GcMul applied to the opening quantity and the unit
            ' price from column 10.
            iIjeonGum = GcMul(iChaSu, Val(iTotDanga), 0)
            DataGrid1.Item(iRow, 11) = GsCurToString122int(Val(iIjeonGum), 1)
            ' 현재금액
            iCurGum = Trim(DataGrid1.Item(iRow, 12).ToString())
            iCurGum = GcMul(iCurSu, Val(iTotDanga), 0)
            DataGrid1.Item(iRow, 12) = GsCurToString122int(Val(iCurGum), 1)
            iTot2Box = Trim(DataGrid1.Item(iRow, 15).ToString())
            iTot2Ea = Trim(DataGrid1.Item(iRow, 16).ToString())

            ' foMaxCol - 2 is column 15, 상태, which holds '단종' for products with GcdPsel1 = 1; such
            ' names get the "'X'" prefix.
            iTot2Dan = Trim(DataGrid1.Item(iRow, foMaxCol - 2).ToString())    ' 상태
            If iTot2Dan <> "" Then
                iTot2Dan = Trim(DataGrid1.Item(iRow, 1).ToString())
                DataGrid1.Item(iRow, 1) = "'X'" + iTot2Dan
            End If
            ' iTotBoxSu adds up current quantities, while iTotEA and iTotDan add up GcBox and
            ' GcEa, matching the row 0 cells 6, 8 and 9 they fill.
            iTotBoxSu = iTotBoxSu + Val(iCurSu)
            iTotEA = iTotEA + GcBox
            iTotDan = iTotDan + GcEa
            iTotIjeonDanga = iTotIjeonDanga + Val(iIjeonGum)
            iTotCurDanga = iTotCurDanga + Val(iCurGum)
        Next
        ' Row 0 is the blank Union row; its blank cells read as 0 through Val, so they add nothing
        ' to the totals before being overwritten.
        iRow = 0
        DataGrid1.Item(iRow, 1) = "*[합  계]*"
        DataGrid1.Item(iRow, 6) = GsCurToString122int(iTotBoxSu, 1)
        DataGrid1.Item(iRow, 8) = GsCurToString122int(iTotEA, 1)
        DataGrid1.Item(iRow, 9) = GsCurToString122int(iTotDan, 1)
        DataGrid1.Item(iRow, 11) = GsCurToString122int(iTotIjeonDanga, 1)
        DataGrid1.Item(iRow, 12) = GsCurToString122int(iTotCurDanga, 1)
        ChtTotGum1Lbl.Text = GsCurToString122int(iTotIjeonDanga, 0)
        ChtTotGum2Lbl.Text = ""
        ChtTotGum3Lbl.Text = ""
        ChtTotGum4Lbl.Text = GsCurToString122int(iTotCurDanga, 0)
        ChtTotGum5Lbl.Text = ""
        ChtTotGum6Lbl.Text = ""
        ChtTotGum7Lbl.Text = ""
    End Sub
    ''' <summary>
    ''' Moves the selection to oRow, clamped to the last row; does nothing when the grid is empty.
    ''' </summary>
    Private Sub ftGotoDataGrid(oRow As Long)
        If foMaxRow = 0 Then
            Exit Sub
        End If
        If oRow > foMaxRow - 1 Then oRow = foMaxRow - 1
        DataGrid1.CurrentCell = New DataGridCell(oRow, 0)
        DataGrid1.Select(oRow)
    End Sub
    ''' <summary>
    ''' Re-applies column styles with every width forced to 30.
    ''' </summary>
    Private Sub InitColsCmd_Click(sender As System.Object, e As System.EventArgs) Handles InitColsCmd.Click
        If foMaxCol > 0 Then
            Call ftInitColsRtn(0)  ' InitCol
        End If
        Call ftGotoDataGrid(0)   ' GotoGrid
    End Sub
    ''' <summary>
    ''' Each piece of the spec is "header[width]"; the header is the text before "[", and the width
    ''' is the number after it, with 0 turned into 50. "상품명[80]" gives width 80, while cBaSu and
    ''' cWaSu get width 1 so they are nearly hidden. iSel 0 overrides every width with 30.
    ''' </summary>
    Private Sub ftInitColsRtn( iSel as Integer )
        Dim iMaxColumns, ix, iWidth As Integer
        Dim iGSmahh, iHeader As String
        Dim ds As New DataGridTableStyle
        Dim cs As DataGridTextBoxColumn
        ds.MappingName = "WelderixDataTable"
        iGSmahh = "번호[], 상품명[80], 규격[], 이전수량[], 발생수량[], 완결수량[], 현재수량[], 박스수[], Box[], Ea[], 상품단가[], 이전금액[], 현재금액[], cBaSu[1], cWaSu[1], 상태[30], 기타[] "
        ' The spec is split on commas by GiGetTxtData, and the loop reads the pieces back through
        ' GsString(ix) from 1 to 17.
        iMaxColumns = GiGetTxtData(iGSmahh, ",")
        ds.GridColumnStyles.Clear()
        With DataGrid1
            For ix = 1 To foMaxCol
                cs = New System.Windows.Forms.DataGridTextBoxColumn
                iHeader = GsLeft(GsString(ix), InStr(GsString(ix), "[") - 1)
                iWidth = GiStrToInteger3(Mid(GsString(ix), InStr(GsString(ix), "[") + 1))
                If iWidth = 0 Then iWidth = 50
                ' MappingName must equal the query's column alias for the column to bind.
                cs.MappingName = iHeader
                cs.HeaderText = iHeader
                cs.Width = iWidth
                cs.NullText = ""
                If iSel = 0 Then
                    cs.Width = 30
                End If
                ds.GridColumnStyles.Add(cs)
            Next
            DataGrid1.TableStyles.Clear()
            DataGrid1.TableStyles.Add(ds)
        End With
        DataGrid1.Focus()
    End Sub

#End Region

#Region "읽고 쓰기"
    ''' <summary>
    ''' ExtJegoOrder 1 or missing selects the name sort, and any other value the number sort;
    ''' ExtJegoDelt 0 turns the discontinued filter off.
    ''' </summary>
    Private Sub ftReadSettingRtn()
        Dim iVal As Integer
        iVal = GiGetEnvironment(GsUserID, "ExtJegoOrder", 1)
        If iVal = 1 Then
            ChtOdr2Opt.Checked = True
        Else
            ChtOdr1Opt.Checked = True
        End If
        iVal = GiGetEnvironment(GsUserID, "ExtJegoDelt", 1)
        If iVal = 0 Then
            SetGdsNormChk.Checked = False
        Else
            SetGdsNormChk.Checked = True
        End If
        ' A stored IO code outside 2 to 9, including the default 1, falls back to 8.
        fiExtChitIO = GiGetEnvironment(GsUserID, "ExtJegoIO", 1)
        If fiExtChitIO < 2 Or fiExtChitIO > 9 Then
            fiExtChitIO = 8
        End If
        If fiExtChitIO = 2 Then ChtSetIO2Opt.Checked = True
        If fiExtChitIO = 3 Then ChtSetIO3Opt.Checked = True
        If fiExtChitIO = 4 Then ChtSetIO4Opt.Checked = True
        If fiExtChitIO = 5 Then ChtSetIO5Opt.Checked = True
        If fiExtChitIO = 6 Then ChtSetIO6Opt.Checked = True
        If fiExtChitIO = 7 Then ChtSetIO7Opt.Checked = True
        If fiExtChitIO = 8 Then ChtSetIO8Opt.Checked = True
        If fiExtChitIO = 9 Then ChtSetIO9Opt.Checked = True

    End Sub
    ''' <summary>
    ''' Writes back the same three keys that ftReadSettingRtn reads, using the same encodings, so
    ''' the options survive reopening the form.
    ''' </summary>
    Private Sub ftWriteSettingRtn()
        Dim iVal As Integer
        iVal = 0
        If ChtOdr2Opt.Checked = True Then iVal = 1
        Call GiUpdateEnvironment(GsUserID, "ExtJegoOrder", iVal, 1)

        If SetGdsNormChk.Checked = False Then
            iVal = 0
        Else
            iVal = 1
        End If
        Call GiUpdateEnvironment(GsUserID, "ExtJegoDelt", iVal, 1)
        ' The IO code is read again from the options, so a choice made without pressing
        ' ChtEnterCmd is still saved.
        fiExtChitIO = 8
        If ChtSetIO2Opt.Checked = True Then fiExtChitIO = 2
        If ChtSetIO3Opt.Checked = True Then fiExtChitIO = 3
        If ChtSetIO4Opt.Checked = True Then fiExtChitIO = 4
        If ChtSetIO5Opt.Checked = True Then fiExtChitIO = 5
        If ChtSetIO6Opt.Checked = True Then fiExtChitIO = 6
        If ChtSetIO7Opt.Checked = True Then fiExtChitIO = 7
        If ChtSetIO8Opt.Checked = True Then fiExtChitIO = 8
        If ChtSetIO9Opt.Checked = True Then fiExtChitIO = 9
        Call GiUpdateEnvironment(GsUserID, "ExtJegoIO", fiExtChitIO, 1)
    End Sub
#End Region

End Class
