Imports 유비무환forPDA

' Drives the program the way its user does: settings through LogSettingFrm, mdiMain's start with the
' log-on screen, the menu; modal dialogs (MsgBox, LogOnFrm, KeyBoardFrm, ...) are answered from a queue.
Friend Module Pda
    Public ReadOnly Messages As New List(Of String)       ' MsgBox texts, in order
    Public ReadOnly Answers As New Queue(Of Object)       ' per modal form: a DialogResult for a MsgBox, or an Action(Of Form)
    Public Dir As String                                  ' the handheld database's folder (ends in "/")
    Public Const DbName As String = "PDA.SDF"
    Private ReadOnly fSeen As New List(Of Form)
    Public ReadOnly Property Forms As 유비무환forPDA.My.MyProject.MyForms = 유비무환forPDA.My.Forms
    Private WithEvents fTimer As Timer

    Private Sub fTimer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles fTimer.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            If Not f.Modal OrElse fSeen.Contains(f) OrElse Not f.Visible Then Continue For
            fSeen.Add(f)
            If f.GetType().Name = "MessageBoxForm" Then
                Messages.Add(CStr(f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f)))
                Dim r As DialogResult = DialogResult.OK
                If Answers.Count > 0 AndAlso TypeOf Answers.Peek() Is DialogResult Then r = CType(Answers.Dequeue(), DialogResult)
                f.DialogResult = r
            ElseIf Answers.Count > 0 AndAlso TypeOf Answers.Peek() Is Action(Of Form) Then
                Dim a As Action(Of Form) = CType(Answers.Dequeue(), Action(Of Form))
                f.BeginInvoke(a, f)
            Else
                f.Close()
            End If
        Next
    End Sub

    ' Runs code that may open modal dialogs; the queued answers close them.
    Public Sub Run(ByVal a As Action)
        If fTimer Is Nothing Then fTimer = New Timer With {.Interval = 20} : fTimer.Start()
        a()
        Application.DoEvents()
    End Sub

    ' Saves the settings of profile 0 through LogSettingFrm, as 저장 does.
    Public Sub SaveSettings(ByVal sDir As String, Optional ByVal sPcServer As String = "127.0.0.1", Optional ByVal sPcPort As String = "",
                            Optional ByVal sPcID As String = "sa", Optional ByVal sPcPass As String = "1234")
        Dim f As New LogSettingFrm
        f.Show()
        f.PcServerTxt.Text = sPcServer : f.PcDbTxt.Text = "OFFICE" : f.PcIDTxt.Text = sPcID : f.PcPassTxt.Text = sPcPass : f.PcPortTxt.Text = sPcPort
        f.LogDbTxt.Text = DbName : f.LogPassTxt.Text = "" : f.LogDirTxt.Text = sDir : f.PdaNoTxt.Text = "1" : f.LogBigoTxt.Text = "Test"
        f.LogEnterCmd.PerformClick()
        f.Close()
    End Sub

    ' A new handheld: settings saved, DB생성, first log-on as Admin (the tables are made).
    Public Sub NewHandheld()
        Dir = IO.Path.Combine(IO.Path.GetTempPath(), "forpda-" & Guid.NewGuid().ToString("N")) & "/"
        IO.Directory.CreateDirectory(Dir)
        SaveSettings(Dir)
        Run(Sub() Forms.LogOnFrm.Show())
        Forms.LogOnFrm.Close()
        Dim s As New LogSettingFrm
        Run(Sub()
                s.Show()
                s.DbCreateCmd.PerformClick()
            End Sub)
        s.Close()
        Start("Admin", "Admin")
    End Sub

    ' The program's start: mdiMain, its first activation shows LogOnFrm, which is answered with the pair.
    Public Sub Start(ByVal sID As String, ByVal sPass As String)
        If Forms.mdiMain IsNot Nothing Then Forms.mdiMain.Dispose() : Forms.mdiMain = Nothing
        Answers.Enqueue(New Action(Of Form)(Sub(f)
                                                 Dim l As LogOnFrm = CType(f, LogOnFrm)
                                                 l.LogIdTxt.Text = sID : l.LogPassTxt.Text = sPass
                                                 l.LogEnterCmd.PerformClick()
                                             End Sub))
        Run(Sub()
                Forms.mdiMain.Show()
                Activate(Forms.mdiMain)
            End Sub)
    End Sub

    ' What the window manager does when a window gets the focus (Xvfb has none).
    Public Sub Activate(ByVal f As Form)
        GetType(Form).GetMethod("OnActivated", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, {EventArgs.Empty})
    End Sub

    ' Runs SQL on the handheld database through the program's connection.
    Public Sub Sql(ByVal sSql As String)
        GAdoCmd.Parameters.Clear()
        GAdoCmd.CommandText = sSql
        GAdoCmd.ExecuteNonQuery()
    End Sub
End Module
