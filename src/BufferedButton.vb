''' <summary>
''' Button, der doppelt gepuffert gezeichnet wird, damit er auf dem Hintergrundbild nicht flackert.
''' </summary>
Public Class BufferedButton
    Inherits Button

    Public Sub New()
        Me.DoubleBuffered = True
    End Sub
End Class
