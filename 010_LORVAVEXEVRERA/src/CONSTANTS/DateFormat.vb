' Month-first format strings for SQL text; the datetime one adds 24-hour time with seconds.
Namespace CONSTANTS
Public Module DateFormat
    Public Const SQLDateFormat As String = "MM/dd/yyyy"
    Public Const SQLDateTimeFormat As String = SQLDateFormat & " HH:mm:ss"
End Module
End Namespace
