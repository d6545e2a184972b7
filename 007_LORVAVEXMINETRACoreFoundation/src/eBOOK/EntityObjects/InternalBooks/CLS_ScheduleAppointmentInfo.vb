' Describes one scheduled appointment: its assigned user and supervisor, activity type, help
' references, dates, start time, status, and fields such as AllDay, Location and reminder data.
' FieldName gives the column for each property, and several columns differ from the property
' names, so mapping code must use these constants. Defaults are filled at construction: both user
' fields take the current global login, and the start and modification dates come from the clock.
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects

Namespace eBook.EntityObjects.InternalBooks
Public Class CLS_ScheduleAppointmentInfo


    ''' <summary>
    ''' The members take implicit values 0 to 4 in declaration order.
    ''' </summary>
    Public Enum eStatus
        [New]
        Programmed
        InCurse
        Finished
        Cancelled
    End Enum


    Public Class FieldName
        Public Const Id As String = "num_doc"
        Public Const CreationDate As String = "fha_alta"
        Public Const ActivityTypeName As String = "TipoActividad"
        Public Const Comment As String = "Comentario"
        Public Const AssignedUser As String = "UsuarioAsignado"
        Public Const Supervisor As String = "Supervisor"
        Public Const Help1 As String = "Ayuda1"
        Public Const HelpId1 As String = "IdHelp1"
        Public Const Help2 As String = "Ayuda2"
        Public Const HelpId2 As String = "IdHelp2"
        Public Const Help3 As String = "Ayuda3"
        Public Const HelpId3 As String = "IdHelp3"
        Public Const SubActivityTypeName As String = "SubTipoAct"
        Public Const HighPriority As String = "AltaPrioridad"
        Public Const ModificationDate As String = "FechaCambio"
        Public Const StartDate As String = "FechaInicio"
        Public Const ReprogDate As String = "FechaReprog"
        Public Const EstimatedDate As String = "FechaEstimada"
        Public Const OriginalDate As String = "FechaOriginal"
        Public Const EndDate As String = "FechaTerminacion"
        Public Const CancelationDate As String = "FechaCancelacion"
        Public Const StartHour As String = "HoraInicio"
        ''' <summary>
        ''' The column name is plural while the property is StartMinute, so matching by property
        ''' name alone would miss this column.
        ''' </summary>
        Public Const StartMinutes As String = "MinutosInicio"
        Public Const StatusId As String = "Estatus"
        Public Const ScheduleConfigCode As String = "ScheduleConfigCode"
        Public Const Notify As String = "Notify"

        ''' <summary>
        ''' Resultado maps to column NoUsado1, so its property name and column name do not match.
        ''' </summary>
        Public Const Resultado As String = "NoUsado1"
        Public Const Supervisor2 As String = "Supervisor2"
        Public Const AsignadoPor As String = "AsignadoPor"
        Public Const Meta As String = "Meta"
        Public Const Enterado As String = "Enterado"

        Public Const AllDay As String = "AllDay"
        Public Const Location As String = "Location"
        Public Const PercentComplete As String = "PercentComplete"
        Public Const ReminderInfo As String = "ReminderInfo"
        Public Const Type As String = "Type"

    End Class

    ''' <summary>
    ''' The body is empty, but the property initializers below still run on every New.
    ''' </summary>
    Public Sub New()


    End Sub

    ''' <summary>
    ''' This backing field is protected, so subclasses can set the Id without going through the
    ''' property.
    ''' </summary>
    Protected m_Id As Long
    Property Id As Long
        Get
            Return m_Id
        End Get
        Set(value As Long)
            m_Id = value
        End Set
    End Property

    Property CreationDate As Date
    Property ActivityTypeName As String = String.Empty
    Property Comment As String = String.Empty
    ''' <summary>
    ''' The login is read when each instance is constructed, so it must be available before any
    ''' appointment is created.
    ''' </summary>
    Property AssignedUser As String = LORVAVEX.EVRERA.GLOBAL.gUsuario.Login
    Property Supervisor As String = LORVAVEX.EVRERA.GLOBAL.gUsuario.Login
    Property Help1 As String = String.Empty
    Property HelpId1 As Integer
    Property Help2 As String = String.Empty
    Property HelpId2 As Integer
    Property Help3 As String = String.Empty
    Property HelpId3 As Integer
    Property SubActivityTypeName As String = String.Empty
    ''' <summary>
    ''' Priority is stored as the text "No" rather than as a Boolean, so consumers compare strings.
    ''' </summary>
    Property HighPriority As String = "No"
    ''' <summary>
    ''' Now is evaluated per instance, so an object built at 14:35 holds 14:35 on that day until it
    ''' is changed.
    ''' </summary>
    Property ModificationDate As Date = Now
    ''' <summary>
    ''' Only today's date is kept, with the time of day zeroed. For example, an object built at
    ''' 14:35 holds that day at 00:00:00.
    ''' </summary>
    Property StartDate As Date = New Date(Now.Year, Now.Month, Now.Day, 0, 0, 0)
    ''' <summary>
    ''' This date and the others down to CancelationDate have no initializer, so unset they hold
    ''' Date.MinValue.
    ''' </summary>
    Property ReprogDate As Date
    Property EstimatedDate As Date
    Property OriginalDate As Date
    Property EndDate As Date
    Property CancelationDate As Date
    Property StartHour As Integer
    Property StartMinute As Integer
    ''' <summary>
    ''' There is no initializer, so a new appointment's status is eStatus.New, the member with value
    ''' 0.
    ''' </summary>
    Property StatusId As eStatus
    ''' <summary>
    ''' This field and the strings from Resultado to Enterado start as Nothing, unlike the
    ''' empty-string defaults elsewhere.
    ''' </summary>
    Property ScheduleConfigCode As String
    Property Notify As Boolean

    Property Resultado As String
    Property Supervisor2 As String
    Property AsignadoPor As String
    Property Meta As String
    Property Enterado As String


    Property AllDay As Boolean = False
    Property Location As String = String.Empty
    Property PercentComplete As Integer
    Property ReminderInfo As String = String.Empty
    Property Type As Integer

End Class

End Namespace
