' Splits a string with Split and hands out the pieces one at a time. SetSource must run before
' NextToken, and each SetDelimiter call splits the source again and restarts.
Option Strict On

Public NotInheritable Class StringTokenizer
    Private source As String
    Private index As Integer
    Private delimiter As String = ResourceStrings.a(1215052436)
    Private tokens() As String

    Public Sub New()

    End Sub

    Public Sub SetSource(ByVal text As String)

        source = text
        SetDelimiter(ResourceStrings.a(1215052436))

    End Sub

    Public Sub SetDelimiter(ByVal separator As String)

        delimiter = separator
        tokens = Split(source, separator)
        ' Set to -1 so that the first NextToken returns tokens(0).
        index = -1
    End Sub

    Public Function NextToken() As String
        If index < UBound(tokens) Then
            index = index + 1
            Return tokens(index)
        Else
            ' The end of the tokens looks the same as an empty piece between adjacent delimiters.
            Return String.Empty
        End If
    End Function

End Class
