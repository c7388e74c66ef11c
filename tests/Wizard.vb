''' <summary>
''' Opens Form1 as the program does, on an infos file written by the test, and drives it.
''' </summary>
Friend Module Wizard
    Friend Function Open(ByVal infos As String) As Form1
        Dim file As String = Path.GetTempFileName()
        IO.File.WriteAllText(file, "<setup>" & infos & "</setup>")
        Return OpenFile(file)
    End Function

    Friend Function OpenFile(ByVal file As String) As Form1
        Form1.InfosFile = file
        Dim f As New Form1
        f.Show()
        Assert.True(WaitFor(Function() Not f.Global_DownloadStartTimer.Enabled))
        Return f
    End Function

    Friend Function WaitFor(ByVal condition As Func(Of Boolean), Optional ByVal seconds As Integer = 20) As Boolean
        Dim watch As Stopwatch = Stopwatch.StartNew()
        While Not condition() And watch.Elapsed.TotalSeconds < seconds
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        End While
        Return condition()
    End Function

    ''' <summary>
    ''' Raises a left-button mouse event (OnMouseDown, OnMouseMove or OnMouseClick) at x, y.
    ''' </summary>
    Friend Sub Mouse(ByVal target As Control, ByVal handler As String, ByVal x As Integer, ByVal y As Integer)
        GetType(Control).GetMethod(handler, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(target, {New MouseEventArgs(MouseButtons.Left, 1, x, y, 0)})
    End Sub
End Module
