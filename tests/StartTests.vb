<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Builds the main form the way the application does at startup and checks that it opens on the
''' infos page with its background image and icon loaded.
''' </summary>
Public Class StartTests
    <Fact>
    Public Sub MainFormOpensOnGetInfosPageWithItsResources()
        Dim app As New Global.MIVENIX.My.MyApplication
        ' OnCreateMainForm and MainForm are not public, so reflection calls the one and reads the
        ' other.
        GetType(ApplicationServices.WindowsFormsApplicationBase).GetMethod("OnCreateMainForm", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(app, Nothing)
        Using f As Form1 = CType(app.GetType().GetProperty("MainForm", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(app), Form1)
            f.Show()
            ' Load has shown the infos page, and the start timer has not yet moved on, so the
            ' download page is still hidden.
            Assert.True(f.DialogPage1_GetInfos.Visible)
            Assert.False(f.DialogPage7_DownloadAndSetups.Visible)
            Assert.Equal(New Size(496, 352), f.BackgroundImage.Size)
            Assert.NotNull(f.Icon)
        End Using
    End Sub
End Class
