Imports LORVAVEX.EVRERA.Classes

Namespace Corp.BusinessLayer
    Public Class CLS_User_BAL
        Public Shared Function GetAllUsers() As DataTable
            Return DataLayer.CLS_User_DAL.GetAllUsers()
        End Function

        ''' <summary>
        ''' No return type is declared, so callers get Object and must cast the data layer's result
        ''' themselves; GetUserByInitials below is the same.
        ''' </summary>
        Public Shared Function GetUserByLogin(ByVal Login As String)
            Try
                Return DataLayer.CLS_User_DAL.GetUserByLogin(Login)
            Catch ex As Exception
                Throw ex
            End Try
        End Function
        Public Shared Function GetUserByInitials(ByVal Initials As String)
            Return DataLayer.CLS_User_DAL.GetUserByInitials(Initials)
        End Function

        ''' <summary>
        ''' A typed list straight from the data layer, unlike the two lookups above.
        ''' </summary>
        Public Shared Function GetUsersByGroup(ByVal GroupCode As String) As List(Of CLS_USUARIO)
            Return DataLayer.CLS_User_DAL.GetUsersByGroup(GroupCode)
        End Function

    End Class
End Namespace
