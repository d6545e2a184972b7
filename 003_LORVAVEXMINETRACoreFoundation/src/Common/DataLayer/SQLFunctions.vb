Imports System.Data.SqlClient
Imports LORVAVEX.EVRERA.DataAccess

Namespace Common.DataLayer.DataAccess.SQL
    ''' <summary>Schema questions answered from the server's catalogue.</summary>
    Public NotInheritable Class SQLDisconectedSchema
        Private Sub New()
        End Sub

        Public Shared Function TableExists(ByVal TableName As String, ByVal ConnectionString As String) As Boolean
            Dim Count As Object = SqlHelper.ExecuteScalar("SELECT COUNT(*) FROM INFORMATION_SCHEMA.TABLES WHERE TABLE_NAME = @TableName",
                                                          ConnectionString, New SqlParameter("@TableName", TableName))
            Return Count IsNot Nothing AndAlso Not IsDBNull(Count) AndAlso CInt(Count) > 0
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
