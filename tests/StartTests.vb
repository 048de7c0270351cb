Public Class StartTests
    <Fact>
    Public Sub MainWindowIsTheDefaultInstance()
        Dim f As Form = 유비무환forPDA.My.Forms.mdiMain
        Assert.Equal("mdiMain", f.Name)
    End Sub
End Class
