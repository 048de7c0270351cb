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
        fSeen.RemoveAll(Function(f) Not f.Visible)
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            If Not f.Modal OrElse fSeen.Contains(f) OrElse Not f.Visible Then Continue For
            fSeen.Add(f)
            AddHandler f.FormClosed, Sub() fSeen.Remove(f)     ' a dialog shown again before the next tick is answered again
            If f.GetType().Name = "MessageBoxForm" Then
                Messages.Add(CStr(f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f)))
                Dim r As DialogResult = DialogResult.OK
                If Answers.Count > 0 AndAlso TypeOf Answers.Peek() Is DialogResult Then r = CType(Answers.Dequeue(), DialogResult)
                f.DialogResult = r
            ElseIf Answers.Count > 0 AndAlso TypeOf Answers.Peek() Is Action(Of Form) Then
                Dim a As Action(Of Form) = CType(Answers.Dequeue(), Action(Of Form))
                f.BeginInvoke(New Action(Sub()
                                             Activate(f)        ' as the window manager does when a dialog comes up
                                             a(f)
                                         End Sub))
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
        GC.Collect() : GC.WaitForPendingFinalizers()      ' closed screens' fonts are freed now, not by the finalizer thread while the next screen draws (libgdiplus)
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

    ' Inserts one row as 자료 수신 leaves it: the columns given by name and value, every other column 0 or ''.
    Public Sub Row(ByVal sTable As String, ByVal ParamArray oColVals() As Object)
        GAdoCmd.Parameters.Clear()
        GAdoCmd.CommandText = " Select * From " & sTable & " Where 1=0 "
        Dim oRd As System.Data.SqlServerCe.SqlCeDataReader = GAdoCmd.ExecuteReader()
        Dim sCols As String = "", sVals As String = ""
        For i As Integer = 0 To oRd.FieldCount - 1
            Dim sCol As String = oRd.GetName(i)
            Dim iAt As Integer = Array.FindIndex(oColVals, Function(o) TypeOf o Is String AndAlso String.Equals(CStr(o), sCol, StringComparison.OrdinalIgnoreCase))
            Dim oVal As Object = If(iAt >= 0 AndAlso iAt Mod 2 = 0, oColVals(iAt + 1), If(oRd.GetFieldType(i) Is GetType(String), CObj(""), CObj(0)))
            sCols &= If(i = 0, "", ", ") & sCol
            sVals &= If(i = 0, "", ", ") & "@P" & i
            GAdoCmd.Parameters.AddWithValue("@P" & i, oVal)
        Next
        oRd.Close()
        GAdoCmd.CommandText = " Insert Into " & sTable & " (" & sCols & ") Values (" & sVals & ") "
        GAdoCmd.ExecuteNonQuery()
        GAdoCmd.Parameters.Clear()
    End Sub

    ' A handheld with the office's codes received and a user kim / 1234 (staff 1, 김사원) whose Manage rows grant every menu.
    Public Sub SeededHandheld()
        NewHandheld()
        Row("ComCode", "ComNo", 1, "ComName", "예제상사", "ComPsn", "홍대표", "ComSaupNo", "1234567890", "ComTel", "02-123-4567")
        Row("PsnCode", "PcdKey", 101, "PcdNo", 1, "PcdName", "김사원", "PcdJumin", "8001011234567")
        Row("PsnCode", "PcdKey", 102, "PcdNo", 2, "PcdName", "이대리", "PcdJumin", "8102022345678")
        Row("TrsCode", "TcdKey", 201, "TcdIO", 1, "TcdNo", 1, "TcdName", "가나상회", "TcdSaupNo", "1112233333", "TcdPsnKey", 101)
        Row("TrsCode", "TcdKey", 202, "TcdIO", 1, "TcdNo", 2, "TcdName", "다라마트", "TcdSaupNo", "2223344444", "TcdPsnKey", 102)
        Row("GdsCode", "GcdKey", 301, "GcdNo", 1, "GcdName", "사과", "GcdBarcode", "8801234567893", "GcdMeip", 700, "GcdDanga", 1000, "GcdMech", 1000, "GcdBoxSu", 10, "GcdTax", 0)
        Row("GdsCode", "GcdKey", 302, "GcdNo", 2, "GcdName", "배", "GcdBarcode", "8801234567909", "GcdMeip", 1400, "GcdDanga", 2000, "GcdMech", 2000, "GcdBoxSu", 5, "GcdTax", 0)
        Row("GdsBarcode", "GbrBarcode", "8801234567893", "GbrBox", 0, "GbrKey", 301, "GbrNo", 1)
        Row("GdsBarcode", "GbrBarcode", "8801234567909", "GbrBox", 0, "GbrKey", 302, "GbrNo", 2)
        Row("ExtCode", "EcdIO", 107, "EcdKey", 401, "EcdNo", 1, "EcdName", "본창고")
        Row("ExtCode", "EcdIO", 107, "EcdKey", 402, "EcdNo", 2, "EcdName", "제2창고")
        Row("LogOn", "LogID", "kim", "LogPWD", "1234", "LogPsnKey", 101, "LogSel7", "0", "LogSel8", "0", "LogSel9", "0", "LogSel10", "0")
        For Each sMenu As String In MenuIDs
            Row("Manage", "MngPsnKey", 101, "MngMnuID", sMenu, "MngMnuAll", "1", "MngMnuView", "0", "MngKyolje", "0", "MngPrint", "0")
        Next
        Start("kim", "1234")
    End Sub

    ' Every pdaNNNNN that the program asks GiMenuAuthority about.
    Public ReadOnly MenuIDs() As String = Split("pda01001 pda01002 pda01003 pda01011 pda01012 pda01013 pda01014 pda01021 pda01022 pda01031 pda02001 pda02002 pda02003 pda02004 pda02011 pda02012 pda02013 pda02014 pda02021 pda02022 pda02023 pda02024 pda03001 pda03002 pda03011 pda03012 pda03021 pda03022 pda03031 pda03041 pda03042 pda04001 pda04002 pda04003 pda04004 pda04011 pda04012 pda04013 pda04014 pda04021 pda04022 pda09001 pda09002 pda10021 pda10022 pda10031 pda10041 pda10042 pda10043 pda11011 pda11081 pda11082")

    ' The answer for a keyboard (KeyBoardFrm, KeyBoardNumFrm): the text in its field, then 확인.
    Public Function Typed(ByVal sText As String) As Action(Of Form)
        Return Sub(k)
                   CType(k.Controls.Find("KeyEditTxt", True)(0), TextBox).Text = sText
                   CType(k.Controls.Find("KeyRetCmd", True)(0), Button).PerformClick()
               End Sub
    End Function

    ' Presses a screen's button by name; what it opens is answered.
    Public Sub Click(ByVal f As Form, ByVal sName As String)
        Run(Sub() CType(f.Controls.Find(sName, True)(0), Button).PerformClick())
    End Sub

    ' Presses a button that opens a keyboard and types the text into it.
    Public Sub Key(ByVal f As Form, ByVal sButton As String, ByVal sText As String)
        Answers.Enqueue(Typed(sText))
        Click(f, sButton)
    End Sub

    ' 출력, the print form iTitle and 확인 on PrnConfigFrm, 인쇄 Yes: what reached the printer.
    Public Function Printed(ByVal f As Form, Optional ByVal iTitle As Integer = 0) As String
        Dim sFile As String = Dir & "print.txt"
        Environment.SetEnvironmentVariable("FORPDA_PRINTER_FILE", sFile)
        IO.File.Delete(sFile)
        Answers.Enqueue(New Action(Of Form)(Sub(p)
                                                 CType(p.Controls.Find("ChtTitle" & iTitle & "Cmd", True)(0), Button).PerformClick()
                                                 CType(p.Controls.Find("ChtEnterCmd", True)(0), Button).PerformClick()
                                             End Sub))
        Answers.Enqueue(DialogResult.Yes)
        Click(f, "ChtPrintCmd")
        Return If(IO.File.Exists(sFile), IO.File.ReadAllText(sFile), "")
    End Function

    ' The rows a screen's grid shows.
    Public Function Grid(ByVal f As Form, Optional ByVal sName As String = "DataGrid1") As DataView
        Dim o As Object = CType(f.Controls.Find(sName, True)(0), DataGrid).DataSource
        If TypeOf o Is BindingSource Then o = CType(o, BindingSource).List
        Return If(TypeOf o Is DataView, CType(o, DataView), CType(o, DataTable).DefaultView)
    End Function

    ' Runs SQL on the handheld database through the program's connection.
    Public Sub Sql(ByVal sSql As String)
        GAdoCmd.Parameters.Clear()
        GAdoCmd.CommandText = sSql
        GAdoCmd.ExecuteNonQuery()
    End Sub
End Module
