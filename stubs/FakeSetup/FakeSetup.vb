' Stand-in for a third-party setup that the wizard downloads and starts. It installs nothing: each
' run appends the arguments it was started with, as one line, to setup-record.txt in the current
' folder.
Module FakeSetup
    Sub Main(ByVal args As String())
        System.IO.File.AppendAllText("setup-record.txt", String.Join(" ", args) & System.Environment.NewLine)
    End Sub
End Module
