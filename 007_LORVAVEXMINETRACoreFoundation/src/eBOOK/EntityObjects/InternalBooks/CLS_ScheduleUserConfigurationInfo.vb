' Holds one user's schedule display settings: the visible hour range, the slot interval,
' look-ahead days, grouping and view choices, and a text, background and duration color for each
' activity state. A nested class gives the short key string for each setting. No code links a key
' to its property, and no value is validated.
Imports System.Drawing

Namespace eBook.EntityObjects.InternalBooks
    Public Class CLS_ScheduleUserConfigurationInfo

        ''' <summary>
        ''' The color keys follow a pattern. C is followed by DUR, TEX or FON for the duration, text
        ''' or background color. A state suffix comes last: none for the default state, P for in
        ''' process, T for finished, C for cancelled, and F for finalizado. The last seven keys
        ''' repeat their member names.
        ''' </summary>
        Public Class FieldName
            Public Const InitialHour As String = "HINI"
            Public Const FinalHour As String = "HFIN"
            Public Const Interval As String = "INTER"
            Public Const AnticipationDays As String = "DANT"
            Public Const ViewExpiredActivities As String = "PVEN"
            Public Const DurationColor As String = "CDUR"
            Public Const TextColor As String = "CTEX"
            Public Const BackgroundColor As String = "CFON"
            Public Const DurationInProcessColor As String = "CDURP"
            Public Const TextInProcessColor As String = "CTEXP"
            Public Const BackgroundInProcessColor As String = "CFONP"
            Public Const DurationFinishedColor As String = "CDURT"
            Public Const TextFinishedColor As String = "CTEXT"
            Public Const BackgroundFinishedColor As String = "CFONT"
            Public Const DurationCancelledColor As String = "CDURC"
            Public Const TextCancelledColor As String = "CTEXC"
            Public Const BackgroundCancelledColor As String = "CFONC"
            Public Const DurationFinalizadoColor As String = "CDURF"
            Public Const TextFinalizadoColor As String = "CTEXF"
            Public Const BackgroundFinalizadoColor As String = "CFONF"
            Public Const GroupType As String = "GroupType"
            Public Const ActiveViewType As String = "ActiveViewType"
            Public Const SnapToCells As String = "SnapToCells"
            Public Const WorkTimeOnly As String = "WorkTimeOnly"
            Public Const CalendarLocation As String = "CalendarLocation"
            Public Const AllowShowMultiSchedule As String = "AllowShowMultiSchedule"
            Public Const AllowScheduleChange As String = "AllowScheduleChange"
        End Class


#Region "Propiedades"
        ''' <summary>
        ''' The start and end hours are plain strings with no initializer. They stay Nothing until
        ''' set, and no time format is enforced here.
        ''' </summary>
        Public Property InitialHour As String
        Public Property FinalHour As String
        ''' <summary>
        ''' Interval and AnticipationDays default to 0, and there is no range check on either.
        ''' </summary>
        Public Property Interval As Integer
        Public Property AnticipationDays As Integer
        Public Property ViewExpiredActivities As Boolean
        ''' <summary>
        ''' There are fifteen color properties: three parts for each of five states. Each one is
        ''' Color.Empty, the structure's default, until assigned.
        ''' </summary>
        Public Property DurationColor As Color
        Public Property TextColor As Color
        Public Property BackgroundColor As Color
        Public Property DurationInProcessColor As Color
        Public Property TextInProcessColor As Color
        Public Property BackgroundInProcessColor As Color
        Public Property DurationFinishedColor As Color
        Public Property TextFinishedColor As Color
        Public Property BackgroundFinishedColor As Color
        Public Property DurationCancelledColor As Color
        Public Property TextCancelledColor As Color
        Public Property BackgroundCancelledColor As Color
        Public Property DurationFinalizadoColor As Color
        Public Property TextFinalizadoColor As Color
        Public Property BackgroundFinalizadoColor As Color
        ''' <summary>
        ''' The explicit 0 initializers match the Integer default, so GroupType and ActiveViewType
        ''' behave the same as the uninitialized integers below.
        ''' </summary>
        Public Property GroupType As Integer = 0
        Public Property ActiveViewType As Integer = 0
        Public Property WorkTimeOnly As Boolean
        ''' <summary>
        ''' SnapToCells is an Integer, while WorkTimeOnly beside it is a Boolean.
        ''' </summary>
        Public Property SnapToCells As Integer
        Public Property CalendarLocation As Integer
        ''' <summary>
        ''' Both permission flags start False, so the feature is off unless it is set.
        ''' </summary>
        Public Property AllowShowMultiSchedule As Boolean
        Public Property AllowScheduleChange As Boolean

#End Region


    End Class


End Namespace
