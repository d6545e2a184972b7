' Holds one user account with login, contact and access-window fields, and FieldName gives the
' string key for each stored value. MemberOf lists the group links. Defaults leave an unconfigured
' user open every day of the month and all day long.
Namespace DORVOVIK.EntityObjects
Public Class CLS_SuperUserInfo

    Public Class FieldName
        Public Const Id As String = "CVE_ENC"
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
        Public Const Email As String = "EMAIL"    ' Esto es para meter el email
        Public Const Code As String = "CODIGO"
        Public Const ChiefId As String = "IDJEFE"
        ''' <summary>
        ''' The property for this key is UseMail, not UseEmail.
        ''' </summary>
        Public Const UseEmail As String = "USAR_EMAIL"
        Public Const Telefono As String = "TELEFONO"
    End Class

    Public Sub New()
    End Sub

    Public Property Id As Integer
    Public Property Initials As String = String.Empty
    Public Property Name As String = String.Empty
    Public Property Login As String = String.Empty
    Public Property Password As String = String.Empty
    Public Property PositionId As Integer
    Public Property Level As Integer
    ''' <summary>
    ''' The defaults of 1 and 31 span a whole month of days.
    ''' </summary>
    Public Property InitialDay As Short = 1
    Public Property FinalDay As Short = 31
    ''' <summary>
    ''' Both hours share one fixed calendar day, so only their time of day differs, running from
    ''' midnight to 23:59:59.
    ''' </summary>
    Public Property InitialHour As Date = New Date(2010, 1, 1, 0, 0, 0)
    Public Property FinalHour As Date = New Date(2010, 1, 1, 23, 59, 59)
    Public Property Days As String = String.Empty
    Public Property Email As String = String.Empty
    Public Property Code As String = String.Empty
    Public Property ChiefId As Integer
    Public Property UseMail As Boolean
    ''' <summary>
    ''' MemberOf and Telefono have no initializer, so they stay Nothing until assigned, unlike the
    ''' other strings.
    ''' </summary>
    Public Property MemberOf As List(Of CLS_RelGroupUserInfo)
    Public Property Telefono As String
End Class
End Namespace
