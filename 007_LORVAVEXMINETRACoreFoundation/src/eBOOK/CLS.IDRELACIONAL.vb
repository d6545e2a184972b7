' Two shared routines each run one stored procedure on the book database and return nothing.
' GUARDAR_ sends a block key and document number to G_ID_RELACIA_BLOQUEO_A, and ACTUALIZAR_ sends
' those plus CVE_ENC to u_ID_RELACIA_BLOQUEO_a. Each call opens and releases its own connection,
' so the two share no state and need no call order.
Imports LORVAVEX.EVRERA.GLOBAL
Imports System.Data.SqlClient
Imports System.Windows.Forms

Namespace eBook

    Public Class CLS_IDRELACIONAL

#Region "ESCALAR_PROC"
        ''' <summary>
        ''' A failed save shows a message box and then passes the error on to the caller.
        ''' </summary>
        Public Shared Sub GUARDAR_(ByVal CVE_BLOQ As Integer, ByVal NUM_DOC As Integer)
            Dim CONN_ As SqlConnection = Nothing
            Dim COMM_ As SqlCommand = Nothing
            Try
                Dim CONN_SAVE As New SqlConnection(CONFIG.CONN_STRING_BOOK)
                ' CONN_ is set before Open so that Finally can release the connection even when
                ' Open throws.
                CONN_ = CONN_SAVE
                CONN_.Open()
                COMM_ = New SqlCommand
                COMM_.Connection = CONN_
                With COMM_
                    Dim TIME_OUT As Integer = COMM_.Connection.ConnectionTimeout
                    ' CommandTimeout is in seconds, so the procedure may run for up to 99 seconds
                    ' before the call fails.
                    .CommandTimeout = 99
                    .CommandText = "G_ID_RELACIA_BLOQUEO_A"
                    .CommandType = CommandType.StoredProcedure
                    .Parameters.AddWithValue("@CVE_BLOQ", CVE_BLOQ)
                    .Parameters.AddWithValue("@NUM_DOC", NUM_DOC)
                    .ExecuteNonQuery()

                End With
            Catch EX_PROC As Exception
                MessageBox.Show("ERR6689: " & EX_PROC.Message)
                ' A bare Throw rethrows the original exception with its stack trace after the user
                ' has seen it.
                Throw
            Finally
                ' Finally runs after the rethrow too, and the null checks cover a failure before
                ' either object was created.
                If CONN_ IsNot Nothing Then CONN_.Close()
                If COMM_ IsNot Nothing Then COMM_.Dispose()
                If CONN_ IsNot Nothing Then CONN_.Dispose()
            End Try
        End Sub

        Public Shared Sub ACTUALIZAR_(ByVal CVE_BLOQ As Integer, ByVal NUM_DOC As Integer, ByVal CVE_ENC As Integer)
            Dim CONN_ As SqlConnection = Nothing
            Dim COMM_ As SqlCommand = Nothing
            Try
                Dim CONN_SAVE As New SqlConnection(CONFIG.CONN_STRING_BOOK)
                CONN_ = CONN_SAVE
                CONN_.Open()
                COMM_ = New SqlCommand
                COMM_.Connection = CONN_
                With COMM_
                    Dim TIME_OUT As Integer = COMM_.Connection.ConnectionTimeout
                    .CommandTimeout = 99
                    .CommandText = "u_ID_RELACIA_BLOQUEO_a"
                    .CommandType = CommandType.StoredProcedure
                    ' Here the block key goes to @CVE_ENC_BLOQ, not @CVE_BLOQ as in GUARDAR_.
                    .Parameters.AddWithValue("@CVE_ENC_BLOQ", CVE_BLOQ)
                    .Parameters.AddWithValue("@NUM_DOC", NUM_DOC)
                    .Parameters.AddWithValue("@CVE_ENC", CVE_ENC)
                    .ExecuteNonQuery()

                End With
            Catch EX_PROC As Exception
                ' The code ERR8147, unlike ERR6689, shows the user which of the two routines
                ' failed.
                MessageBox.Show("ERR8147: " & EX_PROC.Message)
                Throw
            Finally
                If CONN_ IsNot Nothing Then CONN_.Close()
                If COMM_ IsNot Nothing Then COMM_.Dispose()
                If CONN_ IsNot Nothing Then CONN_.Dispose()
            End Try
        End Sub
#End Region

    End Class
End Namespace
