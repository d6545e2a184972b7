Imports System.Data.SqlClient
Imports System.IO
Imports System.Text.RegularExpressions
Imports System.Xml.Serialization
Imports LORVAVEX.EVRERA.BusinessLayer
Imports LORVAVEX.EVRERA.DataAccess
Imports LORVAVEX.MINETRA.CoreFoundation.CHK_NET.EntityObjects
Imports LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer

Namespace Chk_Net.BusinessLayer
    ''' <summary>
    ''' A project as the corporate DbMinetra registers it: its record, with the database passwords
    ''' stored encrypted (CLS_Encryption), and the connection strings built from it.
    ''' </summary>
    Public Class CLS_Project

        ''' <summary>The project of a PROJECTS row, with its passwords decrypted.</summary>
        Public Function GetEntityObjectDecrypt(ByVal Row As DataRow) As CLS_ProjectInfo
            ' The creation date falls back to 1 January 1900 when the column is null.
            ' SaveProjectsLocal treats any year up to 1900 as "not set" and stores the current
            ' time in its place. The four passwords pass through Decrypt, so the object holds them
            ' in clear, and an empty stored password stays empty.
            Return New CLS_ProjectInfo() With {
                .Id = DB.Int(Row, CLS_ProjectInfo.FieldName.Id), .CreationDate = If(IsDBNull(Row(CLS_ProjectInfo.FieldName.CreationDate)), New Date(1900, 1, 1), DB.Dat(Row, CLS_ProjectInfo.FieldName.CreationDate)),
                .ProjectKey = DB.Str(Row, CLS_ProjectInfo.FieldName.ProjectKey), .ProjectCode = DB.Str(Row, CLS_ProjectInfo.FieldName.ProjectCode),
                .ProjectName = DB.Str(Row, CLS_ProjectInfo.FieldName.ProjectName),
                .EbookServer = DB.Str(Row, CLS_ProjectInfo.FieldName.EbookServer), .EbookDatabase = DB.Str(Row, CLS_ProjectInfo.FieldName.EbookDatabase),
                .EbookUser = DB.Str(Row, CLS_ProjectInfo.FieldName.EbookUser), .EbookPassword = Decrypt(DB.Str(Row, CLS_ProjectInfo.FieldName.EbookPassword)),
                .EstuderServer = DB.Str(Row, CLS_ProjectInfo.FieldName.ConfigServer), .EstuderDatabase = DB.Str(Row, CLS_ProjectInfo.FieldName.ConfigDatabase),
                .EstuderUser = DB.Str(Row, CLS_ProjectInfo.FieldName.ConfigUser), .EstuderPassword = Decrypt(DB.Str(Row, CLS_ProjectInfo.FieldName.ConfigPassword)),
                .PasswordServer = DB.Str(Row, CLS_ProjectInfo.FieldName.PasswordServer), .PasswordDatabase = DB.Str(Row, CLS_ProjectInfo.FieldName.PasswordDatabase),
                .PasswordUser = DB.Str(Row, CLS_ProjectInfo.FieldName.PasswordUser), .PasswordPassword = Decrypt(DB.Str(Row, CLS_ProjectInfo.FieldName.PasswordPassword)),
                .MinetraServer = DB.Str(Row, CLS_ProjectInfo.FieldName.MinetraServer), .MinetraUser = DB.Str(Row, CLS_ProjectInfo.FieldName.MinetraUser),
                .MinetraPassword = Decrypt(DB.Str(Row, CLS_ProjectInfo.FieldName.MinetraPassword)), .RalriRabase = DB.Str(Row, CLS_ProjectInfo.FieldName.RalriRabase),
                .LicenseObjectId = DB.Str(Row, CLS_ProjectInfo.FieldName.LicenseObjectId), .LicenseSerial = DB.Str(Row, CLS_ProjectInfo.FieldName.LicenseSerial),
                .Consecutivo = DB.Int(Row, CLS_ProjectInfo.FieldName.Consecutivo), .Exe_Version = DB.Str(Row, CLS_ProjectInfo.FieldName.ExeVersion)}
        End Function

        ''' <summary>
        ''' Null or empty input returns an empty string without calling AES256_Decrypt. Together
        ''' with Encrypt, which maps empty the same way, a blank password goes through any number of
        ''' save and load cycles and stays blank.
        ''' </summary>
        Private Shared Function Decrypt(ByVal Value As String) As String
            If String.IsNullOrEmpty(Value) Then Return String.Empty
            Return CLS_Encryption.AES256_Decrypt(Value)
        End Function

        ''' <summary>
        ''' The project's configuration, from which its connection strings are read: the server
        ''' and login of its System/Estuder database, and the names of its three databases.
        ''' </summary>
        Public Function GetConnectionStringsObject(ByVal Project As CLS_ProjectInfo) As CLS_Config99
            ' Only the Estuder server, user and password become the configuration's login. The
            ' Ebook database goes in as DbSystem and the Password database as DbPass, by name
            ' only; their own servers and logins are not carried. BackupProject(Config) reads the
            ' same three names back in this mapping.
            Return New CLS_Config99(Project.ProjectName) With {
                .ProjectCode = Project.ProjectCode, .LicenseSerial = Project.LicenseSerial, .Server = Project.EstuderServer, .Username = Project.EstuderUser,
                .Password = Project.EstuderPassword, .DbPass = Project.PasswordDatabase, .DbSystem = Project.EbookDatabase, .DbEstuder = Project.EstuderDatabase}
        End Function

#Region "Project list"
        ''' <summary>The file beside the program where the project list of the licence is kept.</summary>
        Public Shared Property ProjectsFileName As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Projects.xml")

        ''' <summary>The projects of a licence that the corporate DbMinetra (GLOBAL.CONFIG_CORP) registers.</summary>
        Public Function GetProjects(ByVal LicenseSerial As String) As List(Of CLS_ProjectInfo)
            ' Starts empty, so a serial with no registered projects gives an empty list rather
            ' than Nothing.
            Dim Projects As New List(Of CLS_ProjectInfo)
            ' The serial goes as a parameter against the corporate connection. The rows come back
            ' in PROJECTID order, and that order is kept in the list and in GetProjectsTable.
            For Each Row As DataRow In DB.Table("SELECT * FROM PROJECTS WHERE LICENSESERIAL = @Serial ORDER BY PROJECTID", DB.CorpConnectionString(), DB.P("@Serial", LicenseSerial)).Rows
                ' GetEntityObjectDecrypt fills Id and Consecutivo from the same row key column.
                ' The next two lines correct Id and move that key into Consecutivo.
                Dim Project As CLS_ProjectInfo = GetEntityObjectDecrypt(Row)
                ' CVE_ENC is the row's key in DbMinetra; the project's own id is PROJECTID.
                Project.Id = DB.Int(Row, CLS_ProjectInfo.FieldName.ProjectId)
                ' Consecutivo ends up holding the DbMinetra row key that GetEntityObjectDecrypt
                ' had first put in Id.
                Project.Consecutivo = DB.Int(Row, CLS_ProjectInfo.FieldName.Id)
                ' SaveProjectsLocal, SaveProjectsWS and SaveLicenseToLocalServer prefer
                ' ConfigurationName over ProjectName. Copying the name here keeps a project loaded
                ' from DbMinetra under the same name when it is saved again.
                Project.ConfigurationName = Project.ProjectName
                Projects.Add(Project)
            Next
            ' Each project's passwords are in clear at this point.
            Return Projects
        End Function

        ''' <summary>
        ''' The order of these names must match, one for one, the argument order of Table.Rows.Add
        ''' in GetProjectsTable, because the values are assigned to columns by position. The names
        ''' must also match the ones GetEntityObject reads, so that a row of this table turns back
        ''' into the same project.
        ''' </summary>
        Private Shared ReadOnly TableColumns As String() = {"ID", "Nombre", "LLaveProyecto", "Fecha_de_Proyecto", "EbookDatabase", "EbookPassword", "EbookServer", "EbookUser",
                                                           "EstuderDatabase", "EstuderPassword", "EstuderServer", "EstuderUser", "PasswordDatabase", "PasswordPassword",
                                                           "PasswordServer", "PasswordUser", "RalriRabase", "MinetraPassword", "MinetraServer", "MinetraUser",
                                                           "LicenseObjectId", "LicenseSerial", "Consecutivo", "Version"}

        ''' <summary>The projects of a licence as a table, one row a project, in the columns GetEntityObject reads.</summary>
        Public Function GetProjectsTable(ByVal LicenseSerial As String) As DataTable
            ' Named "Projects". The columns are built fresh on each call, so the table carries no
            ' rows from earlier calls.
            Dim Table As New DataTable("Projects")
            For Each Column As String In TableColumns
                ' ID and Consecutivo are typed Integer, Fecha_de_Proyecto is Date, and every other
                ' column is String. The values added below must convert to these types or Rows.Add
                ' throws.
                Table.Columns.Add(Column, If(Column = "ID" OrElse Column = "Consecutivo", GetType(Integer), If(Column = "Fecha_de_Proyecto", GetType(Date), GetType(String))))
            Next
            ' A single query to the corporate DbMinetra supplies all rows. An unknown serial gives
            ' a table with columns and no rows.
            For Each Project As CLS_ProjectInfo In GetProjects(LicenseSerial)
                ' The "Nombre" column gets ConfigurationName, which GetProjects set equal to
                ' ProjectName. The password columns receive the decrypted passwords as they stand.
                Table.Rows.Add(Project.Id, Project.ConfigurationName, Project.ProjectKey, Project.CreationDate, Project.EbookDatabase, Project.EbookPassword, Project.EbookServer, Project.EbookUser,
                               Project.EstuderDatabase, Project.EstuderPassword, Project.EstuderServer, Project.EstuderUser, Project.PasswordDatabase, Project.PasswordPassword,
                               Project.PasswordServer, Project.PasswordUser, Project.RalriRabase, Project.MinetraPassword, Project.MinetraServer, Project.MinetraUser,
                               Project.LicenseObjectId, Project.LicenseSerial, Project.Consecutivo, Project.Exe_Version)
            Next
            Return Table
        End Function

        ''' <summary>The project of a row of the projects table (GetProjectsTable, or the migration grid of the same columns).</summary>
        Public Function GetEntityObject(ByVal Row As DataRow) As CLS_ProjectInfo
            ' A missing row gives Nothing rather than an exception, so callers with no current
            ' grid row must check the result.
            If Row Is Nothing Then Return Nothing
            ' Fecha_de_Proyecto and Consecutivo may be absent from a grid built with fewer
            ' columns. A missing column is read as DBNull and falls to the default below.
            Dim Fecha As Object = If(Row.Table.Columns.Contains("Fecha_de_Proyecto"), Row("Fecha_de_Proyecto"), DBNull.Value)
            ' Missing or non-numeric values become 0 in the initializer below.
            Dim Consecutivo As Object = If(Row.Table.Columns.Contains("Consecutivo"), Row("Consecutivo"), DBNull.Value)
            ' Id goes through Val, so leading digits are taken and the rest ignored. For example,
            ' "12" gives 12, "12a" gives 12, and an empty cell gives 0. "Nombre" fills both
            ' ConfigurationName and ProjectName. An invalid or missing date becomes 1 January
            ' 1900. Passwords are read as the row holds them, without decryption, because
            ' GetProjectsTable writes them in clear.
            Return New CLS_ProjectInfo() With {
                .Id = CInt(Val(DB.Str(Row, "ID"))), .ConfigurationName = DB.Str(Row, "Nombre"), .ProjectName = DB.Str(Row, "Nombre"), .ProjectKey = DB.Str(Row, "LLaveProyecto"),
                .CreationDate = If(IsDBNull(Fecha) OrElse Not IsDate(Fecha), New Date(1900, 1, 1), CDate(Fecha)),
                .EbookDatabase = DB.Str(Row, "EbookDatabase"), .EbookPassword = DB.Str(Row, "EbookPassword"), .EbookServer = DB.Str(Row, "EbookServer"), .EbookUser = DB.Str(Row, "EbookUser"),
                .EstuderDatabase = DB.Str(Row, "EstuderDatabase"), .EstuderPassword = DB.Str(Row, "EstuderPassword"), .EstuderServer = DB.Str(Row, "EstuderServer"), .EstuderUser = DB.Str(Row, "EstuderUser"),
                .PasswordDatabase = DB.Str(Row, "PasswordDatabase"), .PasswordPassword = DB.Str(Row, "PasswordPassword"), .PasswordServer = DB.Str(Row, "PasswordServer"), .PasswordUser = DB.Str(Row, "PasswordUser"),
                .RalriRabase = DB.Str(Row, "RalriRabase"), .MinetraPassword = DB.Str(Row, "MinetraPassword"), .MinetraServer = DB.Str(Row, "MinetraServer"), .MinetraUser = DB.Str(Row, "MinetraUser"),
                .LicenseObjectId = DB.Str(Row, "LicenseObjectId"), .LicenseSerial = DB.Str(Row, "LicenseSerial"),
                .Consecutivo = If(IsNumeric(Consecutivo), CInt(Consecutivo), 0), .Exe_Version = DB.Str(Row, "Version")}
        End Function

        ''' <summary>Keeps the project list in the local file (ProjectsFileName), with the database passwords encrypted.</summary>
        Public Sub SerializeProjects(ByVal Projects As List(Of CLS_ProjectInfo))
            ' The same serializer does the in-memory copy and the file write, so both use the same
            ' XML shape.
            Dim Serializer As New XmlSerializer(GetType(List(Of CLS_ProjectInfo)))
            Dim Stored As List(Of CLS_ProjectInfo)
            ' A copy through the serializer, so the caller's objects keep their passwords in clear.
            Using Buffer As New MemoryStream()
                ' Serialize, rewind, then deserialize: this gives fresh objects. Encrypting them
                ' leaves the caller's list with its passwords in clear. Without the rewind to
                ' position 0, Deserialize would read from the end of the stream and fail.
                Serializer.Serialize(Buffer, Projects)
                Buffer.Position = 0
                Stored = CType(Serializer.Deserialize(Buffer), List(Of CLS_ProjectInfo))
            End Using
            ' Only the four database passwords are encrypted; every other field is written as it
            ' is.
            For Each Project As CLS_ProjectInfo In Stored
                ' Encrypt leaves an empty or null password as an empty string, and
                ' DeserializeProjects maps that back to empty.
                Project.EbookPassword = Encrypt(Project.EbookPassword)
                Project.EstuderPassword = Encrypt(Project.EstuderPassword)
                Project.PasswordPassword = Encrypt(Project.PasswordPassword)
                Project.MinetraPassword = Encrypt(Project.MinetraPassword)
            Next
            ' False truncates any existing file, so the file holds exactly the list given. The
            ' file lives beside the program, at ProjectsFileName.
            Using Writer As New StreamWriter(ProjectsFileName, False)
                Serializer.Serialize(Writer, Stored)
            End Using
        End Sub

        ''' <summary>The project list kept in the local file, or Nothing when none was kept.</summary>
        Public Function DeserializeProjects() As List(Of CLS_ProjectInfo)
            ' Nothing, rather than an empty list, tells the caller that no list was ever saved. A
            ' saved empty list comes back as an empty list.
            If Not File.Exists(ProjectsFileName) Then Return Nothing
            Dim Projects As List(Of CLS_ProjectInfo)
            ' The file is expected in the XML shape that SerializeProjects writes. A different
            ' shape makes Deserialize throw.
            Using Reader As New StreamReader(ProjectsFileName)
                Projects = CType(New XmlSerializer(GetType(List(Of CLS_ProjectInfo))).Deserialize(Reader), List(Of CLS_ProjectInfo))
            End Using
            ' This reverses the encryption SerializeProjects applies to the same four fields, so a
            ' save followed by a load returns the passwords in clear.
            For Each Project As CLS_ProjectInfo In Projects
                Project.EbookPassword = Decrypt(Project.EbookPassword)
                Project.EstuderPassword = Decrypt(Project.EstuderPassword)
                Project.PasswordPassword = Decrypt(Project.PasswordPassword)
                Project.MinetraPassword = Decrypt(Project.MinetraPassword)
            Next
            Return Projects
        End Function

        ''' <summary>
        ''' Empty or null input gives an empty string without calling AES256_Encrypt, so a project
        ''' without a password stores nothing there.
        ''' </summary>
        Private Shared Function Encrypt(ByVal Value As String) As String
            If String.IsNullOrEmpty(Value) Then Return String.Empty
            Return CLS_Encryption.AES256_Encrypt(Value)
        End Function
#End Region

#Region "Project databases"
        ''' <summary>
        ''' Null server or database becomes an empty value. An empty or null user selects Windows
        ''' integrated security for the running process's account, and the password is then ignored.
        ''' For example, ("srv", "", "x", "db") gives a string for srv/db with Integrated
        ''' Security=True. Otherwise a SQL login is used, with a null password becoming empty. The
        ''' builder quotes each value, so a password containing ";" stays a single value.
        ''' </summary>
        Private Shared Function ConnectionString(ByVal Server As String, ByVal User As String, ByVal Password As String, ByVal Database As String) As String
            Dim Builder As New SqlConnectionStringBuilder() With {.DataSource = If(Server, String.Empty), .InitialCatalog = If(Database, String.Empty)}
            If String.IsNullOrEmpty(User) Then
                Builder.IntegratedSecurity = True
            Else
                Builder.UserID = User
                Builder.Password = If(Password, String.Empty)
            End If
            Return Builder.ConnectionString
        End Function

        ''' <summary>
        ''' Opens each of the project's three databases; throws, naming the database, when one
        ''' does not answer.
        ''' </summary>
        Public Function VerifyConnectionToProjectDatabases(ByVal Project As CLS_ProjectInfo) As Boolean
            ' The three databases are tried in this order: Password, then Estuder, then Ebook.
            ' Each uses its own server and login.
            For Each Target As String() In {New String() {Project.PasswordServer, Project.PasswordUser, Project.PasswordPassword, Project.PasswordDatabase},
                                            New String() {Project.EstuderServer, Project.EstuderUser, Project.EstuderPassword, Project.EstuderDatabase},
                                            New String() {Project.EbookServer, Project.EbookUser, Project.EbookPassword, Project.EbookDatabase}}
                ' The first database that fails ends the check by throwing, so the ones after it
                ' are not tried.
                Try
                    ' Opening and immediately closing is enough to prove the server, login and
                    ' database answer. Nothing is read.
                    Using Connection As New SqlConnection(ConnectionString(Target(0), Target(1), Target(2), Target(3)))
                        Connection.Open()
                    End Using
                Catch ex As Exception
                    ' The message names the database and server. The original exception is kept as
                    ' the inner exception for its details.
                    Throw New Exception(String.Format("No fue posible conectar con la base de datos [{0}] del servidor [{1}]. {2}", Target(3), Target(0), ex.Message), ex)
                End Try
            Next
            ' Failure is reported only by the exception above, so callers never receive False from
            ' this method.
            Return True
        End Function

        ''' <summary>
        ''' Saves the licence in the project's System/Estuder database (LOCALLICENSE), as the
        ''' licence of this project.
        ''' </summary>
        Public Function SaveLicenseToLocalServer(ByVal Project As CLS_ProjectInfo, ByVal License As CLS_LicenseInfo) As Integer
            ' The licence table is reached through the project's System/Estuder database, using
            ' the connection string of the configuration built by GetConnectionStringsObject.
            Dim Local As New DataLayer.CLS_LocalLicense() With {.ConnectionString = GetConnectionStringsObject(Project).EstuderConnectionString}
            ' The licence is written first. The stored record is then read back so that only the
            ' project fields below are changed on top of it.
            Local.SaveDbMinetraLocal(License)
            Dim Info As CLS_LocalLicenseInfo = Local.GetEntityObject()
            ' The project's id and name are written over the read-back record. The name prefers
            ' ConfigurationName, as the other save methods do.
            Info.ProjectId = Project.Id
            Info.ProjectName = If(String.IsNullOrEmpty(Project.ConfigurationName), Project.ProjectName, Project.ConfigurationName)
            ' A blank Exe_Version keeps whatever version the saved licence record already holds.
            If Not String.IsNullOrEmpty(Project.Exe_Version) Then Info.ProductVersion = Project.Exe_Version
            ' The result of CLS_LocalLicense.Update is passed back unchanged.
            Return Local.Update(Info)
        End Function

        ''' <summary>
        ''' True when the three databases answer on the server with the login given and the server
        ''' lets it back each of them up.
        ''' </summary>
        Public Function BackupCanBeDone(ByVal Server As String, ByVal User As String, ByVal Password As String, ByVal EbookDatabase As String, ByVal PasswordDatabase As String, ByVal EstuderDatabase As String) As Boolean
            ' All three databases use the same server and login, each as its own initial catalog.
            For Each Database As String In {EbookDatabase, PasswordDatabase, EstuderDatabase}
                ' The value checked is the first column of the first row the query returns, under
                ' the alias HasBackupPermission.
                Dim Data As DataTable = SqlHelper.ExecuteDatatable("select HAS_BACKUP_DATABASE_PERMISSION() 'HasBackupPermission'", ConnectionString(Server, User, Password, Database))
                ' The method stops at the first database whose answer is missing, null or false,
                ' so one refusal is enough for False.
                If Data Is Nothing OrElse Data.Rows.Count = 0 OrElse IsDBNull(Data.Rows(0)(0)) OrElse Not CBool(Data.Rows(0)(0)) Then Return False
            Next
            ' Reached only when all three databases answered true.
            Return True
        End Function

        ''' <summary>Backs up the three databases of the project of the configuration given.</summary>
        Public Function BackupProject(ByVal Config As CLS_Config99) As List(Of String)
            ' DbSystem is passed as the Ebook database and DbPass as the Password database,
            ' matching how GetConnectionStringsObject filled them. A configuration built there
            ' therefore backs up the project's own three databases on the Estuder server and
            ' login.
            Return BackupProject(Config.Server, Config.Username, Config.Password, Config.DbSystem, Config.DbPass, Config.DbEstuder)
        End Function

        ''' <summary>The folder for project backups when the project's configuration names none.</summary>
        Public Shared Property BackupFolder As String = Path.Combine(Path.GetTempPath(), "MinetraBackups")

        ''' <summary>
        ''' Backs up the three databases (BACKUP DATABASE) into the project's backup folder (RespDirect
        ''' of its System/Estuder configuration, or BackupFolder when it names none); the files made.
        ''' </summary>
        Public Function BackupProject(ByVal Server As String, ByVal User As String, ByVal Password As String, ByVal EbookDatabase As String, ByVal PasswordDatabase As String, ByVal EstuderDatabase As String) As List(Of String)
            ' The backup folder comes from the first CONFIG99 row, by Id, of the Estuder database.
            Dim Folder As String = CStr(DB.Scalar("SELECT TOP 1 RespDirect FROM CONFIG99 ORDER BY Id", ConnectionString(Server, User, Password, EstuderDatabase)))
            ' A blank or whitespace-only RespDirect falls back to BackupFolder, which is
            ' MinetraBackups under the temp folder.
            If String.IsNullOrWhiteSpace(Folder) Then Folder = BackupFolder
            ' The folder is created on the machine running this code. BACKUP DATABASE resolves the
            ' path on the SQL Server machine, so the same path must be writable there.
            If Not Directory.Exists(Folder) Then Directory.CreateDirectory(Folder)
            ' One stamp, fourteen digits from year to second, is shared by the three files. A
            ' run's backups therefore group by name. Two runs in the same second produce the same
            ' file names.
            Dim Stamp As String = Date.Now.ToString("yyyyMMddHHmmss")
            Dim Files As New List(Of String)
            For Each Database As String In {EbookDatabase, PasswordDatabase, EstuderDatabase}
                ' For example, database DbEbook gives Folder\DbEbook_ followed by the stamp and
                ' ".bak".
                Dim FileName As String = Path.Combine(Folder, String.Format("{0}_{1}.bak", Database, Stamp))
                ' The command runs against master, with the database name and the path passed as
                ' parameters. WITH INIT overwrites any backup sets already in a file of the same
                ' name.
                SqlHelper.ExecuteNonQuery("BACKUP DATABASE @Database TO DISK = @Path WITH INIT", ConnectionString(Server, User, Password, "master"),
                                          DB.P("@Database", Database), DB.P("@Path", FileName))
                ' Paths are added in Ebook, Password, Estuder order, only after each backup
                ' command returns.
                Files.Add(FileName)
            Next
            Return Files
        End Function
#End Region

#Region "Corporate DbMinetra"
        ''' <summary>
        ''' Registers the project in the corporate DbMinetra (GLOBAL.CONFIG_CORP) under the licence
        ''' serial, with its passwords encrypted; its key there (CVE_ENC).
        ''' </summary>
        Public Function SaveProjectsLocal(ByVal Project As CLS_ProjectInfo, ByVal LicenseSerial As String) As Integer
            ' Both the lookup and the write go to the corporate DbMinetra.
            Dim Cs As String = DB.CorpConnectionString()
            ' A date whose year is 1900 or earlier, as the loaders' default produces, is saved as
            ' the current time. An empty ProjectCode becomes the id as text; for example, Id 15
            ' gives "15". The passwords are encrypted here, so callers pass them in clear. The
            ' serial stored is the argument, not Project.LicenseSerial.
            Dim Values As SqlParameter() = {
                DB.P("@ProjectId", Project.Id), DB.P("@FhaAlta", If(Project.CreationDate.Year <= 1900, Date.Now, Project.CreationDate)), DB.P("@ProjectKey", Project.ProjectKey),
                DB.P("@ProjectCode", If(String.IsNullOrEmpty(Project.ProjectCode), CStr(Project.Id), Project.ProjectCode)),
                DB.P("@ProjectName", If(String.IsNullOrEmpty(Project.ConfigurationName), Project.ProjectName, Project.ConfigurationName)),
                DB.P("@EbookServer", Project.EbookServer), DB.P("@EbookDatabase", Project.EbookDatabase), DB.P("@EbookUser", Project.EbookUser), DB.P("@EbookPassword", Encrypt(Project.EbookPassword)),
                DB.P("@ConfigServer", Project.EstuderServer), DB.P("@ConfigDatabase", Project.EstuderDatabase), DB.P("@ConfigUser", Project.EstuderUser), DB.P("@ConfigPassword", Encrypt(Project.EstuderPassword)),
                DB.P("@PasswordServer", Project.PasswordServer), DB.P("@PasswordDatabase", Project.PasswordDatabase), DB.P("@PasswordUser", Project.PasswordUser), DB.P("@PasswordPassword", Encrypt(Project.PasswordPassword)),
                DB.P("@MinetraServer", Project.MinetraServer), DB.P("@MinetraUser", Project.MinetraUser), DB.P("@MinetraPassword", Encrypt(Project.MinetraPassword)), DB.P("@RalriRabase", Project.RalriRabase),
                DB.P("@LicenseObjectId", Project.LicenseObjectId), DB.P("@LicenseSerial", LicenseSerial), DB.P("@Consecutivo", Project.Consecutivo), DB.P("@ExeVersion", Project.Exe_Version)}
            ' A project is identified by the pair of PROJECTID and serial. The same id under
            ' another serial counts as a different row.
            Dim Existing As Object = DB.Scalar("SELECT CVE_ENC FROM PROJECTS WHERE PROJECTID = @ProjectId AND LICENSESERIAL = @LicenseSerial", Cs, DB.P("@ProjectId", Project.Id), DB.P("@LicenseSerial", LicenseSerial))
            ' When a row exists, it is updated in place rather than a second row being added.
            If Existing IsNot Nothing Then
                ' FHA_ALTA is left out of the update, so the creation date saved at first insert
                ' is kept. PROJECTID and LICENSESERIAL serve only as the match.
                DB.Exec("UPDATE PROJECTS SET PROJECTKEY = @ProjectKey, PROJECTCODE = @ProjectCode, PROJECTNAME = @ProjectName, EBOOKSERVER = @EbookServer, EBOOKDATABASE = @EbookDatabase, " &
                        "EBOOKUSER = @EbookUser, EBOOKPASSWORD = @EbookPassword, CONFIGSERVER = @ConfigServer, CONFIGDATABASE = @ConfigDatabase, CONFIGUSER = @ConfigUser, " &
                        "CONFIGPASSWORD = @ConfigPassword, PASSWORDSERVER = @PasswordServer, PASSWORDDATABASE = @PasswordDatabase, PASSWORDUSER = @PasswordUser, " &
                        "PASSWORDPASSWORD = @PasswordPassword, MINETRASERVER = @MinetraServer, MINETRAUSER = @MinetraUser, MINETRAPASSWORD = @MinetraPassword, " &
                        "RALRIRABASE = @RalriRabase, LICENSEOBJECTID = @LicenseObjectId, CONSECUTIVO = @Consecutivo, EXE_VERSION = @ExeVersion " &
                        "WHERE PROJECTID = @ProjectId AND LICENSESERIAL = @LicenseSerial", Cs, Values)
                ' For an existing row, the key found by the lookup is returned.
                Return CInt(Existing)
            End If
            ' For a new pair, the key produced by the insert is returned. This is the value
            ' GetProjects later places in Consecutivo.
            Return DB.InsertIdentity("INSERT INTO PROJECTS (FHA_ALTA, PROJECTID, PROJECTKEY, PROJECTCODE, PROJECTNAME, EBOOKSERVER, EBOOKDATABASE, EBOOKUSER, EBOOKPASSWORD, " &
                                     "CONFIGSERVER, CONFIGDATABASE, CONFIGUSER, CONFIGPASSWORD, PASSWORDSERVER, PASSWORDDATABASE, PASSWORDUSER, PASSWORDPASSWORD, " &
                                     "MINETRASERVER, MINETRAUSER, MINETRAPASSWORD, RALRIRABASE, LICENSEOBJECTID, LICENSESERIAL, CONSECUTIVO, EXE_VERSION) VALUES " &
                                     "(@FhaAlta, @ProjectId, @ProjectKey, @ProjectCode, @ProjectName, @EbookServer, @EbookDatabase, @EbookUser, @EbookPassword, " &
                                     "@ConfigServer, @ConfigDatabase, @ConfigUser, @ConfigPassword, @PasswordServer, @PasswordDatabase, @PasswordUser, @PasswordPassword, " &
                                     "@MinetraServer, @MinetraUser, @MinetraPassword, @RalriRabase, @LicenseObjectId, @LicenseSerial, @Consecutivo, @ExeVersion)", Cs, Values)
        End Function

        ''' <summary>Sends the project to the DbMinetraWS store; the id the store gave it.</summary>
        Public Function SaveProjectsWS(ByVal Project As CLS_ProjectInfo) As Integer
            ' Using disposes the service proxy when the call returns or throws.
            Using Service As New DbMinetraWS.Service()
                ' The passwords are encrypted before sending, as in SaveProjectsLocal. The name
                ' prefers ConfigurationName. Only the fields set here are sent; the Minetra
                ' server, login, RalriRabase and ProjectCode are not.
                Return Service.SaveProject(New DbMinetraWS.CLS_ProjectInfo() With {
                    .Id = Project.Id, .CreationDate = Project.CreationDate, .ProjectName = If(String.IsNullOrEmpty(Project.ConfigurationName), Project.ProjectName, Project.ConfigurationName),
                    .ProjectKey = Project.ProjectKey, .EbookServer = Project.EbookServer, .EbookUser = Project.EbookUser, .EbookPassword = Encrypt(Project.EbookPassword),
                    .EbookDataBase = Project.EbookDatabase, .EstuderServer = Project.EstuderServer, .EstuderUser = Project.EstuderUser, .EstuderPassword = Encrypt(Project.EstuderPassword),
                    .EstuderDataBase = Project.EstuderDatabase, .PasswordServer = Project.PasswordServer, .PasswordUser = Project.PasswordUser,
                    .PasswordPassword = Encrypt(Project.PasswordPassword), .PasswordDataBase = Project.PasswordDatabase, .LicenseObjectId = Project.LicenseObjectId,
                    .LicenseSerial = Project.LicenseSerial, .Exe_Version = Project.Exe_Version, .Consecutivo = Project.Consecutivo})
            End Using
        End Function

        ''' <summary>
        ''' Creates the corporate DbMinetra (the project's RalriRabase on its Minetra server) and its
        ''' tables from the script Database/DbMinetra.sql.
        ''' </summary>
        Public Function CreateDbRalriRabase(ByVal Project As CLS_ProjectInfo) As Boolean
            ' The database must exist before the script runs, because the script's connection
            ' names it as the initial catalog.
            SqlHelper.CreateDatabase(Project.MinetraServer, Project.MinetraUser, Project.MinetraPassword, Project.RalriRabase)
            ' The script is read from the resource named "Database.DbMinetra.sql" in this class's
            ' assembly, and runs with the project's Minetra login.
            RunScript(GetType(CLS_Project).Assembly, "Database.DbMinetra.sql", ConnectionString(Project.MinetraServer, Project.MinetraUser, Project.MinetraPassword, Project.RalriRabase))
            ' Errors come out as exceptions from the two calls above, so the method returns only
            ' True.
            Return True
        End Function

        ''' <summary>Runs a database script kept as a resource of the assembly, batch by batch (GO lines).</summary>
        Private Shared Sub RunScript(ByVal Source As Reflection.Assembly, ByVal ResourceName As String, ByVal Cs As String)
            Dim Script As String
            ' The resource stream is read whole into memory before any batch runs.
            Using Reader As New StreamReader(Source.GetManifestResourceStream(ResourceName))
                Script = Reader.ReadToEnd()
            End Using
            ' GO is a client-side batch separator, not T-SQL, so the script is split on lines
            ' holding only GO, in any case and with surrounding spaces. For example, "CREATE TABLE
            ' A(...)", then a GO line, then "CREATE PROCEDURE P ..." gives two batches, each sent
            ' separately.
            For Each Batch As String In Regex.Split(Script, "^\s*GO\s*$", RegexOptions.Multiline Or RegexOptions.IgnoreCase)
                ' Empty or whitespace-only pieces, such as the one after a trailing GO, are
                ' skipped. Batches run in script order, each on its own call.
                If Batch.Trim().Length > 0 Then SqlHelper.ExecuteNonQuery(Batch, Cs)
            Next
        End Sub
#End Region
    End Class
End Namespace
