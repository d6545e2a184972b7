Imports System.Data.SqlClient
Imports LORVAVEX.EVRERA.DataAccess

Namespace Common.DataLayer.DataAccess.SQL
    ''' <summary>Schema questions answered from the server's catalogue.</summary>
    Public NotInheritable Class SQLDisconectedSchema
        Private Sub New()
        End Sub

        ''' <summary>
        ''' Whether the table exists: a query of it that reads no row either runs or fails with
        ''' "Invalid object name" (208).
        ''' </summary>
        Public Shared Function TableExists(ByVal TableName As String, ByVal ConnectionString As String) As Boolean
            Try
                SqlHelper.ExecuteScalar("SELECT COUNT(*) FROM [" & TableName.Replace("]", "]]") & "] WHERE 1 = 0", ConnectionString)
                Return True
            Catch ex As SqlException When ex.Number = 208
                Return False
            End Try
        End Function
    End Class

    ''' <summary>Questions about the SQL server and its data.</summary>
    Public NotInheritable Class SQLFunctions
        Private Sub New()
        End Sub

        ''' <summary>The server's own name (@@SERVERNAME), e.g. "PC01\SQLEXPRESS".</summary>
        Public Shared Function GetSQLServerName(ByVal Server As String, ByVal UserName As String, ByVal Password As String, ByVal Database As String) As String
            Dim Builder As New SqlConnectionStringBuilder()
            Builder.DataSource = If(Server, String.Empty)
            Builder.InitialCatalog = If(Database, String.Empty)
            If String.IsNullOrEmpty(UserName) Then
                Builder.IntegratedSecurity = True
            Else
                Builder.UserID = UserName
                Builder.Password = If(Password, String.Empty)
            End If
            Dim Name As Object = SqlHelper.ExecuteScalar("SELECT @@SERVERNAME", Builder.ConnectionString)
            Return If(Name Is Nothing OrElse IsDBNull(Name), String.Empty, CStr(Name))
        End Function
    End Class
End Namespace
