''' <summary>
''' Ein Eintrag der Setup-Infos: das Hauptpaket (Form1.ci) oder ein weiterer Eintrag (Form1.fci).
''' </summary>
Public Class ContentItem
    ''' <summary>
    ''' Unterpunkt eines Eintrags, der in der Auswahlliste aufgeklappt wird.
    ''' </summary>
    Public Class SubMenu
        Public Text As String = ""
        Public Checked As Boolean = False
    End Class

    Public Name As String = ""
    Public Description As String = ""
    Public Checked As Boolean = False
    Public Urgent As Boolean = False
    Public AdInvisible As Boolean = False
    Public SubMenus As New List(Of SubMenu)
    Public ID As String = ""
    Public AdPlace As String = ""
    Public Options_AGB_Type As String = ""
    Public Options_AGB_URL As String = ""
    ''' <summary>
    ''' Adresse des Setups; angekreuzte Einträge mit Adresse werden heruntergeladen und gestartet.
    ''' </summary>
    Public DownloadURL As String = ""
    Public StartParams As String = ""

    Public ReadOnly Property HasSubMenu() As Boolean
        Get
            Return SubMenus.Count > 0
        End Get
    End Property
End Class
