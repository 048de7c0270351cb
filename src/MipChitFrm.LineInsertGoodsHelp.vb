' Handles line editing on a chit grid of up to 150 goods rows: it inserts and removes blank lines,
' commits the goods-entry panel into a row, recomputes the chit totals, and drives the goods-code
' box through the on-screen keyboard, barcode lookup and goods help. Row data lives in Mig and in
' parallel arrays (GcdNo through TpsBarcode) indexed 1 to 150. DataGrid1 rows are 0-based, so
' every call to ftDisplayChtGods or ftGotoDataGrid passes the array index minus one. The entry
' panel works through fc/fi/fs buffer fields; ChtGdsEnterCmd_Click copies them into row fiEditRow
' and then calls ftComputeTotRtn before redrawing. The keyboard and help dialogs exchange input
' and results with this form through global flags and values.
Imports bbpdaapi
Imports System.Data.SqlClient
Imports System
Imports System.Data.SqlServerCe

Partial Public Class MipChitFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Opens a blank line at the current row by pushing that row and every row below it down one
    ''' slot. Nothing moves unless slot 150 is already empty, so no row is lost off the end.
    ''' </summary>
    Private Sub ChtEdtInsCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtEdtInsCmd.Click
        Dim iRow As Integer
        Dim iCnt As Integer
        Dim iCol As Integer
        Dim BiChk1 As Decimal
        Dim BiChk2 As Decimal

        '< Added 2011.01.25
        Dim BsGdsName As String, BsGdsKyg As String, BsGdsBarcode As String, BiGdsTax As Integer, BiGdsZtax As Integer, BcGdsBoxSu As Decimal
        Dim BcTpsMeip1 As Decimal, BcTpsMeip2 As Decimal, BcTpsMech1 As Decimal, BcTpsMech2 As Decimal, BsTpsBarcode As String
        '>

        iRow = DataGrid1.CurrentCell.RowNumber() + 1
        iCol = DataGrid1.CurrentCell.ColumnNumber() + 1

        ' iRow is the 1-based array index of the current grid row. Row 150 is excluded because
        ' there is no slot below it to push into.
        If iRow >= 1 And iRow <= 150 Then
            If iRow <> 150 Then
                If Mig(150).GcMcgGdsKey = 0 Then
                    ' Runs bottom-up so each row is copied before it is overwritten. For iRow = 3
                    ' it copies 149 to 150 first, then 148 to 149, and so on, ending with 3 to 4.
                    For iCnt = 149 To iRow Step -1
                        BiChk1 = Mig(iCnt + 1).GcMcgGdsKey
                        BiChk2 = Mig(iCnt).GcMcgGdsKey
                        Mig(iCnt + 1).GcMcgGdsKey = Mig(iCnt).GcMcgGdsKey
                        Mig(iCnt + 1).GcMcgSu = Mig(iCnt).GcMcgSu
                        Mig(iCnt + 1).GcMcgSu2 = Mig(iCnt).GcMcgSu2
                        Mig(iCnt + 1).GcMcgDanga = Mig(iCnt).GcMcgDanga
                        Mig(iCnt + 1).GcMcgGDanga = Mig(iCnt).GcMcgGDanga
                        Mig(iCnt + 1).GcMcgHab = Mig(iCnt).GcMcgHab
                        Mig(iCnt + 1).GcMcgGum = Mig(iCnt).GcMcgGum
                        Mig(iCnt + 1).GcMcgBuga = Mig(iCnt).GcMcgBuga
                        Mig(iCnt + 1).GcMcgNtx = Mig(iCnt).GcMcgNtx
                        Mig(iCnt + 1).GcMcgZtax = Mig(iCnt).GcMcgZtax
                        Mig(iCnt + 1).GiMcgPasonChk = Mig(iCnt).GiMcgPasonChk
                        Mig(iCnt + 1).GcMcgPDanga = Mig(iCnt).GcMcgPDanga '4.29
                        Mig(iCnt + 1).GcMcgIik = Mig(iCnt).GcMcgIik
                        Mig(iCnt + 1).GcMcgChaek = Mig(iCnt).GcMcgChaek
                        Mig(iCnt + 1).GiMcgChaChk = Mig(iCnt).GiMcgChaChk
                        Mig(iCnt + 1).GiMcgSss1 = Mig(iCnt).GiMcgSss1
                        Mig(iCnt + 1).GiMcgSss2 = Mig(iCnt).GiMcgSss2
                        Mig(iCnt + 1).GiMcgSss3 = Mig(iCnt).GiMcgSss3
                        Mig(iCnt + 1).GiMcgSss4 = Mig(iCnt).GiMcgSss4
                        Mig(iCnt + 1).GiMcgSss5 = Mig(iCnt).GiMcgSss5
                        GcdNo(iCnt + 1) = GcdNo(iCnt)
                        GcdName(iCnt + 1) = GcdName(iCnt)
                        GcdKyg(iCnt + 1) = GcdKyg(iCnt)
                        GcdBarcode(iCnt + 1) = GcdBarcode(iCnt)
                        GcdTax(iCnt + 1) = GcdTax(iCnt)
                        GcdZtax(iCnt + 1) = GcdZtax(iCnt)
                        GcdBoxSu(iCnt + 1) = GcdBoxSu(iCnt)
                        TpsMeip1(iCnt + 1) = TpsMeip1(iCnt)
                        TpsMeip2(iCnt + 1) = TpsMeip2(iCnt)
                        TpsMech1(iCnt + 1) = TpsMech1(iCnt)
                        TpsMech2(iCnt + 1) = TpsMech2(iCnt)
                        TpsBarcode(iCnt + 1) = TpsBarcode(iCnt)
                        ' Redraws grid row iCnt (the 0-based index of array slot iCnt + 1) only
                        ' when the slot held goods before the copy or receives goods now. Blank
                        ' rows that stay blank are not repainted.
                        If BiChk1 <> 0 Or BiChk2 <> 0 Then
                            ftDisplayChtGods(iCnt + 1 - 1) 'Project_Chit 6.18
                        End If
                    Next iCnt

                    ' Keeps the key the row had before it was cleared, so the row is repainted
                    ' only when it actually held goods.
                    BiChk1 = Mig(iRow).GcMcgGdsKey
                    BiChk2 = 0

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
                    Mig(iRow).GcMcgPDanga = 0 '4.29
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
                    If BiChk1 <> 0 Or BiChk2 <> 0 Then
                        ftDisplayChtGods(iRow - 1) 'Project_Chit 6.18
                    End If
                    ' Turns iRow into a 0-based grid index so that the new blank line becomes the
                    ' selected grid row.
                    iRow = iRow - 1

                    ftGotoDataGrid(iRow)

                    ftGridSeltTitle()
                End If
            End If
        End If
        DataGrid1.Focus()

    End Sub

    ''' <summary>
    ''' Pulls every row below the current row up one slot, which removes the current line, and
    ''' clears slot 150. It acts only when the current row has no goods key, so only an empty line
    ''' is removed this way.
    ''' </summary>
    Private Sub ChtEdtDelCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtEdtDelCmd.Click
        Dim iRow As Integer
        Dim iCnt As Integer
        Dim iCol As Integer
        Dim BiChk1 As Decimal
        Dim BiChk2 As Decimal

        '< Added 2011.01.25
        Dim BsGdsName As String, BsGdsKyg As String, BsGdsBarcode As String, BiGdsTax As Integer, BiGdsZtax As Integer, BcGdsBoxSu As Decimal
        Dim BcTpsMeip1 As Decimal, BcTpsMeip2 As Decimal, BcTpsMech1 As Decimal, BcTpsMech2 As Decimal, BsTpsBarcode As String
        '>

        iRow = DataGrid1.CurrentCell.RowNumber() + 1
        iCol = DataGrid1.CurrentCell.ColumnNumber() + 1

        If iRow >= 1 And iRow <= 150 Then
            If iRow <> 150 Then
                If Mig(iRow).GcMcgGdsKey = 0 Then
                    ' Runs top-down so each row moves up before the row beneath it overwrites its
                    ' old slot. For iRow = 3 it copies 4 to 3 first, then 5 to 4, and so on up to
                    ' 150 to 149.
                    For iCnt = iRow + 1 To 150
                        BiChk1 = Mig(iCnt - 1).GcMcgGdsKey
                        BiChk2 = Mig(iCnt).GcMcgGdsKey
                        Mig(iCnt - 1).GcMcgGdsKey = Mig(iCnt).GcMcgGdsKey
                        Mig(iCnt - 1).GcMcgSu = Mig(iCnt).GcMcgSu
                        Mig(iCnt - 1).GcMcgSu2 = Mig(iCnt).GcMcgSu2
                        Mig(iCnt - 1).GcMcgDanga = Mig(iCnt).GcMcgDanga
                        Mig(iCnt - 1).GcMcgGDanga = Mig(iCnt).GcMcgGDanga
                        Mig(iCnt - 1).GcMcgHab = Mig(iCnt).GcMcgHab
                        Mig(iCnt - 1).GcMcgGum = Mig(iCnt).GcMcgGum
                        Mig(iCnt - 1).GcMcgBuga = Mig(iCnt).GcMcgBuga
                        Mig(iCnt - 1).GcMcgNtx = Mig(iCnt).GcMcgNtx
                        Mig(iCnt - 1).GcMcgZtax = Mig(iCnt).GcMcgZtax
                        Mig(iCnt - 1).GiMcgPasonChk = Mig(iCnt).GiMcgPasonChk
                        Mig(iCnt - 1).GcMcgPDanga = Mig(iCnt).GcMcgPDanga '4.29
                        Mig(iCnt - 1).GcMcgIik = Mig(iCnt).GcMcgIik
                        Mig(iCnt - 1).GcMcgChaek = Mig(iCnt).GcMcgChaek
                        Mig(iCnt - 1).GiMcgChaChk = Mig(iCnt).GiMcgChaChk
                        Mig(iCnt - 1).GiMcgSss1 = Mig(iCnt).GiMcgSss1
                        Mig(iCnt - 1).GiMcgSss2 = Mig(iCnt).GiMcgSss2
                        Mig(iCnt - 1).GiMcgSss3 = Mig(iCnt).GiMcgSss3
                        Mig(iCnt - 1).GiMcgSss4 = Mig(iCnt).GiMcgSss4
                        Mig(iCnt - 1).GiMcgSss5 = Mig(iCnt).GiMcgSss5
                        GcdNo(iCnt - 1) = GcdNo(iCnt)
                        GcdName(iCnt - 1) = GcdName(iCnt)
                        GcdKyg(iCnt - 1) = GcdKyg(iCnt)
                        GcdBarcode(iCnt - 1) = GcdBarcode(iCnt)
                        GcdTax(iCnt - 1) = GcdTax(iCnt)
                        GcdZtax(iCnt - 1) = GcdZtax(iCnt)
                        GcdBoxSu(iCnt - 1) = GcdBoxSu(iCnt)
                        TpsMeip1(iCnt - 1) = TpsMeip1(iCnt)
                        TpsMeip2(iCnt - 1) = TpsMeip2(iCnt)
                        TpsMech1(iCnt - 1) = TpsMech1(iCnt)
                        TpsMech2(iCnt - 1) = TpsMech2(iCnt)
                        TpsBarcode(iCnt - 1) = TpsBarcode(iCnt)
                        If BiChk1 <> 0 Or BiChk2 <> 0 Then
                            ftDisplayChtGods(iCnt - 1 - 1) 'Project_Chit 6.18
                        End If
                    Next iCnt

                    ' Slot 150 is cleared because its contents were already copied into slot 149.
                    BiChk1 = Mig(150).GcMcgGdsKey
                    BiChk2 = 0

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
                    Mig(150).GcMcgPDanga = 0 '4.29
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
                    If BiChk1 <> 0 Or BiChk2 <> 0 Then
                        ftDisplayChtGods(150 - 1) 'Project_Chit 6.18
                    End If
                    ' The 0-based index of the same line, which now holds what used to be the row
                    ' below it.
                    iRow = iRow - 1

                    ftGotoDataGrid(iRow)

                    ftGridSeltTitle()
                End If
            End If
        End If
        DataGrid1.Focus()

    End Sub

    ''' <summary>
    ''' Opens the goods record of the selected grid row through ftChtEnterRtn.
    ''' </summary>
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
    ''' Passes the goods code of the selected grid row to the main window through GcGdsCodeNos and
    ''' then calls mdiMain.GtRunGdsCode(0).
    ''' </summary>
    Private Sub ftChtEnterRtn()
        Dim GcGdsCode As Decimal

        If DataGrid1.VisibleRowCount = 0 Then Exit Sub

        ' Column 7 of the grid holds the goods code. Val turns blank or non-numeric text into 0,
        ' so those rows leave through the next check.
        GcGdsCode = Val(DataGrid1.Item(DataGrid1.CurrentCell.RowNumber(), 7).ToString())
        If GcGdsCode = 0 Then Exit Sub

        GcGdsCodeNos = GcGdsCode
        mdiMain.GtRunGdsCode(0)
    End Sub

    ''' <summary>
    ''' Rebuilds the chit totals in Mip from every row that has a goods key. It also derives the net
    ''' amount and the two clamped ratio values.
    ''' </summary>
    Private Sub ftComputeTotRtn()
        Dim iCnt As Integer
        ' GcMctDc and GcMctJikup are not reset here because they are inputs to the net amount, not
        ' sums over the rows.
        Mip.GcMctHab = 0
        Mip.GcMctGum = 0
        Mip.GcMctBuga = 0
        Mip.GcMctNtx = 0 'added 2011.02.11
        Mip.GcMctZtax = 0 'added 2011.02.11
        Mip.GcMctMiji = 0
        Mip.GcMctBanpum = 0 'added 2011.02.11
        Mip.GcMctPason = 0 'added 2011.02.11
        Mip.GcMctIik = 0
        Mip.GcMctIrt1 = 0
        Mip.GcMctIrt2 = 0
        Mip.GcMctChaek = 0

        For iCnt = 1 To 150
            ' Rows whose key is 0 count as empty and add nothing to any total.
            If Mig(iCnt).GcMcgGdsKey <> 0 Then
                Mip.GcMctGum = Mip.GcMctGum + Mig(iCnt).GcMcgGum
                Mip.GcMctBuga = Mip.GcMctBuga + Mig(iCnt).GcMcgBuga
                Mip.GcMctNtx = Mip.GcMctNtx + Mig(iCnt).GcMcgNtx 'added 2011.02.11
                Mip.GcMctZtax = Mip.GcMctZtax + Mig(iCnt).GcMcgZtax 'added 2011.02.11
                ' GcMctBanpum adds up only negative row amounts. A row with a Hab of -300 adds
                ' -300, while positive rows leave it unchanged.
                If Mig(iCnt).GcMcgHab < 0 Then Mip.GcMctBanpum = Mip.GcMctBanpum + Mig(iCnt).GcMcgHab 'added 2011.02.11
                ' GcMctPason adds the full row amount of every row whose PasonChk flag is set,
                ' whether that amount is positive or negative.
                If Mig(iCnt).GiMcgPasonChk <> 0 Then Mip.GcMctPason = Mip.GcMctPason + Mig(iCnt).GcMcgHab 'added 2011.02.11
                Mip.GcMctIik = Mip.GcMctIik + Mig(iCnt).GcMcgIik
                Mip.GcMctChaek = Mip.GcMctChaek + Mig(iCnt).GcMcgChaek
            End If
        Next iCnt

        ' The total is built from the tax split, not from the rows' Hab values. Suppose a taxed
        ' row has Gum 1000 and Buga 100, and a second row has 500 in Ztax. The total is then 1000
        ' + 100 + 0 + 500 = 1600.
        Mip.GcMctHab = Mip.GcMctGum + Mip.GcMctBuga + Mip.GcMctNtx + Mip.GcMctZtax 'Modified 2011.02.11
        ' With a Hab of 1600, a GcMctDc of 100 and a GcMctJikup of 0, GcMctMiji becomes 1500.
        Mip.GcMctMiji = Mip.GcMctHab - Mip.GcMctDc - Mip.GcMctJikup

        Dim BcWiik As Decimal
        BcWiik = GcWiik1(Mip.GcMctIik, Mip.GcMctHab)
        ' The GcWiik1 result is clamped to the range -1000 to 1000. A result of 1234.5 is stored
        ' as 1000, and -2000 is stored as -1000.
        If BcWiik < -1000 Then BcWiik = -1000
        If BcWiik > 1000 Then BcWiik = 1000
        Mip.GcMctIrt1 = BcWiik

        BcWiik = GcWiik2(Mip.GcMctIik, Mip.GcMctHab)
        If BcWiik < -1000 Then BcWiik = -1000
        If BcWiik > 1000 Then BcWiik = 1000
        Mip.GcMctIrt2 = BcWiik
    End Sub

    ''' <summary>
    ''' Commits the goods-entry buffer into row fiEditRow. It then recomputes the totals, redraws
    ''' the row, and either moves on to the next empty row or closes the entry panel.
    ''' </summary>
    Private Sub ChtGdsEnterCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtGdsEnterCmd.Click
        ' Without a selected goods key nothing is written, and the cursor returns to the first
        ' code box.
        If fcMcgGdsKey = 0 Then
            ChtGdsNo0Txt.Focus()
            Exit Sub
        End If

        If ChtGdsBpmChk.Checked = True Then
            fiMcgPasonChk = 1
        Else
            fiMcgPasonChk = 0
        End If

        ' fiEditRow is a 1-based array index, which is why the grid calls below pass fiEditRow -
        ' 1.
        Mig(fiEditRow).GcMcgGdsKey = fcMcgGdsKey
        Mig(fiEditRow).GcMcgSu = fcMcgSu
        Mig(fiEditRow).GcMcgSu2 = fcMcgSu2
        Mig(fiEditRow).GcMcgDanga = fcMcgDanga
        Mig(fiEditRow).GcMcgGDanga = fcMcgGDanga
        Mig(fiEditRow).GcMcgHab = fcMcgHab

        ' Each row's amount goes into exactly one group. A non-zero Buga keeps the Gum/Buga pair
        ' and zeroes Ntx and Ztax. Otherwise the whole Hab goes to Ztax when both tax flags are 1,
        ' and to Ntx in every other case.
        If fcMcgBuga <> 0 Then
            Mig(fiEditRow).GcMcgGum = fcMcgEdtGum
            Mig(fiEditRow).GcMcgBuga = fcMcgBuga
            Mig(fiEditRow).GcMcgNtx = 0
            Mig(fiEditRow).GcMcgZtax = 0
        Else
            Mig(fiEditRow).GcMcgGum = 0
            Mig(fiEditRow).GcMcgBuga = 0
            If fiGcdTax = 1 And fiGcdZtax = 1 Then
                Mig(fiEditRow).GcMcgNtx = 0
                Mig(fiEditRow).GcMcgZtax = fcMcgHab
            Else
                Mig(fiEditRow).GcMcgNtx = fcMcgHab
                Mig(fiEditRow).GcMcgZtax = 0
            End If
        End If

        Mig(fiEditRow).GiMcgPasonChk = fiMcgPasonChk
        Mig(fiEditRow).GcMcgPDanga = fcMcgPDanga '4.29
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

        ' When fiGodsInput is 0, entry continues on the next empty row below this one. Any other
        ' value always closes the panel after the commit.
        If fiGodsInput = 0 Then
            ' The form stays disabled with a wait cursor while totals and the grid are refreshed,
            ' so clicks made during the update are not acted on.
            Me.Enabled = False
            GtMouseWait(1)  'Modified 7.26.2014
            GtDoEvents()    'Modified 7.26.2014
            ' Totals are recomputed before the row is redrawn and selected, so the screen shows
            ' the updated figures.
            ftComputeTotRtn()
            ftDisplayChtGods(fiEditRow - 1) 'Project_Chit 6.18
            ftGotoDataGrid(fiEditRow - 1)

            ftGridSeltTitle()
            ' A return of 0 means no empty row exists after fiEditRow, so the panel closes
            ' instead.
            Dim GiSpaceRow As Integer : GiSpaceRow = fiGetNextSpaceRow(fiEditRow) 'Bf Modify

            If GiSpaceRow <> 0 Then 'Bf Modify
                ' The committed row is unselected before the grid moves on, leaving only the next
                ' empty row highlighted.
                DataGrid1.UnSelect(fiEditRow - 1)  'Modified 9.30.2014
                ftGotoDataGrid(GiSpaceRow - 1)     'Modified 9.30.2014
                ftGridSeltTitle()
                ' The cursor and the form are restored before ftGdsEditExecute runs for the new
                ' row, so the form is usable again at that point.
                GtMouseWait(0)                     'Modified 7.26.2014
                Me.Enabled = True
                ftGdsEditExecute()
            Else
                GtMouseWait(0)  'Modified 7.26.2014
                Me.Enabled = True
                GdsInputFme.Visible = False
                DataGrid1.Focus()
            End If
        Else
            Me.Enabled = False
            GtMouseWait(1)  'Modified 7.26.2014
            GtDoEvents()    'Modified 7.26.2014
            ftComputeTotRtn()
            ftDisplayChtGods(fiEditRow - 1) 'Project_Chit 6.18
            ftGotoDataGrid(fiEditRow - 1)
            ftGridSeltTitle()
            GtMouseWait(0)  'Modified 7.26.2014
            Me.Enabled = True
            GdsInputFme.Visible = False
            DataGrid1.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Returns the 1-based index of the first row after iRow whose goods key is 0, or 0 if there is
    ''' none. With iRow = 5, a filled row 6 and an empty row 7, it returns 7. With iRow = 150 it
    ''' returns 0 at once.
    ''' </summary>
    Private Function fiGetNextSpaceRow(ByVal iRow As Integer) As Integer 'Bf Modify 9.30.2014
        Dim iCnt As Integer : iCnt = 0

        Do
            iRow = iRow + 1

            ' Stops once the index passes 150, leaving the result at 0.
            If iRow <= 150 Then
                If Mig(iRow).GcMcgGdsKey = 0 Then
                    iCnt = iRow
                    Exit Do
                End If
            Else
                Exit Do
            End If
        Loop

        fiGetNextSpaceRow = iCnt
    End Function

    ''' <summary>
    ''' Shows the extended input frame if it is hidden and hides it if it is visible.
    ''' </summary>
    Private Sub ChtGdsTaxCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtGdsTaxCmd.Click
        If GdsInputExtFme.Visible = False Then
            GdsInputExtFme.Visible = True
        Else
            GdsInputExtFme.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Opens the goods record held in the entry buffer rather than the selected grid row. It uses
    ''' the same GcGdsCodeNos handoff as ftChtEnterRtn.
    ''' </summary>
    Private Sub ChtGdsViewCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtGdsViewCmd.Click
        Dim GcGdsCode As Decimal

        If fcMcgGdsKey = 0 Then Exit Sub

        GcGdsCode = fcGcdNo
        GcGdsCodeNos = GcGdsCode
        mdiMain.GtRunGdsCode(0)
    End Sub

    Private Sub ChtGdsHelpCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtGdsHelpCmd.Click
        ftGdsHelpRtn()
    End Sub

    ''' <summary>
    ''' Opens the goods help dialog with an optional search string. A chosen item fills the three
    ''' code boxes, looks up the goods name, and moves focus to the quantity box.
    ''' </summary>
    Private Sub ftGdsHelpRtn(Optional ByVal sStr As String = "")
        ' fiGdsHelpRun blocks a second call while one is already in progress, for example pressing
        ' F1 while the help is running. It is set back to 0 at the end of the call.
        If fiGdsHelpRun = 0 Then
            fiGdsHelpRun = 1
            GiGdsHelpTrs = 1
            GcGdsHelpTrs = Mip.GcMctTrsKey
            GsGdsHelpStr = sStr
            ' The dialog opens only when GiRunGdsHelp is 0. Otherwise GiGdsHelpFlg is forced to 0,
            ' so no old result is used.
            If GiRunGdsHelp = 0 Then
                GiRunGdsHelp = 1
                GdsHelpFrm.ShowDialog()
            Else
                GiGdsHelpFlg = 0
            End If
            ' A flag of 1 means an item was chosen, and its three code parts come back in
            ' GiGdsHelpNo0 to GiGdsHelpNo2.
            If GiGdsHelpFlg = 1 Then
                ChtGdsNo0Txt.Text = GsCstr(GiGdsHelpNo0, 1)
                ChtGdsNo1Txt.Text = GsCstr(GiGdsHelpNo1, 1)
                ChtGdsNo2Txt.Text = GsCstr(GiGdsHelpNo2, 1)
                Me.Enabled = False
                GtMouseWait(1)  'Modified 7.26.2014
                GtDoEvents()    'Modified 7.26.2014
                ftDisplayGdsName()
                GtMouseWait(0)  'Modified 7.26.2014
                Me.Enabled = True
                ChtGdsSuTxt.Focus()
            End If
            fiGdsHelpRun = 0
        End If
    End Sub

    ''' <summary>
    ''' Edits the first code box through the on-screen keyboard. The result is read as a three-part
    ''' goods code, a search string, or a barcode, and goods-name lookup or the help dialog follows.
    ''' </summary>
    Private Sub ChtGdsNo0Cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtGdsNo0Cmd.Click
        Dim GcGdsBarcode As Decimal
        Dim sRtn As String
        Dim sBackData As String

        ' Keeps the original text so it can be put back when the input turns into a help search or
        ' an unknown barcode.
        sBackData = Trim(ChtGdsNo0Txt.Text)
        GsKeyBoardStr = Trim(ChtGdsNo0Txt.Text)
        ' The same one-at-a-time guard as the help dialog: when the keyboard is already open, the
        ' flag is forced to 0 and the input is ignored.
        If GiRunKeyBoard = 0 Then
            GiRunKeyBoard = 1
            KeyBoardFrm.ShowDialog()
        Else
            GiKeyBoardFlg = 0
        End If
        If GiKeyBoardFlg = 1 Then
            ' Splits the typed text into GiGetGdsNo0 to GiGetGdsNo2. A non-zero first part means a
            ' code was recognised and fills all three boxes.
            GtGetStringToNum334(GsKeyBoardStr, 0)
            If GiGetGdsNo0 <> 0 Then
                ChtGdsNo0Txt.Text = GsCstr(GiGetGdsNo0, 1)
                ChtGdsNo1Txt.Text = GsCstr(GiGetGdsNo1, 1)
                ChtGdsNo2Txt.Text = GsCstr(GiGetGdsNo2, 1)
            Else
                ' Other text is cut to 30 characters. If GsTextToSeekString makes a search string
                ' from it, the help dialog opens with that string and the name lookup below is
                ' skipped.
                ChtGdsNo0Txt.Text = GsGetStringTrim(GsKeyBoardStr, 30)
                sRtn = GsTextToSeekString(ChtGdsNo0Txt.Text)
                If sRtn <> "" Then
                    ChtGdsNo0Txt.Text = sBackData
                    Call ftGdsHelpRtn(sRtn)
                    GoTo ExitLine
                End If
                'bf Modify 7.12.2015
                If GoLen(ChtGdsNo0Txt.Text) >= 5 Then
                    ' Input of five or more characters is tried as a barcode. Shorter text goes
                    ' straight on to the name lookup.
                    GcGdsBarcode = GcGetGdsBarcode(ChtGdsNo0Txt.Text)
                    If GcGdsBarcode <> 0 Then
                        ' Characters 1 to 3, 4 to 6 and 7 to 10 of the formatted key become the
                        ' three code parts. Each part passes through Val, so "012" becomes 12.
                        sRtn = GsNos10(GcGdsBarcode, 0)
                        ChtGdsNo0Txt.Text = GsCstr(Val(GsMid(sRtn, 1, 3)), 1) '31-3 Changed Notation
                        ChtGdsNo1Txt.Text = GsCstr(Val(GsMid(sRtn, 4, 3)), 1) '31-3 Changed Notation
                        ChtGdsNo2Txt.Text = GsCstr(Val(GsMid(sRtn, 7, 4)), 1) '31-3 Changed Notation
                    Else
                        sRtn = ChtGdsNo0Txt.Text
                        ChtGdsNo0Txt.Text = sBackData
                        ' An unknown barcode shorter than 13 characters is sent to help as a
                        ' search string. Anything longer only returns focus to the code box.
                        If GoLen(sRtn) < 13 Then
                            Call ftGdsHelpRtn(sRtn)
                            GoTo ExitLine
                        End If
                        ChtGdsNo0Txt.Focus()
                        GoTo ExitLine
                    End If
                End If 'bf Modify 7.12.2015
            End If
            ' Looks up the goods name for the codes now in the boxes, with the form disabled while
            ' the lookup runs.
            Me.Enabled = False
            GtMouseWait(1)  'Modified 7.26.2014
            GtDoEvents()    'Modified 7.26.2014
            ftDisplayGdsName()
            GtMouseWait(0)  'Modified 7.26.2014
            Me.Enabled = True
            ' Focus goes to the quantity box when a code was parsed or a goods key was found, and
            ' to the second code box otherwise.
            If GiGetGdsNo0 <> 0 Then
                ChtGdsSuTxt.Focus()
            Else
                If fcMcgGdsKey <> 0 Then
                    ChtGdsSuTxt.Focus()
                Else
                    ChtGdsNo1Txt.Focus()
                End If
            End If
        Else
            ' The keyboard was cancelled or could not open, so focus returns to the code box and
            ' the text is left unchanged.
            ChtGdsNo0Txt.Focus()
        End If
ExitLine:
    End Sub

    ''' <summary>
    ''' Highlights the box and resets fiSw so the first key pressed can replace the old text. It
    ''' also keeps the box's numeric value in fiBakGdsNo0.
    ''' </summary>
    Private Sub ChtGdsNo0Txt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtGdsNo0Txt.GotFocus
        fiSw = 0
        ChtGdsNo0Txt.BackColor = Color.Yellow
        fiBakGdsNo0 = GiStrToInteger3(ChtGdsNo0Txt.Text)
    End Sub

    Private Sub ChtGdsNo0Txt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChtGdsNo0Txt.KeyDown
        If fiSw = 0 Then
            ' The first digit, period, plus or minus key after focus clears the box. KeyDown fires
            ' before the character is inserted, so the typed character replaces the old code
            ' instead of being added to it.
            If (e.KeyCode >= Keys.D0 And e.KeyCode <= Keys.D9 And Not e.Shift) Or (e.KeyCode >= Keys.NumPad0 And e.KeyCode <= Keys.NumPad9) _
               Or e.KeyCode = Keys.OemPeriod Or e.KeyCode = Keys.Decimal Or e.KeyCode = Keys.Add Or (e.KeyCode = Keys.Oemplus And e.Shift) _
               Or e.KeyCode = Keys.Subtract Or e.KeyCode = Keys.OemMinus Then
                ChtGdsNo0Txt.Text = ""
            End If
            ' Set after the first key of any kind, so later keys edit the text normally.
            fiSw = 1
        End If

        ' Escape goes to the exit button, Enter to the second code box, and Down to the quantity
        ' box. Up keeps focus here.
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

        ' F1 opens goods help with no search string.
        If e.KeyCode = Keys.F1 Then
            ftGdsHelpRtn()
        End If
    End Sub


End Class
