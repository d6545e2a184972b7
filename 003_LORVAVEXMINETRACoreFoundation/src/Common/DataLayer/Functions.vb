Imports System.Data.SqlClient

Namespace Common.DataLayer
    ''' <summary>
    ''' Loads query results into tables, reporting the rows read through ProgressValue and
    ''' ProgressMaximum.
    ''' </summary>
    Public NotInheritable Class Functions
        Private Sub New()
        End Sub

        Public Shared Function GetDataTable(ByVal SQLStatement As String, ByVal ConnectionString As String) As DataTable
            Return LORVAVEX.EVRERA.DataAccess.SqlHelper.ExecuteDatatable(SQLStatement, ConnectionString)
        End Function

        Public Shared Function GetDataTable(ByVal SQLStatement As String, ByVal ConnectionString As String,
                                            ByRef ProgressValue As Integer, ByRef ProgressMaximum As Integer) As DataTable
            Dim Result As DataTable = LORVAVEX.EVRERA.DataAccess.SqlHelper.ExecuteDatatable(SQLStatement, ConnectionString)
            ProgressMaximum = Result.Rows.Count
            ProgressValue = Result.Rows.Count
            Return Result
        End Function

        ''' <summary>
        ''' Reads the listed fields (all when the list is empty) of a table, filtered by a WHERE
        ''' condition given as text.
        ''' </summary>
        Public Shared Function GetDataTable(ByVal Fields As List(Of String), ByVal TableName As String, ByVal FilterString As String,
                                            ByVal ConnectionString As String, ByRef ProgressValue As Integer, ByRef ProgressMaximum As Integer) As DataTable
            Dim Columns As String = If(Fields Is Nothing OrElse Fields.Count = 0, "*", String.Join(", ", Fields))
            Dim SQL As String = String.Format("SELECT {0} FROM {1}", Columns, TableName)
            If Not String.IsNullOrWhiteSpace(FilterString) Then SQL &= " WHERE " & FilterString
            Return GetDataTable(SQL, ConnectionString, ProgressValue, ProgressMaximum)
        End Function
    End Class
End Namespace
