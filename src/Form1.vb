''' <summary>
''' Fenster des Setup-Assistenten. Nach dem Öffnen lädt es die Setup-Infos, dann führen Weiter und
''' Zurück durch die Seiten des Dialogs.
''' </summary>
Public Class Form1
    ''' <summary>
    ''' Das Hauptpaket, das installiert werden soll.
    ''' </summary>
    Public ci As ContentItem
    ''' <summary>
    ''' Die weiteren Einträge: wichtige und weitere Komponenten, Server- und Kaufangebote.
    ''' </summary>
    Public fci As List(Of ContentItem)
    Public LanguageCode As String = "de"
    ''' <summary>
    ''' Die Datei mit den Setup-Infos; beim Start kann das erste Argument eine andere angeben.
    ''' </summary>
    Public Shared InfosFile As String = Path.Combine(Application.StartupPath, "setup.xml")
    Friend WithEvents ContentPanel1 As contentPanel
    Friend OptionsPanel1 As OptionsPanel_old

    Private WithEvents Downloader As New Net.WebClient
    ''' <summary>
    ''' Die angekreuzten Einträge mit Download-Adresse, erst ci, dann fci.
    ''' </summary>
    Private Downloads As List(Of ContentItem)
    Private DownloadIndex As Integer
    Private DownloadPercent As Integer
    Private DownloadErrors As String = ""
    Private DownloadFolder As String
    ''' <summary>
    ''' Nummern der geladenen Setups in Downloads, die noch gestartet werden.
    ''' </summary>
    Private Setups As New Queue(Of Integer)
    Private RunningSetup As Process
    Private Installed As String = ""

    ''' <summary>
    ''' Text Nummer Index in der Sprache des Setups.
    ''' </summary>
    Public Function GetText(ByVal Index As Integer) As String
        Return LanguageClass.GetText(LanguageCode, Index)
    End Function

    Private Sub Form1_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        ContentPanel1 = New contentPanel(Me)
        ContentPanel1.Dock = DockStyle.Fill
        DialogPage3_SelectInstalls.Controls.Add(ContentPanel1)
        OptionsPanel1 = New OptionsPanel_old(Me)
        OptionsPanel1.Dock = DockStyle.Fill
        DialogPage4_Options.Controls.Add(OptionsPanel1)
        ShowPage(DialogPage1_GetInfos)
    End Sub

    ''' <summary>
    ''' Läuft einmal, sobald das Fenster angezeigt wird: lädt die Setup-Infos und geht zur nächsten
    ''' Seite. Fehlt die Datei, bleibt die Seite mit einem Hinweis stehen.
    ''' </summary>
    Private Sub Global_DownloadStartTimer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Global_DownloadStartTimer.Tick
        Global_DownloadStartTimer.Stop()
        DP1_Label1.Text = "Setup-Informationen werden geladen..."
        DP1_Label1.Refresh()
        If Not File.Exists(InfosFile) Then
            DP1_Label1.Text = "Die Setup-Informationen wurden nicht gefunden: " & InfosFile
            DP1_ProgressBar1.Visible = False
            Exit Sub
        End If
        Dim doc As New Xml.XmlDocument
        doc.Load(InfosFile)
        ci = ReadItem(doc.SelectSingleNode("/setup/main"))
        fci = New List(Of ContentItem)
        For Each node As Xml.XmlElement In doc.SelectNodes("/setup/entry")
            fci.Add(ReadItem(node))
        Next
        DP2_SoftwareNameLabel.Text = ci.Name
        DP2_Label3.Text = DP2_Label3.Text.Replace("[APP]", ci.Name)
        DP11_Label_Headline.Text = DP11_Label_Headline.Text.Replace("[APPNAME]", ci.Name)
        DialogPage1_GetInfos.IsIncludedInDialog = False
        ShowPage(Global_DialogControl1.NextPage())
    End Sub

    Private Function ReadItem(ByVal node As Xml.XmlElement) As ContentItem
        Dim item As New ContentItem
        item.Name = node.GetAttribute("name")
        item.Description = node.GetAttribute("description")
        item.Checked = ExternalCampaignItem.GetBoolean(node.GetAttribute("checked"))
        item.Urgent = ExternalCampaignItem.GetBoolean(node.GetAttribute("urgent"))
        item.AdInvisible = ExternalCampaignItem.GetBoolean(node.GetAttribute("adinvisible"))
        item.ID = node.GetAttribute("id")
        item.AdPlace = node.GetAttribute("adplace")
        item.Options_AGB_Type = node.GetAttribute("agbtype")
        item.Options_AGB_URL = node.GetAttribute("agburl")
        item.DownloadURL = node.GetAttribute("url")
        item.StartParams = node.GetAttribute("params")
        For Each subNode As Xml.XmlElement In node.SelectNodes("sub")
            Dim subMenu As New ContentItem.SubMenu
            subMenu.Text = subNode.GetAttribute("text")
            subMenu.Checked = ExternalCampaignItem.GetBoolean(subNode.GetAttribute("checked"))
            item.SubMenus.Add(subMenu)
        Next
        Return item
    End Function

    ''' <summary>
    ''' Zeigt die Seite an und stellt die Schaltflächen auf sie ein. Ab dem Herunterladen geht es
    ''' nicht mehr zurück.
    ''' </summary>
    Private Sub ShowPage(ByVal Page As DialogControl.DialogPage)
        Global_DialogControl1.SelectedDialogPage = Page
        Global_Button_Options.Visible = Page Is DialogPage3_SelectInstalls
        Global_Button_Back.Enabled = Page.ShowIndex < DialogPage7_DownloadAndSetups.ShowIndex And Global_DialogControl1.PreviousPage() IsNot Nothing
        Global_Button_Next.Enabled = Page Is DialogPage2_Welcome Or Page Is DialogPage4_Options Or Page Is DialogPage8_Finish Or (Page Is DialogPage3_SelectInstalls AndAlso AnyChecked())
        If Page Is DialogPage7_DownloadAndSetups Then StartDownloads()
    End Sub

    ''' <summary>
    ''' Lädt die angekreuzten Einträge nacheinander in einen temporären Ordner.
    ''' </summary>
    Private Sub StartDownloads()
        Downloads = New List(Of ContentItem)(fci)
        Downloads.Insert(0, ci)
        Downloads = Downloads.FindAll(Function(item) item.Checked And item.DownloadURL <> "")
        DownloadFolder = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(DownloadFolder)
        DownloadIndex = -1
        Global_DownloadProgressTimer.Start()
        DownloadNext()
    End Sub

    Private Sub DownloadNext()
        DownloadIndex += 1
        DownloadPercent = 0
        If DownloadIndex < Downloads.Count Then
            Downloader.DownloadFileAsync(New Uri(Downloads(DownloadIndex).DownloadURL), SetupFile(DownloadIndex))
        Else
            ShowPage(DialogPage9_Wait)
        End If
    End Sub

    Private Function SetupFile(ByVal Index As Integer) As String
        Return Path.Combine(DownloadFolder, Index & "_" & Path.GetFileName(New Uri(Downloads(Index).DownloadURL).LocalPath))
    End Function

    Private Sub Downloader_DownloadProgressChanged(ByVal sender As Object, ByVal e As Net.DownloadProgressChangedEventArgs) Handles Downloader.DownloadProgressChanged
        DownloadPercent = e.ProgressPercentage
    End Sub

    ''' <summary>
    ''' Ein fehlgeschlagener Download wird auf der Seite genannt und übersprungen.
    ''' </summary>
    Private Sub Downloader_DownloadFileCompleted(ByVal sender As Object, ByVal e As ComponentModel.AsyncCompletedEventArgs) Handles Downloader.DownloadFileCompleted
        If e.Error Is Nothing Then
            Setups.Enqueue(DownloadIndex)
        Else
            DownloadErrors &= Downloads(DownloadIndex).Name & " konnte nicht geladen werden:" & vbCrLf & e.Error.Message & vbCrLf
            DP7_Label2.Text = DownloadErrors
        End If
        DownloadNext()
    End Sub

    ''' <summary>
    ''' Zeigt beim Herunterladen den Fortschritt an. Danach startet es die geladenen Setups
    ''' nacheinander und wechselt zur letzten Seite, sobald das letzte beendet ist.
    ''' </summary>
    Private Sub Global_DownloadProgressTimer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Global_DownloadProgressTimer.Tick
        If Global_DialogControl1.SelectedDialogPage Is DialogPage7_DownloadAndSetups Then
            DP7_DownloadProgressBar.Value = DownloadPercent
            DP7_Label2.Text = DownloadErrors & Downloads(DownloadIndex).Name & " wird heruntergeladen... (" & DownloadPercent & " %)"
        ElseIf RunningSetup Is Nothing OrElse RunningSetup.HasExited Then
            If Setups.Count > 0 Then
                Dim index As Integer = Setups.Dequeue()
                DP9_Label1.Text = Downloads(index).Name & " wird installiert..."
                RunningSetup = Process.Start(SetupFile(index), Downloads(index).StartParams)
                Installed &= vbCrLf & Downloads(index).Name
            Else
                Global_DownloadProgressTimer.Stop()
                DP8_Label_FinishedText.Text = If(Installed = "", "Es wurde nichts installiert.", "Die Installation ist abgeschlossen. Installiert wurden:" & Installed)
                ShowPage(DialogPage8_Finish)
            End If
        End If
    End Sub

    Private Function AnyChecked() As Boolean
        Return ci.Checked Or fci.Exists(Function(item) item.Checked)
    End Function

    Private Sub ContentPanel1_CheckedChanged() Handles ContentPanel1.CheckedChanged
        Global_Button_Next.Enabled = AnyChecked()
    End Sub

    Private Sub Global_Button_Next_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Global_Button_Next.Click
        If Global_DialogControl1.SelectedDialogPage Is DialogPage8_Finish Then
            Me.Close()
        Else
            ShowPage(Global_DialogControl1.NextPage())
        End If
    End Sub

    Private Sub Global_Button_Back_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Global_Button_Back.Click
        ShowPage(Global_DialogControl1.PreviousPage())
    End Sub

    Private Sub Global_Button_Options_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Global_Button_Options.Click
        ShowPage(DialogPage4_Options)
    End Sub

    Private Sub Global_Button_Cancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Global_Button_Cancel.Click
        Me.Close()
    End Sub
End Class
