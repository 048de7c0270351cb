Partial Public Class ExtChitFrm
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region

    ''' <summary>
    ''' Loads the form in one of two ways, depending on GoExtChitChtNo. When it is 0, the form
    ''' starts idle (mode 0) on the global current date. Otherwise it reads the given slip in mode
    ''' 2, using the date in GsExtChitDate and the type in GiExtChitIO. The form stays disabled
    ''' until the date picker is set, so the user cannot act on controls that are only half filled.
    ''' </summary>
    Private Sub ExtChitFrm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '
        GtMouseWait(0)
        '
        GiRunExtChit = 1
        '
        fiGdsHelpRun = 0
        '
        ftReadSettingRtn()
        '
        With ChtSetsFme
            ' The settings panel is placed at a fixed spot on every load, whatever position
            ' ftReadSettingRtn has just restored.
            .Left = 12
            .Top = 56
        End With
        '
        Me.Enabled = False
        '
        If GoExtChitChtNo = 0 Then
            ' Idle start: no slip number, today's date from the globals, and the input mode at 0.
            foExtChitChtNo = 0
            fiYear = GiYear
            fiMon = GiMon
            fiDay = GiDay
            fiChitInput = 0
            ' Each change of fiChitInput is followed by ftChtButtonSets, which sets the buttons
            ' for the new mode.
            Call ftChtButtonSets()
            Call ftExtChitClear()
        Else
            GtMouseWait(1)
            GtDoEvents()
            ' The non-zero number is kept in foExtChitChtNo, so Cancel and Delete later close the
            ' form instead of going back to idle.
            foExtChitChtNo = GoExtChitChtNo
            fiExtChitIO = GiExtChitIO
            ' Only types 2 to 9 check an option here; any other value leaves the options as they
            ' are.
            If fiExtChitIO = 2 Then ChtSetIO2Opt.Checked = True
            If fiExtChitIO = 3 Then ChtSetIO3Opt.Checked = True
            If fiExtChitIO = 4 Then ChtSetIO4Opt.Checked = True
            If fiExtChitIO = 5 Then ChtSetIO5Opt.Checked = True
            If fiExtChitIO = 6 Then ChtSetIO6Opt.Checked = True
            If fiExtChitIO = 7 Then ChtSetIO7Opt.Checked = True
            If fiExtChitIO = 8 Then ChtSetIO8Opt.Checked = True
            If fiExtChitIO = 9 Then ChtSetIO9Opt.Checked = True
            ' GsExtChitDate is read by position: characters 1–4 are the year, 5–6 the month and
            ' 7–8 the day.
            fiYear = CInt(Val(GsMid(GsExtChitDate, 1, 4)))
            fiMon = CInt(Val(GsMid(GsExtChitDate, 5, 2)))
            fiDay = CInt(Val(GsMid(GsExtChitDate, 7, 2)))
            fiChitInput = 2
            Call ftChtButtonSets()
            ' The number is shown before ftReadExtChit runs.
            ChtNoTxt.Text = GsCstr(foExtChitChtNo, 0)
            Call ftReadExtChit()
            Call ftDisplayExtChit()
            GtMouseWait(0)
            '
            If Eip.GoEctChtNo = 0 Then
                fiChitInput = 1
                Call ftChtButtonSets()
                Call ftChtSetPsnBank()
            End If
        End If
        '
        DateTimePicker1.Value = CDate("#" & fiYear & "/" & fiMon & "/" & fiDay & "#")
        '
        Me.Enabled = True
        '
    End Sub

    ''' <summary>
    ''' Clears GiRunExtChit, which Load set to 1.
    ''' </summary>
    Private Sub ExtChitFrm_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed

        ' Settings are saved every time the form closes, however it closes.
        Call ftWriteSettingRtn()

        GiRunExtChit = 0

    End Sub

    ''' <summary>
    ''' Starts a new slip. It takes the next number for the current date and type, then clears the
    ''' fields and shows them empty.
    ''' </summary>
    Private Sub ChtInputCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtInputCmd.Click
        '
        Me.Enabled = False
        '
        GtMouseWait(1)
        GtDoEvents()
        '
        fiChitInput = 1
        Call ftChtButtonSets()
        ' This placeholder is shown while the lookup on the next line runs.
        ChtNoTxt.Text = "자동"
        ' The new number comes from GoGetExtChitLast for the chosen date and type.
        ChtNoTxt.Text = CStr(GoGetExtChitLast(GsDate8(fiYear, fiMon, fiDay, 0, 0), fiExtChitIO))
        Call ftExtChitClear()
        Call ftDisplayExtChit()
        Call ftChtSetPsnBank()
        '
        GtMouseWait(0)
        '
        Me.Enabled = True
        ' Focus goes to the person-number box, the first field of a new slip.
        ChtPsnNoTxt.Focus()
        '
    End Sub

    ''' <summary>
    ''' Lets the user type a slip number on the numeric keypad, then opens that slip if it exists or
    ''' starts a new slip with it.
    ''' </summary>
    Private Sub ChtNoCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtNoCmd.Click
        '
        GsKeyBoardStr = ""
        ' GiRunKeyBoard keeps the keypad from opening twice. When it is already running, the flag
        ' is cleared so an old GsKeyBoardStr is not used.
        If GiRunKeyBoard = 0 Then
            GiRunKeyBoard = 1
            ' ShowDialog blocks, so the check of GiKeyBoardFlg below runs only after the keypad
            ' closes.
            KeyBoardNumFrm.ShowDialog()
        Else
            GiKeyBoardFlg = 0
            '
        End If
        If GiKeyBoardFlg = 1 Then
            ' The keypad text is trimmed to 30 characters and then converted to a number.
            Dim lChtNo As Long = GoStrToInteger6(GsGetStringTrim(GsKeyBoardStr, 30))
            ' Zero and negative numbers are ignored.
            If lChtNo > 0 Then
                ChtNoTxt.Text = GsCstr(lChtNo, 0)
                ' A 0 result means no slip has this number, date and type, so a new slip starts
                ' with it (mode 1). Otherwise the existing slip is read (mode 2).
                If GoGetExtChitExist(lChtNo, GsDate8(fiYear, fiMon, fiDay, 0, 0), fiExtChitIO) = 0 Then
                    Me.Enabled = False
                    '
                    GtMouseWait(1)
                    GtDoEvents()
                    '
                    fiChitInput = 1
                    Call ftChtButtonSets()
                    ' In this branch the typed number stays in ChtNoTxt, and only the slip fields
                    ' are cleared.
                    Call ftExtChitClear()
                    Call ftDisplayExtChit()
                    Call ftChtSetPsnBank()
                    '
                    GtMouseWait(0)
                    '
                    Me.Enabled = True
                    ChtPsnNoTxt.Focus()
                Else
                    Me.Enabled = False
                    '
                    GtMouseWait(1)
                    GtDoEvents()
                    '
                    fiChitInput = 2
                    Call ftChtButtonSets()
                    ftReadExtChit()
                    Call ftDisplayExtChit()
                    '
                    GtMouseWait(0)
                    '
                    Me.Enabled = True
                    ChtPsnNoTxt.Focus()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' On a form opened without a slip number, Cancel only returns to idle mode 0. On a form opened
    ''' for a given slip, it closes the form.
    ''' </summary>
    Private Sub ChtCancelCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtCancelCmd.Click
        '
        If foExtChitChtNo = 0 Then
            fiChitInput = 0
            Call ftChtButtonSets()
        Else
            Me.Close()
        End If
        '
    End Sub

    ''' <summary>
    ''' Deletes the current slip, but only when GiDelChtYes(0) returns 1. Before the delete, the
    ''' totals are recomputed and the entry is moved with ftMoveEipToEct.
    ''' </summary>
    Private Sub ChtDeltCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtDeltCmd.Click
        '
        Dim lsWrtChtErr As String = ""
        '
        If GiDelChtYes(0) = 1 Then
            '
            Me.Enabled = False
            '
            GtMouseWait(1)
            GtDoEvents()
            '
            Call ftComputeChitRtn()
            '
            Call ftMoveEipToEct()
            '
            lsWrtChtErr = GtExtChitDelete()
            '
            GtMouseWait(0)
            '
            Me.Enabled = True
            '
            If GsWrtChtErr <> "" Then
                ' After an error the method returns at once, so the mode and the open form stay as
                ' they are.
                MsgBox("삭제오류발생 " & GsWrtChtErr & " !")
                Exit Sub
            End If
            '
            If foExtChitChtNo = 0 Then
                fiChitInput = 0
                Call ftChtButtonSets()
            Else
                Me.Close()
            End If
            '
        End If
    End Sub

    ''' <summary>
    ''' Each click shows or hides the settings panel.
    ''' </summary>
    Private Sub ChtSetsCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtSetsCmd.Click
        '
        If ChtSetsFme.Visible = False Then
            ChtSetsFme.Visible = True
        Else
            ChtSetsFme.Visible = False
            ' When the panel is hidden, the goods text is redrawn only if its box is enabled.
            If ChtGdsTextTxt.Enabled Then
                Call ftDisplayGdsText()
            End If
        End If
        '
    End Sub
End Class
