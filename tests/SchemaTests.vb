Imports System.Data.SqlServerCe
Imports 유비무환forPDA

Public Class SchemaTests

    ' A new empty handheld file (as LogSettingFrm's DB생성 makes it), opened as LogOnFrm opens it.
    Private Shared Sub OpenNewDb()
        ' Each call gets its own directory, named from a new GUID, so the database file never
        ' exists beforehand and tests cannot see each other's data.
        Dim sDir As String = IO.Path.Combine(IO.Path.GetTempPath(), "schema-" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(sDir)
        Dim sConn As String = "Data Source=" & IO.Path.Combine(sDir, "pda.sdf") & "; Password ="
        ' SqlCeEngine.CreateDatabase throws when the file already exists, and the fresh directory
        ' rules that out.
        Call New SqlCeEngine(sConn).CreateDatabase()
        ' GAdoCon is shared by the whole program, and an open connection's string cannot be
        ' changed, so a connection left open by an earlier test is closed first.
        If basCommon.GAdoCon.State = ConnectionState.Open Then basCommon.GAdoCon.Close()
        basCommon.GAdoCon.ConnectionString = sConn
        basCommon.GAdoCon.Open()
        basCommon.GAdoCmd.Connection = basCommon.GAdoCon
    End Sub

    ''' <summary>
    ''' Counts rows by reading to the end, starting from the implicit return value 0. A missing
    ''' table makes ExecuteReader throw, which is how the table loop below checks that each table
    ''' exists.
    ''' </summary>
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

    ''' <summary>
    ''' Blank placeholder goods rows in GdsSeq 1 to 1000: a count of 1000 means none was touched,
    ''' and 999 means one was filled.
    ''' </summary>
    Private Const BlankGds As String = " Select GdsSeq From GdsEditPda Where GdsSeq BetWeen 1 And 1000 And GdsBarcode='' And GdsKey=0 And GdsSu=0 And GdsName='' "

    <Fact>
    Public Sub CreateTableMakesTheMissingTablesAndKeepsRows()
        OpenNewDb()
        GtCreateTable()
        ' Split with no delimiter breaks on spaces, so the loop fails at the first table
        ' GtCreateTable did not make.
        For Each sTable As String In Split("LogOn LogOns Manage ComCode WelderixRegistry WelderixEnvironment GdsCode GdsAbcd GdsBarcode PsnCode " &
                                           "TrsCode ExtCode TrsPris GdsLmip GdsLmch MipChit MipGods ExtChit ExtGods ChtLogs GdsMast PsnMast " &
                                           "PtsList TrsMast CarMast BnkMast ExtMast ChtEditPda GdsEditPda")
            Rows(" Select * From " & sTable)
        Next
        Assert.Equal(150, Rows(" Select ChtSeq From ChtEditPda Where ChtSeq BetWeen 1 And 150 "))
        Assert.Equal(1000, Rows(BlankGds))

        ' The next run's first log-on checks again: rows written meanwhile stay.
        Exec(" Insert Into LogOn(LogID, LogPwd, LogPsnKey, LogBigo, LogSel10, LogSel9, LogSel8, LogSel7) Values('Admin','Admin','0','초기작업','0','0','0','0') ")
        ' Filling row 1 takes it out of BlankGds, so the second GtCreateTable can be shown to
        ' leave it alone.
        Exec(" Update GdsEditPda Set GdsBarcode='8801', GdsSu=3 Where GdsSeq=1 ")
        GtCreateTable()
        Assert.Equal(1, Rows(" Select LogID From LogOn "))
        Assert.Equal(1, Rows(" Select GdsSeq From GdsEditPda Where GdsBarcode='8801' And GdsSu=3 "))
        ' 999 shows that row 1 was not reset and that no blank rows were added in the range.
        Assert.Equal(999, Rows(BlankGds))
    End Sub

    ' 초기 설정 작업 from the menu (J53).
    <Fact>
    Public Sub PdaInitRestoresEditRowsAndRefusesWithUnsentSlip()
        SeededHandheld()
        ' With 100 slip rows left, a restore back to 150 is visible, and goods row 7 is filled to
        ' check that it is blanked again.
        Exec(" Delete from ChtEditPda Where ChtSeq>100 ")
        Exec(" Update GdsEditPda Set GdsBarcode='8801', GdsKey=5, GdsName='A', GdsSu=3 Where GdsSeq=7 ")

        Run(Sub() Forms.mdiMain.MnuPdaInit.PerformClick())
        Dim f As PdaInitFrm = CType(GxFrmPdaInit, PdaInitFrm)
        Activate(f)
        Answers.Enqueue(DialogResult.No)            ' 초기 설정을 할까요 ? No: nothing changes
        Run(Sub() f.ChtEnterCmd.PerformClick())
        Assert.Equal(100, Rows(" Select ChtSeq From ChtEditPda "))
        Answers.Enqueue(DialogResult.Yes)
        Run(Sub() f.ChtEnterCmd.PerformClick())
        Assert.Equal("설정완료", f.ChtMsg1Lbl.Text)
        ' 150 and 1000 show that the Yes answer put back the 50 deleted rows and blanked goods row
        ' 7.
        Assert.Equal(150, Rows(" Select ChtSeq From ChtEditPda Where ChtSeq BetWeen 1 And 150 "))
        Assert.Equal(1000, Rows(BlankGds))
        f.ChtExitCmd.PerformClick()
        Assert.Equal(0, GiRunPdaInit)

        ' An unsent purchase slip: the menu opens it again and its first activation refuses.
        Exec(" Insert Into MipChit (MctYear, MctMon, MctIO, MctDay, MctChtNo, MctSss1, MctSss10) Values (2024, 1, 1, 5, 1, 1, 0) ")
        Run(Sub() Forms.mdiMain.MnuPdaInit.PerformClick())
        f = CType(GxFrmPdaInit, PdaInitFrm)
        Activate(f)
        Assert.False(f.ChtEnterCmd.Enabled)
        Assert.Equal("매입전표(1),전표로그(0)", f.ChtMsg2Lbl.Text)
        f.Close()

        ' Without the right the menu refuses.
        Exec(" Delete from Manage Where MngMnuID='pda11011' ")
        Run(Sub() Forms.mdiMain.MnuPdaInit.PerformClick())
        Assert.Equal("실행권한없음(초기설정작업)!", Messages.Last())
    End Sub

End Class
