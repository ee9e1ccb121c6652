Namespace My
    Partial Friend Class MyApplication
        ''' <summary>
        ''' My.Application is one instance per thread, and the update check first reads My.Settings
        ''' on a thread-pool thread, so the settings' own save on exit is tied to an instance that
        ''' never shuts down. They are saved here, on the thread that runs the program.
        ''' </summary>
        Private Sub MyApplication_Shutdown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shutdown
            My.Settings.Save()
        End Sub
    End Class
End Namespace
