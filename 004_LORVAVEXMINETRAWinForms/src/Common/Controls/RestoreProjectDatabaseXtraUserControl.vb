Imports System.Data.SqlClient
Imports System.IO
Imports LORVAVEX.EVRERA.DataAccess
Imports LORVAVEX.MINETRA.CoreFoundation.Chk_Net.BusinessLayer
Imports LORVAVEX.MINETRA.CoreFoundation.CHK_NET.EntityObjects

Namespace Common.Controls
    ''' <summary>
    ''' Restores the three databases of a project (Passwords, System/Estuder, eBook) on a SQL server
    ''' from their backups: for each database name, the newest backup of that database in the
    ''' backup folder (the files "&lt;database&gt;_&lt;stamp&gt;.bak" that CLS_Project.BackupProject makes).
    ''' </summary>
    Public Class RestoreProjectDatabaseXtraUserControl

        Public Sub New()
            InitializeComponent()
            BackupFolderTextEdit.Text = CLS_Project.BackupFolder
        End Sub

        Public Property LicenseInfo As CLS_LicenseInfo
        Public Property LicenseServiceProxy As CLS_LicenseServiceProxy

        ''' <summary>The newest backup of the database in the backup folder; throws when there is none.</summary>
        Private Function LatestBackup(ByVal Database As String) As String
            Dim Folder As String = BackupFolderTextEdit.Text.Trim()
            Dim Found As String = Nothing
            If Directory.Exists(Folder) Then
                Found = Directory.GetFiles(Folder, Database & "_*.bak").OrderByDescending(Function(f) Path.GetFileName(f), StringComparer.Ordinal).FirstOrDefault()
            End If
            If Found Is Nothing Then
                Throw New Exception(String.Format("No hay respaldo de la base de datos [{0}] en [{1}].", Database, Folder))
            End If
            Return Found
        End Function

        ''' <summary>
        ''' Restores the three databases from their newest backups (RESTORE DATABASE ... WITH
        ''' REPLACE on the server's master); True once all three are restored. Throws, naming the
        ''' database, when a field is empty, a backup is missing or the server refuses.
        ''' </summary>
        Public Function RestoreProjectDatabases() As Boolean
            If ServerTextEdit.Text.Trim() = String.Empty Then Throw New Exception("Indique el servidor.")
            Dim Databases As String() = {PassDatabaseNameTextEdit.Text.Trim(), EstuderDatabaseNameTextEdit.Text.Trim(), eBookDatabaseNameTextEdit.Text.Trim()}
            If Databases.Any(Function(d) d = String.Empty) Then Throw New Exception("Indique los nombres de las tres bases de datos.")
            Dim Backups As String() = Databases.Select(Function(d) LatestBackup(d)).ToArray()
            Dim Builder As New SqlConnectionStringBuilder With {.DataSource = ServerTextEdit.Text.Trim(), .InitialCatalog = "master"}
            If UserNameTextEdit.Text.Trim() = String.Empty Then
                Builder.IntegratedSecurity = True
            Else
                Builder.UserID = UserNameTextEdit.Text.Trim()
                Builder.Password = PasswordTextEdit.Text
            End If
            For k As Integer = 0 To Databases.Length - 1
                Try
                    SqlHelper.ExecuteNonQuery("RESTORE DATABASE @Database FROM DISK = @Path WITH REPLACE", Builder.ConnectionString,
                                              New SqlParameter("@Database", Databases(k)), New SqlParameter("@Path", Backups(k)))
                Catch ex As SqlException
                    Throw New Exception(String.Format("No se pudo restaurar la base de datos [{0}] desde [{1}]. {2}", Databases(k), Backups(k), ex.Message), ex)
                End Try
            Next
            Return True
        End Function

    End Class
End Namespace
