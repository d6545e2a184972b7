' Holds one message record as plain properties, with FieldName giving a string key for each stored
' field and two enums typing the message kind and its read state. No logic runs here, since
' callers fill and read the properties. FieldName has five message-line keys while the class keeps
' a single Message string, so one property stands for several keys.
Namespace DORVOVIK.EntityObjects
Public Class CLS_MessageInfo
    ''' <summary>
    ''' Constant names do not always equal property names: Type pairs with MessageType, and
    ''' RequireConfirmation pairs with NeedReadConfirmation. A lookup by name alone will miss those
    ''' pairs.
    ''' </summary>
    Public Class FieldName
        Public Const Id As String = "ID"
        Public Const Type As String = "MTIPO__77"
        Public Const Status As String = "MSTATUS77"
        Public Const DestinationId As String = "MCVEDES77"
        Public Const SenderName As String = "MNOMORI77"
        Public Const CreationDate As String = "MFHACAP77"
        Public Const CreationHour As String = "MHRACAP77"
        Public Const InitialDate As String = "MFHAINI77"
        Public Const FinalDate As String = "MFHAFIN77"
        Public Const MessageLine1 As String = "MLINEA177"
        Public Const MessageLine2 As String = "MLINEA277"
        Public Const MessageLine3 As String = "MLINEA377"
        Public Const MessageLine4 As String = "MLINEA477"
        Public Const MessageLine5 As String = "MLINEA577"
        Public Const SenderId As String = "MSENDER77"
        Public Const RequireConfirmation As String = "MCONFIRM77"
        Public Const Asunto As String = "mAsunto"
        Public Const Ubicacion As String = "mUbicacion"
        Public Const ScheduleCode As String = "ScheduleCode"
        Public Const ActivityId As String = "ActivityId"
        Public Const HTMLField As String = "HTMLField"
        Public Const IdConfirmationMessage As String = "MCIDCONFIRM77"
        Public Const DestinoMails As String = "DestinoMails"
        Public Const IdHelp1 As String = "IdHelp1"
        Public Const IdHelp2 As String = "IdHelp2"
        Public Const IdHelp3 As String = "IdHelp3"
        Public Const Ayuda1 As String = "Ayuda1"
        Public Const Ayuda2 As String = "Ayuda2"
        Public Const Ayuda3 As String = "Ayuda3"
        Public Const InitialHour As String = "MHORAINI"
    End Class

    ''' <summary>
    ''' Message is 0 and Flag is 1, so a new instance defaults to Message.
    ''' </summary>
    Public Enum eMessageType
        Message
        Flag
    End Enum

    ''' <summary>
    ''' Read is 0, so an unset Status reads as Read rather than New. New is bracketed because it is
    ''' a keyword.
    ''' </summary>
    Public Enum eStatus
        Read
        [New]
    End Enum

    Public Property Id As Integer
    Public Property MessageType As eMessageType
    Public Property Status As eStatus
    Public Property DestinationId As Integer
    Public Property SenderName As String
    ''' <summary>
    ''' Dates default to Date.MinValue and strings to Nothing, because no property in this class has
    ''' an initializer.
    ''' </summary>
    Public Property CreationDate As Date
    Public Property CreationHour As String
    Public Property InitialDate As Date
    Public Property FinalDate As Date
    Public Property Message As String
    Public Property SenderId As Integer
    Public Property NeedReadConfirmation As Boolean
    Public Property Asunto As String
    Public Property Ubicacion As String
    Public Property ScheduleCode As String
    Public Property ActivityId As Integer
    Public Property HTMLField As String
    Public Property IdConfirmationMessage As Integer
    Public Property DestinoMails As String
    Public Property IdHelp1 As Integer
    Public Property IdHelp2 As Integer
    Public Property IdHelp3 As Integer
    Public Property Ayuda1 As String
    Public Property Ayuda2 As String
    Public Property Ayuda3 As String
    Public Property InitialHour As String
End Class
End Namespace
