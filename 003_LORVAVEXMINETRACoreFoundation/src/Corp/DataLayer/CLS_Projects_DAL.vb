Imports LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer

Namespace Corp.DataLayer
    ''' <summary>
    ''' The projects registered in the corporate DbMinetra (table PROJECTS, columns as
    ''' CHK_NET.EntityObjects.CLS_ProjectInfo.FieldName names them).
    ''' </summary>
    Public NotInheritable Class CLS_Projects_DAL
        Private Sub New()
        End Sub

        ''' <summary>All projects; Nothing as connection string reads the DbMinetra of CONFIG_CORP.</summary>
        Public Shared Function GetProjects(ByVal ConnectionString As String) As DataTable
            Return DB.Table("SELECT * FROM PROJECTS ORDER BY PROJECTID", If(String.IsNullOrEmpty(ConnectionString), DB.CorpConnectionString(), ConnectionString))
        End Function

        Public Shared Function GetProject(ByVal IdProject As Integer) As DataTable
            Return GetProject(IdProject, Nothing)
        End Function

        Public Shared Function GetProject(ByVal IdProject As Integer, ByVal ConnectionString As String) As DataTable
            Return DB.Table("SELECT * FROM PROJECTS WHERE PROJECTID = @Id", If(String.IsNullOrEmpty(ConnectionString), DB.CorpConnectionString(), ConnectionString),
                            DB.P("@Id", IdProject))
        End Function
    End Class
End Namespace
