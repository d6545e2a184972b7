' Carries one permission entry, with FieldName pairing a string key with each of the four
' properties. Description starts as String.Empty rather than Nothing.
Namespace DORVOVIK.EntityObjects
    Public Class CLS_PermissionInfo
        Public Class FieldName
            Public Const Id As String = "ID"
            Public Const Index As String = "PERMISO"
            Public Const Description As String = "DESPERMIT"
            Public Const SystemId As String = "CVESIST"
        End Class

        Public Sub New()
        End Sub

        Public Property Id As Integer
        Public Property Index As Integer
        Public Property Description As String = String.Empty
        Public Property SystemId As Integer
    End Class
End Namespace
