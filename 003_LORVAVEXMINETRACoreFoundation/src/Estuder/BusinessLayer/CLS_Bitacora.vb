Imports LORVAVEX.MINETRA.CoreFoundation.Estuder.EntityObjects
Imports LORVAVEX.MINETRA.CoreFoundation.Corp.BusinessLayer

Namespace Estuder.BusinessLayer
Public Class CLS_Bitacora
    Private m_DAL As New DataLayer.CLS_Bitacora
    ''' <summary>
    ''' Receives a copy of each entry written by the current PushBitacora overload. ConnectionString
    ''' below is set only on m_DAL, never on this object.
    ''' </summary>
    Private m_BllStats As New Corp.BusinessLayer.CLS_BitacoraEstadisticas_BAL

    Public Property ConnectionString As String
        Get
            Return m_DAL.ConnectionString
        End Get
        Set(ByVal value As String)
            m_DAL.ConnectionString = value
        End Set
    End Property


''' <summary>
''' Kept for callers that only have a numeric user id; these call the data layer alone and skip the
''' statistics BAL.
''' </summary>
<Obsolete("Función obsoleta")> Public Function PushBitacora(ByVal UserId As Integer, ByVal LogType As ClS_BitacoraInfo.eType, ByVal LogMessage As String, ByVal StationName As String) As Integer
        Return m_DAL.PushBitacora(UserId, LogType, LogMessage, StationName)
    End Function
<Obsolete("Función obsoleta")> Public Function PushBitacora(ByVal UserId As Integer, ByVal LogType As ClS_BitacoraInfo.eType, ByVal LogMessage As String) As Integer
        Return m_DAL.PushBitacora(UserId, LogType, LogMessage, System.Windows.Forms.SystemInformation.ComputerName)
    End Function


    ''' <summary>
    ''' Writes to the data layer first, passing the local computer name and the satellite product
    ''' name, then to statistics. The data layer's value is returned and the statistics call's
    ''' result is discarded. If the data-layer write throws, no statistics call is made.
    ''' </summary>
    Public Function PushBitacora(ByVal User As EVRERA.Classes.CLS_USUARIO, ByVal LogType As ClS_BitacoraInfo.eType, ByVal LogMessage As String, ByVal formName As String, ByVal element As CLS_OptionTypeInfo.eMinetraElement) As Integer
        Dim mResult = m_DAL.PushBitacora(User, LogType, LogMessage, System.Windows.Forms.SystemInformation.ComputerName, EVRERA.GLOBAL.SateliteProductName, formName, element, vbNullString)

        ' A non-numeric project code is sent as 0, so "ABC" is recorded as project 0 while "15"
        ' passes through.
        m_BllStats.PushBitacora(User, LogType, LogMessage, formName, element, If(IsNumeric(EVRERA.GLOBAL.CONFIG.ProjectCode), EVRERA.GLOBAL.CONFIG.ProjectCode, 0))

        Return mResult
    End Function

    Public Function PushBitacora(ByVal User As EVRERA.Classes.CLS_USUARIO, ByVal LogType As ClS_BitacoraInfo.eType, ByVal LogMessage As String, ByVal element As CLS_OptionTypeInfo.eMinetraElement) As Integer
        Return PushBitacora(User, LogType, LogMessage, String.Empty, element)
    End Function

    Public Function PushBitacora(ByVal User As EVRERA.Classes.CLS_USUARIO, ByVal LogType As ClS_BitacoraInfo.eType, ByVal LogMessage As String, ByVal formName As String) As Integer
        ' Nothing for the element enum reaches the main overload as the enum's default (zero)
        ' value.
        Return PushBitacora(User, LogType, LogMessage, formName, Nothing)
    End Function

    Public Function PushBitacora(ByVal User As EVRERA.Classes.CLS_USUARIO, ByVal LogType As ClS_BitacoraInfo.eType, ByVal LogMessage As String) As Integer
        Return PushBitacora(User, LogType, LogMessage, String.Empty, Nothing)
    End Function

    Public Function GetSimpleReport(ByVal InitialDate As Date, ByVal FinalDate As Date) As DataTable
        Return m_DAL.GetSimpleReport(InitialDate, FinalDate)
    End Function

    Public Function GetSimpleReport(ByVal InitialDate As Date, ByVal FinalDate As Date, ByVal UserId As String) As DataTable
        Return m_DAL.GetSimpleReport(InitialDate, FinalDate, UserId)
    End Function

    Public Function ExisteEnBitacora(ByVal InitialDate As Date, ByVal FinalDate As Date, ByVal TipoBitacora As CLS_BitacoraInfo.eType) As Boolean
        Return m_DAL.ExisteEnBitacora(InitialDate, FinalDate, TipoBitacora)
    End Function

    Public Function GetBitacora(ByVal InitialDate As Date, ByVal FinalDate As Date, ByVal TipoBitacora As CLS_BitacoraInfo.eType, ByVal Mensaje As String) As List(Of CLS_BitacoraInfo)
        Return m_DAL.GetBitacora(InitialDate, FinalDate, TipoBitacora, Mensaje)
    End Function

    Public Function SpaceUsed(ByVal Dias As Integer) As Single
        Return m_DAL.SpaceUsed(Dias)
    End Function

    Public Function CleanBitacora(ByVal Dias As Integer) As Boolean
        Return m_DAL.CleanBitacora(Dias)
    End Function

End Class
End Namespace
