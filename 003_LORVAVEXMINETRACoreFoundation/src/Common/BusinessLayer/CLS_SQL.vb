' Static SQL helpers. Table existence and database creation forward to the data-access library.
' MachineIsDatabaseServer checks the server name reported by SQL against the local machine name.
Imports LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer.DataAccess.SQL
Imports LORVAVEX.EVRERA.DataAccess

Namespace Common.BusinessLayer
Public Class CLS_SQL

    Public Shared Function TableExists(ByVal TableName As String, ByVal ConnectionString As String) As Boolean
        Return SQLDisconectedSchema.TableExists(TableName, ConnectionString)
    End Function

    Public Shared Function CreateDatabase(ByVal Server As String,
                                          ByVal UserName As String, ByVal Password As String, ByVal Database As String) As Boolean
        Return SqlHelper.CreateDatabase(Server, UserName, Password, Database)
    End Function

    ''' <summary>
    ''' The server name must equal the machine name, or start with it followed by "\", ignoring case.
    ''' So machine "PC01" matches server "PC01\SQLEXPRESS".
    ''' </summary>
    Public Shared Function MachineIsDatabaseServer(ByVal Server As String, ByVal UserName As String, ByVal Password As String, ByVal Database As String) As Boolean
        Dim MachineName As String = System.Environment.MachineName
        Dim sqlServer As String = SQLFunctions.GetSQLServerName(Server, UserName, Password, Database)
        ' Checking the length first keeps the index at MachineName.Length within range. A server
        ' name shorter than the machine name can never match.
        If sqlServer.Length >= MachineName.Length Then
            ' Rejects names that only share a prefix. For example, machine "PC0" against server
            ' "PC01" fails because the next character is "1", not "\".
            If sqlServer.Length > MachineName.Length AndAlso sqlServer(MachineName.Length) <> "\"c Then Return False
            sqlServer = sqlServer.Substring(0, MachineName.Length)
        Else
            Return False
        End If
        ' Compares the cut prefix without regard to case.
        If String.Compare(MachineName, sqlServer, True) <> 0 Then Return False
        Return True
    End Function

End Class
End Namespace
