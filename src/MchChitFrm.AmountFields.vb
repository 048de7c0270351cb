' Keeps the quantity and amount fields of the chit form in step with each other: box count, loose
' piece count, total quantity, unit prices, and the amount, tax and margin figures derived from
' them. Each editable text box follows the same cycle. GotFocus highlights it and resets fiSw,
' KeyDown clears the old text on the first numeric key and moves focus, and LostFocus or the
' on-screen keyboard button parses the text into its fcMcg field after saving the previous value
' in the matching fcBak field. The ftDisplayGds routines then reformat the field and, only when
' the value differs from its backup, run a fixed chain of ftCompute routines that rederive the
' dependent form-level fields and redisplay them. The order of each chain matters because every
' routine reads fields written by the one before it.
Imports System.Data.SqlClient
Imports System.Data.SqlServerCe
Imports bbpdaapi.bbpdafunc

Partial Public Class MchChitFrm
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Splits the total quantity fcMcgSu into whole boxes and leftover pieces using fcGcdBoxSu per
    ''' box. It works on magnitudes and restores the sign afterwards, so both parts share the sign
    ''' of the total. Example: fcMcgSu = -25 and fcGcdBoxSu = 12 give 25 / 12 taken to 0 places = 2
    ''' boxes and 25 - 24 = 1 piece, which then become -2 and -1. A zero box size forces both parts
    ''' to 0 instead of dividing. A nonzero iDispNot updates the fields without redisplaying them.
    ''' </summary>
    Private Sub ftComputeBoxEaRtn(Optional ByVal iDispNot As Integer = 0)
        If fcGcdBoxSu = 0 Then
            fcMcgBox = 0
            fcMcgEa = 0
        Else
            fcMcgBox = GcDiv(GcAbs(fcMcgSu), GcAbs(fcGcdBoxSu), 0)
            fcMcgEa = GcSub(GcAbs(fcMcgSu), GcMul(GcAbs(fcMcgBox), GcAbs(fcGcdBoxSu), 1), 1)
            If fcMcgSu < 0 Then
                fcMcgBox = GcMul(fcMcgBox, -1, 1)
                fcMcgEa = GcMul(fcMcgEa, -1, 1)
            End If
        End If
        If iDispNot = 0 Then
            ftDisplayGdsBox()
            ftDisplayGdsEa()
        End If
    End Sub

    ''' <summary>
    ''' Inverse of the split above: fcMcgSu = fcMcgBox * fcGcdBoxSu + fcMcgEa, so 2 boxes of 12 plus
    ''' 1 piece gives 25. When the box size is 0 the total becomes 0 even if loose pieces were
    ''' entered, so the piece count alone never yields a quantity.
    ''' </summary>
    Private Sub ftComputeSuRtn(Optional ByVal iDispNot As Integer = 0)
        If fcGcdBoxSu = 0 Then
            fcMcgSu = 0
        Else
            fcMcgSu = GcAdd(GcMul(fcMcgBox, fcGcdBoxSu, 2), fcMcgEa, 2)
        End If
        If iDispNot = 0 Then
            ftDisplaygdsSu()
        End If
    End Sub
    ''' <summary>
    ''' Derives the unit price fcMcgDanga from the amount fcMcgHab and the quantity fcMcgSu, the
    ''' reverse of ftComputeHabRtn.
    ''' </summary>
    Private Sub ftComputeDangaRtn(Optional ByVal iDispNot As Integer = 0)
        fcMcgDanga = GcDiv(fcMcgHab, fcMcgSu, 2)
        If iDispNot = 0 Then
            ftDisplayGdsDanga()
        End If
    End Sub
    ''' <summary>
    ''' The amount is quantity times fcMcgDanga, kept at 0 places, so any change to the quantity or
    ''' price must be followed by this call.
    ''' </summary>
    Private Sub ftComputeHabRtn(Optional ByVal iDispNot As Integer = 0)
        fcMcgHab = GcMul(fcMcgSu, fcMcgDanga, 0)
        If iDispNot = 0 Then
            ftDisplayGdsHab()
        End If
    End Sub
    ''' <summary>
    ''' Same pair of relations as the two routines above, applied to the fcMcgGDanga price and the
    ''' fcMcgEdtGum amount.
    ''' </summary>
    Private Sub ftComputeGDangaRtn()
        fcMcgGDanga = GcDiv(fcMcgEdtGum, fcMcgSu, 2)
        ftDisplayGdsGDanga()
    End Sub
    Private Sub ftComputeGumRtn()
        fcMcgEdtGum = GcMul(fcMcgSu, fcMcgGDanga, 0)
        ftDisplayGdsGum()
    End Sub
    Private Sub ftComputeBugaRtn()
        ' Because fiGsBgBanol is set to 1 just above, the branch that adds 0.5 is the one taken in
        ' this routine whenever tax applies.
        fiGsBgBanol = 1
        ' Tax is charged only when fiGcdTax is 0. It is one tenth of the supply amount being edited,
        ' with 0.5 added before it is reduced to 0 decimals.
        If fiGcdTax = 0 Then
            If fiGsBgBanol = 0 Then
                fcMcgBuga = GcDiv(fcMcgEdtGum, 10, 0)
            Else
                fcMcgBuga = GcAdd(GcDiv(fcMcgEdtGum, 10, 2), 0.5, 0)
            End If
        Else
            fcMcgBuga = 0
        End If
        ftDisplayGdsBuga()
    End Sub
    ''' <summary>
    ''' The total amount is rebuilt as fcMcgEdtGum plus fcMcgBuga, so ftComputeBugaRtn must run
    ''' first for the tax used here to be current.
    ''' </summary>
    Private Sub ftComputeTHabRtn()
        fcMcgHab = GcAdd(fcMcgEdtGum, fcMcgBuga, 0)
        ftDisplayGdsHab()
    End Sub

    ''' <summary>
    ''' Splits the total fcMcgHab back into fcMcgEdtGum and fcMcgBuga. When fiGcdTax is 0, the base
    ''' is the total divided by 11/10 with 0.5 added. The tax is then taken as the remainder rather
    ''' than computed on its own, so base plus tax comes back to fcMcgHab. Otherwise the whole total
    ''' is the base, tax is 0 and fcMcgGDanga simply copies fcMcgDanga.
    ''' </summary>
    Private Sub ftComputeGtaxRtn(Optional ByVal iDispNot As Integer = 0)

        If fiGcdTax = 0 Then
            fcMcgEdtGum = GcAdd(GcDiv(fcMcgHab, (11 / 10), 2), 0.5, 0)
            fcMcgBuga = GcSub(fcMcgHab, fcMcgEdtGum, 0)
            fcMcgGDanga = GcDiv(fcMcgEdtGum, fcMcgSu, 2)
        Else
            fcMcgEdtGum = fcMcgHab
            fcMcgBuga = 0
            fcMcgGDanga = fcMcgDanga
        End If

        If iDispNot = 0 Then
            ftDisplayGdsGDanga()
            ftDisplayGdsGum()
            ftDisplayGdsBuga()
        End If
    End Sub
    ''' <summary>
    ''' Rebuilds the total from base and tax and then rederives fcMcgDanga from it, the opposite
    ''' direction to ftComputeGtaxRtn.
    ''' </summary>
    Private Sub ftComputeGhabRtn()
        fcMcgHab = GcAdd(fcMcgEdtGum, fcMcgBuga, 0)

        fcMcgDanga = GcDiv(fcMcgHab, fcMcgSu, 2)
        ftDisplayGdsDanga()
        ftDisplayGdsHab()
    End Sub

    ' idispNot  1:실시간의이익율 비표시 
    Private Sub ftComputeIikRtn(Optional ByVal iDispNot As Integer = 0)
        ' Decides which reference price fcMcgPDanga the margin fcMcgIik is measured against, then
        ' derives the two rates and the gap from the fcGcdMech bounds. The Mech backups are
        ' locals, so the fallbacks below leave the form-level fcGcdMech values untouched.
        Dim dMechBak, dMech2Bak, dMech3Bak As Decimal

        fiGsPdanga = 1

        If fiGsPdanga = 1 Then
            ' The default choice uses fcGcdDanga2 only when fiDcIik is 0, the current price is
            ' more than 10 below fcGcdMech, and fcGcdDanga2 is positive and below fcGcdDanga. In
            ' every other case it uses fcGcdDanga. The margin is the amount minus reference price
            ' times quantity.
            If fiDcIik = 0 And fcMcgDanga < GcSub(fcGcdMech, 10, 0) And fcGcdDanga2 > 0 And fcGcdDanga2 < fcGcdDanga Then
                fcMcgIik = GcSub(fcMcgHab, GcMul(fcGcdDanga2, fcMcgSu, 1), 0)
                fcMcgPDanga = fcGcdDanga2
            Else
                fcMcgIik = GcSub(fcMcgHab, GcMul(fcGcdDanga, fcMcgSu, 1), 0)
                fcMcgPDanga = fcGcdDanga
            End If

            ' When fiYsIik2 is 1, this overrides the choice above: fcGcdDanga2 is used whenever it
            ' is nonzero, with fcGcdDanga only as the fallback.
            If fiYsIik2 = 1 Then
                If fcGcdDanga2 = 0 Then
                    fcMcgIik = GcSub(fcMcgHab, GcMul(fcGcdDanga, fcMcgSu, 1), 0)
                    fcMcgPDanga = fcGcdDanga
                Else
                    fcMcgIik = GcSub(fcMcgHab, GcMul(fcGcdDanga2, fcMcgSu, 1), 0)
                    fcMcgPDanga = fcGcdDanga2
                End If
            End If

            ' This last override takes precedence over both choices above. With fiYsIik 0 and a
            ' nonzero fcGcdYsIrt, the margin becomes that percentage of the amount and the
            ' reference price is worked back from it. Example: fcMcgHab 10000 and fcGcdYsIrt 20
            ' give a margin of 10000 / 100 * 20 = 2000, and with fcMcgSu 4 a reference price of
            ' (10000 - 2000) / 4 = 2000.
            If fiYsIik = 0 And fcGcdYsIrt <> 0 Then
                fcMcgIik = GcMul(GcDiv(fcMcgHab, 100, 1), fcGcdYsIrt, 0)
                fcMcgPDanga = GcDiv(GcSub(fcMcgHab, fcMcgIik, 1), fcMcgSu, 2)

            End If

            fiGsPdanga = 0
        End If

        If fiGsPdanga = 2 Then
            fcMcgIik = GcSub(fcMcgHab, GcMul(fcMcgPDanga, fcMcgSu, 1), 0)
            fiGsPdanga = 0
        End If

        ' Both rates are taken from the margin and amount just set, so they follow whichever
        ' reference price was chosen above.
        fcMcgIrt1 = GcPiik1(fcMcgIik, fcMcgHab)
        fcMcgIrt2 = GcPiik2(fcMcgIik, fcMcgHab)
        fcMcgChaek = 0
        fiMcgChaChk = 0
        dMechBak = fcGcdMech
        dMech2Bak = fcGcdMech2
        dMech3Bak = fcGcdMech3
        ' A zero lower bound falls back to fcGcdMech, and a zero third bound falls back to the
        ' lower one.
        If dMech2Bak = 0 Then
            dMech2Bak = dMechBak
        End If

        If dMech3Bak = 0 Then
            dMech3Bak = dMech2Bak
        End If

        ' The price is checked against a band from dMech2Bak up to dMechBak. Above the band,
        ' fcMcgChaek holds the positive excess times quantity and fiMcgChaChk is 1; below it, the
        ' negative shortfall and 2. Either flag becomes 11 or 12 when the price is more than 9
        ' from the bound. Example: price 1015, upper bound 1000 and quantity 3 give a gap of 45
        ' and flag 11. Inside the band both stay 0.
        If fcMcgDanga > dMechBak Then
            fcMcgChaek = GcMul(GcSub(fcMcgDanga, dMechBak, 2), fcMcgSu, 0)
            fiMcgChaChk = 1
            If GcAbs(GcSub(fcMcgDanga, dMechBak, 0)) > 9 Then
                fiMcgChaChk = 11
            End If
        ElseIf fcMcgDanga < dMech2Bak Then
            fcMcgChaek = GcMul(GcSub(fcMcgDanga, dMech2Bak, 2), fcMcgSu, 0)
            fiMcgChaChk = 2
            If GcAbs(GcSub(fcMcgDanga, dMech2Bak, 0)) > 9 Then
                fiMcgChaChk = 12
            End If
        End If

        ' The computed fields are updated either way; the margin and rates are written to the
        ' screen only when iDispNot is 0.
        If iDispNot = 0 Then
            ChtGdsIikTxt.Text = GsCurToString140(fcMcgIik, 1)
            ChtGdsIrt1Lbl.Text = GsCurToString122int(fcMcgIrt1, 1)
            ChtGdsIrt2Lbl.Text = GsCurToString122int(fcMcgIrt2, 1)

        End If

End Sub

    ''' <summary>
    ''' Opens the numeric keyboard form modally with the current text in GsKeyBoardStr.
    ''' GiRunKeyBoard is set before ShowDialog, so a press while it is already 1 opens nothing and
    ''' instead clears GiKeyBoardFlg, keeping the old text. The new value is applied only when
    ''' GiKeyBoardFlg is 1 afterwards.
    ''' </summary>
    Private Sub ChtGdsBoxCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtGdsBoxCmd.Click

        GsKeyBoardStr = Trim(ChtGdsBoxTxt.Text)
        If GiRunKeyBoard = 0 Then
            GiRunKeyBoard = 1
            KeyBoardNumFrm.ShowDialog()
        Else
            GiKeyBoardFlg = 0
        End If
        If GiKeyBoardFlg = 1 Then
            ChtGdsBoxTxt.Text = GsGetStringTrim(GsKeyBoardStr, 30)
            ' The previous value is saved before parsing so ftDisplayGdsBox can tell whether
            ' anything changed. When focus then leaves the box, LostFocus parses the same text
            ' again, finds no change and skips the recompute.
            fcBakMcgBox = fcMcgBox
            fcMcgBox = GcStrToCurrency(ChtGdsBoxTxt.Text)
            ftDisplayGdsBox(1)
            ChtGdsEaTxt.Focus()
        Else
            ChtGdsBoxTxt.Focus()
        End If


    End Sub

    Private Sub ChtGdsBoxTxt_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtGdsBoxTxt.GotFocus
        ' Resetting fiSw lets the first numeric key typed in this box replace the old contents.
        fiSw = 0
        ChtGdsBoxTxt.BackColor = Color.Yellow
    End Sub

    Private Sub ChtGdsBoxTxt_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChtGdsBoxTxt.KeyDown
        ' Only the first key after focus is checked. A digit, point or sign clears the box so
        ' typing overwrites the value, while any other first key leaves the text alone. fiSw is
        ' then set so later keys append normally. Arrow, Enter and Escape keys only move focus,
        ' and LostFocus picks up the new value.
        fsCc = ftKeyChar(e.KeyCode)
        If fiSw = 0 Then
            If (((fsCc >= "0") And (fsCc <= "9")) Or (fsCc = ".") Or (fsCc = "+") Or (fsCc = "-")) Then
                ChtGdsBoxTxt.Text = ""
            End If
            fiSw = 1
        End If
        If e.KeyCode = Keys.Escape Then
            ChtGdsExitCmd.Focus()
        End If
        If e.KeyCode = Keys.Up Then
            ChtGdsSuTxt.Focus()
        End If
        If e.KeyCode = Keys.Enter Then
            ChtGdsEaTxt.Focus()
        End If
        If e.KeyCode = Keys.Down Then
            ChtGdsDangaTxt.Focus()
        End If
    End Sub

    Private Sub ChtGdsBoxTxt_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtGdsBoxTxt.LostFocus
        ChtGdsBoxTxt.BackColor = Color.White
        fcBakMcgBox = fcMcgBox
        ' Parses on every focus loss, even when nothing was typed; the backup comparison in
        ' ftDisplayGdsBox prevents a needless recompute.
        fcMcgBox = GcStrToCurrency(ChtGdsBoxTxt.Text)
        ftDisplayGdsBox(1)

    End Sub

    ''' <summary>
    ''' Always reformats the box count. With iSel 1 and a changed value, it recomputes in dependency
    ''' order: quantity from boxes and pieces, amount from quantity, base and tax from amount, then
    ''' margin. ftComputeBoxEaRtn is not called here, so the split is not redone from the new total.
    ''' </summary>
    Private Sub ftDisplayGdsBox(Optional ByVal iSel As Integer = 0)
        ChtGdsBoxTxt.Text = GsCurToString122int(fcMcgBox, 1)

        If iSel = 1 Then
            If fcMcgBox <> fcBakMcgBox Then
                ftComputeSuRtn(0)
                ftComputeHabRtn(0)
                ftComputeGtaxRtn(0)
                ftComputeIikRtn(0)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Same keyboard flow as the box button, applied to the loose piece count; on success, focus
    ''' moves to the quantity box.
    ''' </summary>
    Private Sub ChtGdsEaCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtGdsEaCmd.Click

        GsKeyBoardStr = Trim(ChtGdsEaTxt.Text)
        If GiRunKeyBoard = 0 Then
            GiRunKeyBoard = 1
            KeyBoardNumFrm.ShowDialog()
        Else
            GiKeyBoardFlg = 0
        End If

        If GiKeyBoardFlg = 1 Then
            ChtGdsEaTxt.Text = GsGetStringTrim(GsKeyBoardStr, 30)
            fcBakMcgEa = fcMcgEa
            fcMcgEa = GcStrToCurrency(ChtGdsEaTxt.Text)
            ftDisplayGdsEa(1)

            ChtGdsSuTxt.Focus()

        Else

            ChtGdsEaTxt.Focus()
        End If

    End Sub

    Private Sub ChtGdsEaTxt_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtGdsEaTxt.GotFocus
        fiSw = 0
        ChtGdsEaTxt.BackColor = Color.Yellow
    End Sub

    Private Sub ChtGdsEaTxt_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChtGdsEaTxt.KeyDown
        ' Same first-key clearing rule as the box field. Up returns to the box count, and both
        ' Enter and Down go to the unit price.
        fsCc = ftKeyChar(e.KeyCode)
        If fiSw = 0 Then
            If (((fsCc >= "0") And (fsCc <= "9")) Or (fsCc = ".") Or (fsCc = "+") Or (fsCc = "-")) Then
                ChtGdsEaTxt.Text = ""
            End If
            fiSw = 1
        End If
        If e.KeyCode = Keys.Escape Then
            ChtGdsExitCmd.Focus()
        End If
        If e.KeyCode = Keys.Up Then
            ChtGdsBoxTxt.Focus()

        End If
        If e.KeyCode = Keys.Enter Then
            ChtGdsDangaTxt.Focus()
        End If
        If e.KeyCode = Keys.Down Then
            ChtGdsDangaTxt.Focus()
        End If

    End Sub

    Private Sub ChtGdsEaTxt_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtGdsEaTxt.LostFocus
        ChtGdsEaTxt.BackColor = Color.White
        fcBakMcgEa = fcMcgEa
        fcMcgEa = GcStrToCurrency(ChtGdsEaTxt.Text)
        ftDisplayGdsEa(1)

    End Sub


    ''' <summary>
    ''' Runs the same chain as ftDisplayGdsBox, since the piece count feeds the quantity in the same
    ''' way.
    ''' </summary>
    Private Sub ftDisplayGdsEa(Optional ByVal iSel As Integer = 0)
        ChtGdsEaTxt.Text = GsCurToString122int(fcMcgEa, 1)

        If iSel = 1 Then
            If fcMcgEa <> fcBakMcgEa Then
                ftComputeSuRtn(0)
                ftComputeHabRtn(0)
                ftComputeGtaxRtn(0)
                ftComputeIikRtn(0)

            End If

        End If


    End Sub
    Private Sub ChtGdsDangaCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtGdsDangaCmd.Click

        GsKeyBoardStr = Trim(ChtGdsDangaTxt.Text)
        If GiRunKeyBoard = 0 Then
            GiRunKeyBoard = 1
            KeyBoardNumFrm.ShowDialog()
        Else
            GiKeyBoardFlg = 0
        End If
        If GiKeyBoardFlg = 1 Then
            ChtGdsDangaTxt.Text = GsGetStringTrim(GsKeyBoardStr, 30)
            fcBakMcgDanga = fcMcgDanga
            ' The price is stored as a magnitude, so a minus sign typed here is dropped, unlike
            ' the box and piece counts, which keep their sign.
            fcMcgDanga = GcAbs(GcStrToCurrency(ChtGdsDangaTxt.Text))
            ftDisplayGdsDanga(1)

            ChtGdsHabTxt.Focus()
        Else

            ChtGdsDangaTxt.Focus()
        End If

    End Sub
    ''' <summary>
    ''' Opens the price selection form only when GiRunMchChitPrice is 0, setting it first; a press
    ''' while it is 1 does nothing.
    ''' </summary>
    Private Sub ChtPrsSeltCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtPrsSeltCmd.Click


        If GiRunMchChitPrice = 0 Then
            GiRunMchChitPrice = 1
            MchChitPriceFrm.ShowDialog()
        End If


    End Sub
    Private Sub ChtGdsDangaTxt_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtGdsDangaTxt.GotFocus
        fiSw = 0
        ChtGdsDangaTxt.BackColor = System.Drawing.Color.Yellow
    End Sub

    Private Sub ChtGdsDangaTxt_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChtGdsDangaTxt.KeyDown
        fsCc = ftKeyChar(e.KeyCode)
        If fiSw = 0 Then
            If (((fsCc >= "0") And (fsCc <= "9")) Or (fsCc = ".") Or (fsCc = "+") Or (fsCc = "-")) Then
                ChtGdsDangaTxt.Text = ""
            End If
            fiSw = 1
        End If
        If e.KeyCode = Keys.Escape Then
            ChtGdsExitCmd.Focus()
        End If
        If e.KeyCode = Keys.Up Then
            ChtGdsSuTxt.Focus()

        End If
        If e.KeyCode = Keys.Enter Then
            ChtGdsHabTxt.Focus()

        End If
        If e.KeyCode = Keys.Down Then
            ChtGdsHabTxt.Focus()
        End If

    End Sub

    Private Sub ChtGdsDangaTxt_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtGdsDangaTxt.LostFocus
        ChtGdsDangaTxt.BackColor = Color.White
        fcBakMcgDanga = fcMcgDanga
        fcMcgDanga = GcAbs(GcStrToCurrency(ChtGdsDangaTxt.Text))
        ftDisplayGdsDanga(1)

    End Sub


    ''' <summary>
    ''' A price change leaves the quantity alone and rederives the amount, then base and tax, then
    ''' margin.
    ''' </summary>
    Private Sub ftDisplayGdsDanga(Optional ByVal iSel As Integer = 0)
        ChtGdsDangaTxt.Text = GsCurToString122int(fcMcgDanga, 1)

        If iSel = 1 Then
            If fcMcgDanga <> fcBakMcgDanga Then
                ftComputeHabRtn(0)

                ftComputeGtaxRtn(0)
                ftComputeIikRtn(0)
            End If
        End If

    End Sub
    Private Sub ChtGdsHabCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtGdsHabCmd.Click

        GsKeyBoardStr = Trim(ChtGdsHabTxt.Text)
        If GiRunKeyBoard = 0 Then
            GiRunKeyBoard = 1
            KeyBoardNumFrm.ShowDialog()
        Else
            GiKeyBoardFlg = 0
        End If
        If GiKeyBoardFlg = 1 Then
            ChtGdsHabTxt.Text = GsGetStringTrim(GsKeyBoardStr, 30)
            fcBakMcgHab = fcMcgHab
            ' The amount is parsed with GcStrToIntCurrency rather than GcStrToCurrency and
            ' displayed with GsCurToString140, unlike the count and price fields.
            fcMcgHab = GcStrToIntCurrency(ChtGdsHabTxt.Text)


            ftDisplayGdsHab(1)

            ChtGdsEnterCmd.Focus()

        Else
            ChtGdsHabTxt.Focus()
        End If

    End Sub

    Private Sub ChtGdsHabTxt_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtGdsHabTxt.GotFocus
        fiSw = 0
        ChtGdsHabTxt.BackColor = Color.Yellow
    End Sub

    Private Sub ChtGdsHabTxt_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChtGdsHabTxt.KeyDown
        fsCc = ftKeyChar(e.KeyCode)
        If fiSw = 0 Then
            If (((fsCc >= "0") And (fsCc <= "9")) Or (fsCc = ".") Or (fsCc = "+") Or (fsCc = "-")) Then
                ChtGdsHabTxt.Text = ""
            End If
            fiSw = 1
        End If
        If e.KeyCode = Keys.Escape Then
            ChtGdsExitCmd.Focus()
        End If
        If e.KeyCode = Keys.Up Then
            ChtGdsDangaTxt.Focus()

        End If
        If e.KeyCode = Keys.Enter Then
            ChtGdsEnterCmd.Focus()
        End If
        If e.KeyCode = Keys.Down Then
            ChtGdsEnterCmd.Focus()
        End If

    End Sub
    Private Sub ChtGdsHabTxt_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtGdsHabTxt.LostFocus
        ChtGdsHabTxt.BackColor = Color.White
        fcBakMcgHab = fcMcgHab
        fcMcgHab = GcStrToIntCurrency(ChtGdsHabTxt.Text)
        ftDisplayGdsHab(1)
    End Sub


    ''' <summary>
    ''' An amount change flows the other way from a price change: the unit price is derived from the
    ''' amount, and base, tax and margin follow.
    ''' </summary>
    Private Sub ftDisplayGdsHab(Optional ByVal iSel As Integer = 0)
        ChtGdsHabTxt.Text = GsCurToString140(fcMcgHab, 1)

        If iSel = 1 Then
            If fcMcgHab <> fcBakMcgHab Then
                ftComputeDangaRtn(0)

                ftComputeGtaxRtn(0)
                ftComputeIikRtn(0)
            End If
        End If

    End Sub
    Private Sub ChtGdsGDangaCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtGdsGDangaCmd.Click

        GsKeyBoardStr = Trim(ChtGdsGDangaTxt.Text)
        If GiRunKeyBoard = 0 Then
            GiRunKeyBoard = 1
            KeyBoardNumFrm.ShowDialog()
        Else
            GiKeyBoardFlg = 0
        End If
        If GiKeyBoardFlg = 1 Then
            ChtGdsGDangaTxt.Text = GsGetStringTrim(GsKeyBoardStr, 30)
            fcBakMcgGDanga = fcMcgGDanga
            fcMcgGDanga = GcAbs(GcStrToCurrency(ChtGdsGDangaTxt.Text))
            ftDisplayGdsGDanga(1)

            ChtGdsGumTxt.Focus()
        Else
            ChtGdsGDangaTxt.Focus()

        End If

    End Sub

    Private Sub ChtGdsGDangaTxt_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtGdsGDangaTxt.GotFocus
        fiSw = 0
        ChtGdsGDangaTxt.BackColor = Color.Yellow
    End Sub

    Private Sub ChtGdsGDangaTxt_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChtGdsGDangaTxt.KeyDown
        fsCc = ftKeyChar(e.KeyCode)
        If fiSw = 0 Then
            If (((fsCc >= "0") And (fsCc <= "9")) Or (fsCc = ".") Or (fsCc = "+") Or (fsCc = "-")) Then
                ChtGdsGDangaTxt.Text = ""
            End If
            fiSw = 1
        End If
        If e.KeyCode = Keys.Escape Then
            ChtGdsExitCmd.Focus()
        End If
        If e.KeyCode = Keys.Up Then
            ChtGdsHabTxt.Focus()

        End If
        If e.KeyCode = Keys.Enter Then
            ChtGdsGumTxt.Focus()

        End If
        If e.KeyCode = Keys.Down Then
            ChtGdsGumTxt.Focus()
        End If

    End Sub
    Private Sub ChtGdsGDangaTxt_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtGdsGDangaTxt.LostFocus
        ChtGdsGDangaTxt.BackColor = Color.White
        fcBakMcgGDanga = fcMcgGDanga
        fcMcgGDanga = GcAbs(GcStrToCurrency(ChtGdsGDangaTxt.Text))
        ftDisplayGdsGDanga(1)

    End Sub


    ''' <summary>
    ''' A change here makes fcMcgGDanga the driver. The chain computes the base amount from it, the
    ''' tax from the base, the total from both, the unit price from the total, and then the margin.
    ''' Each step reads what the previous one wrote, so the order cannot be rearranged.
    ''' </summary>
    Private Sub ftDisplayGdsGDanga(Optional ByVal iSel As Integer = 0)
        ChtGdsGDangaTxt.Text = GsCurToString122int(fcMcgGDanga, 1)

        If iSel = 1 Then
            If fcMcgGDanga <> fcBakMcgGDanga Then
                ftComputeGumRtn()
                ftComputeBugaRtn()
                ftComputeTHabRtn()

                ftComputeDangaRtn(0)
                ftComputeIikRtn(0)
            End If
        End If


    End Sub

    ''' <summary>
    ''' Keyboard entry for the base amount, parsed the same way as the total amount; on success,
    ''' focus moves on to the tax box.
    ''' </summary>
    Private Sub ChtGdsGumCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtGdsGumCmd.Click

        GsKeyBoardStr = Trim(ChtGdsGumTxt.Text)
        If GiRunKeyBoard = 0 Then
            GiRunKeyBoard = 1
            KeyBoardNumFrm.ShowDialog()
        Else
            GiKeyBoardFlg = 0
        End If
        If GiKeyBoardFlg = 1 Then
            ChtGdsGumTxt.Text = GsGetStringTrim(GsKeyBoardStr, 30)
            fcBakMcgEdtGum = fcMcgEdtGum
            fcMcgEdtGum = GcStrToIntCurrency(ChtGdsGumTxt.Text)
            ftDisplayGdsGum(1)

            ChtGdsBugaTxt.Focus()
        Else
            ChtGdsGumTxt.Focus()
        End If

    End Sub

    Private Sub ChtGdsGumTxt_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtGdsGumTxt.GotFocus
        fiSw = 0
        ChtGdsGumTxt.BackColor = Color.Yellow
    End Sub

    Private Sub ChtGdsGumTxt_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChtGdsGumTxt.KeyDown
        ' Same first-key clearing rule as the other fields. Up returns to the fcMcgGDanga box, and
        ' Enter and Down move to the tax box.
        fsCc = ftKeyChar(e.KeyCode)
        If fiSw = 0 Then
            If (((fsCc >= "0") And (fsCc <= "9")) Or (fsCc = ".") Or (fsCc = "+") Or (fsCc = "-")) Then
                ChtGdsGumTxt.Text = ""
            End If
            fiSw = 1
        End If
        If e.KeyCode = Keys.Escape Then
            ChtGdsExitCmd.Focus()
        End If
        If e.KeyCode = Keys.Up Then
            ChtGdsGDangaTxt.Focus()

        End If
        If e.KeyCode = Keys.Enter Then
            ChtGdsBugaTxt.Focus()
        End If
        If e.KeyCode = Keys.Down Then
            ChtGdsBugaTxt.Focus()
        End If

    End Sub

    Private Sub ChtGdsGumTxt_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtGdsGumTxt.LostFocus
        ChtGdsGumTxt.BackColor = Color.White
        ' The backup comparison and any recompute for the base amount happen inside
        ' ftDisplayGdsGum.
        fcBakMcgEdtGum = fcMcgEdtGum
        fcMcgEdtGum = GcStrToIntCurrency(ChtGdsGumTxt.Text)
        ftDisplayGdsGum(1)
    End Sub
End Class
