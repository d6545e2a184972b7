Namespace Estuder.EntityObjects
    ''' <summary>
    ''' Object con la informacion de la configuracion
    ''' </summary>
    Public Class CLS_EstuderConfigurationInfo
        ''' <summary>
        ''' Column names for each value. Some constants are named differently from the property
        ''' whose column they hold; the notes below pair those.
        ''' </summary>
        Public Class FieldName
            Public Const Id = "Id"
            Public Const ClientName = "Nombre" 'palmb_Conf
            Public Const ClientAddress = "Direccion" 'palmb_Conf
            ''' <summary>
            ''' Column for the RazonSocial property. No property is named CompanyName.
            ''' </summary>
            Public Const CompanyName = "Empresa" 'palmb_Conf
            Public Const ImageName = "NombreImg" 'palmb_Conf
            ''' <summary>
            ''' Column for the Image property.
            ''' </summary>
            Public Const ImageBytes = "Imagen" 'conf de Converge
            Public Const SmtpServer = "SmtpServer" 'conf de Converge
            ''' <summary>
            ''' SmtpPort and ProxyPort have no initializer, so both are 0 on a new object until set.
            ''' </summary>
            Public Const SmtpPort = "SmtpPort" 'conf de Converge
            Public Const SmtpLogin = "SmtpLogin" 'conf de Converge
            ''' <summary>
            ''' Column for the SmtpPass property.
            ''' </summary>
            Public Const SmtpPassword = "SmtpPass" 'conf de Converge
            Public Const SmtpSSL = "SmtpSSL" 'conf de Converge
            ''' <summary>
            ''' Column for the AdministratorEmail property.
            ''' </summary>
            Public Const AdminEmail = "AdminEmail" 'conf de Converge
            Public Const BackupNotification = "RespAvisos" 'conf de Converge
            ''' <summary>
            ''' Column for the BackupNotificationDays property, the days used for backup notices.
            ''' </summary>
            Public Const BackupDays = "RespDias" 'conf de Converge
            Public Const BackupDirectory = "RespDirect" 'conf de Converge
            ''' <summary>
            ''' Column for the BackupFrecuency property, which holds a backupsFrecuency value.
            ''' </summary>
            Public Const BackupFrecuency = "BackupFrecuency" 'conf de Converge
            Public Const LogoFileName = "LogoFileName" 'conf de Converge
            Public Const LogoFileData = "LogoFileData" 'conf de Converge
            Public Const IsProxy = "IsProxy" 'conf de Converge
            Public Const ProxyServer = "ProxyServer" 'conf de Converge
            Public Const ProxyPort = "ProxyPort" 'conf de Converge
            Public Const ProxyDomain = "ProxyDomain" 'conf de Converge
            Public Const ProxyLogin = "ProxyLogin" 'conf de Converge
            Public Const ProxyPassword = "ProxyPass" 'conf de Converge
            Public Const IsTraining = "IsTraining" 'conf de Converge
            Public Const LastProductionProjectId = "LastProductionProjectId" 'conf de Converge
            Public Const OptionTypeId = "OptionTypeId" 'conf de Converge
            Public Const UserName = "UserName" 'conf de Converge
            Public Const CultureFormat = "CultureFormat" 'conf de Converge
            ''' <summary>
            ''' BitacoraDays and BitacoraStorage (in megabytes) start at -1 on a new object, not 0.
            ''' An object whose limits were never set carries -1 in both.
            ''' </summary>
            Public Const BitacoraDays = "BitacoraDays" 'conf de Converge
            Public Const BitacoraStorage = "BitacoraStorage" 'conf de Converge
        End Class

        ''' <summary>
        ''' The values are explicit, so adding a member leaves these numbers unchanged. A new
        ''' object's BackupFrecuency is 0, which is Nunca, until it is set.
        ''' </summary>
        Public Enum backupsFrecuency
            Nunca = 0
            Siempre = 1
            PorDia = 2
        End Enum

        Public Const DefaultImageName As String = "minetra.jpg"
        ''' <summary>
        ''' ImageName and LogoFileName both start with this name on a new object, while Image and
        ''' LogoFileData start as Nothing.
        ''' </summary>
        Public Const DefaultLogoName As String = "logoMinetra.png"

        ''' <summary>
        ''' Id del tipo de opción 
        ''' </summary>
        Public Property OptionTypeId As Integer

        ''' <summary>
        ''' ''' Id del usuario actual
        ''' </summary>
        Public Property Id As Integer

        ''' <summary>
        ''' Nombre del cliente de la configuracion
        ''' </summary>
        Public Property ClientName As String = String.Empty

        ''' <summary>
        ''' Direccion del cliente de la configuracion 
        ''' </summary>
        Public Property ClientAddress As String = String.Empty

        ''' <summary>
        ''' Razon Social del cliente de la configuracion 
        ''' </summary>
        Public Property RazonSocial As String = String.Empty

        ''' <summary>
        ''' Nombre de la Imagen 
        ''' </summary>
        Public Property ImageName As String = DefaultLogoName

        ''' <summary>
        ''' Imagen del cliente de la configuracion 
        ''' </summary>
        Public Property Image As Byte()

        ''' <summary>
        ''' Servidor SMTP 
        ''' </summary>
        Public Property SmtpServer As String

        ''' <summary>
        ''' puerto SMTP 
        ''' </summary>
        Public Property SmtpPort As Integer

        ''' <summary>
        ''' Usuario SMTP 
        ''' </summary>
        Public Property SmtpLogin As String = String.Empty

        ''' <summary>
        ''' Contraseña SMTP 
        ''' </summary>
        Public Property SmtpPass As String = String.Empty

        ''' <summary>
        ''' si utiliza SSL SMTP 
        ''' </summary>
        Public Property SmtpSSL As Boolean

        ''' <summary>
        ''' Email del administrador del programa 
        ''' </summary>
        Public Property AdministratorEmail As String = String.Empty

        ''' <summary>
        ''' si envia notificacion de backup 
        ''' </summary>
        Public Property BackupNotification As Boolean

        ''' <summary>
        ''' DÍAS PARA notificar sobre los backups 
        ''' </summary>
        Public Property BackupNotificationDays As Integer

        ''' <summary>
        ''' Directorio de los backupos 
        ''' </summary>
        Public Property BackupDirectory As String = String.Empty

        ''' <summary>
        ''' Indica la frecuencia RESPALDO
        ''' </summary>
        Public Property BackupFrecuency As backupsFrecuency

        ''' <summary>
        ''' Formato de moneda 
        ''' </summary>
        Public Property CultureFormat As String

        ''' <summary>
        ''' Nombre del archivo con el logo 
        ''' </summary>
        Public Property LogoFileName As String = DefaultLogoName

        ''' <summary>
        ''' Archivo del logo 
        ''' </summary>
        Public Property LogoFileData As Byte()

        ''' <summary>
        ''' Indica si existe un proxy 
        ''' </summary>
        Public Property IsProxy As Boolean

        ''' <summary>
        ''' Servidor del proxy 
        ''' </summary>
        Public Property ProxyServer As String

        ''' <summary>
        ''' Puerto del proxy 
        ''' </summary>
        Public Property ProxyPort As Integer

        ''' <summary>
        ''' Dominio del proxy 
        ''' </summary>
        Public Property ProxyDomain As String

        ''' <summary>
        ''' Nombre del usario del proxy 
        ''' </summary>
        Public Property ProxyLogin As String = String.Empty

        ''' <summary>
        ''' Contraseña del usuario del proxy 
        ''' </summary>
        Public Property ProxyPass As String = String.Empty

        ''' <summary>
        ''' Indica si se esta en modo de entrenamiento 
        ''' </summary>
        Public Property IsTraining As Boolean

        ''' <summary>
        ''' Dias máximos para conservar la bitácora 
        ''' </summary>
        Public Property BitacoraDays As Integer = -1

        ''' <summary>
        ''' Capacidad máxima de almacenamiento de la bitácora en megabytes 
        ''' </summary>
        Public Property BitacoraStorage As Integer = -1

        ''' <summary>
        ''' EXISTE UNA VARIABLE DE CONTROL EN EL CONFIG QUE GUARDA EL ID DEL PROYECTO EN PRODUCCION DEL CLIENTE(licencias)
        ''' ESTO ES PARA VALIDAR QUE SUBA UN RETENCIONES VIGENTES PARA ESE PROYECTO
        ''' </summary>
        Public Property LastProductionProjectId As Integer

        ''' <summary>
        ''' UserName, Theme, CultureFormat, SmtpServer, ProxyServer and ProxyDomain have no
        ''' initializer, so they start as Nothing rather than String.Empty like the other string
        ''' settings.
        ''' </summary>
        Public Property UserName As String

        ''' <summary>
        ''' Theme has no FieldName constant, so no column name is listed for it.
        ''' </summary>
        Public Property Theme As String

    End Class
End Namespace
