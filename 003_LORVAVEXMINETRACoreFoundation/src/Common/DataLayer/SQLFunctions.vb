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

        ''' <summary>
        ''' The last key handed out in a table: the highest value of KeyField in Table among the
        ''' rows that meet Filter. A filter that starts with a comparison (" >= 0 ") applies to the
        ''' key itself; any other filter names the sequence, kept in the Tabla column of the key
        ''' table ("eClient"). DBNull when no key has been handed out yet.
        ''' </summary>
        Public Shared Function GetLastAssignedKey(ByVal KeyField As String, ByVal Table As String, ByVal Filter As String, ByVal ConnectionString As String) As Object
            Dim f As String = If(Filter, String.Empty).Trim()
            Dim sql As String = String.Format("SELECT MAX([{0}]) FROM {1}", KeyField, Table)
            Dim pars As New List(Of SqlParameter)
            If f.Length > 0 AndAlso "<>=!".IndexOf(f(0)) >= 0 OrElse f.StartsWith("LIKE ", StringComparison.OrdinalIgnoreCase) OrElse
               f.StartsWith("IN ", StringComparison.OrdinalIgnoreCase) OrElse f.StartsWith("IS ", StringComparison.OrdinalIgnoreCase) Then
                sql &= String.Format(" WHERE [{0}] {1}", KeyField, f)
            ElseIf f.Length > 0 Then
                sql &= " WHERE [Tabla] = @t"
                pars.Add(New SqlParameter("@t", f))
            End If
            Dim v As Object = SqlHelper.ExecuteScalar(sql, ConnectionString, pars.ToArray())
            Return If(v, DBNull.Value)
        End Function
    End Class
End Namespace
