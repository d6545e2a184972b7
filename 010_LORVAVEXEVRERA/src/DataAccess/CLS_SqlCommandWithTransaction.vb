Imports System.Data.SqlClient

Namespace DataAccess
    ''' <summary>
    ''' A command on an open connection inside one transaction, for calls that must read and write
    ''' together: each call sets the command's text and parameters and runs it; Commit or Rollback
    ''' ends the transaction and closes the connection.
    ''' </summary>
    Public Class CLS_SqlCommandWithTransaction
        Implements IDisposable

        Public ReadOnly Property Connection As SqlConnection
        Public ReadOnly Property Transaction As SqlTransaction
        Public ReadOnly Property Command As SqlCommand

        Public Sub New(ByVal ConnectionString As String)
            Connection = New SqlConnection(ConnectionString)
            Connection.Open()
            Transaction = Connection.BeginTransaction()
            Command = Connection.CreateCommand()
            Command.Transaction = Transaction
        End Sub

        Public Sub Commit()
            Transaction.Commit()
            Dispose()
        End Sub

        Public Sub Rollback()
            Transaction.Rollback()
            Dispose()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Command.Dispose()
            Connection.Dispose()
        End Sub
    End Class
End Namespace
