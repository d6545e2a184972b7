Imports System.Data.SqlClient

Namespace DataAccess
    ''' <summary>
    ''' Runs SQL on SQL Server through System.Data.SqlClient. Every call takes the SQL first and then
    ''' the connection string, opens its own connection and closes it before returning. Values that
    ''' new code passes go in as parameters.
    ''' </summary>
    Public NotInheritable Class SqlHelper

        Private Sub New()
        End Sub

        Private Shared Function NewCommand(ByVal SQL As String, ByVal Connection As SqlConnection, ByVal Parameters() As SqlParameter) As SqlCommand
            Dim Command As New SqlCommand(SQL, Connection)
            If Parameters IsNot Nothing Then
                For Each Parameter As SqlParameter In Parameters
                    If Parameter.Value Is Nothing Then Parameter.Value = DBNull.Value
                    Command.Parameters.Add(Parameter)
                Next
            End If
            Return Command
        End Function

        ''' <summary>A command inside the open transaction of SqlHelper.CHKConnections.</summary>
        Private Shared Function JoinedCommand(ByVal SQL As String, ByVal Joined As SqlTransaction, ByVal Parameters() As SqlParameter) As SqlCommand
            Dim Command As SqlCommand = NewCommand(SQL, Joined.Connection, Parameters)
            Command.Transaction = Joined
            Return Command
        End Function

        ''' <summary>Runs a statement and returns the number of rows it touched.</summary>
        Public Shared Function ExecuteNonQuery(ByVal SQL As String, ByVal ConnectionString As String, ByVal ParamArray Parameters() As SqlParameter) As Integer
            Dim Joined As SqlTransaction = JoinedTransaction(ConnectionString)
            If Joined IsNot Nothing Then Return JoinedCommand(SQL, Joined, Parameters).ExecuteNonQuery()
            Using Connection As New SqlConnection(ConnectionString)
                Connection.Open()
                Using Command As SqlCommand = NewCommand(SQL, Connection, Parameters)
                    Return Command.ExecuteNonQuery()
                End Using
            End Using
        End Function

        ''' <summary>Runs a query and returns its first result set as a table.</summary>
        Public Shared Function ExecuteDatatable(ByVal SQL As String, ByVal ConnectionString As String, ByVal ParamArray Parameters() As SqlParameter) As DataTable
            Dim Joined As SqlTransaction = JoinedTransaction(ConnectionString)
            If Joined IsNot Nothing Then
                Dim Result As New DataTable()
                Using Adapter As New SqlDataAdapter(JoinedCommand(SQL, Joined, Parameters))
                    Adapter.Fill(Result)
                End Using
                Return Result
            End If
            Using Connection As New SqlConnection(ConnectionString)
                Connection.Open()
                Using Command As SqlCommand = NewCommand(SQL, Connection, Parameters)
                    Dim Table As New DataTable()
                    Using Adapter As New SqlDataAdapter(Command)
                        Adapter.Fill(Table)
                    End Using
                    Return Table
                End Using
            End Using
        End Function

        ''' <summary>Runs a query and returns the first column of its first row, or Nothing.</summary>
        Public Shared Function ExecuteScalar(ByVal SQL As String, ByVal ConnectionString As String, ByVal ParamArray Parameters() As SqlParameter) As Object
            Dim Joined As SqlTransaction = JoinedTransaction(ConnectionString)
            If Joined IsNot Nothing Then Return JoinedCommand(SQL, Joined, Parameters).ExecuteScalar()
            Using Connection As New SqlConnection(ConnectionString)
                Connection.Open()
                Using Command As SqlCommand = NewCommand(SQL, Connection, Parameters)
                    Return Command.ExecuteScalar()
                End Using
            End Using
        End Function

        ''' <summary>
        ''' Creates the database on the server (logging in to master with the login given, or with
        ''' Windows authentication when the user name is empty); True once it exists.
        ''' </summary>
        Public Shared Function CreateDatabase(ByVal Server As String, ByVal UserName As String, ByVal Password As String, ByVal Database As String) As Boolean
            Dim Builder As New SqlConnectionStringBuilder()
            Builder.DataSource = If(Server, String.Empty)
            Builder.InitialCatalog = "master"
            If String.IsNullOrEmpty(UserName) Then
                Builder.IntegratedSecurity = True
            Else
                Builder.UserID = UserName
                Builder.Password = If(Password, String.Empty)
            End If
            ExecuteNonQuery("CREATE DATABASE [" & Database.Replace("]", "]]") & "]", Builder.ConnectionString)
            Return True
        End Function

    End Class
End Namespace
