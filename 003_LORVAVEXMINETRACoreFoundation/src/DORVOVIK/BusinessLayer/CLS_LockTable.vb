' Shared pass-through functions forward each call to DataLayer.CLS_LockTable and return its result
' unchanged, with no checks or state of their own. Login retries are keyed by a MAC string, so any
' counting or reset rules live entirely in the data layer.
Imports LORVAVEX.MINETRA.CoreFoundation.DORVOVIK.DataLayer

Namespace DORVOVIK.BusinessLayer
Public Class CLS_LockTable

#Region "Methods"

    Public Shared Function ExitsTable() As Boolean
        Return DataLayer.CLS_LockTable.ExitsTable
    End Function

    Public Shared Function GetLoginRetries(ByVal MAC As String) As Integer
        Return DataLayer.CLS_LockTable.GetLoginRetries(MAC)
    End Function

    Public Shared Function IncreaseLoginRetries(ByVal MAC As String, ByVal Info_Equipo As String) As Boolean
        Return DataLayer.CLS_LockTable.IncreaseLoginRetries(MAC, Info_Equipo)
    End Function

    Public Shared Function ResetLoginRetries(ByVal MAC As String, ByVal Info_Equipo As String) As Boolean
        Return DataLayer.CLS_LockTable.ResetLoginRetries(MAC, Info_Equipo)
    End Function

#End Region

End Class
End Namespace
