''' <summary>
''' Label, das doppelt gepuffert gezeichnet wird, damit es beim Ändern des Textes nicht flackert.
''' </summary>
Public Class BufferedLabel
    Inherits Label

    Public Sub New()
        Me.DoubleBuffered = True
    End Sub
End Class
