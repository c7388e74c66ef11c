Namespace My
    Partial Friend Class MyApplication
        ''' <summary>
        ''' Das erste Argument beim Start kann eine andere Datei mit Setup-Infos angeben.
        ''' </summary>
        Private Sub MyApplication_Startup(ByVal sender As Object, ByVal e As ApplicationServices.StartupEventArgs) Handles Me.Startup
            If e.CommandLine.Count > 0 Then Form1.InfosFile = e.CommandLine(0)
        End Sub
    End Class
End Namespace
