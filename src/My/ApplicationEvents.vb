Namespace My
    ' Application events: Startup runs before the main form is created.
    Partial Friend Class MyApplication
        Private Sub MyApplication_Startup(sender As Object, e As Microsoft.VisualBasic.ApplicationServices.StartupEventArgs) Handles Me.Startup
            OpenProgram()
        End Sub
    End Class
End Namespace
