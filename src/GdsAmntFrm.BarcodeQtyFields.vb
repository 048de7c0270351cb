' Handles the goods-entry fields of the form: a barcode typed in or picked on the on-screen
' keyboard is looked up and fills the goods number, name, box size and the box/each split of the
' quantity. The total quantity (fcGdsSu), box count (fcGdsBox) and loose count (fcGdsEa) are kept
' consistent. Editing the total re-splits it, and editing box or each rebuilds the total. Each
' edit first copies the old value into a matching fcBak* field, so recomputation runs only when
' the value really changed. The keyboard dialogs open only while GiRunKeyBoard is 0, and
' GiKeyBoardFlg = 1 marks an accepted entry. Two buttons also blank every stored row in GdsEditPda
' and send the data to the main PC database.
Imports System.Data.SqlServerCe
Imports System.Data.SqlClient

Partial Public Class GdsAmntFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Opens the full keyboard seeded with the current barcode. An accepted result goes through
    ''' GsGetNumeric and is cut to 13 characters before the lookup; a cancelled one only returns
    ''' focus to the barcode box.
    ''' </summary>
    Private Sub ChtGdsBarcodeCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtGdsBarcodeCmd.Click
        Dim VsBarcode As String

        VsBarcode = Trim(ChtGdsBarcodeTxt.Text)
        GsKeyBoardStr = VsBarcode
        ' GiRunKeyBoard is set to 1 before the dialog opens. If it is already nonzero, no dialog
        ' is shown and GiKeyBoardFlg is cleared, so the click counts as cancelled.
        If GiRunKeyBoard = 0 Then
            GiRunKeyBoard = 1
            KeyBoardFrm.ShowDialog()
        Else
            GiKeyBoardFlg = 0
        End If

        If GiKeyBoardFlg = 1 Then
            GsKeyBoardStr = GsGetStringTrim(GsGetNumeric(GsKeyBoardStr, 0), 13)
            ' Comparing against VsBarcode skips a repeat lookup when the same barcode is accepted
            ' again, and an empty result never triggers a lookup.
            If GsKeyBoardStr <> VsBarcode And GsKeyBoardStr <> "" Then
                ftDisplayGdsBarcode(GsKeyBoardStr)
            Else
                ChtGdsBarcodeTxt.Focus()
            End If
        Else
            ChtGdsBarcodeTxt.Focus()
        End If

    End Sub

    Private Sub ChtGdsBarClsCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtGdsBarClsCmd.Click
        ftGdsInputCmdSub()
    End Sub

    Private Sub ChtGdsBarcodeTxt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtGdsBarcodeTxt.GotFocus
        ChtGdsBarcodeTxt.BackColor = Color.Yellow
        ' Snapshot of the barcode at focus time, normalised the same way as in LostFocus, so that
        ' LostFocus can tell whether the text was edited.
        fsBakGdsBar = GsGetStringTrim(ChtGdsBarcodeTxt.Text, 13)
    End Sub

    Private Sub ChtGdsBarcodeTxt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChtGdsBarcodeTxt.KeyDown
        ' Up leaves focus in place; Enter and Down both move to the total quantity.
        If e.KeyCode = Keys.Escape Then ChtGdsExitCmd.Focus()
        If e.KeyCode = Keys.Up Then ChtGdsBarcodeTxt.Focus()
        If e.KeyCode = Keys.Enter Then ChtGdsSuTxt.Focus()
        If e.KeyCode = Keys.Down Then ChtGdsSuTxt.Focus()
    End Sub

    Private Sub ChtGdsBarcodeTxt_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtGdsBarcodeTxt.LostFocus
        ChtGdsBarcodeTxt.BackColor = Color.White
        ' Tabbing through an unchanged or cleared barcode keeps the goods data already shown; only
        ' a changed, non-empty value is looked up.
        fsGdsBar = GsGetStringTrim(GsGetNumeric(ChtGdsBarcodeTxt.Text, 0), 13)
        If fsGdsBar <> fsBakGdsBar And fsGdsBar <> "" Then
            ftDisplayGdsBarcode(fsGdsBar)
        End If
    End Sub

    ''' <summary>
    ''' Looks up a barcode and refreshes every goods control. GcGetGdsBarcode yields a goods number
    ''' and GcGSnoToGSkey turns it into a key; a key of 0 means not found. fsGdsBar and fcGdsSu are
    ''' kept on both paths, so the entered barcode and quantity stay on screen even after a miss.
    ''' </summary>
    Private Sub ftDisplayGdsBarcode(ByVal GdsBar As String)
        Dim vcGdsNo As Decimal
        Dim GdsNo As String

        fsGdsBar = GdsBar
        fcGdsKey = 0
        vcGdsNo = GcGetGdsBarcode(fsGdsBar)
        If vcGdsNo <> 0 Then
            fcGdsKey = GcGSnoToGSkey(vcGdsNo)
        End If
        If fcGdsKey <> 0 Then
            ' The text from GsNos10 is cut at positions 1–3, 4–6 and 7–10 into the three numeric
            ' goods-number parts shown in ChtGdsNo0Txt to ChtGdsNo2Txt.
            GdsNo = GsNos10(vcGdsNo, 0)
            fiGdsNo0 = Val(GsMid(GdsNo, 1, 3))
            fiGdsNo1 = Val(GsMid(GdsNo, 4, 3))
            fiGdsNo2 = Val(GsMid(GdsNo, 7, 4))
            ' Name, kyg and box size come from the shared GsCdeName, GsCdeKyg and GcCdeBoxSu right
            ' after the lookup calls. They are read only when a key was found.
            fsGdsName = GsCdeName
            fsGdsKyg = GsCdeKyg
            fcGdsBoxSu = GcCdeBoxSu
            If fcGdsBoxSu <> 0 Then
                ' Splits the kept total using the new box size, the same way ftComputeBoxEaSub
                ' does. Example: Su -25 with BoxSu 12 works on 25, giving box 2 and each 25 - 2*12
                ' = 1. Both are then negated to -2 and -1, so a negative total splits
                ' symmetrically.
                fcGdsBox = GcDiv(GcAbs(fcGdsSu), GcAbs(fcGdsBoxSu), 0)
                fcGdsEa = GcSub(GcAbs(fcGdsSu), GcMul(GcAbs(fcGdsBox), GcAbs(fcGdsBoxSu), 1), 1)
                If fcGdsSu < 0 Then
                    fcGdsBox = GcMul(fcGdsBox, -1, 1)
                    fcGdsEa = GcMul(fcGdsEa, -1, 1)
                End If
            Else
                fcGdsBox = 0
                fcGdsEa = 0
            End If
            ' On a hit ftDisplayGdsAbcd gets mode 2 and the key; on a miss every goods field is
            ' zeroed and it gets 0, 0.
            Call ftDisplayGdsAbcd(2, fcGdsKey)
        Else
            fiGdsNo0 = 0
            fiGdsNo1 = 0
            fiGdsNo2 = 0
            fsGdsName = ""
            fsGdsKyg = ""
            fcGdsBoxSu = 0
            fcGdsBox = 0
            fcGdsEa = 0
            Call ftDisplayGdsAbcd(0, 0)
        End If

        ChtGdsBarcodeTxt.Text = fsGdsBar
        ChtGdsNo0Txt.Text = GsCstr(fiGdsNo0, 1)
        ChtGdsNo1Txt.Text = GsCstr(fiGdsNo1, 1)
        ChtGdsNo2Txt.Text = GsCstr(fiGdsNo2, 1)
        ChtGdsNameTxt.Text = fsGdsName
        ChtGdsKygTxt.Text = fsGdsKyg
        ChtGdsBoxSuTxt.Text = GsCurToString122int(fcGdsBoxSu, 1)
        ChtGdsBoxTxt.Text = GsCurToString122int(fcGdsBox, 1)
        ChtGdsEaTxt.Text = GsCurToString122int(fcGdsEa, 1)
        ChtGdsSuTxt.Text = GsCurToString122int(fcGdsSu, 1)
        ' Box and each can be edited only when the goods has a nonzero box size; otherwise the
        ' total is the only quantity input.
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

        ' A hit moves on to the quantity and a miss returns to the barcode. GtDoEvents lets the
        ' focus change be processed before returning.
        If fcGdsKey <> 0 Then
            ChtGdsSuTxt.Focus()
            Call GtDoEvents()
        Else
            ChtGdsBarcodeTxt.Focus()
            Call GtDoEvents()
        End If
    End Sub

    ''' <summary>
    ''' Numeric keyboard for the total. The old value is backed up before parsing so that
    ''' ftDisplayGdsSu(1) re-splits box/each only on a real change. Focus then goes to the enter
    ''' button.
    ''' </summary>
    Private Sub ChtGdsSuCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtGdsSuCmd.Click
        GsKeyBoardStr = Trim(ChtGdsSuTxt.Text)
        If GiRunKeyBoard = 0 Then
            GiRunKeyBoard = 1
            KeyBoardNumFrm.ShowDialog()
        Else
            GiKeyBoardFlg = 0
        End If
        If GiKeyBoardFlg = 1 Then
            ChtGdsSuTxt.Text = GsGetStringTrim(GsKeyBoardStr, 30)
            fcBakGdsSu = fcGdsSu
            fcGdsSu = GcStrToCurrency(ChtGdsSuTxt.Text)
            Call ftDisplayGdsSu(1)
            ChtGdsEnterCmd.Focus()
        Else
            ChtGdsSuTxt.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Resetting fiSw arms the rule that the first typed value key replaces the old text. fiSw is
    ''' shared by the three quantity boxes, and each GotFocus resets it.
    ''' </summary>
    Private Sub ChtGdsSuTxt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtGdsSuTxt.GotFocus
        fiSw = 0
        ChtGdsSuTxt.BackColor = Color.Yellow
    End Sub

    Private Sub ChtGdsSuTxt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChtGdsSuTxt.KeyDown
        ' Only the first key after focus is checked. A digit, decimal point, plus or minus clears
        ' the box so typing overwrites the value, while any other key such as an arrow keeps it.
        ' fiSw becomes 1 either way.
        If fiSw = 0 Then
            If (e.KeyCode >= Keys.D0 And e.KeyCode <= Keys.D9) Or (e.KeyCode >= Keys.NumPad0 And e.KeyCode <= Keys.NumPad9) _
               Or e.KeyCode = Keys.OemPeriod Or e.KeyCode = Keys.Decimal Or e.KeyCode = Keys.Oemplus Or e.KeyCode = Keys.Add _
               Or e.KeyCode = Keys.OemMinus Or e.KeyCode = Keys.Subtract Then
                ChtGdsSuTxt.Text = ""
            End If
            fiSw = 1
        End If

        If e.KeyCode = Keys.Escape Then ChtGdsExitCmd.Focus()
        If e.KeyCode = Keys.Up Then ChtGdsBarcodeTxt.Focus()
        If e.KeyCode = Keys.Enter Then ChtGdsEnterCmd.Focus()
        If e.KeyCode = Keys.Down Then ChtGdsEnterCmd.Focus()
    End Sub

    Private Sub ChtGdsSuTxt_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtGdsSuTxt.LostFocus
        ChtGdsSuTxt.BackColor = Color.White
        ' The text is reparsed on every focus loss, but ftDisplayGdsSu skips the re-split when the
        ' parsed value equals the backup.
        fcBakGdsSu = fcGdsSu
        fcGdsSu = GcStrToCurrency(ChtGdsSuTxt.Text)
        Call ftDisplayGdsSu(1)
    End Sub

    ''' <summary>
    ''' Same keyboard flow as the total, but an accepted box count rebuilds the total and focus
    ''' moves to the each box.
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
            fcBakGdsBox = fcGdsBox
            fcGdsBox = GcStrToCurrency(ChtGdsBoxTxt.Text)
            Call ftDisplayGdsBox(1)
            ChtGdsEaTxt.Focus()
        Else
            ChtGdsBoxTxt.Focus()
        End If
    End Sub

    Private Sub ChtGdsBoxTxt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtGdsBoxTxt.GotFocus
        fiSw = 0
        ChtGdsBoxTxt.BackColor = Color.Yellow
    End Sub

    Private Sub ChtGdsBoxTxt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChtGdsBoxTxt.KeyDown
        If fiSw = 0 Then
            If (e.KeyCode >= Keys.D0 And e.KeyCode <= Keys.D9) Or (e.KeyCode >= Keys.NumPad0 And e.KeyCode <= Keys.NumPad9) _
               Or e.KeyCode = Keys.OemPeriod Or e.KeyCode = Keys.Decimal Or e.KeyCode = Keys.Oemplus Or e.KeyCode = Keys.Add _
               Or e.KeyCode = Keys.OemMinus Or e.KeyCode = Keys.Subtract Then
                ChtGdsBoxTxt.Text = ""
            End If
            fiSw = 1
        End If
        If e.KeyCode = Keys.Escape Then ChtGdsExitCmd.Focus()
        If e.KeyCode = Keys.Up Then ChtGdsBarcodeTxt.Focus()
        If e.KeyCode = Keys.Enter Then ChtGdsEaTxt.Focus()
        ' Enter moves on to each, while Down jumps straight to the total.
        If e.KeyCode = Keys.Down Then ChtGdsSuTxt.Focus()
    End Sub

    Private Sub ChtGdsBoxTxt_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtGdsBoxTxt.LostFocus
        ChtGdsBoxTxt.BackColor = Color.White
        fcBakGdsBox = fcGdsBox
        fcGdsBox = GcStrToCurrency(ChtGdsBoxTxt.Text)
        Call ftDisplayGdsBox(1)
    End Sub

    ''' <summary>
    ''' An accepted loose count rebuilds the total, and focus returns to the total box.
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
            fcBakGdsEa = fcGdsEa
            fcGdsEa = GcStrToCurrency(ChtGdsEaTxt.Text)
            Call ftDisplayGdsEa(1)
            ChtGdsSuTxt.Focus()
        Else
            ChtGdsEaTxt.Focus()
        End If
    End Sub

    Private Sub ChtGdsEaTxt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtGdsEaTxt.GotFocus
        fiSw = 0
        ChtGdsEaTxt.BackColor = Color.Yellow
    End Sub

    Private Sub ChtGdsEaTxt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChtGdsEaTxt.KeyDown
        If fiSw = 0 Then
            If (e.KeyCode >= Keys.D0 And e.KeyCode <= Keys.D9) Or (e.KeyCode >= Keys.NumPad0 And e.KeyCode <= Keys.NumPad9) _
               Or e.KeyCode = Keys.OemPeriod Or e.KeyCode = Keys.Decimal Or e.KeyCode = Keys.Oemplus Or e.KeyCode = Keys.Add _
               Or e.KeyCode = Keys.OemMinus Or e.KeyCode = Keys.Subtract Then
                ChtGdsEaTxt.Text = ""
            End If
            fiSw = 1
        End If
        If e.KeyCode = Keys.Escape Then ChtGdsExitCmd.Focus()
        ' Up goes back to the box count; Enter and Down both go to the total.
        If e.KeyCode = Keys.Up Then ChtGdsBoxTxt.Focus()
        If e.KeyCode = Keys.Enter Then ChtGdsSuTxt.Focus()
        If e.KeyCode = Keys.Down Then ChtGdsSuTxt.Focus()
    End Sub

    Private Sub ChtGdsEaTxt_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtGdsEaTxt.LostFocus
        ChtGdsEaTxt.BackColor = Color.White
        fcBakGdsEa = fcGdsEa
        fcGdsEa = GcStrToCurrency(ChtGdsEaTxt.Text)
        Call ftDisplayGdsEa(1)
    End Sub

    ''' <summary>
    ''' Reformats the total. With iSel = 1 and a changed value it re-splits into box and each. The
    ''' recompute routines call it with 0, so a total rebuilt from box/each is not split again.
    ''' </summary>
    Private Sub ftDisplayGdsSu(Optional ByVal iSel As Integer = 0)
        ChtGdsSuTxt.Text = GsCurToString122int(fcGdsSu, 1)
        If iSel = 1 Then
            If fcGdsSu <> fcBakGdsSu Then
                Call ftComputeBoxEaRtn()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Re-split the total, then show box and each with iSel 0 so they do not rebuild the total in
    ''' turn.
    ''' </summary>
    Private Sub ftComputeBoxEaRtn()
        Call ftComputeBoxEaSub()
        Call ftDisplayGdsBox(0)
        Call ftDisplayGdsEa(0)
    End Sub

    ''' <summary>
    ''' With no box size the split is 0/0. Otherwise the split matches the one in
    ''' ftDisplayGdsBarcode. Example: Su 30, BoxSu 12 gives box 2 and each 30 - 24 = 6.
    ''' </summary>
    Private Sub ftComputeBoxEaSub()
        If fcGdsBoxSu = 0 Then
            fcGdsBox = 0
            fcGdsEa = 0
        Else
            fcGdsBox = GcDiv(GcAbs(fcGdsSu), GcAbs(fcGdsBoxSu), 0)
            fcGdsEa = GcSub(GcAbs(fcGdsSu), GcMul(GcAbs(fcGdsBox), GcAbs(fcGdsBoxSu), 1), 1)
            If fcGdsSu < 0 Then
                fcGdsBox = GcMul(fcGdsBox, -1, 1)
                fcGdsEa = GcMul(fcGdsEa, -1, 1)
            End If
        End If
    End Sub

    Private Sub ftComputeSuRtn()
        Call ftComputeSuSub()
        Call ftDisplayGdsSu(0)
    End Sub

    ''' <summary>
    ''' Inverse of the split: Su = Box * BoxSu + Ea. Example: box 2, each 6, BoxSu 12 gives 30, and
    ''' box -2, each -1 gives -25. Mixed signs are added as they are, so box 2 with each -1 gives
    ''' 23. A zero box size forces the total to 0.
    ''' </summary>
    Private Sub ftComputeSuSub()
        If fcGdsBoxSu = 0 Then
            fcGdsSu = 0
        Else
            fcGdsSu = GcAdd(GcMul(fcGdsBox, fcGdsBoxSu, 2), fcGdsEa, 2)
        End If
    End Sub

    ''' <summary>
    ''' Reformats the box count; with iSel = 1 and a change from fcBakGdsBox, the total is rebuilt.
    ''' </summary>
    Private Sub ftDisplayGdsBox(Optional ByVal iSel As Integer = 0)
        ChtGdsBoxTxt.Text = GsCurToString122int(fcGdsBox, 1)
        If iSel = 1 Then
            If fcGdsBox <> fcBakGdsBox Then
                Call ftComputeSuRtn()
            End If
        End If
    End Sub

    Private Sub ftDisplayGdsEa(Optional ByVal iSel As Integer = 0)
        ChtGdsEaTxt.Text = GsCurToString122int(fcGdsEa, 1)
        If iSel = 1 Then
            If fcGdsEa <> fcBakGdsEa Then
                Call ftComputeSuRtn()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Blanks all entered rows. It does nothing when the grid has no rows or no filled row
    ''' (fiLastRow &lt; 1), and it asks for Yes/No confirmation. The form is disabled under a wait
    ''' cursor for the duration.
    ''' </summary>
    Private Sub ChtDeleteCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtDeleteCmd.Click
        Dim ix As Integer
        Dim AdoWkRecCount As Long

        If foMaxRow = 0 Then Exit Sub
        If fiLastRow < 1 Then Exit Sub
        Dim VsAns As Integer
        VsAns = MsgBox("전체 삭제를 할까요 ?", MsgBoxStyle.YesNo)
        If VsAns <> vbYes Then Exit Sub

        ChtSetsFme.Visible = False

        Call ftDataGridUnSelect()
        Me.Enabled = False
        Call GtMouseWait(1)
        Call GtDoEvents()

        ' Rows are cleared, not deleted: every row with GdsSeq > 0 and a non-empty barcode keeps
        ' its sequence, and all its goods fields are reset.
        GAdoCmd.CommandText = " Update  GdsEditPda Set" _
                            & "          GdsBarcode=''," _
                            & "          GdsKey=0," _
                            & "          GdsNo=0," _
                            & "          GdsName=''," _
                            & "          GdsKyg=''," _
                            & "          GdsBoxSu=0," _
                            & "          GdsBox=0," _
                            & "          GdsEa=0," _
                            & "          GdsSu=0," _
                            & "          GdsDanga=0," _
                            & "          GdsHab=0," _
                            & "          GdsTrsKey=0," _
                            & "          GdsTrsNo=0," _
                            & "          GdsTrsName=''," _
                            & "          GdsPsel1=0," _
                            & "          GdsBigo=''" _
                            & "  Where   GdsSeq>0  " _
                            & "  And   GdsBarcode<>'' "
        AdoWkRecCount = GAdoCmd.ExecuteNonQuery()

        ' Grid rows are zero-based, so entry ix is row ix-1. Columns 1–12 are blanked for each
        ' filled row. Resetting fiLastRow to 0 makes the grid count as empty, which the guards
        ' above check.
        For ix = fiLastRow To 1 Step -1
            DataGrid1.Item(ix - 1, 1) = ""
            DataGrid1.Item(ix - 1, 2) = ""
            DataGrid1.Item(ix - 1, 3) = ""
            DataGrid1.Item(ix - 1, 4) = ""
            DataGrid1.Item(ix - 1, 5) = ""
            DataGrid1.Item(ix - 1, 6) = ""
            DataGrid1.Item(ix - 1, 7) = ""
            DataGrid1.Item(ix - 1, 8) = ""
            DataGrid1.Item(ix - 1, 9) = ""
            DataGrid1.Item(ix - 1, 10) = ""
            DataGrid1.Item(ix - 1, 11) = ""
            DataGrid1.Item(ix - 1, 12) = ""
        Next ix
        fiLastRow = 0

        Call GtMouseWait(0)
        Me.Enabled = True
        Call ftGotoGridLastRow(0)
    End Sub

    ''' <summary>
    ''' Sends the entered rows to the main PC database, with the same empty-grid guard and
    ''' confirmation as delete. The status label is repainted through GtDoEvents at each stage.
    ''' </summary>
    Private Sub ChtSendCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtSendCmd.Click
        If foMaxRow = 0 Then Exit Sub
        If fiLastRow < 1 Then Exit Sub
        Dim VsAns As Integer
        VsAns = MsgBox("메인 전송을 할까요 ?", MsgBoxStyle.YesNo)
        If VsAns <> vbYes Then Exit Sub

        Me.Enabled = False
        Call GtMouseWait(1)
        Call GtDoEvents()

        ChtSendMsgLbl.Text = "~ 메인연결중 ~"
        Call GtDoEvents()
        ' The flag is cleared before connecting and checked afterwards, so only ftConnectPcDB
        ' setting it to 1 counts as a connection. Only a successful connection sends the data with
        ' ftHanDataSendRtn and then disconnects.
        fiWelderixDbConnect = 0
        Call ftConnectPcDB()
        If fiWelderixDbConnect = 1 Then
            ChtSendMsgLbl.Text = "~ 연결완료 ~"
            Call GtDoEvents()
            Call ftHanDataSendRtn()
            Call ftDisConnectPcDB()
            fiWelderixDbConnect = 0
        Else
            ChtSendMsgLbl.Text = "~ 연결오류 ~"
            Call GtDoEvents()
        End If

        Call GtMouseWait(0)
        Me.Enabled = True
    End Sub

End Class
