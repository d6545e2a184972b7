Imports System.Data.SqlClient

Namespace DataAccess
    Partial Public NotInheritable Class SqlHelper

        ''' <summary>
        ''' Runs a stored procedure ("EXEC name" or the name alone) with Parameters as its
        ''' parameters (key: parameter name, with or without "@"); Timeout in seconds, 0 waits
        ''' without limit. Returns the rows the procedure reports as affected.
        ''' </summary>
        Public Shared Function ExecuteStoredProcedure(ByVal SQL As String, ByVal Parameters As Hashtable, ByVal ConnectionString As String, ByVal Timeout As Integer) As Integer
            Dim name As String = System.Text.RegularExpressions.Regex.Replace(SQL.Trim, "^EXEC(UTE)?\s+", String.Empty, System.Text.RegularExpressions.RegexOptions.IgnoreCase)
            Using Connection As New SqlConnection(ConnectionString)
                Connection.Open()
                Using Command As New SqlCommand(name, Connection) With {.CommandType = CommandType.StoredProcedure, .CommandTimeout = Timeout}
                    If Parameters IsNot Nothing Then
                        For Each key As Object In Parameters.Keys.Cast(Of Object)().OrderBy(Function(k) CStr(k))
                            Dim parameterName As String = CStr(key)
                            If Not parameterName.StartsWith("@") Then parameterName = "@" & parameterName
                            Command.Parameters.AddWithValue(parameterName, If(Parameters(key), DBNull.Value))
                        Next
                    End If
                    Return Command.ExecuteNonQuery()
                End Using
            End Using
        End Function

    End Class
End Namespace
