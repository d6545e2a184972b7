' Links one user to one group with a status and a creation stamp. FieldName covers six properties,
' while ClaveGroup and Iniciales have no key.
Namespace DORVOVIK.EntityObjects
    Public Class CLS_RelGroupUserInfo
        Public Class FieldName
            Public Const Id As String = "Id"
            Public Const GroupId As String = "Group_Id"
            Public Const UserId As String = "User_Id"
            Public Const Status As String = "Status"
            Public Const CreateDate As String = "Create_Date"
            Public Const CreateUser As String = "Create_User"
        End Class

        ''' <summary>
        ''' Active is 0, so a fresh link counts as Active until Status is set.
        ''' </summary>
        Public Enum eStatus
            Active
            Inactive
        End Enum

        ''' <summary>
        ''' Id is Long while GroupId and UserId are Integer.
        ''' </summary>
        Public Property Id As Long
        Public Property GroupId As Integer
        Public Property UserId As Integer
        Public Property Status As eStatus
        Public Property CreateDate As Date
        Public Property CreateUser As Integer
        Public Property ClaveGroup As String
        Public Property Iniciales As String

    End Class
End Namespace
