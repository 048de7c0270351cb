Imports System.Data.SqlClient
Imports System.Reflection
Imports 유비무환forPDA

' The office SQL Server stand-in (stubs/OfficeServer), started on a free port with a new database
' file in a temp folder.
Public Class OfficeServerFixture
    Implements IDisposable

    Public ReadOnly Port As String
    Private ReadOnly foServer As Process
    Private ReadOnly fsDir As String = IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName())

    Public Sub New()
        IO.Directory.CreateDirectory(fsDir)
        Dim sBin As String = AppDomain.CurrentDomain.BaseDirectory
        foServer = Process.Start(New ProcessStartInfo("mono", String.Format("""{0}"" 0 ""{1}"" sa pw ""{2}""",
            IO.Path.Combine(sBin, "OfficeServer.exe"), IO.Path.Combine(fsDir, "office.db"), IO.Path.Combine(sBin, "office.sql"))) With
            {.UseShellExecute = False, .RedirectStandardOutput = True})
        Port = foServer.StandardOutput.ReadLine()
    End Sub

    Public Function Exec(ByVal sSql As String) As Object
        Using oCon As New SqlConnection("Data Source=127.0.0.1," & Port & "; User ID=sa; Password=pw")
            oCon.Open()
            Return New SqlCommand(sSql, oCon).ExecuteScalar()
        End Using
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        foServer.Kill()
        IO.Directory.Delete(fsDir, True)
    End Sub
End Class

' The program's own server connection (PcDB_* settings, SAdoCon/SAdoCmd) against the stand-in.
Public Class OfficeServerTests
    Implements IClassFixture(Of OfficeServerFixture)

    Private ReadOnly foServer As OfficeServerFixture

    Public Sub New(ByVal oServer As OfficeServerFixture)
        foServer = oServer
        PcDB_Server = "127.0.0.1" : PcDB_Port = oServer.Port : PcDB_Name = "office" : PcDB_ID = "sa" : PcDB_Pass = "pw"
    End Sub

    Private Shared Sub RunPrivate(ByVal oForm As Form, ByVal sName As String, ParamArray aoArg() As Object)
        oForm.GetType().GetMethod(sName, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(oForm, aoArg)
    End Sub

    <Fact>
    Public Sub RecvConnectReadsCompanyAndMultiTable()
        foServer.Exec("Insert into ComCode (ComNo, ComName) Values (1, '한빛상사')")
        foServer.Exec("Insert into WelderixRegistry (RegKey, RegInt) Values ('WelderixMultiTable', 1)")
        Using f As New PdaRecvFrm()
            RunPrivate(f, "MainConnectCmd_Click", Nothing, EventArgs.Empty)
            RunPrivate(f, "ftDisConnectPcDB")
            Assert.Equal("한빛상사", f.ComNameLbl.Text)
            Assert.Equal("+", f.ComMultiLbl.Text)
            Assert.False(f.MainConnectCmd.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub RecvConnectWithWrongPasswordEnablesConnectAgain()
        PcDB_Pass = "wrong"
        Using f As New PdaRecvFrm()
            RunPrivate(f, "MainConnectCmd_Click", Nothing, EventArgs.Empty)
            Assert.True(f.MainConnectCmd.Enabled)
            Assert.Equal("", f.ComNameLbl.Text)
        End Using
    End Sub

    ' 메인 전송 with no counted lines writes the header row (parameterised insert) at the first
    ' free batch number.
    <Fact>
    Public Sub CountSendWritesHanMeipHeader()
        Using f As New GdsAmntFrm()
            RunPrivate(f, "ftConnectPcDB")
            RunPrivate(f, "ftHanDataSendRtn")
            RunPrivate(f, "ftDisConnectPcDB")
            Assert.Equal("* 저장 완료 [300] *", f.ChtSendMsgLbl.Text)
        End Using
        Assert.Equal("PDA", foServer.Exec("Select HscGdsKyg from HanMeip Where HscNos=300 And HscNo=0"))
    End Sub

End Class
