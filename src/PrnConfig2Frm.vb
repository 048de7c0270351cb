''' <summary>
''' A form where the user picks nine print options, stored per user under the id in GsUserID. On
''' load, each stored value is read and shown by checking one of its option buttons. The confirm
''' button reads the buttons back, saves each value and copies it into the matching global Gi
''' variable. GiPrnConfig2Flg tells the caller the outcome: 1 after a confirmed save, 0 after cancel
''' or any other close.
''' </summary>
Public Class PrnConfig2Frm
    Dim fiSw As Integer
    Dim fsCc As String
    Dim fiPrintChtCnt
    Dim fiPrintChtTrs
    Dim fiPrintChtDam
    Dim fiPrintChtBar
    Dim fiPrintChtBarPrt
    Dim fiPrintChtTax
    Dim fiPrintChtMisu
    Dim fiPrintChtBank
    Dim fiPrintChtSign

    Private Sub PrnConfig2Frm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        GtMouseWait(0)
        
        Me.Left = 0
        Me.Top = 25
        GiRunPrnConfig2 = 0

        ' The flag is reset here, so closing the window any way other than the confirm button
        ' leaves 0, which counts as a cancel.
        GiPrnConfig2Flg = 0

        Call ftReadSettingRtn()
    End Sub

    Private Sub PrnConfig2Frm_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed

    End Sub


    Private Sub ChtEnterCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtEnterCmd.Click
        ' Saving comes before the flag is set, so when the caller sees 1 the stored values and the
        ' globals already hold the new choices.
        Call ftWriteSettingRtn()
        GiPrnConfig2Flg = 1
        Me.Close()
    End Sub

    Private Sub ChtExitCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtExitCmd.Click
        ' Cancel writes nothing, so the stored settings and the globals keep their earlier values.
        GiPrnConfig2Flg = 0
        Me.Close()
    End Sub


    ''' <summary>
    ''' Each setting is fetched by the user id and the same name that ftWriteSettingRtn later saves
    ''' under, so the two routines stay in step.
    ''' </summary>
    Private Sub ftReadSettingRtn()

        fiPrintChtCnt = GiGetEnvironment(GsUserID, "PrintChtCnt", 1)
        fiPrintChtTrs = GiGetEnvironment(GsUserID, "PrintChtTrs", 1)
        fiPrintChtDam = GiGetEnvironment(GsUserID, "PrintChtDam", 1)
        fiPrintChtBar = GiGetEnvironment(GsUserID, "PrintChtBar", 1)
        fiPrintChtBarPrt = GiGetEnvironment(GsUserID, "PrintChtBarPrt", 1)
        fiPrintChtTax = GiGetEnvironment(GsUserID, "PrintChtTax", 1)
        fiPrintChtMisu = GiGetEnvironment(GsUserID, "PrintChtMisu", 1)
        fiPrintChtBank = GiGetEnvironment(GsUserID, "PrintChtBank", 1)
        fiPrintChtSign = GiGetEnvironment(GsUserID, "PrintChtSign", 1)

        ' Any nonzero value checks the "1" button. A stored 5, for example, shows as 1 and is
        ' saved back as 1 on confirm.
        If fiPrintChtCnt = 0 Then
            PrtCnt0Opt.Checked = True
        Else
            PrtCnt1Opt.Checked = True
        End If

        If fiPrintChtTrs = 0 Then
            PrtTrs0Opt.Checked = True
        Else
            PrtTrs1Opt.Checked = True
        End If

        If fiPrintChtDam = 0 Then
            PrtDam0Opt.Checked = True
        Else
            PrtDam1Opt.Checked = True
        End If

        ' Bar has four choices, 0 to 3, each tested on its own. A value outside that range checks
        ' no bar button, and saving then stores 0 because none of buttons 1 to 3 is checked.
        If fiPrintChtBar = 0 Then
            PrtBar0Opt.Checked = True
        End If
        If fiPrintChtBar = 1 Then
            PrtBar1Opt.Checked = True
        End If
        If fiPrintChtBar = 2 Then
            PrtBar2Opt.Checked = True
        End If
        If fiPrintChtBar = 3 Then
            PrtBar3Opt.Checked = True
        End If

        If fiPrintChtBarPrt = 0 Then
            PrtBarPrt0Opt.Checked = True
        Else
            PrtBarPrt1Opt.Checked = True
        End If

        If fiPrintChtTax = 0 Then
            PrtTax0Opt.Checked = True
        Else
            PrtTax1Opt.Checked = True
        End If

        If fiPrintChtMisu = 0 Then
            PrtMisu0Opt.Checked = True
        Else
            PrtMisu1Opt.Checked = True
        End If

        If fiPrintChtBank = 0 Then
            PrtBank0Opt.Checked = True
        Else
            PrtBank1Opt.Checked = True
        End If

        If fiPrintChtSign = 0 Then
            PrtSign0Opt.Checked = True
        Else
            PrtSign1Opt.Checked = True
        End If

    End Sub

    Private Sub ftWriteSettingRtn()

        ' Each value starts at 0 and is raised only when its "1" button is checked, so the "0"
        ' buttons never need a test.
        fiPrintChtCnt = 0
        If PrtCnt1Opt.Checked = True Then
            fiPrintChtCnt = 1
        End If

        fiPrintChtTrs = 0
        If PrtTrs1Opt.Checked = True Then
            fiPrintChtTrs = 1
        End If

        fiPrintChtDam = 0
        If PrtDam1Opt.Checked = True Then
            fiPrintChtDam = 1
        End If

        ' The later tests override the earlier ones. If several bar buttons were checked, the
        ' highest number would win.
        fiPrintChtBar = 0
        If PrtBar1Opt.Checked = True Then
            fiPrintChtBar = 1
        End If
        If PrtBar2Opt.Checked = True Then
            fiPrintChtBar = 2
        End If
        If PrtBar3Opt.Checked = True Then
            fiPrintChtBar = 3
        End If

        fiPrintChtBarPrt = 0
        If PrtBarPrt1Opt.Checked = True Then
            fiPrintChtBarPrt = 1
        End If

        fiPrintChtTax = 0
        If PrtTax1Opt.Checked = True Then
            fiPrintChtTax = 1
        End If

        fiPrintChtMisu = 0
        If PrtMisu1Opt.Checked = True Then
            fiPrintChtMisu = 1
        End If

        fiPrintChtBank = 0
        If PrtBank1Opt.Checked = True Then
            fiPrintChtBank = 1
        End If

        fiPrintChtSign = 0
        If PrtSign1Opt.Checked = True Then
            fiPrintChtSign = 1
        End If
        ' The names match those read in ftReadSettingRtn, so the next time the form opens it shows
        ' these choices.
        GiUpdateEnvironment(GsUserID, "PrintChtCnt", fiPrintChtCnt, 1)
        GiUpdateEnvironment(GsUserID, "PrintChtTrs", fiPrintChtTrs, 1)
        GiUpdateEnvironment(GsUserID, "PrintChtDam", fiPrintChtDam, 1)
        GiUpdateEnvironment(GsUserID, "PrintChtBar", fiPrintChtBar, 1)
        GiUpdateEnvironment(GsUserID, "PrintChtBarPrt", fiPrintChtBarPrt, 1)
        GiUpdateEnvironment(GsUserID, "PrintChtTax", fiPrintChtTax, 1)
        GiUpdateEnvironment(GsUserID, "PrintChtMisu", fiPrintChtMisu, 1)
        GiUpdateEnvironment(GsUserID, "PrintChtBank", fiPrintChtBank, 1)
        GiUpdateEnvironment(GsUserID, "PrintChtSign", fiPrintChtSign, 1)

        ' Copying into the globals lets other code use the new values without reading them back
        ' from storage.
        GiPrintChtCnt = fiPrintChtCnt
        GiPrintChtTrs = fiPrintChtTrs
        GiPrintChtDam = fiPrintChtDam
        GiPrintChtBar = fiPrintChtBar
        GiPrintChtBarPrt = fiPrintChtBarPrt
        GiPrintChtTax = fiPrintChtTax
        GiPrintChtMisu = fiPrintChtMisu
        GiPrintChtBank = fiPrintChtBank
        GiPrintChtSign = fiPrintChtSign
    End Sub

End Class
