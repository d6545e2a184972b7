''' <summary>Column names shared by the framework and the books.</summary>
Public NotInheritable Class Constantes
    Private Sub New()
    End Sub

    ''' <summary>The column of a help row that holds the code of the chosen record.</summary>
    Public Const CodeField As String = "Code"
End Class
