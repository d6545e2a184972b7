Imports System.Data.SqlClient
Imports System.IO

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

        Public Const TableName As String = "Config99"

        <NonSerialized()> Private _Data As DataSet
        Private _ConfigFileName As String

        ''' <summary>
        ''' The XML file the configuration is kept in: beside the program, named after the client
        ''' (Config99.xml when it has no name), unless set.
        ''' </summary>
        Public Property ConfigFileName As String
            Get
                If String.IsNullOrEmpty(_ConfigFileName) Then
                    Return Path.Combine(AppDomain.CurrentDomain.BaseDirectory, If(String.IsNullOrEmpty(ClientName), TableName, ClientName) & ".xml")
                End If
                Return _ConfigFileName
            End Get
            Set(ByVal value As String)
                _ConfigFileName = value
            End Set
        End Property

        Private Shared ReadOnly Columns As String() = {"ClientName", "ProjectCode", "LicenseSerial", "Server", "Username", "Password", "DbPass", "DbSystem", "DbEstuder"}

        ''' <summary>Builds the DataSet the file holds (one table "Config99"), with the current values in its one row.</summary>
        Public Sub LoadXMLSchema()
            _Data = New DataSet("NewDataSet")
            Dim Table As DataTable = _Data.Tables.Add(TableName)
            For Each Column As String In Columns
                Table.Columns.Add(Column, GetType(String))
            Next
            Table.Rows.Add(Columns.Select(Function(c) CObj(CallByName(Me, c, CallType.Get))).ToArray())
        End Sub

        ''' <summary>Writes the configuration to ConfigFileName.</summary>
        Public Sub Save()
            If _Data Is Nothing Then LoadXMLSchema()
            _Data.WriteXml(ConfigFileName)
        End Sub

        ''' <summary>Reads the configuration from ConfigFileName; a missing file leaves the values as they are.</summary>
        Public Sub Read()
            If Not File.Exists(ConfigFileName) Then Return
            Dim Data As New DataSet()
            Data.ReadXml(ConfigFileName)
            If Not Data.Tables.Contains(TableName) OrElse Data.Tables(TableName).Rows.Count = 0 Then Return
            Dim Row As DataRow = Data.Tables(TableName).Rows(0)
            For Each Column As String In Columns
                If Row.Table.Columns.Contains(Column) AndAlso Not IsDBNull(Row(Column)) Then CallByName(Me, Column, CallType.Let, CStr(Row(Column)))
            Next
            _Data = Data
        End Sub

        ''' <summary>The name of the System (eBook) database.</summary>
        Public ReadOnly Property SystemDatabaseName As String
            Get
                Return DbSystem
            End Get
        End Property

        ''' <summary>The code of the licence the project runs under.</summary>
        Public Property LicenseCode As String

        ''' <summary>The book that holds the tenants (hotels) of the project.</summary>
        Public Property TenantName As String = "eTenant"
    End Class
End Namespace
