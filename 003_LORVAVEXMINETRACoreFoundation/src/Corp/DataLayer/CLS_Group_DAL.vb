Imports LORVAVEX.EVRERA.Classes
Imports LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer

Namespace Corp.DataLayer
    ''' <summary>The user groups of the corporate DbMinetra (table ROLES).</summary>
    Public NotInheritable Class CLS_Group_DAL
        Private Sub New()
        End Sub

        ''' <summary>The group with this code, or Nothing.</summary>
        Public Shared Function GetGroupByCode(ByVal Code As String) As CLS_GROUP
            Dim Row As DataRow = DB.FirstRow("SELECT GROU_ID, GroupCode, GROU_NOMB FROM ROLES WHERE GroupCode = @Code", DB.CorpConnectionString(), DB.P("@Code", Code))
            If Row Is Nothing Then Return Nothing
            Return New CLS_GROUP() With {.Id = DB.Int(Row, "GROU_ID"), .GroupCode = DB.Str(Row, "GroupCode"), .Description = DB.Str(Row, "GROU_NOMB")}
        End Function
    End Class
End Namespace
