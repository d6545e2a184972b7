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
        Public Property Password As String
        Public Property Iniciales As String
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
            Dim Table As DataTable = SqlHelper.ExecuteDatatable("SELECT USUA_ID, USUA_LOGI, USUA_NOMB, PUES_ID, USUA_PASS, USUA_INIC FROM usuario WHERE USUA_LOGI = @Login",
                                                                [GLOBAL].CONFIG.PassConnectionString, New SqlParameter("@Login", Login))
            If Table.Rows.Count = 0 Then Return Nothing
            Dim Row As DataRow = Table.Rows(0)
            Return New CLS_USUARIO() With {.Id = CInt(Row("USUA_ID")), .Login = CStr(Row("USUA_LOGI")),
                                           .Nombre = If(IsDBNull(Row("USUA_NOMB")), String.Empty, CStr(Row("USUA_NOMB"))),
                                           .PuestoId = If(IsDBNull(Row("PUES_ID")), 0, CInt(Row("PUES_ID"))),
                                           .Password = If(IsDBNull(Row("USUA_PASS")), String.Empty, CStr(Row("USUA_PASS"))),
                                           .Iniciales = If(IsDBNull(Row("USUA_INIC")), String.Empty, CStr(Row("USUA_INIC")))}
        End Function

        ''' <summary>
        ''' The initials of the user and of everyone under them (their subordinates, and theirs in
        ''' turn, by USUA_JEFE), as a list for a filter's IN (...): 'AB','CD'.
        ''' </summary>
        Public Function GetInicialesYSusSubordinados(ByVal Usuario As CLS_USUARIO) As String
            Return GetYSusSubordinados(Usuario, "USUA_INIC", Usuario.Iniciales)
        End Function

        ''' <summary>The logins of the user and of everyone under them, as GetInicialesYSusSubordinados.</summary>
        Public Function GetLoginYSusSubordinados(ByVal Usuario As CLS_USUARIO) As String
            Return GetYSusSubordinados(Usuario, "USUA_LOGI", Usuario.Login)
        End Function

        Private Shared Function GetYSusSubordinados(ByVal Usuario As CLS_USUARIO, ByVal Column As String, ByVal OwnValue As String) As String
            Dim Values As New List(Of String) From {OwnValue}
            Dim Seen As New HashSet(Of Integer) From {Usuario.Id}
            Dim Chiefs As New Queue(Of Integer)({Usuario.Id})
            While Chiefs.Count > 0
                Dim Table As DataTable = SqlHelper.ExecuteDatatable("SELECT USUA_ID, " & Column & " FROM usuario WHERE USUA_JEFE = @JefeId",
                                                                    [GLOBAL].CONFIG.PassConnectionString, New SqlParameter("@JefeId", Chiefs.Dequeue()))
                For Each Row As DataRow In Table.Rows
                    If Seen.Add(CInt(Row("USUA_ID"))) Then
                        Chiefs.Enqueue(CInt(Row("USUA_ID")))
                        If Not IsDBNull(Row(Column)) Then Values.Add(CStr(Row(Column)))
                    End If
                Next
            End While
            Return String.Join(",", Values.ConvertAll(Function(Value) "'" & If(Value, String.Empty).Replace("'", "''") & "'"))
        End Function
    End Class
End Namespace
