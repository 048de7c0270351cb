' Edits the goods lines of a chit. Each line is stored in rows 1 to 150 of the shared Mig array
' and the parallel Gcd* and Tps* arrays, while DataGrid1 shows these lines with 0-based row
' numbers, so the handlers convert indexes with +1 or -1. Insert and delete shift every parallel
' array by one slot and redraw only the rows whose goods key was or becomes nonzero. The entry
' panel stages one line in form-level fc/fi/fs fields and finds the goods through the keyboard
' dialog, the help dialog or a barcode. ChtGdsEnterCmd_Click then copies the staged fields into
' the edit row, recomputes the Mip totals and moves to the next empty row. When a dialog's run
' flag is already set, its result flag is forced to 0 and the launch is treated as a cancel.
Option Strict Off
Option Explicit On

Imports bbpdaapi.basValue
Imports bbpdaapi.basString
Imports bbpdaapi.basCommon
Imports bbpdaapi.basBarcodeSeek
Imports bbpdaapi.basChitWrite
Imports bbpdaapi.basBas
Imports bbpdaapi.basRegistry
Partial Public Class MchChitFrm
    Inherits System.Windows.Forms.Form

    'mip 변수 변환

    '품목창작업 변수

    Private Sub ChtEdtInsCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtEdtInsCmd.Click
        ' Inserts an empty line at the selected grid row by moving rows iRow to 149 down one slot.
        ' Nothing happens for row 150, or when row 150 already holds goods, since that row's
        ' contents would be pushed off the end.
        Dim iRow As Integer
        Dim iiRow As Integer
        Dim iCol As Integer
        Dim cTempKey As Decimal
        Dim cTempKey1 As Decimal

        ' Grid rows are 0-based and the arrays are 1-based, so grid row 3 gives iRow 4.
        iRow = DataGrid1.CurrentCell.RowNumber + 1
        iCol = DataGrid1.CurrentCell.ColumnNumber + 1

        If iRow < 1 Or iRow > 150 Then
        ElseIf iRow = 150 Then
        Else
            If Mig(150).GcMcgGdsKey <> 0 Then

            Else
                ' The loop runs from the bottom up so that each row is copied before the row above
                ' it overwrites it. With iRow 4, row 149 goes to 150 first and row 4 goes to 5
                ' last.
                For iiRow = 149 To iRow Step -1
                    ' The keys of the target and the source decide whether the target row is
                    ' repainted. Rows that are empty both before and after the copy are not
                    ' redrawn.
                    cTempKey = Mig(iiRow + 1).GcMcgGdsKey
                    cTempKey1 = Mig(iiRow).GcMcgGdsKey
                    Mig(iiRow + 1).GcMcgGdsKey = Mig(iiRow).GcMcgGdsKey
                    Mig(iiRow + 1).GcMcgSu = Mig(iiRow).GcMcgSu
                    Mig(iiRow + 1).GcMcgSu2 = Mig(iiRow).GcMcgSu2
                    Mig(iiRow + 1).GcMcgDanga = Mig(iiRow).GcMcgDanga
                    Mig(iiRow + 1).GcMcgGDanga = Mig(iiRow).GcMcgGDanga
                    Mig(iiRow + 1).GcMcgHab = Mig(iiRow).GcMcgHab
                    Mig(iiRow + 1).GcMcgGum = Mig(iiRow).GcMcgGum
                    Mig(iiRow + 1).GcMcgBuga = Mig(iiRow).GcMcgBuga
                    Mig(iiRow + 1).GcMcgNtx = Mig(iiRow).GcMcgNtx
                    Mig(iiRow + 1).GcMcgZtax = Mig(iiRow).GcMcgZtax
                    Mig(iiRow + 1).GiMcgPasonChk = Mig(iiRow).GiMcgPasonChk
                    Mig(iiRow + 1).GcMcgPDanga = Mig(iiRow).GcMcgPDanga
                    Mig(iiRow + 1).GcMcgIik = Mig(iiRow).GcMcgIik
                    Mig(iiRow + 1).GcMcgChaek = Mig(iiRow).GcMcgChaek
                    Mig(iiRow + 1).GiMcgChaChk = Mig(iiRow).GiMcgChaChk
                    Mig(iiRow + 1).GiMcgSss1 = Mig(iiRow).GiMcgSss1
                    Mig(iiRow + 1).GiMcgSss2 = Mig(iiRow).GiMcgSss2
                    Mig(iiRow + 1).GiMcgSss3 = Mig(iiRow).GiMcgSss3
                    Mig(iiRow + 1).GiMcgSss4 = Mig(iiRow).GiMcgSss4
                    Mig(iiRow + 1).GiMcgSss5 = Mig(iiRow).GiMcgSss5
                    GcdNo(iiRow + 1) = GcdNo(iiRow)
                    GcdName(iiRow + 1) = GcdName(iiRow)
                    GcdKyg(iiRow + 1) = GcdKyg(iiRow)
                    GcdBarcode(iiRow + 1) = GcdBarcode(iiRow)
                    GcdTax(iiRow + 1) = GcdTax(iiRow)
                    GcdZtax(iiRow + 1) = GcdZtax(iiRow)
                    GcdBoxSu(iiRow + 1) = GcdBoxSu(iiRow)
                    TpsMeip1(iiRow + 1) = TpsMeip1(iiRow)
                    TpsMeip2(iiRow + 1) = TpsMeip2(iiRow)
                    TpsMech1(iiRow + 1) = TpsMech1(iiRow)
                    TpsMech2(iiRow + 1) = TpsMech2(iiRow)
                    TpsBarcode(iiRow + 1) = TpsBarcode(iiRow)

                    If cTempKey <> 0 Or cTempKey1 <> 0 Then
                        ' ftDisplayChtGods takes a 0-based grid index, so array row iiRow+1 is
                        ' shown as grid row iiRow.
                        ftDisplayChtGods(iiRow + 1 - 1)
                    End If
                Next iiRow
                ' Mig(iRow) still holds its old values here, because the loop copied it without
                ' overwriting it. It is now cleared to form the blank line.
                cTempKey = Mig(iRow).GcMcgGdsKey
                cTempKey1 = 0
                Mig(iRow).GcMcgGdsKey = 0
                Mig(iRow).GcMcgSu = 0
                Mig(iRow).GcMcgSu2 = 0
                Mig(iRow).GcMcgDanga = 0
                Mig(iRow).GcMcgGDanga = 0
                Mig(iRow).GcMcgHab = 0
                Mig(iRow).GcMcgGum = 0
                Mig(iRow).GcMcgBuga = 0
                Mig(iRow).GcMcgNtx = 0
                Mig(iRow).GcMcgZtax = 0
                Mig(iRow).GiMcgPasonChk = 0
                Mig(iRow).GcMcgPDanga = 0
                Mig(iRow).GcMcgIik = 0
                Mig(iRow).GcMcgChaek = 0
                Mig(iRow).GiMcgChaChk = 0
                Mig(iRow).GiMcgSss1 = 0
                Mig(iRow).GiMcgSss2 = 0
                Mig(iRow).GiMcgSss3 = 0
                Mig(iRow).GiMcgSss4 = 0
                Mig(iRow).GiMcgSss5 = 0
                GcdNo(iRow) = 0
                GcdName(iRow) = ""
                GcdKyg(iRow) = ""
                GcdBarcode(iRow) = ""
                GcdTax(iRow) = 0
                GcdZtax(iRow) = 0
                GcdBoxSu(iRow) = 0
                TpsMeip1(iRow) = 0
                TpsMeip2(iRow) = 0
                TpsMech1(iRow) = 0
                TpsMech2(iRow) = 0
                TpsBarcode(iRow) = ""

                ' cTempKey1 is 0, so the row is redrawn only if it held goods before it was
                ' cleared.
                If cTempKey <> 0 Or cTempKey1 <> 0 Then
                    ftDisplayChtGods(iRow - 1)
                End If

                ' Converts back to a 0-based index so the grid cursor lands on the new blank line.
                iRow = iRow - 1
                ftGotoDataGrid(iRow)
                ftGridSeltTitle()
            End If
        End If
        DataGrid1.Focus()

    End Sub

    ''' <summary>
    ''' Closes up the selected line by moving the rows below it up one slot and blanking row 150.
    ''' The shift runs only when the selected row's goods key is 0, and never for row 150.
    ''' </summary>
    Private Sub ChtEdtDelCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtEdtDelCmd.Click
        Dim iRow As Integer, iiRow As Integer, iCol As Integer
        Dim cTempKey As Decimal, cTempKey1 As Decimal

        iRow = DataGrid1.CurrentCell.RowNumber + 1
        iCol = DataGrid1.CurrentCell.ColumnNumber + 1

        If iRow < 1 Or iRow > 150 Then
        ElseIf iRow = 150 Then
        Else
            If Mig(iRow).GcMcgGdsKey <> 0 Then

            Else
                ' Ascending order reads each source row before it is overwritten. With iRow 4, row
                ' 5 moves to 4 first and row 150 moves to 149 last.
                For iiRow = iRow + 1 To 150
                    cTempKey = Mig(iiRow - 1).GcMcgGdsKey
                    cTempKey1 = Mig(iiRow).GcMcgGdsKey
                    Mig(iiRow - 1).GcMcgGdsKey = Mig(iiRow).GcMcgGdsKey
                    Mig(iiRow - 1).GcMcgSu = Mig(iiRow).GcMcgSu
                    Mig(iiRow - 1).GcMcgSu2 = Mig(iiRow).GcMcgSu2
                    Mig(iiRow - 1).GcMcgDanga = Mig(iiRow).GcMcgDanga
                    Mig(iiRow - 1).GcMcgGDanga = Mig(iiRow).GcMcgGDanga
                    Mig(iiRow - 1).GcMcgHab = Mig(iiRow).GcMcgHab
                    Mig(iiRow - 1).GcMcgGum = Mig(iiRow).GcMcgGum
                    Mig(iiRow - 1).GcMcgBuga = Mig(iiRow).GcMcgBuga
                    Mig(iiRow - 1).GcMcgNtx = Mig(iiRow).GcMcgNtx
                    Mig(iiRow - 1).GcMcgZtax = Mig(iiRow).GcMcgZtax
                    Mig(iiRow - 1).GiMcgPasonChk = Mig(iiRow).GiMcgPasonChk
                    Mig(iiRow - 1).GcMcgPDanga = Mig(iiRow).GcMcgPDanga
                    Mig(iiRow - 1).GcMcgIik = Mig(iiRow).GcMcgIik
                    Mig(iiRow - 1).GcMcgChaek = Mig(iiRow).GcMcgChaek
                    Mig(iiRow - 1).GiMcgChaChk = Mig(iiRow).GiMcgChaChk
                    Mig(iiRow - 1).GiMcgSss1 = Mig(iiRow).GiMcgSss1
                    Mig(iiRow - 1).GiMcgSss2 = Mig(iiRow).GiMcgSss2
                    Mig(iiRow - 1).GiMcgSss3 = Mig(iiRow).GiMcgSss3
                    Mig(iiRow - 1).GiMcgSss4 = Mig(iiRow).GiMcgSss4
                    Mig(iiRow - 1).GiMcgSss5 = Mig(iiRow).GiMcgSss5
                    GcdNo(iiRow - 1) = GcdNo(iiRow)
                    GcdName(iiRow - 1) = GcdName(iiRow)
                    GcdKyg(iiRow - 1) = GcdKyg(iiRow)
                    GcdBarcode(iiRow - 1) = GcdBarcode(iiRow)
                    GcdTax(iiRow - 1) = GcdTax(iiRow)
                    GcdZtax(iiRow - 1) = GcdZtax(iiRow)
                    GcdBoxSu(iiRow - 1) = GcdBoxSu(iiRow)
                    TpsMeip1(iiRow - 1) = TpsMeip1(iiRow)
                    TpsMeip2(iiRow - 1) = TpsMeip2(iiRow)
                    TpsMech1(iiRow - 1) = TpsMech1(iiRow)
                    TpsMech2(iiRow - 1) = TpsMech2(iiRow)
                    TpsBarcode(iiRow - 1) = TpsBarcode(iiRow)

                    If cTempKey <> 0 Or cTempKey1 <> 0 Then
                        ' iiRow-1 is the array target, and subtracting one more gives its 0-based
                        ' grid index.
                        ftDisplayChtGods(iiRow - 1 - 1)
                    End If
                Next iiRow
                ' After the shift, rows 149 and 150 hold the same data, so row 150 is blanked. It
                ' is redrawn as grid index 149 only if it held goods.
                cTempKey = Mig(150).GcMcgGdsKey
                cTempKey1 = 0
                Mig(150).GcMcgGdsKey = 0
                Mig(150).GcMcgSu = 0
                Mig(150).GcMcgSu2 = 0
                Mig(150).GcMcgDanga = 0
                Mig(150).GcMcgGDanga = 0
                Mig(150).GcMcgHab = 0
                Mig(150).GcMcgGum = 0
                Mig(150).GcMcgBuga = 0
                Mig(150).GcMcgNtx = 0
                Mig(150).GcMcgZtax = 0
                Mig(150).GiMcgPasonChk = 0
                Mig(150).GcMcgPDanga = 0
                Mig(150).GcMcgIik = 0
                Mig(150).GcMcgChaek = 0
                Mig(150).GiMcgChaChk = 0
                Mig(150).GiMcgSss1 = 0
                Mig(150).GiMcgSss2 = 0
                Mig(150).GiMcgSss3 = 0
                Mig(150).GiMcgSss4 = 0
                Mig(150).GiMcgSss5 = 0
                GcdNo(150) = 0
                GcdName(150) = ""
                GcdKyg(150) = ""
                GcdBarcode(150) = ""
                GcdTax(150) = 0
                GcdZtax(150) = 0
                GcdBoxSu(150) = 0
                TpsMeip1(150) = 0
                TpsMeip2(150) = 0
                TpsMech1(150) = 0
                TpsMech2(150) = 0
                TpsBarcode(150) = ""

                If cTempKey <> 0 Or cTempKey1 <> 0 Then
                    ftDisplayChtGods(149)
                End If

                iRow = iRow - 1
                ftGotoDataGrid(iRow)
                ftGridSeltTitle()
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
    ''' Opens goods details for the selected grid line, taking the goods number from grid column 7.
    ''' Val turns a blank or non-numeric cell into 0, which is ignored, and an empty grid is ignored
    ''' too.
    ''' </summary>
    Private Sub ftChtEnterRtn()
        Dim ikey As Decimal


        If DataGrid1.VisibleRowCount = 0 Then

        Else
            ikey = Val(DataGrid1(DataGrid1.CurrentCell.RowNumber, 7).ToString())
            If ikey = 0 Then

            Else
                GcGdsCodeNos = ikey
                mdiMain.GtRunGdsCode(0)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Rebuilds the chit totals in Mip from every Mig row with a nonzero goods key. Rows with key 0
    ''' count as empty even if amounts remain in them.
    ''' </summary>
    Private Sub ftComputeTotRtn()
        Dim i As Integer

        ' All sums are reset first so that repeated calls never double count. GcMctDc and
        ' GcMctJikup are not reset, because they are inputs to the balance computed below.
        Mip.GcMctHab = 0
        Mip.GcMctGum = 0
        Mip.GcMctBuga = 0
        Mip.GcMctNtx = 0
        Mip.GcMctZtax = 0
        Mip.GcMctMiji = 0
        Mip.GcMctBanpum = 0
        Mip.GcMctPason = 0
        Mip.GcMctIik = 0
        Mip.GcMctIrt1 = 0
        Mip.GcMctIrt2 = 0
        Mip.GcMctChaek = 0

        For i = 1 To 150
            If Mig(i).GcMcgGdsKey <> 0 Then
                Mip.GcMctGum = Mip.GcMctGum + Mig(i).GcMcgGum
                Mip.GcMctBuga = Mip.GcMctBuga + Mig(i).GcMcgBuga
                Mip.GcMctNtx = Mip.GcMctNtx + Mig(i).GcMcgNtx
                Mip.GcMctZtax = Mip.GcMctZtax + Mig(i).GcMcgZtax
                ' Negative line amounts are added into GcMctBanpum as well as into the category
                ' sums.
                If Mig(i).GcMcgHab < 0 Then
                    Mip.GcMctBanpum = Mip.GcMctBanpum + Mig(i).GcMcgHab
                End If
                ' GiMcgPasonChk is an integer flag; with Option Strict Off, any nonzero value
                ' counts as True.
                If Mig(i).GiMcgPasonChk Then
                    Mip.GcMctPason = Mip.GcMctPason + Mig(i).GcMcgHab
                End If
                Mip.GcMctIik = Mip.GcMctIik + Mig(i).GcMcgIik
                Mip.GcMctChaek = Mip.GcMctChaek + Mig(i).GcMcgChaek
            End If
        Next i

        ' The total is rebuilt from the four category sums, not from the per-line GcMcgHab values.
        ' For example, Gum 1000, Buga 100, Ntx 0 and Ztax 0 give Hab 1100; with Dc 50 and Jikup 0,
        ' Miji is 1050.
        Mip.GcMctHab = Mip.GcMctGum + Mip.GcMctBuga + Mip.GcMctNtx + Mip.GcMctZtax
        Mip.GcMctMiji = Mip.GcMctHab - Mip.GcMctDc - Mip.GcMctJikup
        Dim wk As Decimal
        ' Both results, from GcPiik1 and GcPiik2, are clamped to the range -1000 to 1000. A result
        ' of 1500 is stored as 1000, and -2000 is stored as -1000.
        wk = GcPiik1(Mip.GcMctIik, Mip.GcMctHab)
        If wk < -1000 Then
            wk = -1000
        End If
        If wk > 1000 Then
            wk = 1000
        End If
        Mip.GcMctIrt1 = wk
        wk = GcPiik2(Mip.GcMctIik, Mip.GcMctHab)
        If wk < -1000 Then
            wk = -1000
        End If
        If wk > 1000 Then
            wk = 1000
        End If
        Mip.GcMctIrt2 = wk

    End Sub

    ''' <summary>
    ''' Commits the staged line in the fc/fi/fs fields to row fiEditRow of all parallel arrays.
    ''' Without a goods key it only returns focus to the first goods number box.
    ''' </summary>
    Private Sub ChtGdsEnterCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtGdsEnterCmd.Click
        Dim iRow As Integer

        If fcMcgGdsKey = 0 Then
            ChtGdsNo0Txt.Focus()
            Exit Sub
        End If

        If ChtGdsBpmChk.Checked = True Then
            fiMcgPasonChk = 1
        Else
            fiMcgPasonChk = 0
        End If

        Mig(fiEditRow).GcMcgGdsKey = fcMcgGdsKey
        Mig(fiEditRow).GcMcgSu = fcMcgSu
        Mig(fiEditRow).GcMcgSu2 = fcMcgSu2
        Mig(fiEditRow).GcMcgDanga = fcMcgDanga
        Mig(fiEditRow).GcMcgGDanga = fcMcgGDanga
        Mig(fiEditRow).GcMcgHab = fcMcgHab
        ' The amount goes into one branch only. With a nonzero Buga, the edited Gum and the Buga
        ' are stored. Otherwise the whole fcMcgHab goes to Ztax when both tax flags are 1, and to
        ' Ntx in every other case. For example, Hab 5000, Buga 0, GcdTax 1 and GcdZtax 0 store Ntx
        ' 5000.
        If fcMcgBuga <> 0 Then
            Mig(fiEditRow).GcMcgGum = fcMcgEdtGum
            Mig(fiEditRow).GcMcgBuga = fcMcgBuga
            Mig(fiEditRow).GcMcgNtx = 0
            Mig(fiEditRow).GcMcgZtax = 0
        Else
            Mig(fiEditRow).GcMcgGum = 0
            Mig(fiEditRow).GcMcgBuga = 0

            '[부가세가없음-20090529  -------
            If fiGcdTax = 1 And fiGcdZtax = 1 Then
                Mig(fiEditRow).GcMcgNtx = 0
                Mig(fiEditRow).GcMcgZtax = fcMcgHab
            Else
                Mig(fiEditRow).GcMcgNtx = fcMcgHab
                Mig(fiEditRow).GcMcgZtax = 0
            End If
            ']부가세가없음-20090529  -------
        End If
        Mig(fiEditRow).GiMcgPasonChk = fiMcgPasonChk
        Mig(fiEditRow).GcMcgPDanga = fcMcgPDanga
        Mig(fiEditRow).GcMcgIik = fcMcgIik
        Mig(fiEditRow).GcMcgChaek = fcMcgChaek
        Mig(fiEditRow).GiMcgChaChk = fiMcgChaChk
        Mig(fiEditRow).GiMcgSss1 = fiMcgSss1
        Mig(fiEditRow).GiMcgSss2 = fiMcgSss2
        Mig(fiEditRow).GiMcgSss3 = fiMcgSss3
        Mig(fiEditRow).GiMcgSss4 = fiMcgSss4
        Mig(fiEditRow).GiMcgSss5 = fiMcgSss5
        GcdNo(fiEditRow) = fcGcdNo
        GcdName(fiEditRow) = fsGcdName
        GcdKyg(fiEditRow) = fsGcdKyg
        GcdBarcode(fiEditRow) = fsGcdBarcode
        GcdTax(fiEditRow) = fiGcdTax
        GcdZtax(fiEditRow) = fiGcdZtax
        GcdBoxSu(fiEditRow) = fcGcdBoxSu
        TpsMeip1(fiEditRow) = fcTpsMeip1
        TpsMeip2(fiEditRow) = fcTpsMeip2
        TpsMech1(fiEditRow) = fcTpsMech1
        TpsMech2(fiEditRow) = fcTpsMech2
        TpsBarcode(fiEditRow) = fsTpsBarcode

        ' fiGodsInput 0 means continuous entry: after the line is saved, the next empty row below
        ' it is opened for editing. Any other value closes the panel after one line.
        If fiGodsInput = 0 Then
            ' The form is disabled while the totals and the grid are refreshed, so clicks and keys
            ' cannot reach it during the update. Each path re-enables it before leaving.
            Me.Enabled = False
            Call GtMouseWait(1)
            Call GtDoEvents()
            Call ftComputeTotRtn()
            Call ftDisplayChtGods(fiEditRow - 1)
            Call ftGotoDataGrid(fiEditRow - 1)
            Call ftGridSeltTitle()
            ' fiGetNextSpaceRow returns 0 when no empty row follows. The If treats 0 as False and
            ' closes the panel instead.
            iRow = fiGetNextSpaceRow(fiEditRow)
            If iRow Then
                DataGrid1.UnSelect(fiEditRow - 1)
                Call ftGotoDataGrid(iRow - 1)
                Call ftGridSeltTitle()
                Call GtMouseWait(0)
                Me.Enabled = True
                ftGdsEditExecute()
            Else
                Call GtMouseWait(0)
                Me.Enabled = True
                GdsInputFme.Visible = False
                DataGrid1.Focus()
            End If
        Else
            Me.Enabled = False
            Call GtMouseWait(1)
            Call GtDoEvents()
            Call ftComputeTotRtn()
            Call ftDisplayChtGods(fiEditRow - 1)
            Call ftGotoDataGrid(fiEditRow - 1)
            Call ftGridSeltTitle()
            Call GtMouseWait(0)
            Me.Enabled = True
            GdsInputFme.Visible = False
            DataGrid1.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Scans forward from the row after iRow and returns the first row up to 150 whose goods key is
    ''' 0, or 0 if there is none. From row 5, with row 6 filled and row 7 empty, it returns 7; from
    ''' row 150 it returns 0 at once. iRow is passed ByVal, so the caller's row is unchanged.
    ''' </summary>
    Private Function fiGetNextSpaceRow(ByVal iRow As Integer) As Integer
        Dim irtn As Integer

        irtn = 0
        Do
            iRow = iRow + 1
            If iRow > 150 Then
                Exit Do
            ElseIf Mig(iRow).GcMcgGdsKey = 0 Then
                irtn = iRow
                Exit Do
            End If
        Loop
        fiGetNextSpaceRow = irtn

    End Function

    Private Sub ChtGdsTaxCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtGdsTaxCmd.Click

        If Not (GdsInputExtFme.Visible) Then
            GdsInputExtFme.Visible = True
        Else
            GdsInputExtFme.Visible = False
        End If

    End Sub

    Private Sub ChtGdsViewCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtGdsViewCmd.Click

        If fcMcgGdsKey = 0 Then

        Else
            ' Passes the staged goods number through the same global, GcGdsCodeNos, that
            ' ftChtEnterRtn sets from the grid before calling GtRunGdsCode.
            GcGdsCodeNos = fcGcdNo
            mdiMain.GtRunGdsCode(0)
        End If

    End Sub

    Private Sub ChtGdsHelpCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtGdsHelpCmd.Click

        ftGdsHelpRtn()

    End Sub

    ''' <summary>
    ''' Opens the goods search dialog with sStr as the initial search text. When a pick is
    ''' confirmed, it loads the three goods number boxes and looks the goods up.
    ''' </summary>
    Private Sub ftGdsHelpRtn(Optional ByVal sStr As String = "")

        ' fiGdsHelpRun blocks re-entry, for example from F1 and the help button while this routine
        ' is still running.
        If fiGdsHelpRun = 0 Then
            fiGdsHelpRun = 1
            ' The dialog is configured through shared globals: mode 2, this chit's Mip.GcMctTrsKey
            ' and the search text.
            GiGdsHelpTrs = 2
            GcGdsHelpTrs = Mip.GcMctTrsKey
            GsGdsHelpStr = sStr
            ' When GiRunGdsHelp is already set, the dialog is not shown again and GiGdsHelpFlg is
            ' forced to 0, so the block below is skipped as if the user had cancelled.
            If GiRunGdsHelp = 0 Then
                GiRunGdsHelp = 1
                GdsHelpFrm.ShowDialog()
            Else
                GiGdsHelpFlg = 0
            End If
            If GiGdsHelpFlg = 1 Then
                ChtGdsNo0Txt.Text = GsCstr(GiGdsHelpNo0, 1)
                ChtGdsNo1Txt.Text = GsCstr(GiGdsHelpNo1, 1)
                ChtGdsNo2Txt.Text = GsCstr(GiGdsHelpNo2, 1)
                Me.Enabled = False
                Call GtMouseWait(1)
                Call GtDoEvents()
                Call ftDisplayGdsName()
                Call GtMouseWait(0)
                Me.Enabled = True
                ChtGdsSuTxt.Focus()
            End If
            ' Cleared on every path so that the next call can open the dialog again.
            fiGdsHelpRun = 0
        End If

    End Sub

    ''' <summary>
    ''' Runs the on-screen keyboard for the first goods number box. It interprets the returned text
    ''' in this order: as a three-part goods number, then as a search string, then as a barcode.
    ''' </summary>
    Private Sub ChtGdsNo0Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtGdsNo0Cmd.Click
        Dim sSeek As String, sGcdName As String, lTest As Decimal
        Dim sSvNo0 As String


        ' The original text is kept so that the box can be restored when the input turns into a
        ' search instead of a goods number.
        sSvNo0 = Trim(ChtGdsNo0Txt.Text)

        GsKeyBoardStr = Trim(ChtGdsNo0Txt.Text)
        ' Uses the same run-flag guard as the help dialog: if the keyboard is already marked as
        ' running, GiKeyBoardFlg is forced to 0 and the input is treated as cancelled.
        If GiRunKeyBoard = 0 Then
            GiRunKeyBoard = 1
            KeyBoardFrm.ShowDialog()
        Else
            GiKeyBoardFlg = 0
        End If
        If GiKeyBoardFlg = 1 Then
            ' The parse result is read back from GiGetGdsNo0, GiGetGdsNo1 and GiGetGdsNo2; a
            ' nonzero first part fills all three boxes.
            Call GtGetStringToNum334(GsKeyBoardStr, 0)
            If GiGetGdsNo0 Then
                ChtGdsNo0Txt.Text = GsCstr(GiGetGdsNo0, 1)
                ChtGdsNo1Txt.Text = GsCstr(GiGetGdsNo1, 1)
                ChtGdsNo2Txt.Text = GsCstr(GiGetGdsNo2, 1)
            Else
                ' The text is trimmed by GsGetStringTrim with 30 before it is tested as a search
                ' string. A nonempty seek string restores the old box text and opens the help
                ' dialog instead.
                ChtGdsNo0Txt.Text = GsGetStringTrim(GsKeyBoardStr, 30)
                sSeek = GsTextToSeekString(ChtGdsNo0Txt.Text)
                If sSeek <> "" Then
                    ChtGdsNo0Txt.Text = sSvNo0
                    ftGdsHelpRtn(sSeek)
                    Exit Sub
                Else
                    ' Texts of 5 or more characters are tried as barcodes. Shorter ones fall
                    ' through to the name lookup as typed.
                    If GoLen(ChtGdsNo0Txt.Text) >= 5 Then
                        lTest = GcGetGdsBarcode(ChtGdsNo0Txt.Text)
                        If lTest Then
                            ' The found key is formatted by GsNos10 and split at characters 1-3,
                            ' 4-6 and 7-10. For example, "0120030045" yields 12, 3 and 45, each
                            ' then formatted by GsCstr.
                            sGcdName = GsNos10(lTest, 0)
                            ChtGdsNo0Txt.Text = GsCstr(Val(GsMid(sGcdName, 1, 3)), 1)
                            ChtGdsNo1Txt.Text = GsCstr(Val(GsMid(sGcdName, 4, 3)), 1)
                            ChtGdsNo2Txt.Text = GsCstr(Val(GsMid(sGcdName, 7, 4)), 1)
                        Else
                            ' An unknown barcode shorter than 13 characters goes to the help
                            ' dialog as search text. One of 13 or more characters leaves focus in
                            ' the box with its old text and skips the lookup.
                            sSeek = ChtGdsNo0Txt.Text
                            ChtGdsNo0Txt.Text = sSvNo0
                            If GoLen(sSeek) < 13 Then
                                ftGdsHelpRtn(sSeek)
                                Exit Sub
                            End If


                            ChtGdsNo0Txt.Focus()
                            Exit Sub
                        End If
                    End If
                End If
            End If
            Me.Enabled = False
            Call GtMouseWait(1)
            Call GtDoEvents()
            Call ftDisplayGdsName()
            Call GtMouseWait(0)
            Me.Enabled = True
            ' After the lookup, focus moves to the quantity box when a goods number was parsed or
            ' goods were found. It moves to the second number box when fcMcgGdsKey is still 0.
            If GiGetGdsNo0 <> 0 Then
                ChtGdsSuTxt.Focus()
            Else
                If fcMcgGdsKey = 0 Then
                    ChtGdsNo1Txt.Focus()
                Else
                    ChtGdsSuTxt.Focus()
                End If
            End If
        Else
            ChtGdsNo0Txt.Focus()
        End If

    End Sub

    Private Sub ChtGdsNo0Txt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtGdsNo0Txt.GotFocus

        ' fiSw 0 marks that no key has been pressed since the box got focus. The value present on
        ' entry is saved in fiBakGdsNo0.
        fiSw = 0
        ChtGdsNo0Txt.BackColor = Color.Yellow
        fiBakGdsNo0 = GiStrToInteger3(ChtGdsNo0Txt.Text)

    End Sub

    Private Sub ChtGdsNo0Txt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChtGdsNo0Txt.KeyDown

        fsCc = ftKeyChar(e.KeyCode)
        ' Only the first key after focus is checked. A digit, '.', '+' or '-' clears the box, so
        ' typing replaces the old number instead of appending to it.
        If fiSw = 0 Then
            If (fsCc >= "0" And fsCc <= "9") Or fsCc = "." Or fsCc = "+" Or fsCc = "-" Then
                ChtGdsNo0Txt.Text = ""
            End If
            fiSw = 1
        End If
        ' Escape moves to the exit button, Up keeps focus in this box, Enter moves to the second
        ' number box, Down moves to quantity, and F1 opens the search with no text.
        If e.KeyCode = Keys.Escape Then
            ChtGdsExitCmd.Focus()
        End If
        If e.KeyCode = Keys.Up Then
            ChtGdsNo0Txt.Focus()
        End If
        If e.KeyCode = Keys.Enter Then
            ChtGdsNo1Txt.Focus()
        End If
        If e.KeyCode = Keys.Down Then
            ChtGdsSuTxt.Focus()
        End If
        If e.KeyCode = Keys.F1 Then
            ftGdsHelpRtn()
        End If

    End Sub


End Class
