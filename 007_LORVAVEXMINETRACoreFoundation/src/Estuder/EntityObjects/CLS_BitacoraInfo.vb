Namespace Estuder.EntityObjects
    ''' <summary>
    ''' Bitacora
    ''' </summary>
    Public Class CLS_BitacoraInfo

        ''' <summary>
        ''' nombre de los campos en la BD
        ''' </summary>
        Public Class FieldName
            ''' <summary>
            ''' Several property names differ from their column names. UserId is stored under
            ''' UserBita, CreationDate under FhaBita, LogType under TipoBita, Message under DescBita
            ''' and Station under NetBita.
            ''' </summary>
            Public Const Id = "Id"
            Public Const UserId = "UserBita"
            Public Const CreationDate = "FhaBita"
            Public Const LogType = "TipoBita"
            Public Const Message = "DescBita"
            Public Const Station = "NetBita" ' ip Pc
            Public Const ModuBita = "ModuBita"
            Public Const FormBita = "FormBita"
            Public Const UsriniBita = "UsriniBita"
            Public Const ElmtBita = "ElmtBita"
            Public Const Version = "Version"
            Public Const UsrNameBita = "UsrNameBita"
        End Class

        ''' <summary>
        ''' Tipos de la bitacora
        ''' </summary>
        Public Enum eType
            ''' <summary>
            ''' Numbering starts at 1 and no member has the value 0, so a new object's LogType
            ''' matches no named type until it is set. The values are explicit, so adding a member
            ''' leaves existing numbers unchanged.
            ''' </summary>
            Login = 1
            Logout = 2
            EnterMenuOption = 3
            ExitMenuOption = 4
            SystemConfiguration = 5
            Process = 6
            GeneralError = 7
            FirmaDeDocumento = 8
            ClickABoton = 9
            Execute = 10
            Backup = 11
            Satellites = 12
            Chk_Version = 13
            Bitacora = 14
            Form = 15
            ExpirationVerification = 16
        End Enum

        ''' <summary>
        ''' Id de bitacora
        ''' </summary>
        Public Property Id As Integer

        ''' <summary>
        ''' Id del usuario
        ''' </summary>
        Public Property UserId As Integer

        ''' <summary>
        ''' Fecha de creacion
        ''' </summary>
        Public Property CreationDate As DateTime

        ''' <summary>
        ''' Tipo de log
        ''' </summary>
        Public Property LogType As eType

        ''' <summary>
        ''' mensaje de la bitacora
        ''' </summary>
        Public Property Message As String

        ''' <summary>
        ''' IP, navegador
        ''' </summary>
        Public Property Station As String

        ''' <summary>
        ''' ModuBita
        ''' </summary>
        Public Property ModuBita As String

        ''' <summary>
        ''' Formbita
        ''' </summary>
        Public Property FormBita As String

        ''' <summary>
        ''' Usuario Inicial que genero el documento
        ''' </summary>
        Public Property UsriniBita As String

        ''' <summary>
        ''' ElmtBita
        ''' </summary>
        Public Property ElmtBita As Integer

        ''' <summary>
        ''' Version
        ''' </summary>
        Public Property Version As String

        ''' <summary>
        ''' Nombre del usuario de la bitacora
        ''' </summary>
        Public Property UsrNameBita As String

    End Class
End Namespace
