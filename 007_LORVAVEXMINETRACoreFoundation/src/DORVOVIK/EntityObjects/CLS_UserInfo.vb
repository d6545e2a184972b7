' Holds one user record: identity, login, position, level and a chief reference, plus an allowed
' window given as a day range and an hour range. It also holds the list of group memberships.
' Defaults open the window as wide as possible: days 1 to 31 and a whole day of hours. The nested
' FieldName class pairs each scalar property with a field-name string.
Option Strict Off

Namespace DORVOVIK.EntityObjects
    Public Class CLS_UserInfo
#Region "Properties"

        Public Property Id As Integer
        Public Property Initials As String = String.Empty
        Public Property Name As String = String.Empty
        Public Property Login As String = String.Empty
        Public Property Password As String = String.Empty
        Public Property PositionId As Integer
        Public Property Level As Integer
        ''' <summary>
        ''' The 1 and 31 defaults cover every possible day of a month until they are narrowed.
        ''' </summary>
        Public Property InitialDay As Short = 1
        Public Property FinalDay As Short = 31
        ''' <summary>
        ''' The two hour defaults fall on the same calendar day and differ only in time of day, from
        ''' 00:00:00 to 23:59:59.
        ''' </summary>
        Public Property InitialHour As Date = New Date(2010, 1, 1, 0, 0, 0)
        Public Property FinalHour As Date = New Date(2010, 1, 1, 23, 59, 59)
        Public Property Days As String = String.Empty
        Public Property Email As String = String.Empty
        Public Property Code As String = String.Empty
        Public Property ChiefId As Integer
        Public Property UseMail As Boolean
        ''' <summary>
        ''' Has no initializer, so it is Nothing until assigned and must be created before members
        ''' are added.
        ''' </summary>
        Public Property MemberOf As List(Of CLS_RelGroupUserInfo)

#End Region


#Region "Field Name Class"
        ''' <summary>
        ''' MemberOf has no constant here, so it is not among the named fields.
        ''' </summary>
        Public Class FieldName
            Public Const Id As String = "Id"
            Public Const Initials As String = "INICPW"
            Public Const Name As String = "NOMBREPW"
            Public Const Login As String = "LOGIN"
            Public Const Password As String = "PASET"
            Public Const PositionId As String = "PUESTO"
            Public Const Level As String = "NIVEL"
            Public Const InitialDay As String = "DIAINI"
            Public Const FinalDay As String = "DIAFIN"
            Public Const InitialHour As String = "HORAINI"
            Public Const FinalHour As String = "HORAFIN"
            Public Const Days As String = "DIAS"
            Public Const Email As String = "EMAIL"
            Public Const Code As String = "CODIGO"
            Public Const ChiefId As String = "IDJEFE"
            ''' <summary>
            ''' This constant pairs with the UseMail property, though its own name differs.
            ''' </summary>
            Public Const UseEmail As String = "USAR_EMAIL"
        End Class

#End Region

    End Class
End Namespace
