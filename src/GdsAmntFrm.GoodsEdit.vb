' Drives a goods list on a handheld form, where rows in a DataGrid mirror rows of the GdsEditPda
' table keyed by GdsSeq. Three buttons open a shared input frame in one of three modes kept in
' fiGdsEdit: 1 fills the next empty row, 2 changes the quantities of the selected row, and 3
' clears the last filled row after a Yes/No prompt. Form fields (fsGdsBar, fiGdsNo0-2, fcGdsBoxSu,
' fcGdsBox, fcGdsEa, fcGdsSu and others) carry the values between the frame, the SQL statements
' and the grid cells. fiGdsRow is the 1-based sequence being worked on. fiLastRow counts the
' filled rows, so both must be updated in step with every insert or delete.
Imports bbpdaapi.basConstant
Imports bbpdaapi.basCommon
Imports bbpdaapi.basString
Imports bbpdaapi.basValue
Imports bbpdaapi.basFile
Imports System.Data.SqlClient
Imports System.Data.SqlServerCe
Partial Public Class GdsAmntFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds one style for the table named "WelderixDataTable" with foMaxCol columns. Columns 1-13 map
    ''' to fixed field names. With iSel = 0 every column is forced to width 30.
    ''' </summary>
    Private Sub ftInitColsRtn(ByVal iSel As Integer)
        Dim oTablespec As DataGridTableStyle, oColumnspec As DataGridTextBoxColumn
        Dim ix As Integer

        oTablespec = New DataGridTableStyle
        ' The grid applies a table style only when this MappingName matches the TableName of the
        ' bound DataTable, so renaming the table here or there silently drops all these column
        ' settings.
        oTablespec.MappingName = "WelderixDataTable"

        oTablespec.GridColumnStyles.Clear()

        For ix = 1 To foMaxCol
            oColumnspec = New DataGridTextBoxColumn

            If ix = 1 Then
                oColumnspec.MappingName = "No"
                oColumnspec.HeaderText = "No"
                oColumnspec.Width = 30
                oColumnspec.NullText = ""
            End If
            If ix = 2 Then
                ' Style columns are numbered from 1 here, while grid cells are read from index 0,
                ' so this second style is grid column 1, the barcode cell that the other methods
                ' test to decide whether a row is empty.
                oColumnspec.MappingName = "바코드"
                oColumnspec.HeaderText = "바코드"
                oColumnspec.Width = 85
                oColumnspec.NullText = ""
            End If
            If ix = 3 Then
                oColumnspec.MappingName = "수량"
                oColumnspec.HeaderText = "수량"
                oColumnspec.Width = 40
                oColumnspec.NullText = ""
            End If
            If ix = 4 Then
                oColumnspec.MappingName = "상품명"
                oColumnspec.HeaderText = "상품명"
                oColumnspec.Width = 80
                oColumnspec.NullText = ""
            End If
            If ix = 5 Then
                oColumnspec.MappingName = "규격"
                oColumnspec.HeaderText = "규격"
                oColumnspec.Width = 40
                oColumnspec.NullText = ""
            End If
            If ix = 6 Then
                oColumnspec.MappingName = "박스수량"
                oColumnspec.HeaderText = "박스수량"
                oColumnspec.Width = 40
                oColumnspec.NullText = ""
            End If
            If ix = 7 Then
                oColumnspec.MappingName = "박스"
                oColumnspec.HeaderText = "박스"
                oColumnspec.Width = 40
                oColumnspec.NullText = ""
            End If
            If ix = 8 Then
                oColumnspec.MappingName = "낱개"
                oColumnspec.HeaderText = "낱개"
                oColumnspec.Width = 40
                oColumnspec.NullText = ""
            End If
            If ix = 9 Then
                oColumnspec.MappingName = "번호"
                oColumnspec.HeaderText = "번호"
                oColumnspec.Width = 50
                oColumnspec.NullText = ""
            End If
            If ix = 10 Then
                oColumnspec.MappingName = "매입처"
                oColumnspec.HeaderText = "매입처"
                oColumnspec.Width = 50
                oColumnspec.NullText = ""
            End If
            If ix = 11 Then
                oColumnspec.MappingName = "비고"
                oColumnspec.HeaderText = "비고"
                oColumnspec.Width = 50
                oColumnspec.NullText = ""
            End If
            If ix = 12 Then
                oColumnspec.MappingName = "상태"
                oColumnspec.HeaderText = "상태"
                oColumnspec.Width = 30
                oColumnspec.NullText = ""
            End If
            If ix = 13 Then
                oColumnspec.MappingName = "기타"
                oColumnspec.HeaderText = "기타"
                oColumnspec.Width = 50
                oColumnspec.NullText = ""
            End If
            If iSel = 0 Then
                oColumnspec.Width = 30
            End If
            oTablespec.GridColumnStyles.Add(oColumnspec)
        Next ix

        ' Clearing first leaves exactly one style in the grid, so calling this again, for example
        ' with a different iSel, replaces the layout rather than adding a second one.
        DataGrid1.TableStyles.Clear()
        DataGrid1.TableStyles.Add(oTablespec)

        DataGrid1.Focus()
    End Sub

    Private Sub GdsInputCmd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles GdsInputCmd.Click
        ' Moving to the last filled row first means the cursor and title reflect where the new
        ' line will go before the frame opens.
        Call ftGotoGridLastRow(0)

        Call ftGdsInputCmdSub()
    End Sub

    Private Sub GdsEditCmd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles GdsEditCmd.Click
        Call ftGdsEditCmdSub()
    End Sub

    Private Sub GdsDeleteCmd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles GdsDeleteCmd.Click
        Call ftGotoGridLastRow(0)

        Call ftGdsDeleteCmdSub()
    End Sub

    ''' <summary>
    ''' Prepares the input frame for mode 1, adding a new line. It resets every text box and form
    ''' field and targets the row just after the last filled one.
    ''' </summary>
    Private Sub ftGdsInputCmdSub()
        GdsInputFme.Visible = False

        ' With no grid rows configured there is nowhere to write, so the frame stays hidden.
        If foMaxRow = 0 Then Exit Sub
        Dim ix As Long
        ix = fiTotRow - 1
        ' fiTotRow - 1 is the final grid row, so a barcode there means the grid is full. For
        ' example, with fiTotRow = 100 it checks row index 99 and refuses input if that row is
        ' filled.
        If Trim(DataGrid1.Item(ix, 1).ToString) <> "" Then Exit Sub

        ChtGdsBarcodeCmd.Enabled = True
        ChtGdsBarClsCmd.Enabled = True
        ChtGdsBarcodeTxt.Text = ""
        ChtGdsBarcodeTxt.Enabled = True
        ChtGdsNo0Txt.Text = ""
        ChtGdsNo1Txt.Text = ""
        ChtGdsNo2Txt.Text = ""
        ChtGdsNameTxt.Text = ""
        ChtGdsKygTxt.Text = ""
        ChtGdsBoxSuTxt.Text = ""
        ChtGdsBoxTxt.Text = ""
        ChtGdsEaTxt.Text = ""
        ChtGdsSuTxt.Text = ""
        ' Passing 0 only clears the tax, grade, price and check display without querying the
        ' database.
        Call ftDisplayGdsAbcd(0, System.Decimal.Zero)

        fsGdsBar = ""
        fcGdsKey = Nothing
        fiGdsNo0 = 0
        fiGdsNo1 = 0
        fiGdsNo2 = 0
        fsGdsName = ""
        fsGdsKyg = ""
        fcGdsBoxSu = Nothing
        fcGdsBox = Nothing
        fcGdsEa = Nothing
        fcGdsSu = Nothing
        ' The check reads the value just reset above, so the box and each-count controls follow
        ' whatever fcGdsBoxSu holds at this point.
        If fcGdsBoxSu <> 0 Then
            ChtGdsBoxCmd.Enabled = True
            ChtGdsBoxTxt.Enabled = True
            ChtGdsEaCmd.Enabled = True
            ChtGdsEaTxt.Enabled = True
        Else
            ChtGdsBoxCmd.Enabled = False
            ChtGdsBoxTxt.Enabled = False
            ChtGdsEaCmd.Enabled = False
            ChtGdsEaTxt.Enabled = False
        End If
        fiGdsEdit = 1
        ' The next empty line is one past the filled count. For example, with fiLastRow = 5 the
        ' new line is sequence 6, grid row 5 and GdsSeq 6.
        fiGdsRow = fiLastRow + 1
        ChtSeqLbl.Text = GsCstr(fiGdsRow, 0)
        GdsInputFme.Visible = True
        ChtGdsBarcodeTxt.Focus()
    End Sub

    ''' <summary>
    ''' Prepares the frame for mode 2, editing the row under the grid cursor. It copies that row's
    ''' cells into the text boxes and form fields, and it locks the barcode because an update only
    ''' rewrites quantities.
    ''' </summary>
    Private Sub ftGdsEditCmdSub()
        GdsInputFme.Visible = False

        If foMaxRow = 0 Then Exit Sub
        Dim ix As Long, GridCol As Long
        ' Unlike input and delete, this works on whichever row the cursor is on, not necessarily
        ' the last filled row.
        ix = DataGrid1.CurrentCell.RowNumber
        GridCol = DataGrid1.CurrentCell.ColumnNumber
        ' A row with a blank barcode cell has nothing to edit.
        If Trim(DataGrid1.Item(ix, 1).ToString) = "" Then Exit Sub

        Dim sGdsBar As String, cGdsBoxSu As String, cGdsBox As String, sGdsName As String, sGdsKyg As String, cGdsEa As String, cGdsSu As String
        Dim iGdsNo As String, sGccNo00 As String, sBigo As String, sGdsState As String, sGdsEtc As String

        sGdsBar = Trim(DataGrid1.Item(ix, 1).ToString)
        cGdsSu = Trim(DataGrid1.Item(ix, 2).ToString)
        sGdsName = Trim(DataGrid1.Item(ix, 3).ToString)
        sGdsKyg = Trim(DataGrid1.Item(ix, 4).ToString)
        cGdsBoxSu = Trim(DataGrid1.Item(ix, 5).ToString)
        cGdsBox = Trim(DataGrid1.Item(ix, 6).ToString)
        cGdsEa = Trim(DataGrid1.Item(ix, 7).ToString)
        iGdsNo = Trim(DataGrid1.Item(ix, 8).ToString)
        sGccNo00 = Trim(DataGrid1.Item(ix, 9).ToString)
        sBigo = Trim(DataGrid1.Item(ix, 10).ToString)
        sGdsState = Trim(DataGrid1.Item(ix, 11).ToString)
        sGdsEtc = Trim(DataGrid1.Item(ix, 12).ToString)

        ' The barcode controls are disabled so the identity of the line cannot change. Only the
        ' box, each and quantity values are written back by ftMoveGdsToDataUpdate.
        ChtGdsBarcodeCmd.Enabled = False
        ChtGdsBarClsCmd.Enabled = False
        ChtGdsBarcodeTxt.Text = sGdsBar
        ChtGdsBarcodeTxt.Enabled = False
        ' The number cell is cut by position into three parts: characters 1-3, 4-6 and 7-10. Each
        ' part goes through Val, so non-numeric text in a part becomes 0.
        ChtGdsNo0Txt.Text = GsCstr(Val(GsMid(iGdsNo, 1, 3)), 1)
        ChtGdsNo1Txt.Text = GsCstr(Val(GsMid(iGdsNo, 4, 3)), 1)
        ChtGdsNo2Txt.Text = GsCstr(Val(GsMid(iGdsNo, 7, 4)), 1)
        ChtGdsNameTxt.Text = sGdsName
        ChtGdsKygTxt.Text = sGdsKyg
        ChtGdsBoxSuTxt.Text = GsCurToString122int(Val(cGdsBoxSu), 1)
        ChtGdsBoxTxt.Text = GsCurToString122int(Val(cGdsBox), 1)
        ChtGdsEaTxt.Text = GsCurToString122int(Val(cGdsEa), 1)
        ChtGdsSuTxt.Text = GsCurToString122int(Val(cGdsSu), 1)

        ' iSel 1 makes ftDisplayGdsAbcd look the goods up by GcdNo, using the whole number cell
        ' converted by Val.
        Call ftDisplayGdsAbcd(1, Val(iGdsNo))

        fsGdsBar = sGdsBar
        fcGdsKey = Nothing
        fiGdsNo0 = Val(GsMid(iGdsNo, 1, 3))
        fiGdsNo1 = Val(GsMid(iGdsNo, 4, 3))
        fiGdsNo2 = Val(GsMid(iGdsNo, 7, 4))
        fsGdsName = sGdsName
        fsGdsKyg = sGdsKyg
        fcGdsBoxSu = Val(cGdsBoxSu)
        fcGdsBox = Val(cGdsBox)
        fcGdsEa = Val(cGdsEa)
        fcGdsSu = Val(cGdsSu)
        ' Box and each entry are only enabled when the goods has a nonzero box quantity taken from
        ' the row.
        If fcGdsBoxSu <> 0 Then
            ChtGdsBoxCmd.Enabled = True
            ChtGdsBoxTxt.Enabled = True
            ChtGdsEaCmd.Enabled = True
            ChtGdsEaTxt.Enabled = True
        Else
            ChtGdsBoxCmd.Enabled = False
            ChtGdsBoxTxt.Enabled = False
            ChtGdsEaCmd.Enabled = False
            ChtGdsEaTxt.Enabled = False
        End If
        fiGdsEdit = 2
        ' The grid row index is zero-based while fiGdsRow is the 1-based GdsSeq, hence the + 1.
        fiGdsRow = ix + 1
        ChtSeqLbl.Text = GsCstr(fiGdsRow, 0)
        GdsInputFme.Visible = True
        ' Focus goes straight to the quantity box, the field most likely to change.
        ChtGdsSuTxt.Focus()
    End Sub

    ''' <summary>
    ''' Handles mode 3: it can remove only the last filled line, not the selected one. After a Yes
    ''' answer it blanks the matching GdsEditPda row and grid row, then shrinks fiLastRow.
    ''' </summary>
    Private Sub ftGdsDeleteCmdSub()
        GdsInputFme.Visible = False

        If foMaxRow = 0 Then Exit Sub
        ' fiLastRow below 1 means no filled lines, and the index below would otherwise be -1.
        If fiLastRow < 1 Then Exit Sub ' No Data

        Dim ix As Long, GridCol As Long
        ' The last filled line sits at grid index fiLastRow - 1.
        ix = fiLastRow - 1
        If Trim(DataGrid1.Item(ix, 1).ToString) = "" Then Exit Sub

        Dim sGdsBar As String, cGdsBoxSu As String, cGdsBox As String, sGdsName As String, sGdsKyg As String, cGdsEa As String, cGdsSu As String
        Dim iGdsNo As String, sGccNo00 As String, sBigo As String, sGdsState As String, sGdsEtc As String

        sGdsBar = Trim(DataGrid1.Item(ix, 1).ToString)
        cGdsSu = Trim(DataGrid1.Item(ix, 2).ToString)
        sGdsName = Trim(DataGrid1.Item(ix, 3).ToString)
        sGdsKyg = Trim(DataGrid1.Item(ix, 4).ToString)
        cGdsBoxSu = Trim(DataGrid1.Item(ix, 5).ToString)
        cGdsBox = Trim(DataGrid1.Item(ix, 6).ToString)
        cGdsEa = Trim(DataGrid1.Item(ix, 7).ToString)
        iGdsNo = Trim(DataGrid1.Item(ix, 8).ToString)
        sGccNo00 = Trim(DataGrid1.Item(ix, 9).ToString)
        sBigo = Trim(DataGrid1.Item(ix, 10).ToString)
        sGdsState = Trim(DataGrid1.Item(ix, 11).ToString)
        sGdsEtc = Trim(DataGrid1.Item(ix, 12).ToString)

        fiGdsEdit = 3
        ' fiGdsRow is set before the prompt so the message shows the same 1-based line number that
        ' ftMoveGdsToDataDelete will clear.
        fiGdsRow = fiLastRow
        If MsgBox("* 마지막라인[" & GsCstr(fiGdsRow, 0) & "]을 삭제할까요 ?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            If fiGdsEdit = 3 Then
                Call ftMoveGdsToData(3)
                ' The count drops only after the row is blanked, because the delete uses fiGdsRow,
                ' which was taken from the old count. The cursor then moves to the new last line.
                fiLastRow = fiLastRow - 1

                Call ftGotoGridLastRow(0)
            End If
            DataGrid1.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Fills the read-only goods details from the GdsCode and GdsAbcd tables. iSel 0 only clears
    ''' them, iSel 1 finds the goods by GcdNo, and any other nonzero iSel finds it by GcdKey.
    ''' </summary>
    Private Sub ftDisplayGdsAbcd(ByVal iSel As Integer, ByVal GdsNo As Decimal)
        ChtGdsTaxTxt.Text = ""
        ChtGdsAbcdTxt.Text = ""
        ChtGdsDangaTxt.Text = ""
        ChtGdsPanmeTxt.Text = ""
        ChtGdsNotChk.Checked = False
        If iSel = 0 Then Exit Sub

        Dim cRd As SqlCeDataReader
        Dim ix As Long
        Dim iGccTax As Integer, iGccZtax As Integer, iGccPsel1 As Integer, cGccDanga As Decimal, cGccMech As Decimal
        Dim cGabKey As Decimal, sGabDegree As String

        iGccTax = 0 : iGccZtax = 0 : iGccPsel1 = 0
        cGccDanga = Nothing : cGccMech = Nothing
        sGabDegree = ""

        ' GdsNo is concatenated directly into the SQL, so the text form of the Decimal decides
        ' what the WHERE clause compares.
        GAdoCmd.CommandText = " Select  GcdKey, GcdTax, GcdZtax, GcdPsel1, GcdDanga, GcdMech" & _
                "  from    GdsCode" & _
                "  Where   " & IIf(iSel = 1, "GcdNo=" & GdsNo & "", "GcdKey=" & GdsNo & "") & " "
        cRd = GAdoCmd.ExecuteReader()
        ix = 0
        ' If several rows match, the values of the last row read are kept. If none match, the tax,
        ' zero-tax and Psel1 values stay 0, and cGabKey keeps its default.
        Do While cRd.Read()
            ix = ix + 1
            cGabKey = GcGetNullValue(cRd, "GcdKey")
            iGccTax = Convert.ToInt32(GcGetNullValue(cRd, "GcdTax"))
            iGccZtax = Convert.ToInt32(GcGetNullValue(cRd, "GcdZtax"))
            iGccPsel1 = Convert.ToInt32(GcGetNullValue(cRd, "GcdPsel1"))
            cGccDanga = GcGetNullValue(cRd, "GcdDanga")
            cGccMech = GcGetNullValue(cRd, "GcdMech")
        Loop
        cRd.Close()

        ' The grade is looked up by the key from the first query, so a goods not found there
        ' searches GdsAbcd with the default key value.
        GAdoCmd.CommandText = " Select  GabDegree" & _
                "  from    GdsAbcd" & _
                "  Where   GabKey=" & cGabKey & " "
        cRd = GAdoCmd.ExecuteReader()
        ix = 0
        Do While cRd.Read()
            ix = ix + 1
            sGabDegree = GsGetNullString(cRd, "GabDegree")
        Loop
        cRd.Close()

        ' GcdTax 0 picks the first label. Otherwise GcdZtax 0 picks the second, and any other
        ' combination picks the third. For example, GcdTax = 1 with GcdZtax = 0 shows the second
        ' label.
        If iGccTax = 0 Then
            ChtGdsTaxTxt.Text = "과세"
        ElseIf iGccZtax = 0 Then
            ChtGdsTaxTxt.Text = "면세"
        Else
            ChtGdsTaxTxt.Text = "영세"
        End If
        ChtGdsAbcdTxt.Text = sGabDegree
        ChtGdsDangaTxt.Text = GsCurToString122int(cGccDanga, 1)
        ChtGdsPanmeTxt.Text = GsCurToString122int(cGccMech, 1)
        ' The box was unchecked at the top, so only GcdPsel1 = 1 leaves it ticked.
        If iGccPsel1 = 1 Then ChtGdsNotChk.Checked = True
    End Sub

    ''' <summary>
    ''' Confirms the frame. In mode 1 it stores the new line and reopens the frame for the next one,
    ''' so lines can be entered back to back. In any other mode it writes the quantity update and
    ''' returns focus to the grid.
    ''' </summary>
    Private Sub ChtGdsEnterCmd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtGdsEnterCmd.Click
        ' No barcode in fsGdsBar means nothing has been picked yet, so focus goes back to the
        ' barcode box and nothing is saved.
        If fsGdsBar = "" Then ChtGdsBarcodeTxt.Focus() : Exit Sub

        Dim GridRow As Long, GridCol As Long, GridMsg As String
        GridRow = DataGrid1.CurrentCell.RowNumber
        GridCol = DataGrid1.CurrentCell.ColumnNumber

        DataGrid1.UnSelect(GridRow)
        GdsInputFme.Visible = False
        If fiGdsEdit = 1 Then
            ' The count grows before the insert so that ftGotoGridLastRow lands on the new line.
            ' fiGdsRow was already set to the old count + 1, which now equals fiLastRow.
            fiLastRow = fiLastRow + 1

            Call ftMoveGdsToData(1)
            Call ftGotoGridLastRow(0)

            ' Reopening resets the fields and sets fiGdsRow to the next empty line, one past the
            ' count just raised.
            Call ftGdsInputCmdSub()
            ChtGdsBarcodeTxt.Focus()
        Else
            ' Mode 2 reaches this branch. Mode 3 goes through ftGdsDeleteCmdSub with the frame
            ' hidden.
            Call ftMoveGdsToData(2)

            Call ftGridSeltTitle()

            DataGrid1.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Dispatches on the mode code: 1 insert, 2 update, 3 delete. Any other value writes nothing.
    ''' </summary>
    Private Sub ftMoveGdsToData(ByVal iSel As Integer)
        If iSel = 1 Then Call ftMoveGdsToDataInsert()
        If iSel = 2 Then Call ftMoveGdsToDataUpdate()
        If iSel = 3 Then Call ftMoveGdsToDataDelete()
    End Sub

    ''' <summary>
    ''' Despite the name, this runs an UPDATE: the GdsEditPda row for GdsSeq = fiGdsRow must already
    ''' exist, and ExecuteNonQuery returns the affected-row count, 0 when no row matches. Text
    ''' fields double single quotes so names containing an apostrophe keep the statement valid.
    ''' </summary>
    Private Sub ftMoveGdsToDataInsert()
        Dim tmp As Long
        ' The number is rebuilt from its three parts with GsNos3t and then passed through Val, so
        ' it is stored as a numeric value. Price, total and transfer fields are reset to zero or
        ' empty for the new line.
        GAdoCmd.CommandText = " Update  GdsEditPda" & _
                " Set          GdsBarcode='" & Replace(fsGdsBar, "'", "''") & "'," & _
                "          GdsKey=" & fcGdsKey & "," & _
                "          GdsNo=" & Val(GsNos3t(fiGdsNo0, fiGdsNo1, fiGdsNo2, 0)) & "," & _
                "          GdsName='" & Replace(fsGdsName, "'", "''") & "'," & _
                "          GdsKyg='" & Replace(fsGdsKyg, "'", "''") & "'," & _
                "          GdsBoxSu=" & fcGdsBoxSu & "," & _
                "          GdsBox=" & fcGdsBox & "," & _
                "          GdsEa=" & fcGdsEa & "," & _
                "          GdsSu=" & fcGdsSu & "," & _
                "          GdsDanga=0," & _
                "          GdsHab=0," & _
                "          GdsTrsKey=0," & _
                "          GdsTrsNo=0," & _
                "          GdsTrsName=''," & _
                "          GdsPsel1=0," & _
                "          GdsBigo=''" & _
                "  Where   GdsSeq=" & fiGdsRow & " "
        tmp = GAdoCmd.ExecuteNonQuery()

        ' The grid row is fiGdsRow - 1 because the grid is zero-based. Column 0 (No) is not
        ' written here.
        DataGrid1.Item(fiGdsRow - 1, 1) = fsGdsBar
        DataGrid1.Item(fiGdsRow - 1, 2) = GsCurToString122int(fcGdsSu, 1)
        DataGrid1.Item(fiGdsRow - 1, 3) = fsGdsName
        DataGrid1.Item(fiGdsRow - 1, 4) = fsGdsKyg
        DataGrid1.Item(fiGdsRow - 1, 5) = GsCurToString122int(fcGdsBoxSu, 1)
        DataGrid1.Item(fiGdsRow - 1, 6) = GsCurToString122int(fcGdsBox, 1)
        DataGrid1.Item(fiGdsRow - 1, 7) = GsCurToString122int(fcGdsEa, 1)
        DataGrid1.Item(fiGdsRow - 1, 8) = GsCstr(Val(GsNos3t(fiGdsNo0, fiGdsNo1, fiGdsNo2, 0)), 1)
        DataGrid1.Item(fiGdsRow - 1, 9) = ""
        DataGrid1.Item(fiGdsRow - 1, 10) = ""
        DataGrid1.Item(fiGdsRow - 1, 11) = ""
        DataGrid1.Item(fiGdsRow - 1, 12) = ""
    End Sub

    ''' <summary>
    ''' Writes back only the values the edit frame lets the user change: box count, each count and
    ''' quantity, in both the table and grid columns 6, 7 and 2.
    ''' </summary>
    Private Sub ftMoveGdsToDataUpdate()
        Dim tmp As Long
        ' fcGdsSu is concatenated without a trailing comma because it is the last assignment
        ' before WHERE.
        GAdoCmd.CommandText = " Update  GdsEditPda" & _
                " Set          GdsBox=" & fcGdsBox & "," & _
                "          GdsEa=" & fcGdsEa & "," & _
                "          GdsSu=" & fcGdsSu & "" & _
                "  Where   GdsSeq=" & fiGdsRow & " "
        tmp = GAdoCmd.ExecuteNonQuery()

        DataGrid1.Item(fiGdsRow - 1, 2) = GsCurToString122int(fcGdsSu, 1)
        DataGrid1.Item(fiGdsRow - 1, 6) = GsCurToString122int(fcGdsBox, 1)
        DataGrid1.Item(fiGdsRow - 1, 7) = GsCurToString122int(fcGdsEa, 1)
    End Sub

    ''' <summary>
    ''' Blanks rather than deletes the GdsEditPda row, so the sequence slot stays available for a
    ''' later insert through the same UPDATE path.
    ''' </summary>
    Private Sub ftMoveGdsToDataDelete()
        Dim tmp As Long
        GAdoCmd.CommandText = " Update  GdsEditPda" & _
                " Set          GdsBarcode=''," & _
                "          GdsKey=0," & _
                "          GdsNo=0," & _
                "          GdsName=''," & _
                "          GdsKyg=''," & _
                "          GdsBoxSu=0," & _
                "          GdsBox=0," & _
                "          GdsEa=0," & _
                "          GdsSu=0," & _
                "          GdsDanga=0," & _
                "          GdsHab=0," & _
                "          GdsTrsKey=0," & _
                "          GdsTrsNo=0," & _
                "          GdsTrsName=''," & _
                "          GdsPsel1=0," & _
                "          GdsBigo=''" & _
                "  Where   GdsSeq=" & fiGdsRow & " "
        tmp = GAdoCmd.ExecuteNonQuery()

        ' Grid columns 1 through 12 are cleared to match the table. A blank column 1 is what the
        ' other methods treat as an empty line.
        DataGrid1.Item(fiGdsRow - 1, 1) = ""
        DataGrid1.Item(fiGdsRow - 1, 2) = ""
        DataGrid1.Item(fiGdsRow - 1, 3) = ""
        DataGrid1.Item(fiGdsRow - 1, 4) = ""
        DataGrid1.Item(fiGdsRow - 1, 5) = ""
        DataGrid1.Item(fiGdsRow - 1, 6) = ""
        DataGrid1.Item(fiGdsRow - 1, 7) = ""
        DataGrid1.Item(fiGdsRow - 1, 8) = ""
        DataGrid1.Item(fiGdsRow - 1, 9) = ""
        DataGrid1.Item(fiGdsRow - 1, 10) = ""
        DataGrid1.Item(fiGdsRow - 1, 11) = ""
        DataGrid1.Item(fiGdsRow - 1, 12) = ""
    End Sub

    ''' <summary>
    ''' Closing the frame discards the edits in the text boxes. The form fields keep their values
    ''' until the next input or edit call resets them.
    ''' </summary>
    Private Sub ChtGdsExitCmd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtGdsExitCmd.Click
        GdsInputFme.Visible = False

        DataGrid1.Focus()
    End Sub

    ''' <summary>
    ''' Moves the cursor to the last filled line, keeping the current column. An iNot of 0 also
    ''' refreshes through ftGridSeltTitle, and any other value skips that step.
    ''' </summary>
    Private Sub ftGotoGridLastRow(ByVal iNot As Integer)
        If foMaxRow = 0 Then Exit Sub

        Dim GridRow As Long, GridCol As Long, GridMsg As String
        GridRow = DataGrid1.CurrentCell.RowNumber
        GridCol = DataGrid1.CurrentCell.ColumnNumber
        ' The old row is unselected first so only one row appears highlighted after the move.
        DataGrid1.UnSelect(GridRow)

        GridRow = fiLastRow - 1 ' 마지막 Row로
        ' With no filled lines, fiLastRow - 1 is -1, so it is clamped to the first row.
        If GridRow < 0 Then GridRow = 0

        DataGrid1.CurrentCell = New DataGridCell(GridRow, GridCol)
        DataGrid1.Select(GridRow)
        If iNot = 0 Then Call ftGridSeltTitle()
    End Sub

    ''' <summary>
    ''' Removes the highlight from the cursor row without moving it, and does nothing when the grid
    ''' has no rows configured.
    ''' </summary>
    Private Sub ftDataGridUnSelect()
        If foMaxRow = 0 Then Exit Sub

        Dim GridRow As Long, GridCol As Long, GridMsg As String
        GridRow = DataGrid1.CurrentCell.RowNumber
        GridCol = DataGrid1.CurrentCell.ColumnNumber
        DataGrid1.UnSelect(GridRow)
    End Sub

End Class
