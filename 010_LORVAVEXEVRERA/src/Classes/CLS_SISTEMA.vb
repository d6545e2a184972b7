Imports System.Data.SqlClient
Imports LORVAVEX.EVRERA.DataAccess

Namespace Classes
    ''' <summary>
    ''' The systems of the Passwords database (table SISTEMA): each has a numeric id and a code.
    ''' </summary>
    Public Class CLS_SISTEMA
        ''' <summary>The code of the system with this id, or an empty string.</summary>
        Public Shared Function GetClaveSistema(ByVal SistemaId As String) As String
            Dim Id As Integer
            If Not Integer.TryParse(SistemaId, Id) Then Return String.Empty
            Dim Code As Object = SqlHelper.ExecuteScalar("SELECT SIST_CODI FROM SISTEMA WHERE SIST_ID = @Id",
                                                         [GLOBAL].CONFIG.PassConnectionString, New SqlParameter("@Id", Id))
            Return If(Code Is Nothing OrElse IsDBNull(Code), String.Empty, CStr(Code).Trim())
        End Function

        ''' <summary>The id of the system with this code, or 0 when there is none.</summary>
        Public Shared Function GetSistemaId(ByVal SystemCode As String, ByVal PassConnectionString As String) As Integer
            Dim Id As Object = SqlHelper.ExecuteScalar("SELECT SIST_ID FROM SISTEMA WHERE SIST_CODI = @Code",
                                                       PassConnectionString, New SqlParameter("@Code", If(SystemCode, String.Empty)))
            Return If(Id Is Nothing OrElse IsDBNull(Id), 0, CInt(Id))
        End Function
    End Class
End Namespace
