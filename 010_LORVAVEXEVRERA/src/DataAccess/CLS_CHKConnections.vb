Imports System.Data.SqlClient

Namespace DataAccess

    ''' <summary>
    ''' The connections and transactions of one unit of work (SqlHelper.CHKConnections): opened as
    ''' the calls need them, then all committed or all rolled back together.
    ''' </summary>
    Public Class CLS_CHKConnections

        Private ReadOnly transactions As New Dictionary(Of String, SqlTransaction)(StringComparer.OrdinalIgnoreCase)
        Private started As Boolean

        ''' <summary>Raised after the unit of work is committed, or rolled back, so that what was kept in memory follows it.</summary>
        Public Event Committed As EventHandler
        Public Event RolledBack As EventHandler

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
            If Commit Then RaiseEvent Committed(Me, EventArgs.Empty) Else RaiseEvent RolledBack(Me, EventArgs.Empty)
        End Sub

    End Class

End Namespace
