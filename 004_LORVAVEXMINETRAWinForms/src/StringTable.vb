' Stand-in for the code's hidden-string table: the text behind each id is hidden from readers
' and is not decoded here. Each call returns a marker made from the id.
Friend NotInheritable Class StringTable
    Friend Shared Function a(ByVal id As Integer) As String
        Return "#" & id
    End Function
    Friend Shared Function GetString(ByVal id As Integer) As String
        Return "#" & id
    End Function
End Class
