''' <summary>
''' Fenster des Setup-Assistenten.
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
    ''' Text Nummer Index in der Sprache des Setups.
    ''' </summary>
    Public Function GetText(ByVal Index As Integer) As String
        Return LanguageClass.GetText(LanguageCode, Index)
    End Function

    Private Sub Form1_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        Global_DialogControl1.SelectedDialogPage = DialogPage1_GetInfos
    End Sub
End Class
