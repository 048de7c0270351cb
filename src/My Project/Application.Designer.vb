Namespace My
    ' The program starts on the default instance of mdiMain, which the modules write to.
    Partial Friend Class MyApplication
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.유비무환forPDA.My.Forms.mdiMain
        End Sub
    End Class
End Namespace
