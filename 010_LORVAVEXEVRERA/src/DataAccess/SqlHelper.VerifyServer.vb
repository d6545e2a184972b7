Imports System.Data.SqlClient

Namespace DataAccess
    Partial Public NotInheritable Class SqlHelper

        ''' <summary>
        ''' Opens the database on the server with the SQL login given: True when it answers; throws
        ''' the connection's error when it does not (no server, wrong login, no such database). The
        ''' check opens an unpooled connection, so that a refusal is not kept for the database
        ''' that is created next under the same name.
        ''' </summary>
        Public Shared Function VerifyDatabaseConnection(ByVal Server As String, ByVal UserName As String, ByVal Password As String, ByVal Database As String) As Boolean
            Dim Builder As New SqlConnectionStringBuilder With {.DataSource = Server, .InitialCatalog = Database, .UserID = UserName, .Password = Password, .Pooling = False}
            Return OpenVerifiedConnection(Builder.ConnectionString)
        End Function

        ''' <summary>As VerifyDatabaseConnection, with the user's Windows account instead of a SQL login.</summary>
        Public Shared Function VerifyDatabaseConnectionWithWindowsAuth(ByVal Server As String, ByVal Database As String) As Boolean
            Dim Builder As New SqlConnectionStringBuilder With {.DataSource = Server, .InitialCatalog = Database, .IntegratedSecurity = True, .Pooling = False}
            Return OpenVerifiedConnection(Builder.ConnectionString)
        End Function

        Private Shared Function OpenVerifiedConnection(ByVal ConnectionString As String) As Boolean
            Using Connection As New SqlConnection(ConnectionString)
                Connection.Open()
            End Using
            Return True
        End Function

    End Class
End Namespace
