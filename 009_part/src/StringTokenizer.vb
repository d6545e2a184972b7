''' <summary>
''' Stores text and splits it on a delimiter, resetting the cursor, then NextToken hands out the
''' pieces in order and returns an empty string once they are used up.
''' </summary>
Public NotInheritable Class StringTokenizer

    Private upstr As String
    Private position As Integer
    Private delimiter As String = gb.a(-1309805281)
    Private tokens() As String

    Public Sub New()

    End Sub
    Public Sub SetText(ByVal upstr As String)
        Me.upstr = upstr
        Me.SetDelimiter(gb.a(-1309805281))
    End Sub
    Public Sub SetDelimiter(ByVal separator As String)
        delimiter = separator
        tokens = Split(upstr, separator)
        ' Starting at -1 makes the next NextToken return element 0.
        position = -1
    End Sub
    Public Function NextToken() As String
        ' With three tokens UBound is 2, so calls return elements 0, 1 and 2, then String.Empty.
        If position < UBound(tokens) Then
            position = position + 1
            Return tokens(position)
        End If
        Return String.Empty
    End Function
End Class
