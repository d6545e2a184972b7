' Holds the eBank book's connection string, copied at construction from the global system
' configuration only when that configuration exists and its string is non-empty.
Imports LORVAVEX.MINETRA.CoreFoundation.eBOOK

Namespace DefaultBooks
''' <summary>
''' ClassName:CLS_BankDAL
''' </summary>
Public Class CLS_BankDAL
    Public Const BookName As String = "eBank"


    Public Sub New()
        If (Not EVRERA.GLOBAL.CONFIG Is Nothing AndAlso
          Not String.IsNullOrEmpty(EVRERA.GLOBAL.CONFIG.SystemConnectionString)) Then
            ConnectionString = EVRERA.GLOBAL.CONFIG.SystemConnectionString
        End If
    End Sub
    ''' <summary>
    ''' Left as Nothing when the configuration was missing or empty; callers may also set it.
    ''' </summary>
    Public Property ConnectionString As String

End Class
End Namespace
