Imports LORVAVEX.MINETRA.CoreFoundation.eBook.DataLayer

Namespace eBook.BusinessLayer


    Public Class CLS_DBF_INTERFACE

        'Receives Tablename as table name and Path as path to DBF folder and returns DataTable.
        'Returns Nothing, if operation fails.
        Public Shared Function getDBFTable(ByVal TableName As String, ByVal Path As String) As DataTable
            Try
                ' Whitespace-only names count as missing. The check trims, but the original
                ' untrimmed values are passed on.
                If (TableName IsNot Nothing AndAlso TableName.Trim() <> String.Empty) AndAlso (Path IsNot Nothing AndAlso Path.Trim() <> String.Empty) Then
                    Return CLS_DBFQUERY.QueryDBF(TableName, Path)
                Else
                    ' Callers cannot tell invalid input from a failed read, since both return
                    ' Nothing.
                    Return Nothing
                End If
            Catch ex As Exception
                Console.WriteLine("Inside getDBFTable -> " + ex.TargetSite.Name + " -> " + ex.Message)
                Return Nothing
            End Try
        End Function

    End Class
End Namespace
