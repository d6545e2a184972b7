Imports System.Data.SqlClient
Imports LORVAVEX.EVRERA.DataAccess

Namespace Common.DataLayer.DataAccess.SQL
    Partial Public NotInheritable Class SQLFunctions

        ''' <summary>
        ''' The last key handed out in a table: the highest value of KeyField in Table among the
        ''' rows that meet Filter. A filter that starts with a comparison (" >= 0 ") applies to the
        ''' key itself; any other filter names the sequence, kept in the Tabla column of the key
        ''' table ("eClient"). DBNull when no key has been handed out yet.
        ''' </summary>
        Public Shared Function GetLastAssignedKey(ByVal KeyField As String, ByVal Table As String, ByVal Filter As String, ByVal ConnectionString As String) As Object
            Dim f As String = If(Filter, String.Empty).Trim()
            Dim sql As String = String.Format("SELECT MAX([{0}]) FROM {1}", KeyField, Table)
            Dim pars As New List(Of SqlParameter)
            If f.Length > 0 AndAlso "<>=!".IndexOf(f(0)) >= 0 OrElse f.StartsWith("LIKE ", StringComparison.OrdinalIgnoreCase) OrElse
               f.StartsWith("IN ", StringComparison.OrdinalIgnoreCase) OrElse f.StartsWith("IS ", StringComparison.OrdinalIgnoreCase) Then
                sql &= String.Format(" WHERE [{0}] {1}", KeyField, f)
            ElseIf f.Length > 0 Then
                sql &= " WHERE [Tabla] = @t"
                pars.Add(New SqlParameter("@t", f))
            End If
            Dim v As Object = SqlHelper.ExecuteScalar(sql, ConnectionString, pars.ToArray())
            Return If(v, DBNull.Value)
        End Function

    End Class
End Namespace
