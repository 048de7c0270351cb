Imports System.Data.SqlServerCe
Imports 유비무환forPDA

Public Class SchemaTests

    ' A new empty handheld file (as LogSettingFrm's DB생성 makes it), opened as LogOnFrm opens it.
    Private Shared Sub OpenNewDb()
        Dim sDir As String = IO.Path.Combine(IO.Path.GetTempPath(), "schema-" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(sDir)
        Dim sConn As String = "Data Source=" & IO.Path.Combine(sDir, "pda.sdf") & "; Password ="
        Call New SqlCeEngine(sConn).CreateDatabase()
        If basCommon.GAdoCon.State = ConnectionState.Open Then basCommon.GAdoCon.Close()
        basCommon.GAdoCon.ConnectionString = sConn
        basCommon.GAdoCon.Open()
        basCommon.GAdoCmd.Connection = basCommon.GAdoCon
    End Sub

    Private Shared Function Rows(ByVal sSql As String) As Integer
        basCommon.GAdoCmd.CommandText = sSql
        Dim oRd As SqlCeDataReader = basCommon.GAdoCmd.ExecuteReader()
        Do While oRd.Read() : Rows += 1 : Loop
        oRd.Close()
    End Function

    Private Shared Sub Exec(ByVal sSql As String)
        basCommon.GAdoCmd.CommandText = sSql
        basCommon.GAdoCmd.ExecuteNonQuery()
    End Sub

    ' Shows the form and raises Activated, which needs a window manager under Xvfb.
    Private Shared Sub ShowActivated(ByVal f As Form)
        f.Show()
        GetType(Form).GetMethod("OnActivated", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, {EventArgs.Empty})
    End Sub

    Private Const BlankGds As String = " Select GdsSeq From GdsEditPda Where GdsSeq BetWeen 1 And 1000 And GdsBarcode='' And GdsKey=0 And GdsSu=0 And GdsName='' "

    <Fact>
    Public Sub CreateTableMakesTheMissingTablesAndKeepsRows()
        OpenNewDb()
        GtCreateTable()
        For Each sTable As String In Split("LogOn LogOns Manage ComCode WelderixRegistry WelderixEnvironment GdsCode GdsAbcd GdsBarcode PsnCode " &
                                           "TrsCode ExtCode TrsPris GdsLmip GdsLmch MipChit MipGods ExtChit ExtGods ChtLogs GdsMast PsnMast " &
                                           "PtsList TrsMast CarMast BnkMast ExtMast ChtEditPda GdsEditPda")
            Rows(" Select * From " & sTable)
        Next
        Assert.Equal(150, Rows(" Select ChtSeq From ChtEditPda Where ChtSeq BetWeen 1 And 150 "))
        Assert.Equal(1000, Rows(BlankGds))

        ' The next run's first log-on checks again: rows written meanwhile stay.
        Exec(" Insert Into LogOn(LogID, LogPwd, LogPsnKey, LogBigo, LogSel10, LogSel9, LogSel8, LogSel7) Values('Admin','Admin','0','초기작업','0','0','0','0') ")
        Exec(" Update GdsEditPda Set GdsBarcode='8801', GdsSu=3 Where GdsSeq=1 ")
        GtCreateTable()
        Assert.Equal(1, Rows(" Select LogID From LogOn "))
        Assert.Equal(1, Rows(" Select GdsSeq From GdsEditPda Where GdsBarcode='8801' And GdsSu=3 "))
        Assert.Equal(999, Rows(BlankGds))
    End Sub

    <Fact>
    Public Sub PdaInitRestoresEditRowsAndRefusesWithUnsentSlip()
        OpenNewDb()
        GtCreateTable()
        Exec(" Delete from ChtEditPda Where ChtSeq>100 ")
        Exec(" Update GdsEditPda Set GdsBarcode='8801', GdsKey=5, GdsName='A', GdsSu=3 Where GdsSeq=7 ")

        Dim f As New PdaInitFrm
        ShowActivated(f)
        Assert.True(f.ChtEnterCmd.Enabled)
        Answers.Enqueue(DialogResult.Yes)        ' 초기 설정을 할까요 ?
        Run(Sub() f.ChtEnterCmd.PerformClick())
        Assert.Equal("설정완료", f.ChtMsg1Lbl.Text)
        f.Close()
        Assert.Equal(150, Rows(" Select ChtSeq From ChtEditPda Where ChtSeq BetWeen 1 And 150 "))
        Assert.Equal(1000, Rows(BlankGds))

        ' An unsent purchase slip: the first activation refuses.
        Exec(" Insert Into MipChit (MctYear, MctMon, MctIO, MctDay, MctChtNo, MctSss1, MctSss10) Values (2024, 1, 1, 5, 1, 1, 0) ")
        f = New PdaInitFrm
        ShowActivated(f)
        Assert.False(f.ChtEnterCmd.Enabled)
        Assert.Equal("매입전표(1),전표로그(0)", f.ChtMsg2Lbl.Text)
        f.Close()
    End Sub

End Class
