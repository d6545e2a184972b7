Imports LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer

Namespace DORVOVIK.BusinessLayer
    ''' <summary>The projects a user may enter, as the corporate DbMinetra (GLOBAL.CONFIG_CORP) records them.</summary>
    Public Class CLS_ProjectPermit
        ''' <summary>
        ''' The projects the login is tied to in DbMinetra (REL_PROJECT_USER), one row a project:
        ''' PROJECTID, PROJECTNAME, LICENSESERIAL; empty for a login not migrated yet.
        ''' </summary>
        Public Function GetProjectPermitions(ByVal Login As String) As DataTable
            Return DB.Table("SELECT r.PROJECTID, p.PROJECTNAME, r.LICENSESERIAL FROM REL_PROJECT_USER r JOIN usuario u ON u.USUA_ID = r.USER_ID " &
                            "LEFT JOIN PROJECTS p ON p.PROJECTID = r.PROJECTID AND p.LICENSESERIAL = r.LICENSESERIAL WHERE u.USUA_LOGI = @Login ORDER BY r.PROJECTID",
                            DB.CorpConnectionString(), DB.P("@Login", Login))
        End Function
    End Class
End Namespace
