Imports System.Data.SqlClient
Imports LORVAVEX.EVRERA.DataAccess

Namespace Classes
    ''' <summary>
    ''' A user of the Passwords database (table usuario).
    ''' </summary>
    <Serializable()>
    Public Class CLS_USUARIO
        Public Property Id As Integer
        Public Property Login As String
        Public Property Nombre As String
        Public Property PuestoId As Integer
        Public Property Iniciales As String = String.Empty
        Public Property Nivel As Integer
        Public Property PositionCode As String = String.Empty
        Public Property GroupCode As String = String.Empty
        Public Property Codigo As String
        Public Property IdJefe As Integer

        ''' <summary>
        ''' Reads the user with this login from the open project's Passwords database; Nothing when
        ''' there is none.
        ''' </summary>
        Public Shared Function GetUsuaurioByLogin_(ByVal Login As String) As CLS_USUARIO
            Dim Table As DataTable = SqlHelper.ExecuteDatatable("SELECT USUA_ID, USUA_LOGI, USUA_NOMB, PUES_ID FROM usuario WHERE USUA_LOGI = @Login",
                                                                [GLOBAL].CONFIG.PassConnectionString, New SqlParameter("@Login", Login))
            If Table.Rows.Count = 0 Then Return Nothing
            Dim Row As DataRow = Table.Rows(0)
            Return New CLS_USUARIO() With {.Id = CInt(Row("USUA_ID")), .Login = CStr(Row("USUA_LOGI")),
                                           .Nombre = If(IsDBNull(Row("USUA_NOMB")), String.Empty, CStr(Row("USUA_NOMB"))),
                                           .PuestoId = If(IsDBNull(Row("PUES_ID")), 0, CInt(Row("PUES_ID")))}
        End Function
    End Class
End Namespace
