' Edits the connection settings for a PC-side database (server, database, login, password, port)
' and for a local database file (name, password, directory, a Bigo text value and a device
' number). These settings are kept per numbered slot as encoded values in the current user's
' registry. On load the form copies the program's global settings into its private fields and
' shows them. Leaving the slot-number box reloads every field from that slot's registry values,
' and the enter button writes the ten edited fields back under the same slot. Each text box has a
' button that opens the shared on-screen keyboard through global variables, plus focus handlers
' that highlight it, re-trim its text and move focus in a fixed order.
Option Explicit On

Imports System.Math
Imports System.String
Imports System.Windows.Forms
Imports System.Data.sql
Imports System.Data.sqlserverce

Imports bbProgFrm.basProc
Imports bbProgFrm.basList
Imports bbProgFrm.basFile
Imports bbProgFrm.basString
Imports bbProgFrm.basValue
Imports bbProgFrm.basConvert

Imports Microsoft.Win32
Imports Microsoft.Win32.Registry

Public Class LogSettingFrm

    ''' <summary>
    ''' Set to 0 when PdaDbNoTxt or LogBigoTxt gains focus and to 1 after the first key pressed
    ''' there, so only that first key can clear the box; the two boxes share it, which works because
    ''' each GotFocus resets it.
    ''' </summary>
    Dim fiSw As Integer

    ''' <summary>
    ''' Slot number whose registry values are read and written; every value name gets a suffix built
    ''' from it by GsCstr, so changing it switches the whole set of settings at once.
    ''' </summary>
    Dim fiDBA_Selt As Integer
    ''' <summary>
    ''' Working copies of the PC database settings: Load fills them from globals, ftChangeDbaSelect
    ''' from the registry, LogEnterCmd from the boxes, and ftWriteSettingRtn saves them.
    ''' </summary>
    Dim fsPcDB_Server As String
    Dim fsPcDB_Name As String
    Dim fsPcDB_ID As String
    Dim fsPcDB_Pass As String
    Dim fsPcDB_Port As String

    ''' <summary>
    ''' Working copies of the local database settings, filled and saved along the same paths as the
    ''' PC ones above.
    ''' </summary>
    Dim fsDB_Name As String
    Dim fsDB_Pass As String
    Dim fsDB_Dir As String
    Dim fsDB_Bigo As String
    ''' <summary>
    ''' Kept as a number: LogEnterCmd parses PdaNoTxt with GiStrToInteger2, ftChangeDbaSelect parses
    ''' the stored text with Val, and ftWriteSettingRtn stores it back with CStr.
    ''' </summary>
    Dim fiDB_PdaNo As Integer

    ''' <summary>
    ''' Seeds the form from settings already held in program-wide variables rather than from the
    ''' registry; the registry is only read once the slot box is left or a slot is accepted from the
    ''' keyboard.
    ''' </summary>
    Private Sub LogSettingFrm_Load(ByVal sender As System.Object, _
                                   ByVal e As System.EventArgs) Handles MyBase.Load

        ' The long-running handlers call this with 1 when they start and with 0 when they finish;
        ' here only the 0 form is used.
        Call GtMouseWait(0)

        Me.Left = 8
        Me.Top = 10

        fiDBA_Selt = GiDBA_Selt

        fsPcDB_Server = PcDB_Server
        fsPcDB_Name = PcDB_Name
        fsPcDB_ID = PcDB_ID
        fsPcDB_Pass = PcDB_Pass
        fsPcDB_Port = PcDB_Port

        fsDB_Name = GsDB_Name
        fsDB_Pass = GsDB_Pass
        fsDB_Dir = GsDB_Dir
        fsDB_Bigo = GsDB_Bigo
        fiDB_PdaNo = GiDB_PdaNo

        ' Must come after every field is copied, because ftDisplaySettingRtn only pushes the
        ' fields into the boxes.
        Call ftDisplaySettingRtn()

    End Sub

    ''' <summary>
    ''' Fills the boxes with built-in default values only; nothing reaches the fields or the
    ''' registry until the enter button is pressed, and the two number boxes keep their contents.
    ''' </summary>
    Private Sub LogInitCmd_Click(ByVal sender As System.Object, _
                                 ByVal e As System.EventArgs) Handles LogInitCmd.Click

        PcServerTxt.Text = "Main"
        PcDbTxt.Text = "WELDERIX2000DB"
        PcIDTxt.Text = "SA"
        PcPassTxt.Text = "1234"
        PcPortTxt.Text = ""

        LogDbTxt.Text = "MDOPDADB.SDF"
        LogPassTxt.Text = ""
        LogDirTxt.Text = "Storage Card\"
        LogBigoTxt.Text = "?"

    End Sub

    ''' <summary>
    ''' Reads every box into the fields and saves them under fiDBA_Selt, which is not re-read from
    ''' PdaDbNoTxt here; it holds the value set at load or by the last ftChangeDbaSelect.
    ''' </summary>
    Private Sub LogEnterCmd_Click(ByVal sender As System.Object, _
                                  ByVal e As System.EventArgs) Handles LogEnterCmd.Click

        Call GtMouseWait(1)

        ' Disabling the button and pumping pending events lets the disabled state repaint and
        ' stops a second click from starting another save while the registry writes run.
        LogEnterCmd.Enabled = False
        Call GtDoEvents()

        ' Cut with the same length arguments the focus handlers pass (30, and 50 for the
        ' directory), so saved values match what editing leaves in the boxes.
        fsPcDB_Server = GsGetStringTrim(PcServerTxt.Text, 30)
        fsPcDB_Name = GsGetStringTrim(PcDbTxt.Text, 30)
        fsPcDB_ID = GsGetStringTrim(PcIDTxt.Text, 30)
        fsPcDB_Pass = GsGetStringTrim(PcPassTxt.Text, 30)
        fsPcDB_Port = GsGetStringTrim(PcPortTxt.Text, 30)

        fsDB_Name = GsGetStringTrim(LogDbTxt.Text, 30)
        fsDB_Pass = GsGetStringTrim(LogPassTxt.Text, 30)
        fsDB_Dir = GsGetStringTrim(LogDirTxt.Text, 50)
        fsDB_Bigo = GsGetStringTrim(LogBigoTxt.Text, 30)

        ' Converted to a number here; ftWriteSettingRtn turns it back into text before storing.
        fiDB_PdaNo = GiStrToInteger2(PdaNoTxt.Text)

        Call ftWriteSettingRtn()

        LogEnterCmd.Enabled = True

        Call GtMouseWait(0)

        ' Focus moves to the exit button, so the next key that activates a button acts on exit
        ' instead of saving again.
        LogExitCmd.Focus()

    End Sub

    Private Sub LogExitCmd_Click(ByVal sender As System.Object, _
                                 ByVal e As System.EventArgs) Handles LogExitCmd.Click

        Me.Close()

    End Sub

    ''' <summary>
    ''' Creates an empty database file with SqlCeEngine, but only when the directory and file name
    ''' in the boxes equal the global ones; the file path itself comes from the globals, so boxes
    ''' that have drifted from them are refused with a message instead.
    ''' </summary>
    Private Sub DbCreateCmd_Click(ByVal sender As System.Object, _
                                  ByVal e As System.EventArgs) Handles DbCreateCmd.Click

        Call GtMouseWait(1)

        DbCreateCmd.Enabled = False
        Call GtDoEvents()

        Dim fsA As String
        Dim fsB As String
        Dim ldb As SqlCeEngine

        ' Directory and name are joined with no separator, so the directory text must already end
        ' in one, as the default directory text does.
        fsA = GsDB_Dir + GsDB_Name
        fsB = GsGetStringTrim(LogDirTxt.Text, 50) + GsGetStringTrim(LogDbTxt.Text, 30)

        ' A mismatch means the boxes no longer show the path the globals hold, and creating from
        ' the globals would put the file somewhere other than shown.
        If fsA = fsB Then

            ' An existing file is never overwritten; the user only gets a message naming it.
            If System.IO.File.Exists(fsA) = True Then
                MsgBox("* 해당파일이 존재합니다 (" + fsA + ") !")
            Else
                ' The connection string holds only the data source, built from the globals, which
                ' equal the box contents on this branch.
                ldb = New SqlCeEngine("Data Source=" + GsDB_Dir + GsDB_Name + "")
                Try
                    ldb.CreateDatabase()
                    MsgBox("* DB 생성완료 (" + fsA + ") !")
                Catch ex As Exception
                    MsgBox("* DB생성 오류 !")
                End Try
                ' Placed after the Try so it runs on both the success and the failure path, since
                ' the exception is caught.
                ldb.Dispose()
            End If
        Else
            MsgBox("* 종료후 다시 실행하세요 !")
        End If

        DbCreateCmd.Enabled = True

        Call GtMouseWait(0)

    End Sub

    ''' <summary>
    ''' Opens the shared on-screen keyboard seeded with the box's trimmed text. GiRunKeyBoard guards
    ''' against opening it twice: when it is already 1 the dialog is skipped and GiKeyBoardFlg is
    ''' forced to 0, so any old result is ignored. GiKeyBoardFlg = 1 after the dialog means accept:
    ''' the result is copied in, cut to the field length, and focus moves to the next box; otherwise
    ''' focus stays here. The other keyboard buttons follow this pattern.
    ''' </summary>
    Private Sub PcServerCmd_Click(ByVal sender As System.Object, _
                                  ByVal e As System.EventArgs) Handles PcServerCmd.Click

        GsKeyBoardStr = Strings.Trim(PcServerTxt.Text)

        If GiRunKeyBoard = 0 Then
            GiRunKeyBoard = 1

            ' ShowDialog blocks until the keyboard form closes, so GsKeyBoardStr and GiKeyBoardFlg
            ' are read only after it has closed.
            KeyBoardFrm.ShowDialog()

        Else
            GiKeyBoardFlg = 0
        End If

        If GiKeyBoardFlg = 1 Then

            PcServerTxt.Text = GsKeyBoardStr
            PcServerTxt.Text = GsGetStringTrim(PcServerTxt.Text, 30)

            PcDbTxt.Focus()

        Else

            PcServerTxt.Focus()

        End If

    End Sub

    ''' <summary>
    ''' Yellow marks the active box; the matching LostFocus handler restores white.
    ''' </summary>
    Private Sub PcServerTxt_GotFocus(ByVal sender As Object, _
                                     ByVal e As System.EventArgs) Handles PcServerTxt.GotFocus

        PcServerTxt.BackColor = Color.Yellow

    End Sub

    ''' <summary>
    ''' Navigation for the PC block: Up stays on this first box, Down and Enter go to the next box,
    ''' and Escape jumps to the exit button; the other KeyDown handlers keep the same order down the
    ''' form.
    ''' </summary>
    Private Sub PcServerTxt_KeyDown(ByVal sender As System.Object, _
                                    ByVal e As System.Windows.Forms.KeyEventArgs) Handles PcServerTxt.KeyDown

        If e.KeyCode = Keys.Escape Then LogExitCmd.Focus()

        If e.KeyCode = Keys.Up Then PcServerTxt.Focus()

        If e.KeyCode = Keys.Down Then PcDbTxt.Focus()

        If e.KeyCode = Keys.Enter Then PcDbTxt.Focus()

    End Sub

    Private Sub PcServerTxt_LostFocus(ByVal sender As Object, _
                                      ByVal e As System.EventArgs) Handles PcServerTxt.LostFocus

        PcServerTxt.BackColor = Color.White
        ' Re-applied on leaving, so hand-typed text ends up with the same length argument as the
        ' saved value.
        PcServerTxt.Text = GsGetStringTrim(PcServerTxt.Text, 30)

    End Sub

    ''' <summary>
    ''' Same keyboard pattern as PcServerCmd_Click; accepting moves on to the login ID box.
    ''' </summary>
    Private Sub PcDbCmd_Click(ByVal sender As System.Object, _
                              ByVal e As System.EventArgs) Handles PcDbCmd.Click

        GsKeyBoardStr = Strings.Trim(PcDbTxt.Text)

        If GiRunKeyBoard = 0 Then
            GiRunKeyBoard = 1

            KeyBoardFrm.ShowDialog()

        Else
            GiKeyBoardFlg = 0
        End If

        If GiKeyBoardFlg = 1 Then

            PcDbTxt.Text = GsKeyBoardStr
            PcDbTxt.Text = GsGetStringTrim(PcDbTxt.Text, 30)

            PcIDTxt.Focus()

        Else

            PcDbTxt.Focus()

        End If

    End Sub

    Private Sub PcDbTxt_GotFocus(ByVal sender As Object, _
                                 ByVal e As System.EventArgs) Handles PcDbTxt.GotFocus

        PcDbTxt.BackColor = Color.Yellow

    End Sub

    Private Sub PcDbTxt_KeyDown(ByVal sender As System.Object, _
                                ByVal e As System.Windows.Forms.KeyEventArgs) Handles PcDbTxt.KeyDown

        If e.KeyCode = Keys.Escape Then LogExitCmd.Focus()

        If e.KeyCode = Keys.Up Then PcServerTxt.Focus()

        If e.KeyCode = Keys.Down Then PcIDTxt.Focus()

        If e.KeyCode = Keys.Enter Then PcIDTxt.Focus()

    End Sub

    Private Sub PcDbTxt_LostFocus(ByVal sender As Object, _
                                  ByVal e As System.EventArgs) Handles PcDbTxt.LostFocus

        PcDbTxt.BackColor = Color.White
        PcDbTxt.Text = GsGetStringTrim(PcDbTxt.Text, 30)

    End Sub

    ''' <summary>
    ''' Same keyboard pattern; accepting moves on to the password box.
    ''' </summary>
    Private Sub PcIDCmd_Click(ByVal sender As System.Object, _
                              ByVal e As System.EventArgs) Handles PcIDCmd.Click

        GsKeyBoardStr = Strings.Trim(PcIDTxt.Text)

        If GiRunKeyBoard = 0 Then
            GiRunKeyBoard = 1

            KeyBoardFrm.ShowDialog()

        Else
            GiKeyBoardFlg = 0
        End If

        If GiKeyBoardFlg = 1 Then

            PcIDTxt.Text = GsKeyBoardStr
            PcIDTxt.Text = GsGetStringTrim(PcIDTxt.Text, 30)

            PcPassTxt.Focus()

        Else

            PcIDTxt.Focus()

        End If

    End Sub

    Private Sub PcIDTxt_GotFocus(ByVal sender As Object, _
                                 ByVal e As System.EventArgs) Handles PcIDTxt.GotFocus

        PcIDTxt.BackColor = Color.Yellow

    End Sub

    Private Sub PcIDTxt_KeyDown(ByVal sender As System.Object, _
                                ByVal e As System.Windows.Forms.KeyEventArgs) Handles PcIDTxt.KeyDown

        If e.KeyCode = Keys.Escape Then LogExitCmd.Focus()

        If e.KeyCode = Keys.Up Then PcDbTxt.Focus()

        If e.KeyCode = Keys.Down Then PcPassTxt.Focus()

        If e.KeyCode = Keys.Enter Then PcPassTxt.Focus()

    End Sub

    Private Sub PcIDTxt_LostFocus(ByVal sender As Object, _
                                  ByVal e As System.EventArgs) Handles PcIDTxt.LostFocus

        PcIDTxt.BackColor = Color.White
        PcIDTxt.Text = GsGetStringTrim(PcIDTxt.Text, 30)

    End Sub

    ''' <summary>
    ''' Unlike the other buttons, this one seeds the keyboard with an empty string, so the current
    ''' password is not shown and accepting replaces it entirely.
    ''' </summary>
    Private Sub PcPassCmd_Click(ByVal sender As System.Object, _
                                ByVal e As System.EventArgs) Handles PcPassCmd.Click

        GsKeyBoardStr = ""

        If GiRunKeyBoard = 0 Then
            GiRunKeyBoard = 1

            KeyBoardFrm.ShowDialog()

        Else
            GiKeyBoardFlg = 0
        End If

        If GiKeyBoardFlg = 1 Then

            PcPassTxt.Text = GsKeyBoardStr
            PcPassTxt.Text = GsGetStringTrim(PcPassTxt.Text, 30)

            PcPortTxt.Focus()

        Else

            PcPassTxt.Focus()

        End If

    End Sub

    Private Sub PcPassTxt_GotFocus(ByVal sender As Object, _
                                   ByVal e As System.EventArgs) Handles PcPassTxt.GotFocus

        PcPassTxt.BackColor = Color.Yellow

    End Sub

    Private Sub PcPassTxt_KeyDown(ByVal sender As System.Object, _
                                  ByVal e As System.Windows.Forms.KeyEventArgs) Handles PcPassTxt.KeyDown

        If e.KeyCode = Keys.Escape Then LogExitCmd.Focus()

        If e.KeyCode = Keys.Up Then PcIDTxt.Focus()

        If e.KeyCode = Keys.Down Then PcPortTxt.Focus()

        If e.KeyCode = Keys.Enter Then PcPortTxt.Focus()

    End Sub

    Private Sub PcPassTxt_LostFocus(ByVal sender As Object, _
                                    ByVal e As System.EventArgs) Handles PcPassTxt.LostFocus

        PcPassTxt.BackColor = Color.White
        PcPassTxt.Text = GsGetStringTrim(PcPassTxt.Text, 30)

    End Sub

    ''' <summary>
    ''' Last box of the PC block, so accepting sends focus to the enter button.
    ''' </summary>
    Private Sub PcPortCmd_Click(ByVal sender As System.Object, _
                                ByVal e As System.EventArgs) Handles PcPortCmd.Click

        GsKeyBoardStr = Strings.Trim(PcPortTxt.Text)

        If GiRunKeyBoard = 0 Then
            GiRunKeyBoard = 1

            KeyBoardFrm.ShowDialog()

        Else
            GiKeyBoardFlg = 0
        End If

        If GiKeyBoardFlg = 1 Then

            PcPortTxt.Text = GsKeyBoardStr
            PcPortTxt.Text = GsGetStringTrim(PcPortTxt.Text, 30)

            LogEnterCmd.Focus()

        Else

            PcPortTxt.Focus()

        End If

    End Sub

    Private Sub PcPortTxt_GotFocus(ByVal sender As Object, _
                                   ByVal e As System.EventArgs) Handles PcPortTxt.GotFocus

        PcPortTxt.BackColor = Color.Yellow

    End Sub

    ''' <summary>
    ''' Down or Enter from the port box go to the enter button, which ends the PC block.
    ''' </summary>
    Private Sub PcPortTxt_KeyDown(ByVal sender As System.Object, _
                                  ByVal e As System.Windows.Forms.KeyEventArgs) Handles PcPortTxt.KeyDown

        If e.KeyCode = Keys.Escape Then LogExitCmd.Focus()

        If e.KeyCode = Keys.Up Then PcPassTxt.Focus()

        If e.KeyCode = Keys.Down Then LogEnterCmd.Focus()

        If e.KeyCode = Keys.Enter Then LogEnterCmd.Focus()

    End Sub

    Private Sub PcPortTxt_LostFocus(ByVal sender As Object, _
                                    ByVal e As System.EventArgs) Handles PcPortTxt.LostFocus

        PcPortTxt.BackColor = Color.White
        PcPortTxt.Text = GsGetStringTrim(PcPortTxt.Text, 30)

    End Sub

    ''' <summary>
    ''' Same keyboard pattern for the local database name; accepting moves to its password box.
    ''' </summary>
    Private Sub LogDbCmd_Click(ByVal sender As System.Object, _
                               ByVal e As System.EventArgs) Handles LogDbCmd.Click

        GsKeyBoardStr = Strings.Trim(LogDbTxt.Text)

        If GiRunKeyBoard = 0 Then
            GiRunKeyBoard = 1

            KeyBoardFrm.ShowDialog()

        Else
            GiKeyBoardFlg = 0
        End If

        If GiKeyBoardFlg = 1 Then

            LogDbTxt.Text = GsKeyBoardStr
            LogDbTxt.Text = GsGetStringTrim(LogDbTxt.Text, 30)

            LogPassTxt.Focus()

        Else

            LogDbTxt.Focus()

        End If

    End Sub

    Private Sub LogDbTxt_GotFocus(ByVal sender As Object, _
                                  ByVal e As System.EventArgs) Handles LogDbTxt.GotFocus

        LogDbTxt.BackColor = Color.Yellow

    End Sub

    ''' <summary>
    ''' Up stays on this box because it is the first box of the local block.
    ''' </summary>
    Private Sub LogDbTxt_KeyDown(ByVal sender As System.Object, _
                                 ByVal e As System.Windows.Forms.KeyEventArgs) Handles LogDbTxt.KeyDown

        If e.KeyCode = Keys.Escape Then LogExitCmd.Focus()

        If e.KeyCode = Keys.Up Then LogDbTxt.Focus()

        If e.KeyCode = Keys.Down Then LogPassTxt.Focus()

        If e.KeyCode = Keys.Enter Then LogPassTxt.Focus()

    End Sub

    Private Sub LogDbTxt_LostFocus(ByVal sender As Object, _
                                   ByVal e As System.EventArgs) Handles LogDbTxt.LostFocus

        LogDbTxt.BackColor = Color.White
        LogDbTxt.Text = GsGetStringTrim(LogDbTxt.Text, 30)

    End Sub

    ''' <summary>
    ''' Seeds the keyboard with an empty string, as PcPassCmd_Click does, so accepting replaces the
    ''' whole local password.
    ''' </summary>
    Private Sub LogPassCmd_Click(ByVal sender As System.Object, _
                                 ByVal e As System.EventArgs) Handles LogPassCmd.Click

        GsKeyBoardStr = ""

        If GiRunKeyBoard = 0 Then
            GiRunKeyBoard = 1

            KeyBoardFrm.ShowDialog()

        Else
            GiKeyBoardFlg = 0
        End If

        If GiKeyBoardFlg = 1 Then

            LogPassTxt.Text = GsKeyBoardStr
            LogPassTxt.Text = GsGetStringTrim(LogPassTxt.Text, 30)

            LogDirTxt.Focus()

        Else

            LogPassTxt.Focus()

        End If

    End Sub

    Private Sub LogPassTxt_GotFocus(ByVal sender As Object, _
                                    ByVal e As System.EventArgs) Handles LogPassTxt.GotFocus

        LogPassTxt.BackColor = Color.Yellow

    End Sub

    Private Sub LogPassTxt_KeyDown(ByVal sender As System.Object, _
                                   ByVal e As System.Windows.Forms.KeyEventArgs) Handles LogPassTxt.KeyDown

        If e.KeyCode = Keys.Escape Then LogExitCmd.Focus()

        If e.KeyCode = Keys.Up Then LogDbTxt.Focus()

        If e.KeyCode = Keys.Down Then LogDirTxt.Focus()

        If e.KeyCode = Keys.Enter Then LogDirTxt.Focus()

    End Sub

    Private Sub LogPassTxt_LostFocus(ByVal sender As Object, _
                                     ByVal e As System.EventArgs) Handles LogPassTxt.LostFocus

        LogPassTxt.BackColor = Color.White
        LogPassTxt.Text = GsGetStringTrim(LogPassTxt.Text, 30)

    End Sub

    ''' <summary>
    ''' The directory uses length argument 50 rather than 30, here, in LostFocus, in LogEnterCmd and
    ''' in DbCreateCmd's comparison alike.
    ''' </summary>
    Private Sub LogDirCmd_Click(ByVal sender As System.Object, _
                                ByVal e As System.EventArgs) Handles LogDirCmd.Click

        GsKeyBoardStr = Strings.Trim(LogDirTxt.Text)

        If GiRunKeyBoard = 0 Then
            GiRunKeyBoard = 1

            KeyBoardFrm.ShowDialog()

        Else
            GiKeyBoardFlg = 0
        End If

        If GiKeyBoardFlg = 1 Then

            LogDirTxt.Text = GsKeyBoardStr
            LogDirTxt.Text = GsGetStringTrim(LogDirTxt.Text, 50)

            LogEnterCmd.Focus()

        Else

            LogDirTxt.Focus()

        End If

    End Sub

    Private Sub LogDirTxt_GotFocus(ByVal sender As Object, _
                                   ByVal e As System.EventArgs) Handles LogDirTxt.GotFocus

        LogDirTxt.BackColor = Color.Yellow

    End Sub

    Private Sub LogDirTxt_KeyDown(ByVal sender As System.Object, _
                                  ByVal e As System.Windows.Forms.KeyEventArgs) Handles LogDirTxt.KeyDown

        If e.KeyCode = Keys.Escape Then LogExitCmd.Focus()

        If e.KeyCode = Keys.Up Then LogPassTxt.Focus()

        If e.KeyCode = Keys.Down Then LogEnterCmd.Focus()

        If e.KeyCode = Keys.Enter Then LogEnterCmd.Focus()

    End Sub

    Private Sub LogDirTxt_LostFocus(ByVal sender As Object, _
                                    ByVal e As System.EventArgs) Handles LogDirTxt.LostFocus

        LogDirTxt.BackColor = Color.White
        LogDirTxt.Text = GsGetStringTrim(LogDirTxt.Text, 50)

    End Sub

    ''' <summary>
    ''' Numeric box: the keyboard result goes through GiStrToInteger2, and the number is assigned
    ''' back to Text by implicit conversion.
    ''' </summary>
    Private Sub PdaNoCmd_Click(ByVal sender As System.Object, _
                               ByVal e As System.EventArgs) Handles PdaNoCmd.Click

        GsKeyBoardStr = Strings.Trim(PdaNoTxt.Text)

        If GiRunKeyBoard = 0 Then
            GiRunKeyBoard = 1

            KeyBoardFrm.ShowDialog()

        Else
            GiKeyBoardFlg = 0
        End If

        If GiKeyBoardFlg = 1 Then

            PdaNoTxt.Text = GsKeyBoardStr
            PdaNoTxt.Text = GiStrToInteger2(PdaNoTxt.Text)

            LogEnterCmd.Focus()

        Else

            PdaNoTxt.Focus()

        End If

    End Sub

    Private Sub PdaNoTxt_GotFocus(ByVal sender As Object, _
                                  ByVal e As System.EventArgs) Handles PdaNoTxt.GotFocus

        PdaNoTxt.BackColor = Color.Yellow

    End Sub

    Private Sub PdaNoTxt_KeyDown(ByVal sender As System.Object, _
                                 ByVal e As System.Windows.Forms.KeyEventArgs) Handles PdaNoTxt.KeyDown

        If e.KeyCode = Keys.Escape Then LogExitCmd.Focus()

        If e.KeyCode = Keys.Up Then LogDirTxt.Focus()

        If e.KeyCode = Keys.Down Then LogEnterCmd.Focus()

        If e.KeyCode = Keys.Enter Then LogEnterCmd.Focus()

    End Sub

    ''' <summary>
    ''' Normalises hand-typed text to a number in the same way as the keyboard path.
    ''' </summary>
    Private Sub PdaNoTxt_LostFocus(ByVal sender As Object, _
                                   ByVal e As System.EventArgs) Handles PdaNoTxt.LostFocus

        PdaNoTxt.BackColor = Color.White
        PdaNoTxt.Text = GiStrToInteger2(PdaNoTxt.Text)

    End Sub

    ''' <summary>
    ''' Accepting a slot number immediately calls ftChangeDbaSelect, which replaces every box with
    ''' that slot's stored values, so edits not yet saved with the enter button are lost.
    ''' </summary>
    Private Sub PdaDbNoCmd_Click(ByVal sender As System.Object, _
                                 ByVal e As System.EventArgs) Handles PdaDbNoCmd.Click

        GsKeyBoardStr = Strings.Trim(PdaDbNoTxt.Text)

        If GiRunKeyBoard = 0 Then
            GiRunKeyBoard = 1

            KeyBoardFrm.ShowDialog()

        Else
            GiKeyBoardFlg = 0
        End If

        If GiKeyBoardFlg = 1 Then

            PdaDbNoTxt.Text = GsKeyBoardStr
            PdaDbNoTxt.Text = GiStrToInteger2(PdaDbNoTxt.Text)
            Call ftChangeDbaSelect()

            LogBigoTxt.Focus()

        Else

            PdaDbNoTxt.Focus()

        End If

    End Sub

    ''' <summary>
    ''' Resets the first-key flag so the next digit typed replaces the current number.
    ''' </summary>
    Private Sub PdaDbNoTxt_GotFocus(ByVal sender As Object, _
                                    ByVal e As System.EventArgs) Handles PdaDbNoTxt.GotFocus

        fiSw = 0
        PdaDbNoTxt.BackColor = Color.Yellow

    End Sub

    Private Sub PdaDbNoTxt_KeyDown(ByVal sender As System.Object, _
                                   ByVal e As System.Windows.Forms.KeyEventArgs) Handles PdaDbNoTxt.KeyDown


        ' KeyDown runs before the character is inserted, so clearing here makes a first typed
        ' digit, sign or point replace the old text rather than append to it. Example: the box
        ' shows 2, the user types 5, and the text becomes 5 instead of 25. Any first key sets fiSw
        ' to 1, so a leading arrow key uses up the chance without clearing.
        If fiSw = 0 Then
            If (e.KeyCode >= Keys.D0 And e.KeyCode <= Keys.D9) Or (e.KeyCode >= Keys.NumPad0 And e.KeyCode <= Keys.NumPad9) Or (e.KeyCode = Keys.OemPeriod) Or (e.KeyCode = Keys.Decimal) Or (e.KeyCode = Keys.Oemplus) Or (e.KeyCode = Keys.Add) Or (e.KeyCode = Keys.OemMinus) Or (e.KeyCode = Keys.Subtract) Then
                PdaDbNoTxt.Text = ""
            End If
            fiSw = 1
        End If

        If e.KeyCode = Keys.Escape Then LogExitCmd.Focus()

        ' Up keeps focus here; Enter goes to LogBigoTxt while Down skips straight to the enter
        ' button.
        If e.KeyCode = Keys.Up Then PdaDbNoTxt.Focus()

        If e.KeyCode = Keys.Down Then LogEnterCmd.Focus()

        If e.KeyCode = Keys.Enter Then LogBigoTxt.Focus()

    End Sub

    ''' <summary>
    ''' Runs on every exit from the box, even when the number is unchanged, so leaving it always
    ''' reloads all boxes from that slot's registry values and drops unsaved edits.
    ''' </summary>
    Private Sub PdaDbNoTxt_LostFocus(ByVal sender As Object, _
                                     ByVal e As System.EventArgs) Handles PdaDbNoTxt.LostFocus

        PdaDbNoTxt.BackColor = Color.White
        PdaDbNoTxt.Text = GiStrToInteger2(PdaDbNoTxt.Text)
        Call ftChangeDbaSelect()

    End Sub

    ''' <summary>
    ''' Same keyboard pattern for the Bigo box; accepting goes to the enter button.
    ''' </summary>
    Private Sub LogBigoCmd_Click(ByVal sender As System.Object, _
                                 ByVal e As System.EventArgs) Handles LogBigoCmd.Click

        GsKeyBoardStr = Strings.Trim(LogBigoTxt.Text)

        If GiRunKeyBoard = 0 Then
            GiRunKeyBoard = 1

            KeyBoardFrm.ShowDialog()

        Else
            GiKeyBoardFlg = 0
        End If

        If GiKeyBoardFlg = 1 Then

            LogBigoTxt.Text = GsKeyBoardStr
            LogBigoTxt.Text = GsGetStringTrim(LogBigoTxt.Text, 30)

            LogEnterCmd.Focus()

        Else

            LogBigoTxt.Focus()

        End If

    End Sub

    ''' <summary>
    ''' Trims on entry as well as resetting the first-key flag; unlike the other boxes, its
    ''' LostFocus does not trim.
    ''' </summary>
    Private Sub LogBigoTxt_GotFocus(ByVal sender As Object, _
                                    ByVal e As System.EventArgs) Handles LogBigoTxt.GotFocus

        fiSw = 0
        LogBigoTxt.BackColor = Color.Yellow
        LogBigoTxt.Text = GsGetStringTrim(LogBigoTxt.Text, 30)

    End Sub

    Private Sub LogBigoTxt_KeyDown(ByVal sender As System.Object, _
                                   ByVal e As System.Windows.Forms.KeyEventArgs) Handles LogBigoTxt.KeyDown


        ' Same first-key clearing as PdaDbNoTxt, so a digit, sign or point typed first replaces
        ' the whole text even though this box holds free text.
        If fiSw = 0 Then
            If (e.KeyCode >= Keys.D0 And e.KeyCode <= Keys.D9) Or (e.KeyCode >= Keys.NumPad0 And e.KeyCode <= Keys.NumPad9) Or (e.KeyCode = Keys.OemPeriod) Or (e.KeyCode = Keys.Decimal) Or (e.KeyCode = Keys.Oemplus) Or (e.KeyCode = Keys.Add) Or (e.KeyCode = Keys.OemMinus) Or (e.KeyCode = Keys.Subtract) Then
                LogBigoTxt.Text = ""
            End If
            fiSw = 1
        End If

        If e.KeyCode = Keys.Escape Then LogExitCmd.Focus()

        ' Up returns to the slot box, whose LostFocus will reload every setting once it is left
        ' again.
        If e.KeyCode = Keys.Up Then PdaDbNoTxt.Focus()

        If e.KeyCode = Keys.Down Then LogEnterCmd.Focus()

        If e.KeyCode = Keys.Enter Then LogEnterCmd.Focus()

    End Sub

    Private Sub LogBigoTxt_LostFocus(ByVal sender As Object, _
                                     ByVal e As System.EventArgs) Handles LogBigoTxt.LostFocus

        LogBigoTxt.BackColor = Color.White

    End Sub

    ''' <summary>
    ''' Takes the slot number from PdaDbNoTxt and reads that slot's ten stored values from the
    ''' current user's registry, each passed through GsGetStringTrim and GsStringDecoding, into the
    ''' working fields, then redraws the boxes. Registry.GetValue returns the given default when a
    ''' value name is absent, and returns Nothing when the key itself is missing; either result is
    ''' passed on to GsGetStringTrim.
    ''' </summary>
    Private Sub ftChangeDbaSelect()

        fiDBA_Selt = GiStrToInteger2(PdaDbNoTxt.Text)

        ' Each name is a fixed prefix plus GsCstr(fiDBA_Selt, 1). For slot 3, all ten names share
        ' the suffix built from 3, the same one ftWriteSettingRtn uses, so reads and writes meet
        ' only when both run with the same slot.
        fsPcDB_Server = GsStringDecoding(GsGetStringTrim(GetValue("HKEY_CURRENT_USER\WelderixKorea", _
                                                            "WelderixPdaPcServer" + GsCstr(fiDBA_Selt, 1), ""), 0))
        fsPcDB_Name = GsStringDecoding(GsGetStringTrim(GetValue("HKEY_CURRENT_USER\WelderixKorea", _
                                                            "WelderixPdaPcDB" + GsCstr(fiDBA_Selt, 1), ""), 0))
        fsPcDB_ID = GsStringDecoding(GsGetStringTrim(GetValue("HKEY_CURRENT_USER\WelderixKorea", _
                                                            "WelderixPdaPcID" + GsCstr(fiDBA_Selt, 1), ""), 0))
        fsPcDB_Pass = GsStringDecoding(GsGetStringTrim(GetValue("HKEY_CURRENT_USER\WelderixKorea", _
                                                            "WelderixPdaPcPass" + GsCstr(fiDBA_Selt, 1), ""), 0))
        fsPcDB_Port = GsStringDecoding(GsGetStringTrim(GetValue("HKEY_CURRENT_USER\WelderixKorea", _
                                                            "WelderixPdaPcPort" + GsCstr(fiDBA_Selt, 1), ""), 0))

        fsDB_Name = GsStringDecoding(GsGetStringTrim(GetValue("HKEY_CURRENT_USER\WelderixKorea", _
                                                            "WelderixPdaDB" + GsCstr(fiDBA_Selt, 1), ""), 0))
        fsDB_Pass = GsStringDecoding(GsGetStringTrim(GetValue("HKEY_CURRENT_USER\WelderixKorea", _
                                                            "WelderixPdaPass" + GsCstr(fiDBA_Selt, 1), ""), 0))
        fsDB_Dir = GsStringDecoding(GsGetStringTrim(GetValue("HKEY_CURRENT_USER\WelderixKorea", _
                                                            "WelderixPdaDir" + GsCstr(fiDBA_Selt, 1), ""), 0))
        fsDB_Bigo = GsStringDecoding(GsGetStringTrim(GetValue("HKEY_CURRENT_USER\WelderixKorea", _
                                                            "WelderixPdaBigo" + GsCstr(fiDBA_Selt, 1), ""), 0))
        ' Val takes leading numeric characters from the decoded text, so text with no leading
        ' number yields 0.
        fiDB_PdaNo = Val(GsStringDecoding(GsGetStringTrim(GetValue("HKEY_CURRENT_USER\WelderixKorea", _
                                                            "WelderixPdaNo" + GsCstr(fiDBA_Selt, 1), ""), 0)))

        ' Must run last, after every field has been refreshed.
        Call ftDisplaySettingRtn()

    End Sub

    ''' <summary>
    ''' Only copies fields into boxes; it reads neither the registry nor the globals, so callers
    ''' must set the fields first.
    ''' </summary>
    Private Sub ftDisplaySettingRtn()

        PdaDbNoTxt.Text = CStr(fiDBA_Selt)

        PcServerTxt.Text = fsPcDB_Server
        PcDbTxt.Text = fsPcDB_Name
        PcIDTxt.Text = fsPcDB_ID
        PcPassTxt.Text = fsPcDB_Pass
        PcPortTxt.Text = fsPcDB_Port

        LogDbTxt.Text = fsDB_Name
        LogPassTxt.Text = fsDB_Pass
        LogDirTxt.Text = fsDB_Dir
        LogBigoTxt.Text = fsDB_Bigo
        PdaNoTxt.Text = CStr(fiDB_PdaNo)

    End Sub

    ''' <summary>
    ''' Writes the ten working fields under the current slot, each passed through GsStringEncoding;
    ''' ftChangeDbaSelect reads them back through GsStringDecoding, so the two must stay in step.
    ''' Registry.SetValue creates the key if it does not exist yet. The global settings the form
    ''' loaded from are not changed here.
    ''' </summary>
    Private Sub ftWriteSettingRtn()

        SetValue("HKEY_CURRENT_USER\WelderixKorea", _
                 "WelderixPdaPcServer" + GsCstr(fiDBA_Selt, 1), _
                 GsStringEncoding(fsPcDB_Server))
        SetValue("HKEY_CURRENT_USER\WelderixKorea", _
                 "WelderixPdaPcDB" + GsCstr(fiDBA_Selt, 1), _
                 GsStringEncoding(fsPcDB_Name))
        SetValue("HKEY_CURRENT_USER\WelderixKorea", _
                 "WelderixPdaPcID" + GsCstr(fiDBA_Selt, 1), _
                 GsStringEncoding(fsPcDB_ID))
        SetValue("HKEY_CURRENT_USER\WelderixKorea", _
                 "WelderixPdaPcPass" + GsCstr(fiDBA_Selt, 1), _
                 GsStringEncoding(fsPcDB_Pass))
        SetValue("HKEY_CURRENT_USER\WelderixKorea", _
                 "WelderixPdaPcPort" + GsCstr(fiDBA_Selt, 1), _
                 GsStringEncoding(fsPcDB_Port))

        SetValue("HKEY_CURRENT_USER\WelderixKorea", _
                 "WelderixPdaDB" + GsCstr(fiDBA_Selt, 1), _
                 GsStringEncoding(fsDB_Name))
        SetValue("HKEY_CURRENT_USER\WelderixKorea", _
                 "WelderixPdaPass" + GsCstr(fiDBA_Selt, 1), _
                 GsStringEncoding(fsDB_Pass))
        SetValue("HKEY_CURRENT_USER\WelderixKorea", _
                 "WelderixPdaDir" + GsCstr(fiDBA_Selt, 1), _
                 GsStringEncoding(fsDB_Dir))
        SetValue("HKEY_CURRENT_USER\WelderixKorea", _
                 "WelderixPdaBigo" + GsCstr(fiDBA_Selt, 1), _
                 GsStringEncoding(fsDB_Bigo))
        ' The number is stored as text, which the Val call in ftChangeDbaSelect turns back into a
        ' number.
        SetValue("HKEY_CURRENT_USER\WelderixKorea", _
                 "WelderixPdaNo" + GsCstr(fiDBA_Selt, 1), _
                 GsStringEncoding(CStr(fiDB_PdaNo)))

    End Sub


End Class
