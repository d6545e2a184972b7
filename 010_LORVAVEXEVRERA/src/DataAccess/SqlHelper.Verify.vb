Imports System.Data.SqlClient

Namespace DataAccess
    Partial Public NotInheritable Class SqlHelper

        ''' <summary>True when a connection to the database of the connection string opens.</summary>
        Public Shared Function VerifyDatabaseConnection(ByVal ConnectionString As String) As Boolean
            Try
                Using Connection As New SqlConnection(ConnectionString)
                    Connection.Open()
                End Using
                Return True
            Catch ex As SqlException
                Return False
            End Try
        End Function

    End Class
End Namespace
