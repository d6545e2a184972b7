Imports System.Data.SqlClient
Imports System.IO
Imports System.Text.RegularExpressions
Imports LORVAVEX.EVRERA.Data
Imports LORVAVEX.EVRERA.DataAccess
Imports LORVAVEX.MINETRA.CoreFoundation.CHK_NET.EntityObjects
Imports LORVAVEX.MINETRA.CoreFoundation.Chk_Net.BusinessLayer

''' <summary>
''' Creates, copies and verifies the three databases of a project (Passwords, System/Estuder and
''' eBook, each from its script), registers new projects in the licence service, and imports a
''' library's books; the steps are reported in ProgressTable.
''' </summary>
Public Class CLS_Project

    ''' <summary>The step in progress (title and percentage), for the progress window.</summary>
    Public Property ProgressTable As GeneralTables.ProgressTableDataTable = New GeneralTables.ProgressTableDataTable()

    ''' <summary>The books of the library imported by ImportLibrary, one row each.</summary>
    Public Property ImportLibraryProgressTable As DataTable = NewImportLibraryTable()

    Private Shared Function NewImportLibraryTable() As DataTable
        Dim Table As New DataTable("ImportLibrary")
        Table.Columns.Add("Codigo", GetType(Integer))
        Table.Columns.Add("Nombre", GetType(String))
        Table.Columns.Add("CodigoEstandar", GetType(String))
        Table.Columns.Add("Importar", GetType(Boolean))
        Return Table
    End Function

    Private Sub SetProgress(ByVal Title As String, ByVal Percentage As Integer)
        Dim Row As GeneralTables.ProgressTableRow
        If ProgressTable.Rows.Count = 0 Then
            Row = ProgressTable.NewProgressTableRow()
            ProgressTable.Rows.Add(Row)
        Else
            Row = CType(ProgressTable.Rows(0), GeneralTables.ProgressTableRow)
        End If
        Row.Titulo = Title
        Row.Porcentaje = Percentage
        Application.DoEvents()
    End Sub

#Region "Databases and scripts"
    ''' <summary>One of the project's databases: where it is, and the script that makes it.</summary>
    Private Class ProjectDatabase
        Public Kind As String
        Public Server As String
        Public User As String
        Public Password As String
        Public Name As String
        Public Script As String

        Public Function ConnectionStringOf(ByVal Database As String) As String
            Dim Builder As New SqlConnectionStringBuilder() With {.DataSource = If(Server, String.Empty), .InitialCatalog = If(Database, String.Empty)}
            If String.IsNullOrEmpty(User) Then
                Builder.IntegratedSecurity = True
            Else
                Builder.UserID = User
                Builder.Password = If(Password, String.Empty)
            End If
            Return Builder.ConnectionString
        End Function

        Public ReadOnly Property ConnectionString As String
            Get
                Return ConnectionStringOf(Name)
            End Get
        End Property
    End Class

    ''' <summary>The Passwords, System/Estuder and eBook databases of the project, in that order.</summary>
    Private Shared Function Databases(ByVal Project As CLS_ProjectInfo) As ProjectDatabase()
        Return {New ProjectDatabase With {.Kind = "Passwords", .Server = Project.PasswordServer, .User = Project.PasswordUser, .Password = Project.PasswordPassword, .Name = Project.PasswordDatabase,
                                          .Script = ReadScript(GetType(CoreFoundation.Chk_Net.BusinessLayer.CLS_Project).Assembly, "Database.Passwords.sql")},
                New ProjectDatabase With {.Kind = "System", .Server = Project.EstuderServer, .User = Project.EstuderUser, .Password = Project.EstuderPassword, .Name = Project.EstuderDatabase,
                                          .Script = ReadScript(GetType(CoreFoundation.Chk_Net.BusinessLayer.CLS_Project).Assembly, "Database.System.sql")},
                New ProjectDatabase With {.Kind = "eBook", .Server = Project.EbookServer, .User = Project.EbookUser, .Password = Project.EbookPassword, .Name = Project.EbookDatabase,
                                          .Script = ReadScript(GetType(CoreFoundation.eBOOK.DataLayer.CLS_DashBoardOperationConfig).Assembly, "Database.eBook.sql")}}
    End Function

    Private Shared Function ReadScript(ByVal Source As Reflection.Assembly, ByVal ResourceName As String) As String
        Using Reader As New StreamReader(Source.GetManifestResourceStream(ResourceName))
            Return Reader.ReadToEnd()
        End Using
    End Function

    Private Shared Function Batches(ByVal Script As String) As IEnumerable(Of String)
        Return Regex.Split(Script, "^\s*GO\s*$", RegexOptions.Multiline Or RegexOptions.IgnoreCase).Where(Function(b) b.Trim().Length > 0)
    End Function

    Private Shared ReadOnly CreateTablePattern As New Regex("CREATE\s+TABLE\s+(?:\[?dbo\]?\.)?\[?(\w+)\]?", RegexOptions.IgnoreCase)

    ''' <summary>The tables of a script, each with the batch that creates it.</summary>
    Private Shared Function ScriptTables(ByVal Script As String) As Dictionary(Of String, String)
        Dim Tables As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        For Each Batch As String In Batches(Script)
            Dim Found As Match = CreateTablePattern.Match(Batch)
            If Found.Success Then Tables(Found.Groups(1).Value) = Batch
        Next
        Return Tables
    End Function

    Private Shared Function TableExists(ByVal Table As String, ByVal ConnectionString As String) As Boolean
        Try
            SqlHelper.ExecuteDatatable(String.Format("SELECT TOP 0 * FROM [{0}]", Table), ConnectionString)
            Return True
        Catch ex As SqlException
            Return False
        End Try
    End Function

    ''' <summary>Creates the database on its server and runs its script in it.</summary>
    Private Sub CreateDatabase(ByVal Database As ProjectDatabase)
        SqlHelper.CreateDatabase(Database.Server, Database.User, Database.Password, Database.Name)
        For Each Batch As String In Batches(Database.Script)
            SqlHelper.ExecuteNonQuery(Batch, Database.ConnectionString)
        Next
    End Sub

    ''' <summary>Opens the database; throws, naming it, when it does not answer.</summary>
    Private Shared Sub OpenDatabase(ByVal Database As ProjectDatabase)
        Try
            Using Connection As New SqlConnection(Database.ConnectionString)
                Connection.Open()
            End Using
        Catch ex As Exception
            Throw New Exception(String.Format("La base de datos {0} [{1}] del servidor [{2}] no responde. {3}", Database.Kind, Database.Name, Database.Server, ex.Message), ex)
        End Try
    End Sub

    ''' <summary>Copies the rows of every table of the script from one database to the other.</summary>
    Private Sub CopyRows(ByVal Source As ProjectDatabase, ByVal Target As ProjectDatabase)
        For Each Table As KeyValuePair(Of String, String) In ScriptTables(Target.Script)
            Dim Rows As DataTable = SqlHelper.ExecuteDatatable(String.Format("SELECT * FROM [{0}]", Table.Key), Source.ConnectionString)
            If Rows.Rows.Count = 0 Then Continue For
            Dim Columns As String = String.Join(", ", Rows.Columns.Cast(Of DataColumn).Select(Function(c) "[" & c.ColumnName & "]"))
            Dim Names As String = String.Join(", ", Enumerable.Range(0, Rows.Columns.Count).Select(Function(k) "@p" & k))
            Dim Insert As String = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})", Table.Key, Columns, Names)
            If Table.Value.IndexOf("IDENTITY", StringComparison.OrdinalIgnoreCase) >= 0 Then
                Insert = String.Format("SET IDENTITY_INSERT [{0}] ON; {1}; SET IDENTITY_INSERT [{0}] OFF", Table.Key, Insert)
            End If
            For Each Row As DataRow In Rows.Rows
                SqlHelper.ExecuteNonQuery(Insert, Target.ConnectionString,
                                          Enumerable.Range(0, Rows.Columns.Count).Select(Function(k) New SqlParameter("@p" & k, Row(k))).ToArray())
            Next
        Next
    End Sub

    ''' <summary>With Windows authentication the project keeps no login: its databases are opened with the user's account.</summary>
    Private Shared Sub UseWindowsAuthentication(ByVal Project As CLS_ProjectInfo)
        Project.PasswordUser = String.Empty : Project.PasswordPassword = String.Empty
        Project.EstuderUser = String.Empty : Project.EstuderPassword = String.Empty
        Project.EbookUser = String.Empty : Project.EbookPassword = String.Empty
    End Sub

    ''' <summary>Registers the project in the licence service; throws when the service refuses it.</summary>
    Private Function RegisterProject(ByVal License As CLS_LicenseInfo, ByVal Project As CLS_ProjectInfo, ByVal LicenseService As CLS_LicenseServiceProxy) As Integer
        SetProgress("Registrando el proyecto en el servicio de licencias", 90)
        If LicenseService Is Nothing Then LicenseService = New CLS_LicenseServiceProxy()
        Dim ProjectId As Integer = LicenseService.CreateProject(Project)
        If ProjectId <= 0 Then
            Throw New Exception(String.Format("El servicio de licencias no registró el proyecto [{0}] para la licencia [{1}].", Project.ConfigurationName, License.SerialKey))
        End If
        Project.Id = ProjectId
        Project.ProjectCode = CStr(ProjectId)
        Call New CoreFoundation.Chk_Net.BusinessLayer.CLS_Project().SaveLicenseToLocalServer(Project, License)
        SetProgress("Proyecto registrado", 100)
        Return ProjectId
    End Function
#End Region

    ''' <summary>
    ''' Creates the project: each database whose flag is set is created from its script, the
    ''' others must already answer; then the project is registered in the licence service.
    ''' </summary>
    Public Function CreateProject(ByVal License As CLS_LicenseInfo, ByVal Project As CLS_ProjectInfo, ByVal CreatePassDatabase As Boolean, ByVal CreateEstuderDatabase As Boolean,
                                  ByVal CreateEbookDatabase As Boolean, ByVal LicenseService As CLS_LicenseServiceProxy, ByVal WindowsAuthentication As Boolean) As Boolean
        If WindowsAuthentication Then UseWindowsAuthentication(Project)
        Dim Create As Boolean() = {CreatePassDatabase, CreateEstuderDatabase, CreateEbookDatabase}
        Dim Targets As ProjectDatabase() = Databases(Project)
        For k As Integer = 0 To Targets.Length - 1
            If Create(k) Then
                SetProgress(String.Format("Creando la base de datos {0} [{1}]", Targets(k).Kind, Targets(k).Name), k * 30)
                CreateDatabase(Targets(k))
            Else
                SetProgress(String.Format("Verificando la base de datos {0} [{1}]", Targets(k).Kind, Targets(k).Name), k * 30)
                OpenDatabase(Targets(k))
            End If
        Next
        RegisterProject(License, Project, LicenseService)
        Return True
    End Function

    ''' <summary>
    ''' Creates the project's three databases from their scripts, copies into them the rows of the
    ''' source project's databases and registers the project in the licence service; its new id.
    ''' </summary>
    Public Function CopyProject(ByVal License As CLS_LicenseInfo, ByVal SourceProject As CLS_ProjectInfo, ByVal Project As CLS_ProjectInfo,
                                ByVal LicenseService As CLS_LicenseServiceProxy, ByVal WindowsAuthentication As Boolean) As Integer
        If WindowsAuthentication Then UseWindowsAuthentication(Project)
        Dim Sources As ProjectDatabase() = Databases(SourceProject)
        Dim Targets As ProjectDatabase() = Databases(Project)
        For k As Integer = 0 To Sources.Length - 1
            OpenDatabase(Sources(k))
        Next
        For k As Integer = 0 To Targets.Length - 1
            SetProgress(String.Format("Copiando la base de datos {0} [{1}] a [{2}]", Targets(k).Kind, Sources(k).Name, Targets(k).Name), k * 30)
            CreateDatabase(Targets(k))
            CopyRows(Sources(k), Targets(k))
        Next
        Return RegisterProject(License, Project, LicenseService)
    End Function

    ''' <summary>
    ''' Verifies the project's three databases: each must answer (else it throws, naming it), and
    ''' a table its script has and it lacks is created, bringing it to the current version, which
    ''' (the project's Exe_Version, when set) is recorded in its System/Estuder ProductInfo.
    ''' </summary>
    Public Function VerifyProjectDatabases(ByVal Project As CLS_ProjectInfo) As Boolean
        Dim Targets As ProjectDatabase() = Databases(Project)
        For k As Integer = 0 To Targets.Length - 1
            SetProgress(String.Format("Verificando la base de datos {0} [{1}]", Targets(k).Kind, Targets(k).Name), k * 33)
            OpenDatabase(Targets(k))
            For Each Table As KeyValuePair(Of String, String) In ScriptTables(Targets(k).Script)
                If Not TableExists(Table.Key, Targets(k).ConnectionString) Then
                    SqlHelper.ExecuteNonQuery(Table.Value, Targets(k).ConnectionString)
                End If
            Next
        Next
        If Not String.IsNullOrEmpty(Project.Exe_Version) Then
            Dim Product As New CoreFoundation.Estuder.BusinessLayer.CLS_ProductInfo() With {.ConnectionString = Targets(1).ConnectionString}
            Dim Installed As CoreFoundation.Estuder.EntityObjects.CLS_ProductInfo = Product.GetEntityObject()
            Installed.EstuderVersion = Project.Exe_Version
            Product.Save(Installed)
        End If
        SetProgress("Bases de datos verificadas", 100)
        Return True
    End Function

    ''' <summary>
    ''' Imports into the project the books of its library (the project of the licence that the
    ''' licence service names with the project's LibraryName); False when no import was asked.
    ''' </summary>
    Public Function ImportLibrary(ByVal Project As CLS_ProjectInfo, ByVal Import As Boolean) As Boolean
        If Not Import Then Return False
        Dim Library As CLS_ProjectInfo = New CLS_LicenseServiceProxy().GetProjects(Project.LicenseSerial).
            FirstOrDefault(Function(p) p.Id <> Project.Id AndAlso Not String.IsNullOrEmpty(p.LibraryName) AndAlso String.Equals(p.LibraryName, Project.LibraryName, StringComparison.OrdinalIgnoreCase))
        If Library Is Nothing Then
            Throw New Exception(String.Format("El servicio de licencias no da la biblioteca [{0}] para la licencia [{1}].", Project.LibraryName, Project.LicenseSerial))
        End If
        Dim Source As ProjectDatabase = Databases(Library)(2)
        Dim Target As ProjectDatabase = Databases(Project)(2)
        OpenDatabase(Source)
        CopyRows(Source, Target)
        ImportLibraryProgressTable.Rows.Clear()
        For Each Row As DataRow In SqlHelper.ExecuteDatatable("SELECT Id, Description, Version FROM Templates ORDER BY Id", Target.ConnectionString).Rows
            ImportLibraryProgressTable.Rows.Add(Row("Id"), Row("Description"), Row("Version"), True)
        Next
        Return True
    End Function
End Class
