''' <summary>
''' Hält die Seiten des Assistenten. Es ist immer nur die ausgewählte Seite sichtbar; Weiter und
''' Zurück gehen in der Reihenfolge von ShowIndex über die Seiten, die zum Dialog gehören.
''' </summary>
Public Class DialogControl
    Inherits Panel

    ''' <summary>
    ''' Eine Seite des Assistenten. Seiten mit IsIncludedInDialog = False werden beim Blättern
    ''' übersprungen und nur gezielt geöffnet.
    ''' </summary>
    Public Class DialogPage
        Inherits Panel

        Public Property Key As String = ""
        Public Property ShowIndex As Integer
        Public Property IsIncludedInDialog As Boolean = True
    End Class

    Private _SelectedDialogPage As DialogPage

    ''' <summary>
    ''' Die angezeigte Seite. Beim Setzen wird sie sichtbar und alle anderen Seiten verborgen.
    ''' </summary>
    Public Property SelectedDialogPage() As DialogPage
        Get
            Return _SelectedDialogPage
        End Get
        Set(ByVal value As DialogPage)
            _SelectedDialogPage = value
            For Each page As Control In Me.Controls
                page.Visible = page Is value
            Next
        End Set
    End Property

    ''' <summary>
    ''' Die Seite des Dialogs mit dem nächsthöheren ShowIndex, oder Nothing.
    ''' </summary>
    Public Function NextPage() As DialogPage
        Return FindPage(1)
    End Function

    ''' <summary>
    ''' Die Seite des Dialogs mit dem nächstniedrigeren ShowIndex, oder Nothing.
    ''' </summary>
    Public Function PreviousPage() As DialogPage
        Return FindPage(-1)
    End Function

    Private Function FindPage(ByVal Direction As Integer) As DialogPage
        Dim result As DialogPage = Nothing
        For Each page As DialogPage In Me.Controls
            Dim distance As Integer = (page.ShowIndex - _SelectedDialogPage.ShowIndex) * Direction
            If page.IsIncludedInDialog And distance > 0 Then
                If result Is Nothing OrElse distance < (result.ShowIndex - _SelectedDialogPage.ShowIndex) * Direction Then result = page
            End If
        Next
        Return result
    End Function
End Class
