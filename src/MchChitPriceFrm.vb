''' <summary>
''' Edits two groups of per-user pricing options, one prefixed Mip and one Mch, each made of two
''' on/off flags plus a numbered price choice. On load, ftReadSettingRtn reads the stored values
''' into the shared GiSet globals and sets the check boxes and option buttons to match. The enter
''' button rebuilds those globals from the controls and saves them under the same keys. The exit
''' button closes without saving.
''' </summary>
Public Class MchChitPriceFrm

    '=========================================================================================
    Private Sub MchChitPriceFrm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Called with 0 before the form is placed at the fixed position 20, 35.
        GtMouseWait(0)
        Me.Left = 20
        Me.Top = 35

        ' This shared flag is reset each time the form opens, and nothing in this form sets it
        ' again.
        GiRunMchChitPrice = 0

        ' The controls are filled from storage before the form is shown, so they start at the
        ' saved choices.
        Call ftReadSettingRtn()

    End Sub

    '=========================================================================================
    Private Sub ChtEnterCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtEnterCmd.Click


        ' Saving happens only on this path, and the form closes after every key has been written.
        Call ftWriteSettingRtn()
        Me.Close()

    End Sub
    '=========================================================================================
    Private Sub ChtExitCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtExitCmd.Click
        ' Closing here skips ftWriteSettingRtn, so the stored values and the GiSet globals stay as
        ' ftReadSettingRtn left them.
        Me.Close()
    End Sub

    '=========================================================================================
    Private Sub ftReadSettingRtn()

        ' Each key is read for the current user, and the globals are updated here even if the form
        ' is later cancelled.
        GiSetMipChitTsPrice = GiGetEnvironment(GsUserID, "MipChitTsPrice", 1%)
        GiSetMipChitLtDanga = GiGetEnvironment(GsUserID, "MipChitLtDanga", 1%)
        GiSetMipChitPrice = GiGetEnvironment(GsUserID, "MipChitPrice", 1%)

        ' Only 0 and 1 change a check box; any other stored value leaves the box in its designer
        ' state.
        If GiSetMipChitTsPrice = 0 Then MipTpsChk.Checked = False
        If GiSetMipChitTsPrice = 1 Then MipTpsChk.Checked = True
        If GiSetMipChitLtDanga = 0 Then MipLastChk.Checked = False
        If GiSetMipChitLtDanga = 1 Then MipLastChk.Checked = True

        ' Mip has six choices, 0 to 5, and a stored value outside that range checks no option.
        If GiSetMipChitPrice = 0 Then MipPrs0Opt.Checked = True
        If GiSetMipChitPrice = 1 Then MipPrs1Opt.Checked = True
        If GiSetMipChitPrice = 2 Then MipPrs2Opt.Checked = True
        If GiSetMipChitPrice = 3 Then MipPrs3Opt.Checked = True
        If GiSetMipChitPrice = 4 Then MipPrs4Opt.Checked = True
        If GiSetMipChitPrice = 5 Then MipPrs5Opt.Checked = True

        GiSetMchChitTsPrice = GiGetEnvironment(GsUserID, "MchChitTsPrice", 1%)
        GiSetMchChitLtDanga = GiGetEnvironment(GsUserID, "MchChitLtDanga", 1%)
        GiSetMchChitPrice = GiGetEnvironment(GsUserID, "MchChitPrice", 1%)

        If GiSetMchChitTsPrice = 0 Then MchTpsChk.Checked = False
        If GiSetMchChitTsPrice = 1 Then MchTpsChk.Checked = True
        If GiSetMchChitLtDanga = 0 Then MchLastChk.Checked = False
        If GiSetMchChitLtDanga = 1 Then MchLastChk.Checked = True

        ' Mch has nine choices, 0 to 8, and is handled the same way.
        If GiSetMchChitPrice = 0 Then MchPrs0Opt.Checked = True
        If GiSetMchChitPrice = 1 Then MchPrs1Opt.Checked = True
        If GiSetMchChitPrice = 2 Then MchPrs2Opt.Checked = True
        If GiSetMchChitPrice = 3 Then MchPrs3Opt.Checked = True
        If GiSetMchChitPrice = 4 Then MchPrs4Opt.Checked = True
        If GiSetMchChitPrice = 5 Then MchPrs5Opt.Checked = True
        If GiSetMchChitPrice = 6 Then MchPrs6Opt.Checked = True
        If GiSetMchChitPrice = 7 Then MchPrs7Opt.Checked = True
        If GiSetMchChitPrice = 8 Then MchPrs8Opt.Checked = True

    End Sub

    '=========================================================================================
    Private Sub ftWriteSettingRtn()

        ' Each flag is reset to 0 first, so an unchecked box saves 0 and a checked one saves 1.
        GiSetMipChitTsPrice = 0%
        If MipTpsChk.Checked = True Then GiSetMipChitTsPrice = 1%
        GiSetMipChitLtDanga = 0%
        If MipLastChk.Checked = True Then GiSetMipChitLtDanga = 1%

        ' No test for MipPrs0Opt is needed, because the index starts at 0 and keeps that value
        ' unless an option from 1 to 5 is checked. For example, MipPrs3Opt checked gives 3. If
        ' several were checked, the last matching line would win.
        GiSetMipChitPrice = 0%
        If MipPrs1Opt.Checked = True Then GiSetMipChitPrice = 1%
        If MipPrs2Opt.Checked = True Then GiSetMipChitPrice = 2%
        If MipPrs3Opt.Checked = True Then GiSetMipChitPrice = 3%
        If MipPrs4Opt.Checked = True Then GiSetMipChitPrice = 4%
        If MipPrs5Opt.Checked = True Then GiSetMipChitPrice = 5%

        ' These keys are the same ones ftReadSettingRtn reads, so the next load restores these
        ' choices.
        Call GiUpdateEnvironment(GsUserID, "MipChitTsPrice", GiSetMipChitTsPrice, 1)
        Call GiUpdateEnvironment(GsUserID, "MipChitLtDanga", GiSetMipChitLtDanga, 1)
        Call GiUpdateEnvironment(GsUserID, "MipChitPrice", GiSetMipChitPrice, 1)

        GiSetMchChitTsPrice = 0%
        If MchTpsChk.Checked = True Then GiSetMchChitTsPrice = 1%
        GiSetMchChitLtDanga = 0%
        If MchLastChk.Checked = True Then GiSetMchChitLtDanga = 1%

        ' Same pattern with indexes 0 to 8, where MchPrs0Opt gives the starting value 0.
        GiSetMchChitPrice = 0%
        If MchPrs1Opt.Checked = True Then GiSetMchChitPrice = 1%
        If MchPrs2Opt.Checked = True Then GiSetMchChitPrice = 2%
        If MchPrs3Opt.Checked = True Then GiSetMchChitPrice = 3%
        If MchPrs4Opt.Checked = True Then GiSetMchChitPrice = 4%
        If MchPrs5Opt.Checked = True Then GiSetMchChitPrice = 5%
        If MchPrs6Opt.Checked = True Then GiSetMchChitPrice = 6%
        If MchPrs7Opt.Checked = True Then GiSetMchChitPrice = 7%
        If MchPrs8Opt.Checked = True Then GiSetMchChitPrice = 8%

        Call GiUpdateEnvironment(GsUserID, "MchChitTsPrice", GiSetMchChitTsPrice, 1)
        Call GiUpdateEnvironment(GsUserID, "MchChitLtDanga", GiSetMchChitLtDanga, 1)
        Call GiUpdateEnvironment(GsUserID, "MchChitPrice", GiSetMchChitPrice, 1)

    End Sub

End Class
