Imports System.Data.SqlClient
Imports LORVAVEX.EVRERA.DataAccess

Namespace Classes
    ''' <summary>The corporate DbMinetra (GLOBAL.CONFIG_CORP): what ties its users to the projects they came from.</summary>
    Public Class CLS_DBMINETRA
        ''' <summary>
        ''' Records that the user of a project (its initials and its id in the project's Passwords
        ''' database) is the user IdMinetra of DbMinetra, in the group IdGroup (0: none); once per
        ''' user and project. Returns the rows written.
        ''' </summary>
        Public Shared Function SaveRelationImport(ByVal Iniciales As String, ByVal IdInProject As Integer, ByVal IdGroup As Integer, ByVal IdMinetra As Integer,
                                                  ByVal ProjectId As Integer, ByVal LicenseSerial As String) As Integer
            Dim Cs As String = [GLOBAL].CONFIG_CORP.DbMinetraConnectionString
            SqlHelper.ExecuteNonQuery("DELETE FROM REL_PROJECT_USER WHERE USER_ID = @User AND PROJECTID = @Project AND LICENSESERIAL = @Serial", Cs,
                                      New SqlParameter("@User", IdMinetra), New SqlParameter("@Project", ProjectId), New SqlParameter("@Serial", If(LicenseSerial, String.Empty)))
            Return SqlHelper.ExecuteNonQuery("INSERT INTO REL_PROJECT_USER (USER_ID, PROJECTID, LICENSESERIAL, USUA_INIC, USER_ID_PROJECT, GROUP_ID) " &
                                             "VALUES (@User, @Project, @Serial, @Initials, @InProject, @Group)", Cs,
                                             New SqlParameter("@User", IdMinetra), New SqlParameter("@Project", ProjectId), New SqlParameter("@Serial", If(LicenseSerial, String.Empty)),
                                             New SqlParameter("@Initials", If(Iniciales, String.Empty)), New SqlParameter("@InProject", IdInProject), New SqlParameter("@Group", IdGroup))
        End Function
    End Class
End Namespace
