Imports 유비무환forPDA

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class StartTests
    <Fact>
    Public Sub AdminLogsOnToANewHandheld()
        NewHandheld()
        Assert.Equal("Admin", Forms.mdiMain.MainIDLbl.Text)
        Assert.Equal(Pda.Dir, Forms.mdiMain.MainPathLbl.Text)
    End Sub
End Class
