Imports System.Data.SqlClient

Namespace DataAccess
    Partial Public Class SqlHelper
        ''' <summary>Runs a stored procedure with the named parameters of the table (name → value) and returns every result set it gives.</summary>
        Public Shared Function GetDataSetFromStoredProcedure(ByVal Procedure As String, ByVal Parameters As Hashtable, ByVal ConnectionString As String, ByVal TimeoutSeconds As Integer) As DataSet
            Using Connection As New SqlConnection(ConnectionString)
                Using Command As New SqlCommand(Procedure, Connection)
                    Command.CommandType = CommandType.StoredProcedure
                    Command.CommandTimeout = TimeoutSeconds
                    If Parameters IsNot Nothing Then
                        For Each Entry As DictionaryEntry In Parameters
                            Command.Parameters.AddWithValue(CStr(Entry.Key), If(Entry.Value, DBNull.Value))
                        Next
                    End If
                    Dim Result As New DataSet()
                    Using Adapter As New SqlDataAdapter(Command)
                        Adapter.Fill(Result)
                    End Using
                    Return Result
                End Using
            End Using
        End Function
    End Class
End Namespace

Namespace DataAccess
    Partial Public Class SqlHelper
        ''' <summary>When the database was last backed up (msdb's backup history), or Date.MinValue when never.</summary>
        Public Shared Function VerifyLastBackup(ByVal Database As String) As Date
            Dim Value As Object = ExecuteScalar("SELECT MAX(backup_finish_date) FROM msdb.dbo.backupset WHERE database_name = @Database", [GLOBAL].CONFIG.SystemConnectionString, New SqlParameter("@Database", Database))
            If Value Is Nothing OrElse IsDBNull(Value) Then Return Date.MinValue
            Return CDate(Value)
        End Function
    End Class
End Namespace
