' Stand-in for DevExpress.DataAccess (the DevExpress WinForms suite is not served here): SQL Server
' connection parameters and stored-procedure queries, run through System.Data.SqlClient.
Imports System.Data.SqlClient

Namespace DevExpress.DataAccess.ConnectionParameters
    Public Enum MsSqlAuthorizationType
        Windows
        SqlServer
    End Enum

    Public MustInherit Class DataConnectionParametersBase
        ''' <summary>The ADO.NET connection string these parameters stand for.</summary>
        Public MustOverride Function GetConnectionString() As String
    End Class

    Public Class MsSqlConnectionParameters
        Inherits DataConnectionParametersBase

        Public Sub New()
        End Sub

        Public Sub New(ByVal serverName As String, ByVal databaseName As String, ByVal userName As String, ByVal password As String,
                       ByVal authorizationType As MsSqlAuthorizationType)
            Me.ServerName = serverName
            Me.DatabaseName = databaseName
            Me.UserName = userName
            Me.Password = password
            Me.AuthorizationType = authorizationType
        End Sub

        Public Property ServerName As String = ""
        Public Property DatabaseName As String = ""
        Public Property UserName As String = ""
        Public Property Password As String = ""
        Public Property AuthorizationType As MsSqlAuthorizationType = MsSqlAuthorizationType.Windows

        Public Overrides Function GetConnectionString() As String
            Dim b As New SqlConnectionStringBuilder() With {.DataSource = ServerName, .InitialCatalog = DatabaseName}
            If AuthorizationType = MsSqlAuthorizationType.Windows Then
                b.IntegratedSecurity = True
            Else
                b.UserID = If(UserName, "")
                b.Password = If(Password, "")
            End If
            Return b.ConnectionString
        End Function
    End Class
End Namespace

Namespace DevExpress.DataAccess.Sql
    Public Class QueryParameter
        Public Sub New()
        End Sub

        Public Sub New(ByVal name As String, ByVal type As Type, ByVal value As Object)
            Me.Name = name
            Me.Type = type
            Me.Value = value
        End Sub

        Public Property Name As String = ""
        ''' <summary>
        ''' Type is never read in this stub: AddParameters passes only the name and value, so
        ''' SqlParameter infers the SQL type from the value's .NET type, and null becomes DBNull.
        ''' The suite's query parameters use Type to build the parameter.
        ''' </summary>
        Public Property Type As Type = GetType(String)
        Public Property Value As Object
    End Class

    Public MustInherit Class SqlQuery
        Public Property Name As String = ""
        Public ReadOnly Property Parameters As New List(Of QueryParameter)

        ''' <summary>The command that runs this query on an open connection.</summary>
        Public MustOverride Function CreateCommand(ByVal connection As SqlConnection) As SqlCommand

        Protected Sub AddParameters(ByVal cmd As SqlCommand)
            For Each p In Parameters
                Dim name = If(p.Name.StartsWith("@"), p.Name, "@" & p.Name)
                cmd.Parameters.Add(New SqlParameter(name, If(p.Value, DBNull.Value)))
            Next
        End Sub
    End Class

    Public Class StoredProcQuery
        Inherits SqlQuery

        Public Sub New()
        End Sub

        Public Sub New(ByVal name As String, ByVal storedProcName As String)
            Me.Name = name
            Me.StoredProcName = storedProcName
        End Sub

        Public Property StoredProcName As String = ""

        Public Overrides Function CreateCommand(ByVal connection As SqlConnection) As SqlCommand
            Dim cmd As New SqlCommand(StoredProcName, connection) With {.CommandType = CommandType.StoredProcedure}
            AddParameters(cmd)
            Return cmd
        End Function
    End Class

    Public Class CustomSqlQuery
        Inherits SqlQuery

        Public Property Sql As String = ""

        Public Overrides Function CreateCommand(ByVal connection As SqlConnection) As SqlCommand
            Dim cmd As New SqlCommand(Sql, connection)
            AddParameters(cmd)
            Return cmd
        End Function
    End Class

    ''' <summary>A named connection; BlackoutCredentials removes the user name and password from it.</summary>
    Public Class SqlDataConnection
        Public Sub New(ByVal name As String, ByVal parameters As ConnectionParameters.DataConnectionParametersBase)
            Me.Name = name
            Me.ConnectionParameters = parameters
        End Sub

        Public Property Name As String = ""
        Public Property ConnectionParameters As ConnectionParameters.DataConnectionParametersBase

        Public Sub BlackoutCredentials()
            Dim ms = TryCast(ConnectionParameters, ConnectionParameters.MsSqlConnectionParameters)
            If ms IsNot Nothing Then
                ms.UserName = ""
                ms.Password = ""
            End If
        End Sub
    End Class
End Namespace
