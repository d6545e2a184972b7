Imports LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects.InternalBooks
Imports LORVAVEX.MINETRA.CoreFoundation.eBOOK.DataLayer.InternalBooks

Namespace eBOOK
    ''' <summary>
    ''' Shows a schedule (book iScheduleConfig) as a menu element: the activities captured in its
    ''' book, narrowed by the schedule's own filter and by the values the menu hands over.
    ''' </summary>
    Public Class CLS_Schedules

        ''' <summary>One filter on the schedule's activities: a field of its book and the value it must hold.</summary>
        Public Class FilterInput
            Public Property FieldName As String
            Public Property Value As Object
        End Class

        ''' <summary>
        ''' The filters of schedule ScheduleId: its own field filter (CampoFiltroHelp2 =
        ''' ValorFiltroHelp2) when it has one, then one per parameter value. A schedule that is not
        ''' stored throws.
        ''' </summary>
        Public Shared Function GetFiltersInput(ByVal ScheduleId As Integer, ByVal ParameterValues As Hashtable) As List(Of FilterInput)
            Dim schedule As CLS_ScheduleConfigInfo = GetSchedule(ScheduleId)
            Dim filters As New List(Of FilterInput)
            If Not String.IsNullOrEmpty(schedule.CampoFiltroHelp2) AndAlso Not String.IsNullOrEmpty(schedule.ValorFiltroHelp2) Then
                filters.Add(New FilterInput With {.FieldName = schedule.CampoFiltroHelp2, .Value = schedule.ValorFiltroHelp2})
            End If
            If ParameterValues IsNot Nothing Then
                For Each key As Object In ParameterValues.Keys
                    filters.Add(New FilterInput With {.FieldName = CStr(key), .Value = ParameterValues(key)})
                Next
            End If
            Return filters
        End Function

        ''' <summary>Shows the activities of schedule ScheduleId that pass every filter on a field of its book.</summary>
        Public Shared Sub ShowSchedule(ByVal ScheduleId As Integer, ByVal Filters As List(Of FilterInput))
            Dim schedule As CLS_ScheduleConfigInfo = GetSchedule(ScheduleId)
            Dim book As CLS_BookInfo = New CLS_Book().GetBook(schedule.BookId)
            If book Is Nothing Then Throw New Exception(String.Format("La agenda {0} no tiene libro de actividades", schedule.Code))
            Dim values = If(Filters, New List(Of FilterInput)).Select(Function(f) New KeyValuePair(Of String, Object)(f.FieldName, f.Value))
            ShowWindow(CreateWindow("ScheduleForm", If(String.IsNullOrEmpty(schedule.Name), schedule.Code, schedule.Name), BookDocuments(book, values)), Nothing)
        End Sub

        Private Shared Function GetSchedule(ByVal ScheduleId As Integer) As CLS_ScheduleConfigInfo
            Dim schedule As CLS_ScheduleConfigInfo = New CLS_ScheduleConfigDAL().GetEntityObject(ScheduleId)
            If schedule Is Nothing Then Throw New Exception(String.Format("La agenda {0} no existe", ScheduleId))
            Return schedule
        End Function

    End Class
End Namespace
