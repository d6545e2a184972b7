Imports System.Data.SqlClient
Imports LORVAVEX.EVRERA.DataAccess

Namespace Classes
    ''' <summary>
    ''' A position (puesto) of the PUESTOS table of a project's Passwords database or of the
    ''' corporate DbMinetra.
    ''' </summary>
    Public Class CLS_PUESTO
        Public Property Id As Integer
        Public Property Puesto As String = String.Empty
        Public Property Nivel As Integer

        ''' <summary>The positions: Id, Puesto (the name), Nivel and Idinpuestos (the name, which users' Puesto refers to).</summary>
        Public Shared Function GetAllPuestos(ByVal ConnectionString As String) As DataTable
            Return SqlHelper.ExecuteDatatable("SELECT PUES_ID AS Id, PUES_NOMB AS Puesto, ISNULL(NIVEL, 0) AS Nivel, PUES_NOMB AS Idinpuestos FROM PUESTOS ORDER BY PUES_ID", ConnectionString)
        End Function

        ''' <summary>The position of a row of GetAllPuestos.</summary>
        Public Shared Function GetEntityObject(ByVal Row As DataRow) As CLS_PUESTO
            Return New CLS_PUESTO() With {.Id = If(IsNumeric(Row("Id")), CInt(Row("Id")), 0),
                                          .Puesto = If(IsDBNull(Row("Puesto")), String.Empty, CStr(Row("Puesto"))),
                                          .Nivel = If(IsNumeric(Row("Nivel")), CInt(Row("Nivel")), 0)}
        End Function

        ''' <summary>
        ''' Writes the position into the corporate DbMinetra (GLOBAL.CONFIG_CORP) under the licence; a
        ''' position of the same name and level there is the same one. Returns its id there.
        ''' </summary>
        Public Function SaveInDbMinetra(ByVal LicenseSerial As String) As Integer
            Dim Cs As String = [GLOBAL].CONFIG_CORP.DbMinetraConnectionString
            Dim Existing As Object = SqlHelper.ExecuteScalar("SELECT PUES_ID FROM PUESTOS WHERE PUES_NOMB = @Name AND NIVEL = @Nivel", Cs,
                                                             New SqlParameter("@Name", Me.Puesto), New SqlParameter("@Nivel", Me.Nivel))
            If Existing IsNot Nothing AndAlso Not IsDBNull(Existing) Then Return CInt(Existing)
            Return CInt(SqlHelper.ExecuteScalar("INSERT INTO PUESTOS (PUES_NOMB, NIVEL, LICENSESERIAL) VALUES (@Name, @Nivel, @Serial); SELECT SCOPE_IDENTITY()", Cs,
                                                New SqlParameter("@Name", Me.Puesto), New SqlParameter("@Nivel", Me.Nivel), New SqlParameter("@Serial", If(LicenseSerial, String.Empty))))
        End Function
    End Class
End Namespace
