Imports System.Data.SqlClient

Namespace DataAccess

    Partial Public Class SqlHelper

        ''' <summary>
        ''' While set and started, every call of SqlHelper runs inside its transaction (one
        ''' connection and transaction per connection string) until it is closed with commit or
        ''' rollback; Nothing: each call opens its own connection.
        ''' </summary>
        Public Shared Property CHKConnections As CLS_CHKConnections

        ''' <summary>The open transaction that calls on this connection string join, or Nothing.</summary>
        Public Shared Function JoinedTransaction(ByVal ConnectionString As String) As SqlTransaction
            Dim scope As CLS_CHKConnections = CHKConnections
            If scope Is Nothing Then Return Nothing
            Return scope.TransactionFor(ConnectionString)
        End Function

    End Class

    ''' <summary>
    ''' The connections and transactions of one unit of work (SqlHelper.CHKConnections): opened as
    ''' the calls need them, then all committed or all rolled back together.
    ''' </summary>
    Public Class CLS_CHKConnections

        Private ReadOnly transactions As New Dictionary(Of String, SqlTransaction)(StringComparer.OrdinalIgnoreCase)
        Private started As Boolean

        Public Sub StartConnectionsAndTransactions()
            started = True
        End Sub

        ''' <summary>The transaction for this connection string, begun on first use; Nothing when not started.</summary>
        Public Function TransactionFor(ByVal ConnectionString As String) As SqlTransaction
            If Not started Then Return Nothing
            SyncLock transactions
                Dim tr As SqlTransaction = Nothing
                If Not transactions.TryGetValue(ConnectionString, tr) Then
                    Dim cn As New SqlConnection(ConnectionString)
                    cn.Open()
                    tr = cn.BeginTransaction()
                    transactions.Add(ConnectionString, tr)
                End If
                Return tr
            End SyncLock
        End Function

        Public Sub CloseWithCommit()
            Close(True)
        End Sub

        Public Sub CloseWithRollBack()
            Close(False)
        End Sub

        Private Sub Close(ByVal Commit As Boolean)
            SyncLock transactions
                started = False
                Try
                    For Each tr As SqlTransaction In transactions.Values
                        Dim cn As SqlConnection = tr.Connection
                        Try
                            If Commit Then tr.Commit() Else tr.Rollback()
                        Finally
                            If cn IsNot Nothing Then cn.Dispose()
                        End Try
                    Next
                Finally
                    transactions.Clear()
                End Try
            End SyncLock
        End Sub

    End Class

End Namespace
