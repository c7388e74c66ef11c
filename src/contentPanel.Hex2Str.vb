' Decodes hex text two digits at a time into one character per pair; an odd trailing digit decodes
' alone.
Partial Public Class contentPanel
    Private Function Hex2Str(ByVal Data As String) As String
        Dim x As Integer
        Dim Wort As String = ""
        Dim Buchstabe As String = ""
        For x = 1 To Len(Data) Step 2
            Buchstabe = Chr(CInt(Val("&h" & Mid$(Data, x, 2))))
            Wort = Wort & Buchstabe
        Next x
        Return (Wort)
    End Function

End Class
