Imports 유비무환forPDA

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Parallel runs are turned off for the whole assembly because tests share the program's global
''' connection, command and forms.
''' </summary>
Public Class StartTests
    <Fact>
    Public Sub AdminLogsOnToANewHandheld()
        NewHandheld()
        Assert.Equal("Admin", Forms.mdiMain.MainIDLbl.Text)
        Assert.Equal(Pda.Dir, Forms.mdiMain.MainPathLbl.Text)
    End Sub

    <Fact>
    Public Sub ReceivedUserOpensAMenu()
        SeededHandheld()
        Assert.Equal("김사원", Forms.mdiMain.MainUserLbl.Text)
        ' GiRunGdsList and GxFrmGdsList are read only after the click has run.
        Run(Sub() Forms.mdiMain.MnuGdsList.PerformClick())
        Assert.Equal(1, GiRunGdsList)
        Dim f As GdsListFrm = CType(GxFrmGdsList, GdsListFrm)
        Run(Sub() f.ChtEnterCmd.PerformClick())
        ' Two grid rows are expected from the seeded data once 조회 is pressed.
        Assert.Equal(2, Grid(f).Count)
    End Sub
End Class
