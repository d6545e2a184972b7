Imports System.Data.SqlClient
Imports System.IO
Imports System.Text.RegularExpressions
Imports LORVAVEX.EVRERA.BusinessLayer

''' <summary>
''' Databases for the tests on the SQL Server stand-in (stubs/SqlServer), which test.sh starts on
''' 127.0.0.1 (port 14330, or SQL_STANDIN_PORT). Each call makes a fresh database from one of the
''' repository's scripts (batches split on GO lines), as the code that creates databases does.
''' </summary>
Public Module TestDatabase
    Public ReadOnly Property Server As String
        Get
            Return "127.0.0.1," & If(Environment.GetEnvironmentVariable("SQL_STANDIN_PORT"), "14330")
        End Get
    End Property

    Public Function ConnectionString(ByVal Database As String) As String
        Return New SqlConnectionStringBuilder() With {.DataSource = Server, .InitialCatalog = Database, .UserID = "sa", .Password = "test"}.ConnectionString
    End Function

    ''' <summary>A file of the repository, by its path from the root (where Enterprise.sln is).</summary>
    Public Function RepoFile(ByVal RelativePath As String) As String
        Dim folder As New DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory)
        While folder IsNot Nothing AndAlso Not File.Exists(Path.Combine(folder.FullName, "Enterprise.sln"))
            folder = folder.Parent
        End While
        Return Path.Combine(folder.FullName, RelativePath)
    End Function

    ''' <summary>
    ''' Creates a new database named after DatabaseName (made unique) from the script and returns its
    ''' connection string.
    ''' </summary>
    Public Function Create(ByVal ScriptPath As String, ByVal DatabaseName As String) As String
        Dim name As String = DatabaseName & "_" & Guid.NewGuid().ToString("N").Substring(0, 8)
        Using master As New SqlConnection(ConnectionString("master"))
            master.Open()
            Using command As New SqlCommand("CREATE DATABASE [" & name & "]", master)
                command.ExecuteNonQuery()
            End Using
        End Using
        Dim script As String = File.ReadAllText(RepoFile(ScriptPath))
        Using connection As New SqlConnection(ConnectionString(name))
            connection.Open()
            For Each batch As String In Regex.Split(script, "^\s*GO\s*$", RegexOptions.Multiline Or RegexOptions.IgnoreCase)
                If batch.Trim().Length = 0 Then Continue For
                Using command As New SqlCommand(batch, connection)
                    command.ExecuteNonQuery()
                End Using
            Next
        End Using
        Return ConnectionString(name)
    End Function

    ''' <summary>Points GLOBAL.CONFIG at the stand-in with the given databases (Nothing for none).</summary>
    Public Function UseConfig(ByVal DbPass As String, Optional ByVal DbSystem As String = Nothing, Optional ByVal DbEstuder As String = Nothing) As CLS_Config99
        Dim config As New CLS_Config99("tests") With {.Server = Server, .Username = "sa", .Password = "test",
                                                       .DbPass = DbPass, .DbSystem = DbSystem, .DbEstuder = DbEstuder}
        LORVAVEX.EVRERA.[GLOBAL].CONFIG = config
        Return config
    End Function

    ''' <summary>The database name of a connection string that Create returned.</summary>
    Public Function DatabaseOf(ByVal Connection As String) As String
        Return New SqlConnectionStringBuilder(Connection).InitialCatalog
    End Function
End Module
