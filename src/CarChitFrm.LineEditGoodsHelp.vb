' Manages a 150-row goods list shown in DataGrid1 and the entry of one goods line into it. Each
' list row sits at the same 1-based index in the Eig records and in the parallel Gcd* arrays,
' while grid rows are 0-based. The handlers therefore add 1 to CurrentCell.RowNumber and subtract
' 1 again when calling ftDisplayChtGods and ftGotoDataGrid. Up and down swap neighbouring rows
' through ftSpreadRowChange, while insert and delete shift the whole tail of the arrays; each
' redraws only the grid rows it changed. The goods code box resolves typed input as a code, a
' barcode or a help search, and ChtGdsEnterCmd copies the resolved edit buffer into row fiEditRow.
Partial Public Class CarChitFrm
    Inherits System.Windows.Forms.Form

    Private Sub ChtEdtUpCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtEdtUpCmd.Click
        Dim iRow, iCol As Integer

        ' Adding 1 to the 0-based grid row gives the 1-based index used by Eig and the Gcd*
        ' arrays.
        iRow = DataGrid1.CurrentCell.RowNumber + 1
        iCol = DataGrid1.CurrentCell.ColumnNumber + 1

        If iRow >= 1 And iRow <= 150 Then
            ' Row 1 has nothing above it, and an empty row (key 0) is never moved.
            If iRow <> 1 Then
                If Eig(iRow).GcEcgGdsKey <> 0 Then
                    ftSpreadRowChange(iRow, iRow - 1)
                    ' After the decrement, iRow is the 0-based grid index of the row just edited,
                    ' and iRow-1 is the grid row above it. Example: with the cursor on grid row 4,
                    ' iRow is 5, so rows 5 and 4 swap; iRow then becomes 4, grid rows 4 and 3 are
                    ' redrawn and the cursor follows the goods to 3.
                    iRow = iRow - 1
                    ftDisplayChtGods(iRow)
                    ftDisplayChtGods(iRow - 1)
                    DataGrid1.UnSelect(iRow)
                    ftGotoDataGrid(iRow - 1)
                    ftGridSeltTitle()
                End If
            End If
        End If

        DataGrid1.Focus()
    End Sub
    Private Sub ChtEdtDnCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtEdtDnCmd.Click
        Dim iRow, iCol As Integer

        iRow = DataGrid1.CurrentCell.RowNumber + 1
        iCol = DataGrid1.CurrentCell.ColumnNumber + 1

        If iRow >= 1 And iRow <= 150 Then
            ' Row 150 has nothing below it, and only a row holding goods is moved; the row below
            ' may be empty.
            If iRow <> 150 Then
                If Eig(iRow).GcEcgGdsKey <> 0 Then
                    ftSpreadRowChange(iRow, iRow + 1)
                    ' The same conversion applies here: iRow becomes the 0-based current grid row
                    ' and iRow+1 the row below. Example: grid row 4 gives iRow 5, which swaps with
                    ' 6; iRow becomes 4, grid rows 4 and 5 are redrawn and the cursor moves to 5.
                    iRow = iRow - 1
                    ftDisplayChtGods(iRow)
                    ftDisplayChtGods(iRow + 1)
                    DataGrid1.UnSelect(iRow)
                    ftGotoDataGrid(iRow + 1)
                    ftGridSeltTitle()
                End If
            End If
        End If

        DataGrid1.Focus()
    End Sub
    ''' <summary>
    ''' Exchanges every stored field of two 1-based rows across Eig and each parallel Gcd* array, so
    ''' a row's goods data always move together. The field set must match the copies in the insert,
    ''' delete and enter handlers, or a field would stay behind when rows move.
    ''' </summary>
    Private Sub ftSpreadRowChange(ByVal iRw1 As Integer, ByVal iRw2 As Integer)
        Call GcSwap(Eig(iRw1).GcEcgGdsKey, Eig(iRw2).GcEcgGdsKey)
        Call GcSwap(Eig(iRw1).GcEcgSu, Eig(iRw2).GcEcgSu)
        Call GcSwap(Eig(iRw1).GcEcgSu2, Eig(iRw2).GcEcgSu2)

        Call GiSwap(Eig(iRw1).GiEcgSss1, Eig(iRw2).GiEcgSss1)
        Call GoSwap(Eig(iRw1).GiEcgSss2, Eig(iRw2).GiEcgSss2)
        Call GiSwap(Eig(iRw1).GiEcgSss3, Eig(iRw2).GiEcgSss3)
        Call GiSwap(Eig(iRw1).GiEcgSss4, Eig(iRw2).GiEcgSss4)
        Call GiSwap(Eig(iRw1).GiEcgSss5, Eig(iRw2).GiEcgSss5)

        Call GcSwap(GcdNo(iRw1), GcdNo(iRw2))
        Call GsSwap(GcdName(iRw1), GcdName(iRw2))
        Call GsSwap(GcdKyg(iRw1), GcdKyg(iRw2))
        Call GsSwap(GcdBarcode(iRw1), GcdBarcode(iRw2))
        Call GiSwap(GcdTax(iRw1), GcdTax(iRw2))
        Call GiSwap(GcdZtax(iRw1), GcdZtax(iRw2))
        Call GcSwap(GcdBoxSu(iRw1), GcdBoxSu(iRw2))
    End Sub
    Private Sub ChtEdtInsCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtEdtInsCmd.Click
        Dim cBGK As Decimal
        Dim cAGK As Decimal
        Dim iRow, iCol, I As Integer

        iRow = DataGrid1.CurrentCell.RowNumber + 1
        iCol = DataGrid1.CurrentCell.ColumnNumber + 1

        If iRow >= 1 And iRow <= 150 Then
            If iRow <> 150 Then
                ' Inserting is allowed only while row 150 is empty, so the downward shift never
                ' pushes goods off the end.
                If Eig(150).GcEcgGdsKey = 0 Then
                    ' Walks from 149 down to iRow so each row is copied into the one below before
                    ' it is overwritten; an ascending walk would copy row iRow over the whole
                    ' tail. Example: grid row 2 gives iRow 3, and rows 3..149 move to 4..150.
                    For I = 149 To iRow Step -1
                        ' cBGK is the target row's old key and cAGK its new key; when both are 0,
                        ' an empty row was copied over an empty row and the redraw is skipped.
                        cBGK = Eig(I + 1).GcEcgGdsKey
                        cAGK = Eig(I).GcEcgGdsKey

                        Eig(I + 1).GcEcgGdsKey = Eig(I).GcEcgGdsKey
                        Eig(I + 1).GcEcgSu = Eig(I).GcEcgSu
                        Eig(I + 1).GcEcgSu2 = Eig(I).GcEcgSu2

                        Eig(I + 1).GiEcgSss1 = Eig(I).GiEcgSss1
                        Eig(I + 1).GiEcgSss2 = Eig(I).GiEcgSss2
                        Eig(I + 1).GiEcgSss3 = Eig(I).GiEcgSss3
                        Eig(I + 1).GiEcgSss4 = Eig(I).GiEcgSss4
                        Eig(I + 1).GiEcgSss5 = Eig(I).GiEcgSss5

                        GcdNo(I + 1) = GcdNo(I)
                        GcdName(I + 1) = GcdName(I)
                        GcdKyg(I + 1) = GcdKyg(I)
                        GcdBarcode(I + 1) = GcdBarcode(I)
                        GcdTax(I + 1) = GcdTax(I)
                        GcdZtax(I + 1) = GcdZtax(I)
                        GcdBoxSu(I + 1) = GcdBoxSu(I)

                        ' I + 1 - 1 is the 0-based grid index of data row I+1.
                        If cBGK <> 0 Or cAGK <> 0 Then ftDisplayChtGods(I + 1 - 1)
                    Next

                    ' Row iRow still holds its old key after the loop, since it was copied and not
                    ' cleared, so cBGK decides whether the blanked row needs a redraw.
                    cBGK = Eig(iRow).GcEcgGdsKey
                    cAGK = 0

                    Eig(iRow).GcEcgGdsKey = 0
                    Eig(iRow).GcEcgSu = 0
                    Eig(iRow).GcEcgSu2 = 0

                    Eig(iRow).GiEcgSss1 = 0
                    Eig(iRow).GiEcgSss2 = 0
                    Eig(iRow).GiEcgSss3 = 0
                    Eig(iRow).GiEcgSss4 = 0
                    Eig(iRow).GiEcgSss5 = 0

                    GcdNo(iRow) = 0
                    GcdName(iRow) = ""
                    GcdKyg(iRow) = ""
                    GcdBarcode(iRow) = ""
                    GcdTax(iRow) = 0
                    GcdZtax(iRow) = 0
                    GcdBoxSu(iRow) = 0

                    If cBGK <> 0 Or cAGK <> 0 Then ftDisplayChtGods(iRow - 1)

                    ' Converts to the 0-based grid index, which keeps the cursor on the new blank
                    ' row.
                    iRow = iRow - 1
                    ftGotoDataGrid(iRow)
                    ftGridSeltTitle()
                End If
            End If
        End If

        DataGrid1.Focus()
    End Sub
    Private Sub ChtEdtDelCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtEdtDelCmd.Click
        Dim cBGK As Decimal
        Dim cAGK As Decimal
        Dim iRow, iCol, I As Integer

        iRow = DataGrid1.CurrentCell.RowNumber + 1
        iCol = DataGrid1.CurrentCell.ColumnNumber + 1

        If iRow >= 1 And iRow <= 150 Then
            If iRow <> 150 Then
                ' Only a blank current row is removed, and row 150 is excluded; the gap is closed
                ' by pulling every later row up one.
                If Eig(iRow).GcEcgGdsKey = 0 Then
                    ' The ascending walk reads each row into the one above before that row is
                    ' itself overwritten by the row below it.
                    For I = iRow + 1 To 150
                        cBGK = Eig(I - 1).GcEcgGdsKey
                        cAGK = Eig(I).GcEcgGdsKey

                        Eig(I - 1).GcEcgGdsKey = Eig(I).GcEcgGdsKey
                        Eig(I - 1).GcEcgSu = Eig(I).GcEcgSu
                        Eig(I - 1).GcEcgSu2 = Eig(I).GcEcgSu2

                        Eig(I - 1).GiEcgSss1 = Eig(I).GiEcgSss1
                        Eig(I - 1).GiEcgSss2 = Eig(I).GiEcgSss2
                        Eig(I - 1).GiEcgSss3 = Eig(I).GiEcgSss3
                        Eig(I - 1).GiEcgSss4 = Eig(I).GiEcgSss4
                        Eig(I - 1).GiEcgSss5 = Eig(I).GiEcgSss5

                        GcdNo(I - 1) = GcdNo(I)
                        GcdName(I - 1) = GcdName(I)
                        GcdKyg(I - 1) = GcdKyg(I)
                        GcdBarcode(I - 1) = GcdBarcode(I)
                        GcdTax(I - 1) = GcdTax(I)
                        GcdZtax(I - 1) = GcdZtax(I)
                        GcdBoxSu(I - 1) = GcdBoxSu(I)

                        ' I - 1 - 1 is the 0-based grid index of data row I-1. Redraws are skipped
                        ' where an empty row replaces an empty row.
                        If cBGK <> 0 Or cAGK <> 0 Then ftDisplayChtGods(I - 1 - 1)
                    Next

                    ' Row 150 now also sits in row 149, so it is cleared; its old key decides
                    ' whether grid row 149 needs a redraw.
                    cBGK = Eig(150).GcEcgGdsKey
                    cAGK = 0

                    Eig(150).GcEcgGdsKey = 0
                    Eig(150).GcEcgSu = 0
                    Eig(150).GcEcgSu2 = 0

                    Eig(150).GiEcgSss1 = 0
                    Eig(150).GiEcgSss2 = 0
                    Eig(150).GiEcgSss3 = 0
                    Eig(150).GiEcgSss4 = 0
                    Eig(150).GiEcgSss5 = 0

                    GcdNo(150) = 0
                    GcdName(150) = ""
                    GcdKyg(150) = ""
                    GcdBarcode(150) = ""
                    GcdTax(150) = 0
                    GcdZtax(150) = 0
                    GcdBoxSu(150) = 0

                    If cBGK <> 0 Or cAGK <> 0 Then ftDisplayChtGods(149)

                    ' The cursor stays on the same grid row, which now shows the goods that were
                    ' below it.
                    iRow = iRow - 1
                    ftGotoDataGrid(iRow)
                    ftGridSeltTitle()
                End If
            End If
        End If

        DataGrid1.Focus()
    End Sub
    Private Sub ChtEdtViewCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtEdtViewCmd.Click
        ftChtEnterRtn()
    End Sub
    Private Sub ChtEdtGdsSeekCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtEdtGdsSeekCmd.Click

    End Sub
    Private Sub ChtEdtGdsIlboCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtEdtGdsIlboCmd.Click

    End Sub
    Private Sub ChtEdtGdsMimcCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtEdtGdsMimcCmd.Click

    End Sub

    ''' <summary>
    ''' Opens the goods code screen for the current grid row, reading the code number from 0-based
    ''' grid column 7.
    ''' </summary>
    Private Sub ftChtEnterRtn()
        Dim cGCN As Decimal

        ' With no visible rows there is no current row to read, so nothing is opened.
        If DataGrid1.VisibleRowCount = 0 Then Exit Sub

        cGCN = Val(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber, 7).ToString())

        ' A blank or non-numeric cell gives 0 through Val, and nothing is opened.
        If cGCN = 0 Then Exit Sub

        GcGdsCodeNos = cGCN
        mdiMain.GtRunGdsCode(0)
    End Sub
    Private Sub ChtGdsEnterCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtGdsEnterCmd.Click

        ' Without a resolved goods key nothing is stored, and focus returns to the first code box.
        If fcEcgGdsKey = 0 Then
            ChtGdsNo0Txt.Focus()
            Exit Sub
        End If

        ' Copies the edit buffer into row fiEditRow (1-based), using the same field set that row
        ' moves handle.
        Eig(fiEditRow).GcEcgGdsKey = fcEcgGdsKey
        Eig(fiEditRow).GcEcgSu = fcEcgSu
        Eig(fiEditRow).GcEcgSu2 = fcEcgSu2

        Eig(fiEditRow).GiEcgSss1 = fiEcgSss1
        Eig(fiEditRow).GiEcgSss2 = fiEcgSss2
        Eig(fiEditRow).GiEcgSss3 = fiEcgSss3
        Eig(fiEditRow).GiEcgSss4 = fiEcgSss4
        Eig(fiEditRow).GiEcgSss5 = fiEcgSss5

        GcdNo(fiEditRow) = fcGcdNo
        GcdName(fiEditRow) = fsGcdName
        GcdKyg(fiEditRow) = fsGcdKyg
        GcdBarcode(fiEditRow) = fsGcdBarcode
        GcdTax(fiEditRow) = fiGcdTax
        GcdZtax(fiEditRow) = fiGcdZtax
        GcdBoxSu(fiEditRow) = fcGcdBoxSu

        ' With fiGodsInput 0, entry continues: the cursor jumps to the next empty row below and
        ' ftGdsEditExecute starts editing it. When no empty row is left, or when fiGodsInput has
        ' any other value, the input frame closes.
        If fiGodsInput = 0 Then
            ' The form is disabled with a wait cursor while the grid redraws, and every branch
            ' re-enables it before moving focus.
            Enabled = False
            GtMouseWait(1)
            GtDoEvents()

            ftDisplayChtGods(fiEditRow - 1)
            ftGotoDataGrid(fiEditRow - 1)
            ftGridSeltTitle()

            Dim iRow As Integer
            ' Returns a 1-based row, or 0 when no empty row follows fiEditRow.
            iRow = fiGetNextSpaceRow(fiEditRow)

            If iRow <> 0 Then
                DataGrid1.UnSelect(fiEditRow - 1)
                ftGotoDataGrid(iRow - 1)
                ftGridSeltTitle()
                GtMouseWait(0)
                Enabled = True
                ftGdsEditExecute()
            Else
                GtMouseWait(0)
                Enabled = True
                GdsInputFme.Visible = False
                DataGrid1.Focus()
            End If
        Else
            Enabled = False
            GtMouseWait(1)
            GtDoEvents()

            ftDisplayChtGods(fiEditRow - 1)
            ftGotoDataGrid(fiEditRow - 1)
            ftGridSeltTitle()
            GtMouseWait(0)
            Enabled = True
            GdsInputFme.Visible = False
            DataGrid1.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Scans the rows after iRow and returns the first 1-based row whose key is 0, or 0 once the
    ''' scan passes 150. Rows at or before iRow are never considered. Example: iRow 148 with row 149
    ''' filled and row 150 empty returns 150; iRow 150 returns 0 at once.
    ''' </summary>
    Private Function fiGetNextSpaceRow(ByVal iRow As Integer) As Integer
        Dim iNRow As Integer

        iNRow = 0

        Do While True
            iRow = iRow + 1
            If iRow <= 150 Then
                If Eig(iRow).GcEcgGdsKey = 0 Then
                    iNRow = iRow
                    Exit Do
                End If
            Else
                Exit Do
            End If
        Loop

        fiGetNextSpaceRow = iNRow
    End Function
    Private Sub ChtGdsViewCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtGdsViewCmd.Click
        ' Opens the goods code screen only when the edit buffer holds a resolved goods.
        If fcEcgGdsKey <> 0 Then
            GcGdsCodeNos = fcGcdNo
            mdiMain.GtRunGdsCode(0)
        End If
    End Sub
    Private Sub ChtGdsHelpCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtGdsHelpCmd.Click
        ftGdsHelpRtn("")
    End Sub
    ''' <summary>
    ''' Opens the goods help dialog with sStr as the starting search. On a pick, it fills the three
    ''' code boxes and looks up the name. fiGdsHelpRun blocks re-entry; a blocked call returns
    ''' without touching GiGdsHelpFlg, which is why the callers reset that flag first.
    ''' </summary>
    Private Sub ftGdsHelpRtn(Optional ByVal sStr As String = "")
        If fiGdsHelpRun <> 0 Then Exit Sub
        fiGdsHelpRun = 1

        GiGdsHelpTrs = 0
        GcGdsHelpTrs = 0
        GsGdsHelpStr = sStr

        ' The dialog is shown only while GiRunGdsHelp is 0, and that flag is set before showing
        ' it; otherwise the call counts as no pick.
        If GiRunGdsHelp = 0 Then
            GiRunGdsHelp = 1
            GdsHelpFrm.ShowDialog()
        Else
            GiGdsHelpFlg = 0
        End If

        ' GiGdsHelpFlg 1 means a goods was picked; its three code parts go into the boxes before
        ' ftDisplayGdsName resolves them.
        If GiGdsHelpFlg = 1 Then
            ChtGdsNo0Txt.Text = GsCstr(GiGdsHelpNo0, 1)
            ChtGdsNo1Txt.Text = GsCstr(GiGdsHelpNo1, 1)
            ChtGdsNo2Txt.Text = GsCstr(GiGdsHelpNo2, 1)

            Enabled = False
            GtMouseWait(1)
            GtDoEvents()
            ftDisplayGdsName()
            GtMouseWait(0)
            Enabled = True
            ChtGdsSuTxt.Focus()
        End If

        fiGdsHelpRun = 0
    End Sub
    ''' <summary>
    ''' Takes the goods code from the on-screen keyboard and tries it, in order: as a code split by
    ''' GtGetStringToNum334, as a help search string, as a barcode when at least 5 long, and as a
    ''' help search when under 13 long.
    ''' </summary>
    Private Sub ChtGdsNo0Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtGdsNo0Cmd.Click
        Dim sNo0 As String
        Dim cGBN As Decimal
        Dim sBn As String

        ' sNo0 keeps the box text from before the keyboard, so it can be restored when the input
        ' turns out to be a search or an unknown barcode.
        sNo0 = Trim(ChtGdsNo0Txt.Text)

        GsKeyBoardStr = Trim(ChtGdsNo0Txt.Text)

        ' Uses the same guard as the help dialog: when GiRunKeyBoard is already set, the keyboard
        ' is not shown and the call counts as cancelled.
        If GiRunKeyBoard = 0 Then
            GiRunKeyBoard = 1
            KeyBoardFrm.ShowDialog()
        Else
            GiKeyBoardFlg = 0
        End If

        If GiKeyBoardFlg <> 1 Then
            ChtGdsNo0Txt.Focus()
            Exit Sub
        End If

        Call GtGetStringToNum334(GsKeyBoardStr, 0)

        ' A non-zero first part means the input parsed as a code, so the three parts go straight
        ' into the boxes.
        If GiGetGdsNo0 <> 0 Then
            ChtGdsNo0Txt.Text = GsCstr(GiGetGdsNo0, 1)
            ChtGdsNo1Txt.Text = GsCstr(GiGetGdsNo1, 1)
            ChtGdsNo2Txt.Text = GsCstr(GiGetGdsNo2, 1)
        Else
            ChtGdsNo0Txt.Text = GsGetStringTrim(GsKeyBoardStr, 30)

            sBn = GsTextToSeekString(ChtGdsNo0Txt.Text)

            If sBn <> "" Then
                ChtGdsNo0Txt.Text = sNo0
                ftGdsHelpRtn(sBn)
                Exit Sub
            End If

            If GoLen(ChtGdsNo0Txt.Text) >= 5 Then
                cGBN = GcGetGdsBarcode(ChtGdsNo0Txt.Text)

                If cGBN <> 0 Then
                    ' The barcode's goods number is formatted by GsNos10 and split at characters
                    ' 1-3, 4-6 and 7-10 into the three code boxes. For example, a string
                    ' "0120050007" gives 12, 5 and 7.
                    sBn = GsNos10(cGBN, 0)
                    ChtGdsNo0Txt.Text = GsCstr(Val(GsMid(sBn, 1, 3)), 1)
                    ChtGdsNo1Txt.Text = GsCstr(Val(GsMid(sBn, 4, 3)), 1)
                    ChtGdsNo2Txt.Text = GsCstr(Val(GsMid(sBn, 7, 4)), 1)
                Else
                    Dim sTempStr As String
                    sTempStr = ChtGdsNo0Txt.Text
                    ChtGdsNo0Txt.Text = sNo0
                    ' An unknown entry of 13 or more characters is not sent to help; focus returns
                    ' to the box, which shows its earlier text again.
                    If GoLen(sTempStr) < 13 Then
                        ftGdsHelpRtn(sTempStr)
                        Exit Sub
                    Else
                        ChtGdsNo0Txt.Focus() : Exit Sub
                    End If
                End If
            End If
        End If

        Enabled = False
        GtMouseWait(1)
        GtDoEvents()
        ftDisplayGdsName()
        GtMouseWait(0)
        Enabled = True

        ' Focus moves to the quantity box when the code parsed or the lookup found a goods key,
        ' and otherwise to the second code box.
        If GiGetGdsNo0 <> 0 Then
            ChtGdsSuTxt.Focus()
        Else
            If fcEcgGdsKey <> 0 Then
                ChtGdsSuTxt.Focus()
            Else
                ChtGdsNo1Txt.Focus()
            End If
        End If
    End Sub
    Private Sub ChtGdsNo0Txt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtGdsNo0Txt.GotFocus
        ' fiSw 0 marks that no key has been pressed since focus arrived. fiBakGdsNo0 keeps the
        ' numeric value on entry, so LostFocus can tell whether it changed and can restore it on
        ' failure.
        fiSw = 0
        ChtGdsNo0Txt.BackColor = Color.Yellow
        fiBakGdsNo0 = GiStrToInteger3(ChtGdsNo0Txt.Text)
    End Sub
    Private Sub ChtGdsNo0Txt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChtGdsNo0Txt.KeyDown

        ' The first digit, period or sign key after focus clears the box, so typing replaces the
        ' old code instead of adding to it. Any first key sets fiSw, so later keys leave the text
        ' alone.
        If fiSw = 0 Then
            If (e.KeyCode >= Keys.D0 And e.KeyCode <= Keys.D9) Or (e.KeyCode >= Keys.NumPad0 And e.KeyCode <= Keys.NumPad9) Or (e.KeyCode = Keys.OemPeriod) Or (e.KeyCode = Keys.Decimal) Or (e.KeyCode = Keys.Oemplus) Or (e.KeyCode = Keys.Add) Or (e.KeyCode = Keys.OemMinus) Or (e.KeyCode = Keys.Subtract) Then
                ChtGdsNo0Txt.Text = ""
            End If
            fiSw = 1
        End If

        If e.KeyCode = Keys.Escape Then ChtGdsExitCmd.Focus() : Exit Sub
        If e.KeyCode = Keys.Up Then ChtGdsNo0Txt.Focus() : Exit Sub
        If e.KeyCode = Keys.Enter Then ChtGdsNo1Txt.Focus() : Exit Sub
        If e.KeyCode = Keys.Down Then ChtGdsSuTxt.Focus() : Exit Sub
        If e.KeyCode = Keys.F1 Then ftGdsHelpRtn() : Exit Sub
    End Sub
    ''' <summary>
    ''' Resolves the typed code on leaving the box, in this order: search string, barcode (5 or more
    ''' characters), help search (under 13 characters), then plain number. Failed searches and
    ''' unknown long entries restore the code from fiBakGdsNo0.
    ''' </summary>
    Private Sub ChtGdsNo0Txt_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtGdsNo0Txt.LostFocus
        Dim cNo0 As Decimal
        Dim sNo0Str As String
        Dim cGBN As Decimal
        Dim sBn As String

        sNo0Str = Trim(ChtGdsNo0Txt.Text)
        ChtGdsNo0Txt.Text = sNo0Str

        ChtGdsNo0Txt.BackColor = Color.White

        sBn = GsTextToSeekString(ChtGdsNo0Txt.Text)

        If sBn <> "" Then
            ChtGdsNo0Txt.Text = sNo0Str

            ' Reset first because ftGdsHelpRtn returns without setting it when fiGdsHelpRun blocks
            ' it, and a leftover 1 would be read as a pick.
            GiGdsHelpFlg = 0
            ftGdsHelpRtn(sBn)

            If GiGdsHelpFlg = 1 Then
                ChtGdsSuTxt.Focus()
            Else
                ChtGdsNo0Txt.Text = GsCstr(fiBakGdsNo0, 1)
                ChtGdsNo0Txt.Focus()
            End If

            Exit Sub
        End If

        If GoLen(sNo0Str) >= 5 Then
            Enabled = False
            GtMouseWait(1)
            GtDoEvents()
            cGBN = GcGetGdsBarcode(sNo0Str)
            GtMouseWait(0)
            Enabled = True

            If cGBN <> 0 Then
                sBn = GsNos10(cGBN, 0)
                ChtGdsNo0Txt.Text = GsCstr(Val(GsMid(sBn, 1, 3)), 1)
                ChtGdsNo1Txt.Text = GsCstr(Val(GsMid(sBn, 4, 3)), 1)
                ChtGdsNo2Txt.Text = GsCstr(Val(GsMid(sBn, 7, 4)), 1)

                ' All three backups are refreshed so later comparisons treat the barcode's code as
                ' the current value rather than a change.
                fiBakGdsNo0 = GiStrToInteger3(ChtGdsNo0Txt.Text)
                fiBakGdsNo1 = GiStrToInteger3(ChtGdsNo1Txt.Text)
                fiBakGdsNo2 = GiStrToInteger4(ChtGdsNo2Txt.Text)

                Enabled = False
                GtMouseWait(1)
                GtDoEvents()
                ftDisplayGdsName()
                GtMouseWait(0)
                Enabled = True
                ChtGdsSuTxt.Focus()

                GtDoEvents()
            Else
                ChtGdsNo0Txt.Text = sNo0Str
                If GoLen(sNo0Str) < 13 Then
                    GiGdsHelpFlg = 0
                    ftGdsHelpRtn(sNo0Str)

                    If GiGdsHelpFlg = 1 Then
                        ChtGdsSuTxt.Focus()
                    Else
                        ChtGdsNo0Txt.Text = GsCstr(fiBakGdsNo0, 1)
                        ChtGdsNo0Txt.Focus()
                    End If
                Else
                    ChtGdsNo0Txt.Text = GsCstr(fiBakGdsNo0, 1)
                    ChtGdsNo0Txt.Focus()
                End If

                Exit Sub
            End If
        End If

        ' The text is normalized through GiStrToInteger3 and GsCstr, and the name lookup runs only
        ' when the value differs from the one on focus. Example: entering with 12 and leaving with
        ' 12 skips both the lookup and the focus move.
        cNo0 = GiStrToInteger3(ChtGdsNo0Txt.Text)
        ChtGdsNo0Txt.Text = GsCstr(cNo0, 1)

        If fiBakGdsNo0 <> cNo0 Then
            Enabled = False
            GtMouseWait(1)
            GtDoEvents()
            ftDisplayGdsName()
            GtMouseWait(0)
            Enabled = True

            If fcEcgGdsKey <> 0 Then
                ChtGdsSuTxt.Focus()
            Else
                ChtGdsNo1Txt.Focus()
            End If

            GtDoEvents()
        End If
    End Sub
End Class
