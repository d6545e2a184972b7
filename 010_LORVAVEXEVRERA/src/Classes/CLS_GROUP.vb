Imports System.Data.SqlClient
Imports LORVAVEX.EVRERA.DataAccess

Namespace Classes
    ''' <summary>
    ''' The user groups (roles) of the Passwords database: table ROLES, with the users' membership in
    ''' REL_GROUP_USER.
    ''' </summary>
    Public Class CLS_GROUP
        Public Property Id As Integer
        Public Property GroupCode As String = String.Empty
        Public Property Description As String = String.Empty

        ''' <summary>The ids of the groups the user belongs to.</summary>
        Public Shared Function GroupsIdsByUserId(ByVal UserId As Integer) As List(Of Integer)
            Dim Table As DataTable = SqlHelper.ExecuteDatatable("SELECT Group_Id FROM REL_GROUP_USER WHERE User_Id = @UserId",
                                                                [GLOBAL].CONFIG.PassConnectionString, New SqlParameter("@UserId", UserId))
            Return Table.AsEnumerable().Select(Function(Row) CInt(Row("Group_Id"))).ToList()
        End Function
    End Class
End Namespace
