''' <summary>
''' Texte der Oberfläche nach Sprachcode und Nummer. Bisher gibt es nur die deutschen Texte.
''' </summary>
Public Class LanguageClass
    ''' <summary>
    ''' LanguageCode is never read, so every code gets the same German texts, picked by Index alone.
    ''' A number with no case, for example 13 or 55, skips the whole Select.
    ''' </summary>
    Public Shared Function GetText(ByVal LanguageCode As String, ByVal Index As Integer) As String
        Select Case Index
            Case 8 : Return "Zu installierende Software:"
            Case 9 : Return "Wichtige Updates:"
            Case 10 : Return "Weitere empfohlene"
            Case 11 : Return "Komponenten:"
            Case 12 : Return "Zeigen Sie auf einen Eintrag, um mehr darüber zu erfahren."
            Case 32 : Return "Aktiviert"
            Case 33 : Return "Deaktiviert"
            Case 41 : Return "Update"
            Case 46 : Return "Server"
            Case 47 : Return "Optionen"
            Case 48 : Return "Kaufen"
            Case 49 : Return "AGB"
            Case 54 : Return "Es stehen noch keine Upgrades zur Verfügung."
        End Select
        ' Unlisted numbers end here, so the caller gets empty text rather than an error.
        Return ""
    End Function
End Class
