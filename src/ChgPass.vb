#Region " ChgPass.vb 설명 "

' ********************************************************************************
' Program Name : ChgPass
' Desc         : 비밀번호 변경 Form
'
' Class        : Public Class ChgPass
'
'                 1. Private Sub ChgPassFrm_Load()     
'                 2. Private Sub ChgPassFrm_Closed()     
'                 3. Private Sub ChtEnterCmd_Click()
'                 4. Private Sub ChtExitCmd_Click() 
'                 5. Private Sub ChtPassCmd_Click()
'                 6. Private Sub ChtPassTxt_GotFocus() 
'                 7. Private Sub ChtPassTxt_KeyDown() 
'                 8. Private Sub ChtPassTxt_LostFocus() 
'                 9. Private Sub ChtNewPassCmd_Click()
'                 10. Private Sub ChtNewPassTxt_GotFocus() 
'                 11. Private Sub ChtNewPassTxt_KeyDown() 
'                 12. Private Sub ChtNewPassTxt_LostFocus() 
'                 13. Private Sub ftDataWriteRtn()
'
'
' Create       : 2007-11-28(목)
' Update       : 2007-12-21(금)
'
' ********************************************************************************

#End Region

Imports bbpdaapi.basCommon
Imports bbpdaapi.basString
Imports System.Data.SqlServerCe

''' <summary>
''' Password-change form: it shows the signed-in user's ID and name and takes the current and new
''' password, either typed or entered through KeyBoardFrm. Enter checks the current password against
''' GsLogPass, asks for a Yes confirmation, and only then calls ftDataWriteRtn to write the new one.
''' </summary>
Public Class ChgPassFrm

#Region " Internal module Level(Global) DataArea/Object/Variable/Control "

    'String
    Private fsUserPass As String                             '암호(String)
    ''' <summary>
    ''' fsUserPass and fsUserNewPass are filled only by ChtEnterCmd_Click, and ftDataWriteRtn reads
    ''' fsUserNewPass, so the write must run after that click has set both fields.
    ''' </summary>
    Private fsUserNewPass As String                          '변경암호(String)

#End Region

#Region " ChgPassFrm_Load(sender, e) Control Load "

    Private Sub ChgPassFrm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call GtMouseWait(0)                                  '마우스 모양 변경

        ' The shared flag GiRunChgPass is 1 while this form is open and is reset to 0 in
        ' ChgPassFrm_Closed.
        GiRunChgPass = 1                                     '비밀번호변경 Form 실행 변수

        ChtIdTxt.Text = GsUserID                             '사용자ID 입력
        ChtNameTxt.Text = GsUserName                         '사용자Name 입력
        ' Both password boxes start empty each time the form loads, so no earlier input carries
        ' over.
        ChtPassTxt.Text = ""                                 '비밀번호 입력
        ChtNewPassTxt.Text = ""                              '변경비밀번호 입력
    End Sub

    Private Sub ChgPassFrm_Closed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        GiRunChgPass = 0                                     '비밀번호변경 Form 실행 변수
    End Sub

#End Region

#Region " ChtEnterCmd_Click(sender, e) Control Click "

    ''' <summary>
    ''' Runs its checks in order: both boxes non-empty, current password matches, user confirms.
    ''' Only then does it write. Each failed check just moves focus to the box at fault and returns,
    ''' with no message shown.
    ''' </summary>
    Private Sub ChtEnterCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtEnterCmd.Click
        '---------------------------------------------------------------------------
        ' fsUserPass : Pass Length Check
        '---------------------------------------------------------------------------      
        fsUserPass = GsGetStringTrim(ChtPassTxt.Text, 10)    'Pass Length Check(String)
        ' Both values go through GsGetStringTrim with 10, the same call the LostFocus handlers
        ' use. Because of this, the checks below see the text in the same form as it is shown in
        ' the boxes.
        fsUserNewPass = GsGetStringTrim(ChtNewPassTxt.Text, 10) 'Pass Length Check(String)

        If fsUserPass = "" Then
            ChtPassTxt.Focus()                               '비밀번호입력 Textbox로 포커스 이동
            Exit Sub
        End If

        If fsUserNewPass = "" Then
            ChtNewPassTxt.Focus()                            '변경비밀번호입력 Textbox로 포커스 이동
            Exit Sub
        End If

        '---------------------------------------------------------------------------
        ' fsUserPass : PassWord Check
        '---------------------------------------------------------------------------  
        If GsUpperToLow(GsLogPass) <> GsUpperToLow(fsUserPass) Then
            ' Reached when the stored GsLogPass and the typed current password differ after both
            ' pass through GsUpperToLow. The same conversion is applied to each side before they
            ' are compared.
            ChtPassTxt.Focus()                               '비밀번호입력 Textbox로 포커스 이동
            Exit Sub
        End If

        '---------------------------------------------------------------------------
        ' MsgBox 확인
        '---------------------------------------------------------------------------
        If MsgBox("새로운 비밀번호를 저장할까요 ?", MsgBoxStyle.YesNo) <> MsgBoxResult.Yes Then
            ' Answering No, or closing the box, leaves the database and both text boxes unchanged.
            Exit Sub
        End If

        '*********************  SQL Process Start *************************
        Call GtMouseWait(1)                                  '마우스 모양 변경

        ChtEnterCmd.Enabled = False
        ' The form is disabled and GtDoEvents lets it repaint before the database work starts. The
        ' Finally block re-enables the form and restores the cursor even if ftDataWriteRtn throws.
        ' In that case the exception still leaves this handler, and the boxes are not cleared.
        Me.Enabled = False
        Call GtDoEvents()                                    '화면 다시 그림
        Try
            ' LogOn Table Data Modify
            Call ftDataWriteRtn()                                '저장 Procedure
        Finally
            Me.Enabled = True
            ChtEnterCmd.Enabled = True
            Call GtMouseWait(0)                                 '마우스 모양 변경
        End Try

        '---------------------------------------------------------------------------
        ' 암호, 확인암호 Clear
        '---------------------------------------------------------------------------
        ChtPassTxt.Text = "" : ChtNewPassTxt.Text = ""
        '---------------------------------------------------------------------------
        ' 취소 Focus
        '---------------------------------------------------------------------------
        ChtExitCmd.Focus()
    End Sub

#End Region

#Region " ChtExitCmd_Click(sender, e) Control Click "

    Private Sub ChtExitCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtExitCmd.Click
        Me.Close()
    End Sub

#End Region

#Region " ChtPassCmd_Click(sender, e) Control Click "

    Private Sub ChtPassCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtPassCmd.Click
        '---------------------------------------------------------------------------
        ' 숫자 Key  입력 
        '---------------------------------------------------------------------------
        GsKeyBoardStr = Trim(ChtPassTxt.Text)
        ' GiRunKeyBoard keeps a second KeyBoardFrm from opening while one is already running. In
        ' that case GiKeyBoardFlg is forced to 0, so the box keeps its text. After the dialog
        ' closes, GiKeyBoardFlg = 1 means GsKeyBoardStr, which was seeded with the trimmed current
        ' text, replaces the box contents.
        If GiRunKeyBoard = 0 Then
            GiRunKeyBoard = 1
            My.Forms.KeyBoardFrm.ShowDialog()
        Else
            GiKeyBoardFlg = 0
        End If
        If GiKeyBoardFlg = 1 Then
            ChtPassTxt.Text = GsKeyBoardStr              '입력된 Key값
            ' After accepted keypad input, focus moves on to the new-password box; otherwise it
            ' goes back to the current-password box.
            ChtNewPassTxt.Focus()                        '변경비밀번호입력 Textbox로 포커스 이동
        Else
            ChtPassTxt.Focus()                           '비밀번호입력 Textbox로 포커스 이동
        End If
    End Sub

#End Region

#Region " ChtPassTxt Events "

    Private Sub ChtPassTxt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtPassTxt.GotFocus
        ChtPassTxt.BackColor = Color.Yellow              'Control Color Yellow
    End Sub

    Private Sub ChtPassTxt_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChtPassTxt.KeyDown
        '---------------------------------------------------------------------------
        ' 취소 Focus
        '---------------------------------------------------------------------------
        If e.KeyCode = Keys.Escape Then ChtExitCmd.Focus()
        '---------------------------------------------------------------------------
        ' 비밀번호 Focus
        '---------------------------------------------------------------------------
        If e.KeyCode = Keys.Up Then ChtPassTxt.Focus()
        '---------------------------------------------------------------------------
        ' 변경비밀번호 Focus
        '---------------------------------------------------------------------------
        If e.KeyCode = Keys.Down Then ChtNewPassTxt.Focus()
        '---------------------------------------------------------------------------
        ' 변경비밀번호 Focus
        '---------------------------------------------------------------------------
        If e.KeyCode = Keys.Enter Then ChtNewPassTxt.Focus()
    End Sub

    Private Sub ChtPassTxt_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtPassTxt.LostFocus
        ChtPassTxt.BackColor = Color.White
        ' Leaving the box rewrites its text through GsGetStringTrim with 10, the same call
        ' ChtEnterCmd_Click uses.
        ChtPassTxt.Text = GsGetStringTrim(ChtPassTxt.Text, 10)
    End Sub

#End Region

#Region " ChtNewPassCmd_Click(sender, e) Control Click "

    Private Sub ChtNewPassCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChtNewPassCmd.Click
        '---------------------------------------------------------------------------
        ' 숫자 Key  입력 
        '---------------------------------------------------------------------------
        GsKeyBoardStr = Trim(ChtNewPassTxt.Text)
        ' Works like ChtPassCmd_Click, with the same GiRunKeyBoard guard. Accepted keypad input
        ' moves focus to the cancel button instead of the next box.
        If GiRunKeyBoard = 0 Then
            GiRunKeyBoard = 1
            My.Forms.KeyBoardFrm.ShowDialog()
        Else
            GiKeyBoardFlg = 0
        End If
        If GiKeyBoardFlg = 1 Then
            ChtNewPassTxt.Text = GsKeyBoardStr           '입력된 Key값
            ChtExitCmd.Focus()                           '취소 Button으로 포커스 이동
        Else
            ChtNewPassTxt.Focus()                        '변경비밀번호입력 Textbox로 포커스 이동
        End If
    End Sub

#End Region

#Region " ChtNewPassTxt Events "

    Private Sub ChtNewPassTxt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtNewPassTxt.GotFocus
        ChtNewPassTxt.BackColor = Color.Yellow              'Control Color Yellow
    End Sub

    Private Sub ChtNewPassTxt_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChtNewPassTxt.KeyDown
        '---------------------------------------------------------------------------
        ' 취소 Focus
        '---------------------------------------------------------------------------
        If e.KeyCode = Keys.Escape Then ChtExitCmd.Focus()
        '---------------------------------------------------------------------------
        ' 비밀번호 Focus
        '---------------------------------------------------------------------------
        If e.KeyCode = Keys.Up Then ChtPassTxt.Focus()
        '---------------------------------------------------------------------------
        ' 취소 Focus
        '---------------------------------------------------------------------------
        If e.KeyCode = Keys.Down Then ChtExitCmd.Focus()
        '---------------------------------------------------------------------------
        ' 취소 Focus
        '---------------------------------------------------------------------------
        If e.KeyCode = Keys.Enter Then ChtExitCmd.Focus()
    End Sub

    Private Sub ChtNewPassTxt_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChtNewPassTxt.LostFocus
        ChtNewPassTxt.BackColor = Color.White
        ' Applies the same GsGetStringTrim(…, 10) normalization as ChtPassTxt_LostFocus, so the
        ' text shown matches what Enter will read.
        ChtNewPassTxt.Text = GsGetStringTrim(ChtNewPassTxt.Text, 10)
    End Sub

#End Region

#Region " Internal Method "

#Region " ftDataWriteRtn()   Logon Table Save Procedure "


    ''' <summary>
    ''' Writes fsUserNewPass for GsUserID and GcUserKey in one transaction on GAdoCon, with
    ''' statements chosen by GiLogEnc. Any exception rolls back, rethrows and still disposes the
    ''' command. GsLogPass is updated only after Commit succeeds, so later password checks in
    ''' ChtEnterCmd_Click compare against the new value.
    ''' </summary>
    Private Sub ftDataWriteRtn()
        Dim cmd As SqlCeCommand         ' SQL CommandText
        Dim r As Long                   ' Return Action Query

        Dim trn As SqlCeTransaction = GAdoCon.BeginTransaction()
        cmd = GAdoCon.CreateCommand()
        ' The command has to be enlisted in the transaction so that both statements commit or roll
        ' back together.
        cmd.Transaction = trn
        Try

        '---------------------------------------------------------------------------
        ' 1. LogOn Update 및 LogOns Delete 
        '---------------------------------------------------------------------------
        If GiLogEnc = 0 Then ' Pass Word 암호화
            cmd.CommandText = " Update LogOn Set LogPWD=@LogPWD " & _
                              " Where LogID=@LogID "
            ' If() supplies an empty string when the value is Nothing, so the parameter always has
            ' a value.
            cmd.Parameters.AddWithValue("@LogPWD", If(fsUserNewPass, ""))
            cmd.Parameters.AddWithValue("@LogID", If(GsUserID, ""))

            r = cmd.ExecuteNonQuery()
            ' The same command object is reused, so the old parameters are cleared before the next
            ' statement adds its own.
            cmd.Parameters.Clear()

            '---------------------------------------------------------------------------
            ' 2. LogOns Delete
            '--------------------------------------------------------------------------- 

            cmd.CommandText = " Delete From LogOns Where LgsPsnKey=@LgsPsnKey "
            ' With GiLogEnc = 0, the LogOns rows for GcUserKey are deleted after LogOn gets the
            ' new password.
            cmd.Parameters.AddWithValue("@LgsPsnKey", GcUserKey)
            r = cmd.ExecuteNonQuery()
        Else
            ' In this branch, LogOn.LogPWD gets a fixed literal, while the new password is stored
            ' in LogOns.LgsPWD for GcUserKey after passing through GsStringEncoding.
            cmd.CommandText = " Update LogOn Set LogPWD='" & "焄" & "' " & _
                              " Where LogID=@LogID "
            cmd.Parameters.AddWithValue("@LogID", If(GsUserID, ""))

            r = cmd.ExecuteNonQuery()
            ' Clearing is needed here too, because the LogOns update adds @LgsPWD and @LgsPsnKey
            ' to the same command.
            cmd.Parameters.Clear()

            cmd.CommandText = " Update LogOns Set LgsPWD=@LgsPWD " & _
                              " Where LgsPsnKey=@LgsPsnKey "
            cmd.Parameters.AddWithValue("@LgsPWD", If(GsStringEncoding(fsUserNewPass), ""))
            cmd.Parameters.AddWithValue("@LgsPsnKey", GcUserKey)

            r = cmd.ExecuteNonQuery()
        End If

        ' Action Query
        trn.Commit()
        Catch
            trn.Rollback()
            ' Throw without an argument passes the original exception on to ChtEnterCmd_Click
            ' after the rollback.
            Throw
        Finally
            cmd.Dispose()
        End Try
        ' This line is skipped when anything above throws, so GsLogPass changes only after a
        ' successful commit.
        GsLogPass = fsUserNewPass

    End Sub


#End Region


#End Region


End Class
