''' <summary>
''' Stores an entry's arbitrary key/value properties in a Hashtable created with each instance.
''' </summary>
Public Class SoftwareEntry
    Public PropertyBag As New Hashtable
End Class
