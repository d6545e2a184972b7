Imports System.ServiceModel
Imports System.Text
Imports System.Windows.Forms
Imports LORVAVEX.EVRERA
Imports LORVAVEX.MINETRA.CoreFoundation.Corp.DataLayer
Imports LORVAVEX.MINETRA.CoreFoundation.StatisticalService
Imports LORVAVEX.EVRERA.Classes
Imports LORVAVEX.MINETRA.CoreFoundation.Estuder.EntityObjects
Imports LORVAVEX.MINETRA.CoreFoundation.CORP.EntityObjects
Imports LORVAVEX.EVRERA.Components
Imports LORVAVEX.EVRERA.BusinessLayer
Imports LORVAVEX.MINETRA.CoreFoundation.DbMinetraWS

Namespace Corp.BusinessLayer
    ''' <summary>
    ''' Business wrapper over the log data layer: it stamps new log entries with machine and product
    ''' details, and later uploads pending entries in batches to the statistics service, marking
    ''' unacknowledged rows and calling the data layer's cleanup.
    ''' </summary>
    Public Class CLS_BitacoraEstadisticas_BAL
        ''' <summary>
        ''' One data-layer instance is shared by every method here, so a connection string set
        ''' through the property applies to all of them.
        ''' </summary>
        Private gw As New CLS_BitacoraEstadisticas_DAL

        Public Property ConnectionString() As String
            Get
                Return Me.gw.ConnectionString
            End Get
            Set(ByVal value As String)
                Me.gw.ConnectionString = value
            End Set
        End Property

        ''' <summary>
        ''' Fills in the machine name, satellite product name, product version and license serial
        ''' itself, so callers supply only user, type, message, form, element and project; the data
        ''' layer's result is returned unchanged.
        ''' </summary>
        Public Function PushBitacora(ByVal User As CLS_USUARIO, ByVal LogType As CLS_BitacoraInfo.eType, ByVal LogMessage As String, ByVal formName As String, ByVal element As CLS_OptionTypeInfo.eMinetraElement, ByVal ProjectId As Integer) As Integer
            Return Me.gw.PushBitacora(User, LogType, LogMessage, SystemInformation.ComputerName, [GLOBAL].SateliteProductName, formName, element, ProjectId, SateliteProductVersion, [GLOBAL].CONFIG.LicenseSerial)
        End Function

        Public Sub SendStatistics()
            Try
                ' Only the binding and endpoint address of this configured endpoint are used, to
                ' build the statistics client below; the timeouts give two minutes to send and one
                ' minute to open or close.
                Dim ws As New LORVAVEX.EVRERA.BusinessLayer.CLS_SupportServiceModel("complaintServiceEndpointSecure")
                With ws
                    .WSHttpBinding_.SendTimeout = TimeSpan.Parse("00:02:00")
                    .WSHttpBinding_.CloseTimeout = TimeSpan.Parse("00:01:00")
                    .WSHttpBinding_.OpenTimeout = TimeSpan.Parse("00:01:00")

                    Dim enc As New LORVAVEX.EVRERA.Components.CLS_WebSeviceAuth
                    Dim client As New LORVAVEX.MINETRA.CoreFoundation.StatisticalService.ServiceClient(.WSHttpBinding_, .EndpointAddress_)
                    With client
                        .ClientCredentials.UserName.UserName = enc.GetAuthUser
                        .ClientCredentials.UserName.Password = enc.GetAuthPassw
                    End With

                    Try
                        ' Counts failures to read or serialize a batch; it is never reset after a
                        ' success, so three such failures in total end the upload.
                        Dim attempts As Integer = 3
                        While attempts > 0
                            Try
                                ' Each pass takes a fresh batch from the data layer; a missing or
                                ' empty batch is the normal way out of the loop.
                                Dim dt = Me.gw.GetTopBitacora
                                If dt Is Nothing OrElse dt.Rows.Count = 0 Then Exit While
                                Dim data As String = Me.SerializarBitacoras(dt)
                                ' Up to three send tries per batch with 60-second waits between
                                ' them, so one batch can hold the thread about two minutes before
                                ' the method gives up.
                                Dim rtry As Integer = 3
                                While rtry > 0
                                    Try
                                        Dim ids = client.SaveStatistics(data)
                                        Me.UpdateSentAttempt(dt, ids)
                                        Exit While
                                    Catch ex As Exception
                                        rtry -= 1
                                        If ex.InnerException IsNot Nothing Then
                                            ' A license rejection reported by the service ends the
                                            ' upload at once, without retries and without the
                                            ' cleanup below.
                                            If ex.InnerException.Message.ToUpper.Trim = "LICENCIA INVALIDA" Then Exit Sub
                                        End If
                                        ' After the third failed send the method returns, so
                                        ' CleanSent is skipped as well.
                                        If rtry > 0 Then System.Threading.Thread.Sleep(60000) Else Exit Sub
                                    End Try
                                End While
                            Catch ex As Exception
                                attempts -= 1
                                If attempts > 0 Then System.Threading.Thread.Sleep(60000)
                            End Try
                        End While
                        ' Reached after an empty batch or three batch-level failures; the Exit Sub
                        ' paths above skip it.
                        Me.CleanSent()
                    Finally
                        ' Closes only an opened channel; a client in any other state is left as
                        ' is.
                        If client.State = CommunicationState.Opened Then client.Close()
                    End Try
                End With

            Catch ex As Exception
                Throw New Exception(String.Format("{0}", ex.Message), ex)
            End Try
        End Sub

        ''' <summary>
        ''' Output is a pipe-separated record list with caret-separated fields: a 15-name header,
        ''' then one record per row. The text is GZip-compressed and Base64-encoded; Nothing or an
        ''' empty table yields String.Empty.
        ''' </summary>
        Private Function SerializarBitacoras(ByVal dt As DataTable) As String
            Try
                Dim result As String = String.Empty
                If dt Is Nothing Then Return result
                If dt.Rows.Count Then
                    Dim builder As New StringBuilder("uname^utitle^uinitial^ubita^idbita^datebita^typebita^descbita^mobibita^formbita^elmtbita^version^usrname^projectid^license|")
                    For Each row As DataRow In dt.Rows
                        Dim bita As CLS_BitacoraEstadisticas_Info = Me.gw.GetBitacora(row)
                        ' Four carets leave uname, utitle, uinitial and ubita blank so the next
                        ' eleven values line up with header positions five to fifteen.
                        builder.Append("^^^^")
                        builder.AppendFormat("{0}^", bita.Id)
                        ' 24-hour pattern, so a time of 2:05:09 PM is written with hour 14.
                        builder.AppendFormat("{0}^", bita.CreationDate.ToString("yyyy-MM-dd HH:mm:ss"))
                        builder.AppendFormat("{0}^", Integer.Parse(bita.LogType))
                        builder.AppendFormat("{0}^", bita.Message)
                        builder.AppendFormat("{0}^", bita.ModuBita)
                        builder.AppendFormat("{0}^", bita.FormBita)
                        builder.AppendFormat("{0}^", bita.ElmtBita)
                        builder.AppendFormat("{0}^", bita.Version)
                        builder.AppendFormat("{0}^", bita.UsrNameBita)
                        builder.AppendFormat("{0}^", bita.ProjectId)
                        builder.AppendFormat("{0}|", bita.License)
                    Next
                    result = Convert.ToBase64String(CLS_GZip.CompressString(builder.ToString))
                End If
                Return result
            Catch ex As Exception
                Throw New Exception(String.Format("Error al serializar bitacoras para estadisticas.{0}", ex.Message), ex)
            End Try
        End Function

        ''' <summary>
        ''' Marks each row the server did not acknowledge: with ids {5, 7} for rows 5, 6 and 7, only
        ''' row 6 gets SentAttempt = 1, and a Nothing array marks every row. The whole table is then
        ''' written back in one call.
        ''' </summary>
        Private Sub UpdateSentAttempt(ByVal dt As DataTable, ByVal ids() As Integer)
            Try
                For Each row As DataRow In dt.Rows
                    If ids Is Nothing OrElse Not ids.Contains(CInt(row("Id"))) Then
                        row("SentAttempt") = 1
                    End If
                Next
                Me.gw.UpdateSentAttempt(dt)
            Catch ex As Exception
                Throw New Exception(String.Format("Error al actualizar el numero de intentos de envio de bitacoras.{0}", ex.Message), ex)
            End Try
        End Sub

        ''' <summary>
        ''' Left entirely to the data layer; called once after the batch loop.
        ''' </summary>
        Private Sub CleanSent()
            Me.gw.CleanSent()
        End Sub

    End Class
End Namespace
