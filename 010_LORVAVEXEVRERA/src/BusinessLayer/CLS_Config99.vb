Imports System.Data.SqlClient

Namespace BusinessLayer
    ''' <summary>
    ''' The configuration of one project: the SQL server, its login and the names of the project's
    ''' databases (Passwords, System/eBook, Estuder), from which the connection strings are built.
    ''' </summary>
    <Serializable()>
    Public Class CLS_Config99
        Public Sub New()
        End Sub
        Public Sub New(ByVal ClientName As String)
            Me.ClientName = ClientName
        End Sub

        Public Property ClientName As String
        Public Property ProjectCode As String
        ''' <summary>The serial of the licence the project runs under.</summary>
        Public Property LicenseSerial As String
        Public Property Server As String
        Public Property Username As String
        Public Property Password As String
        Public Property DbPass As String
        Public Property DbSystem As String
        Public Property DbEstuder As String

        Private Function BuildConnectionString(ByVal Database As String) As String
            Dim Builder As New SqlConnectionStringBuilder()
            Builder.DataSource = If(Server, String.Empty)
            Builder.InitialCatalog = If(Database, String.Empty)
            If String.IsNullOrEmpty(Username) Then
                Builder.IntegratedSecurity = True
            Else
                Builder.UserID = Username
                Builder.Password = If(Password, String.Empty)
            End If
            Return Builder.ConnectionString
        End Function

        ''' <summary>The Passwords database (users, groups, positions, permissions).</summary>
        ''' <summary>Set, it points the configuration at that server, login and Passwords database.</summary>
        Public Property PassConnectionString As String
            Get
                Return BuildConnectionString(DbPass)
            End Get
            Set(value As String)
                Dim Builder As New SqlConnectionStringBuilder(value)
                Server = Builder.DataSource
                Username = If(Builder.IntegratedSecurity, String.Empty, Builder.UserID)
                Password = If(Builder.IntegratedSecurity, String.Empty, Builder.Password)
                DbPass = Builder.InitialCatalog
            End Set
        End Property
        Public ReadOnly Property CONN_STRING_PASS As String
            Get
                Return PassConnectionString
            End Get
        End Property
        ''' <summary>The System (eBook) database.</summary>
        Public ReadOnly Property SystemConnectionString As String
            Get
                Return BuildConnectionString(DbSystem)
            End Get
        End Property
        ''' <summary>The book database of eBook's lock and document links: the System (eBook) one.</summary>
        Public ReadOnly Property CONN_STRING_BOOK As String
            Get
                Return SystemConnectionString
            End Get
        End Property
        ''' <summary>The Estuder database (configuration, menus, bitacora).</summary>
        Public ReadOnly Property EstuderConnectionString As String
            Get
                Return BuildConnectionString(DbEstuder)
            End Get
        End Property
    End Class
End Namespace
