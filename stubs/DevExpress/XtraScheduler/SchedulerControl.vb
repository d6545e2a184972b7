' Stand-in for DevExpress.XtraScheduler.SchedulerControl (the DevExpress WinForms suite is not served
' here); the project only tells it apart by its type. The stand-in shows a month calendar.
Namespace DevExpress.XtraScheduler
    Public Class SchedulerControl
        Inherits MonthCalendar
    End Class
End Namespace
