Imports LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer

Namespace DORVOVIK.DataLayer
    ''' <summary>
    ''' The failed logins per machine (table LOCKTABLE of the Passwords database), keyed by the
    ''' machine's MAC address, with the machine's description.
    ''' </summary>
    Public NotInheritable Class CLS_LockTable
        Private Sub New()
        End Sub

        Public Shared Function ExitsTable() As Boolean
            Return Common.DataLayer.DataAccess.SQL.SQLDisconectedSchema.TableExists("LOCKTABLE", DB.PassConnectionString())
        End Function

        ''' <summary>The failed logins counted for the machine (0 for an unknown one).</summary>
        Public Shared Function GetLoginRetries(ByVal MAC As String) As Integer
            Dim Retries As Object = DB.Scalar("SELECT Retries FROM LOCKTABLE WHERE MAC = @MAC", DB.PassConnectionString(), DB.P("@MAC", MAC))
            Return If(Retries Is Nothing, 0, CInt(Retries))
        End Function

        Private Shared Function SetRetries(ByVal MAC As String, ByVal Info_Equipo As String, ByVal Increase As Boolean) As Boolean
            Dim CS As String = DB.PassConnectionString()
            If CInt(DB.Scalar("SELECT COUNT(*) FROM LOCKTABLE WHERE MAC = @MAC", CS, DB.P("@MAC", MAC))) = 0 Then
                Return DB.Exec("INSERT INTO LOCKTABLE (MAC, Retries, Info_Equipo, LastChange) VALUES (@MAC, @Retries, @Info, @Date)", CS,
                               DB.P("@MAC", MAC), DB.P("@Retries", If(Increase, 1, 0)), DB.P("@Info", Info_Equipo), DB.P("@Date", Now)) > 0
            End If
            Return DB.Exec("UPDATE LOCKTABLE SET Retries = " & If(Increase, "Retries + 1", "0") & ", Info_Equipo = @Info, LastChange = @Date WHERE MAC = @MAC", CS,
                           DB.P("@MAC", MAC), DB.P("@Info", Info_Equipo), DB.P("@Date", Now)) > 0
        End Function

        ''' <summary>Counts one more failed login for the machine.</summary>
        Public Shared Function IncreaseLoginRetries(ByVal MAC As String, ByVal Info_Equipo As String) As Boolean
            Return SetRetries(MAC, Info_Equipo, True)
        End Function

        ''' <summary>Clears the machine's count (after a good login).</summary>
        Public Shared Function ResetLoginRetries(ByVal MAC As String, ByVal Info_Equipo As String) As Boolean
            Return SetRetries(MAC, Info_Equipo, False)
        End Function
    End Class
End Namespace
