Public Module CommandFunctions
    ' How many times find occurs in text.
    Public Function CountAll(text As String, find As String) As Integer
        Return (text.Length - text.Replace(find, "").Length) \ find.Length
    End Function
End Module
