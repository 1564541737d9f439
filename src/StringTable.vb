' The program's string table is not part of these sources. The program hides its own strings
' behind GetString(id); this class decodes nothing and gives no id a string.
Public Class StringTable
    Public Shared Function GetString(ByVal id As Integer) As String
        Throw New NotSupportedException("The program's string table is not part of these sources.")
    End Function
End Class
