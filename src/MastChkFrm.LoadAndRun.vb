' Builds a twelve-month check grid. On load, it labels twelve columns with a year and month,
' newest first, counting back from the global date values, which are copied into form fields. The
' work button clears every result box. It then runs, in a fixed order, each area routine whose
' check box is ticked. GiRunMastChk is set to 1 when the form loads and reset to 0 when it closes.
' fsErrMsg is emptied before and after each run.
Partial Public Class MastChkFrm
    Inherits System.Windows.Forms.Form

    Private Sub MastChkFrm_Load(ByVal Sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call GtMouseWait(0)
        ' Shared flag marking this form as open; MastChkFrm_Closed clears it again.
        GiRunMastChk = 1

        ' The date fields are copied from the globals only once, at load, so later changes to
        ' GiYear, GiMon or GiDay do not reach them.
        fiYear = GiYear : fiMon = GiMon : fiDay = GiDay

        Dim II As Integer, Old_Year As Integer, Old_Mon As Integer
        ' Old_Year and Old_Mon walk backwards one month per pass, so column 1 holds the starting
        ' month itself.
        Old_Year = fiYear : Old_Mon = fiMon

        ' Each pass fills only the label pair whose number matches II, so pairs 01 to 12 get
        ' months in descending order. For example, starting at month 2 of year Y, the columns read
        ' Y/02, Y/01, Y-1/12, and so on down to Y-1/03 in column 12.
        For II = 1 To 12
            If II = 1 Then
                ' The year and month are passed to GsRight with a zero prefix and widths of 4 and
                ' 2.
                ChtYear01Lbl.Text = GsRight("0000" & Old_Year, 4)
                ChtMon01Lbl.Text = GsRight("00" & Old_Mon, 2)
            End If
            If II = 2 Then
                ChtYear02Lbl.Text = GsRight("0000" & Old_Year, 4)
                ChtMon02Lbl.Text = GsRight("00" & Old_Mon, 2)
            End If
            If II = 3 Then
                ChtYear03Lbl.Text = GsRight("0000" & Old_Year, 4)
                ChtMon03Lbl.Text = GsRight("00" & Old_Mon, 2)
            End If
            If II = 4 Then
                ChtYear04Lbl.Text = GsRight("0000" & Old_Year, 4)
                ChtMon04Lbl.Text = GsRight("00" & Old_Mon, 2)
            End If
            If II = 5 Then
                ChtYear05Lbl.Text = GsRight("0000" & Old_Year, 4)
                ChtMon05Lbl.Text = GsRight("00" & Old_Mon, 2)
            End If
            If II = 6 Then
                ChtYear06Lbl.Text = GsRight("0000" & Old_Year, 4)
                ChtMon06Lbl.Text = GsRight("00" & Old_Mon, 2)
            End If
            If II = 7 Then
                ChtYear07Lbl.Text = GsRight("0000" & Old_Year, 4)
                ChtMon07Lbl.Text = GsRight("00" & Old_Mon, 2)
            End If
            If II = 8 Then
                ChtYear08Lbl.Text = GsRight("0000" & Old_Year, 4)
                ChtMon08Lbl.Text = GsRight("00" & Old_Mon, 2)
            End If
            If II = 9 Then
                ChtYear09Lbl.Text = GsRight("0000" & Old_Year, 4)
                ChtMon09Lbl.Text = GsRight("00" & Old_Mon, 2)
            End If
            If II = 10 Then
                ChtYear10Lbl.Text = GsRight("0000" & Old_Year, 4)
                ChtMon10Lbl.Text = GsRight("00" & Old_Mon, 2)
            End If
            If II = 11 Then
                ChtYear11Lbl.Text = GsRight("0000" & Old_Year, 4)
                ChtMon11Lbl.Text = GsRight("00" & Old_Mon, 2)
            End If
            If II = 12 Then
                ChtYear12Lbl.Text = GsRight("0000" & Old_Year, 4)
                ChtMon12Lbl.Text = GsRight("00" & Old_Mon, 2)
            End If
            ' Stepping back past month 1 rolls over to month 12 of the previous year, so Old_Mon
            ' is never 0 when the next label is written.
            Old_Mon = Old_Mon - 1
            If Old_Mon = 0 Then
                Old_Year = Old_Year - 1
                Old_Mon = 12
            End If
        Next II

    End Sub

    ''' <summary>
    ''' Resets the flag that was set to 1 in MastChkFrm_Load.
    ''' </summary>
    Private Sub MastChkFrm_Closed(ByVal Sender As Object, ByVal e As System.EventArgs) Handles Me.Closed
        GiRunMastChk = 0
    End Sub

    Private Sub GdsWorkCmd_Click(ByVal Sender As Object, ByVal e As System.EventArgs) Handles GdsWorkCmd.Click
        ' Disabling the button and the whole form blocks a second click or other input while the
        ' routines run. Both are re-enabled only after every selected routine returns.
        GdsWorkCmd.Enabled = False
        Me.Enabled = False
        Call GtMouseWait(1)
        Call GtDoEvents()
        fsErrMsg = ""
        ' Every column is cleared for all six areas, so areas left unchecked show blank after a
        ' run.
        Call ftDisplayClrRtn()
        ' The routines run one after another in this fixed order. If no box is checked, none runs,
        ' but the grid is still cleared.
        If GdsChk.Checked Then
            Call fsGdsMastRtn()
        End If
        If PsnChk.Checked Then
            Call fsPsnMastRtn()
        End If
        If TrsChk.Checked Then
            Call fsTrsMastRtn()
        End If
        If CarChk.Checked Then
            Call fsCarMastRtn()
        End If
        If BnkChk.Checked Then
            Call fsBnkMastRtn()
        End If
        If ExtChk.Checked Then
            Call fsExtMastRtn()
        End If
        ' Undoes the setup steps: GtMouseWait(0), then the form, then the button. fsErrMsg is
        ' emptied again so the next run starts clean.
        Call GtMouseWait(0)
        Me.Enabled = True
        GdsWorkCmd.Enabled = True
        fsErrMsg = ""
    End Sub

    Private Sub GdsExitCmd_Click(ByVal Sender As Object, ByVal e As System.EventArgs) Handles GdsExitCmd.Click
        ' Closing raises the Closed event, whose handler resets GiRunMastChk.
        Me.Close()
    End Sub

    ''' <summary>
    ''' Blanks all 72 result text boxes, six areas by twelve month columns, matching the label
    ''' columns set at load.
    ''' </summary>
    Private Sub ftDisplayClrRtn()
        ChtGds01Txt.Text = "" : ChtPsn01Txt.Text = "" : ChtTrs01Txt.Text = "" : ChtCar01Txt.Text = "" : ChtBnk01Txt.Text = "" : ChtExt01Txt.Text = ""
        ChtGds02Txt.Text = "" : ChtPsn02Txt.Text = "" : ChtTrs02Txt.Text = "" : ChtCar02Txt.Text = "" : ChtBnk02Txt.Text = "" : ChtExt02Txt.Text = ""
        ChtGds03Txt.Text = "" : ChtPsn03Txt.Text = "" : ChtTrs03Txt.Text = "" : ChtCar03Txt.Text = "" : ChtBnk03Txt.Text = "" : ChtExt03Txt.Text = ""
        ChtGds04Txt.Text = "" : ChtPsn04Txt.Text = "" : ChtTrs04Txt.Text = "" : ChtCar04Txt.Text = "" : ChtBnk04Txt.Text = "" : ChtExt04Txt.Text = ""
        ChtGds05Txt.Text = "" : ChtPsn05Txt.Text = "" : ChtTrs05Txt.Text = "" : ChtCar05Txt.Text = "" : ChtBnk05Txt.Text = "" : ChtExt05Txt.Text = ""
        ChtGds06Txt.Text = "" : ChtPsn06Txt.Text = "" : ChtTrs06Txt.Text = "" : ChtCar06Txt.Text = "" : ChtBnk06Txt.Text = "" : ChtExt06Txt.Text = ""
        ChtGds07Txt.Text = "" : ChtPsn07Txt.Text = "" : ChtTrs07Txt.Text = "" : ChtCar07Txt.Text = "" : ChtBnk07Txt.Text = "" : ChtExt07Txt.Text = ""
        ChtGds08Txt.Text = "" : ChtPsn08Txt.Text = "" : ChtTrs08Txt.Text = "" : ChtCar08Txt.Text = "" : ChtBnk08Txt.Text = "" : ChtExt08Txt.Text = ""
        ChtGds09Txt.Text = "" : ChtPsn09Txt.Text = "" : ChtTrs09Txt.Text = "" : ChtCar09Txt.Text = "" : ChtBnk09Txt.Text = "" : ChtExt09Txt.Text = ""
        ChtGds10Txt.Text = "" : ChtPsn10Txt.Text = "" : ChtTrs10Txt.Text = "" : ChtCar10Txt.Text = "" : ChtBnk10Txt.Text = "" : ChtExt10Txt.Text = ""
        ChtGds11Txt.Text = "" : ChtPsn11Txt.Text = "" : ChtTrs11Txt.Text = "" : ChtCar11Txt.Text = "" : ChtBnk11Txt.Text = "" : ChtExt11Txt.Text = ""
        ChtGds12Txt.Text = "" : ChtPsn12Txt.Text = "" : ChtTrs12Txt.Text = "" : ChtCar12Txt.Text = "" : ChtBnk12Txt.Text = "" : ChtExt12Txt.Text = ""
    End Sub
End Class
