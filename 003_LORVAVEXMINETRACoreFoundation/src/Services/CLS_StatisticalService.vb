' Calls the remote statistics service through a WCF client, using one fixed user name and
' password. Each public method builds a fresh support model for the contract name and creates a
' ServiceClient from its binding and endpoint address. It then attaches the stored credentials,
' makes one call, and closes or aborts the client. No client is reused between calls, so the only
' state the methods share is the Credentials object set in the constructor. Every failure reaches
' the caller as a new plain Exception carrying the original message.
Imports System.ServiceModel
Imports LORVAVEX.EVRERA.BusinessLayer
Imports System
Imports LORVAVEX.MINETRA.CoreFoundation.StatisticalService

Namespace Services

    Public Class CLS_StatisticalService

        Public Class ClientCredentials
            Public Property Username As String
            Public Property Password As String
        End Class

        ''' <summary>
        ''' Contract name handed to CLS_SupportServiceModel, which supplies the binding and endpoint
        ''' address that every client here is built from.
        ''' </summary>
        Public Const contract_name As String = "StatisticalService.IService"
        Property Credentials As ClientCredentials

        ''' <summary>
        ''' The credentials are stored once here and copied onto every client created later; nothing
        ''' checks them until a call reaches the service.
        ''' </summary>
        Public Sub New(ByVal username As String, ByVal password As String)
            Credentials = New ClientCredentials
            Credentials.Username = username
            Credentials.Password = password
        End Sub

        Public Function SaveStatistics(ByVal stads_info As String) As Integer()
            Try

                Dim supportServiceModel As CLS_SupportServiceModel
                supportServiceModel = New CLS_SupportServiceModel(contract_name)
                ' Only this method sets timeouts: a send may take up to two minutes, and opening
                ' and closing one minute each; the other methods keep whatever the binding already
                ' has.
                supportServiceModel.WSHttpBinding_.SendTimeout = TimeSpan.Parse("00:02:00")
                supportServiceModel.WSHttpBinding_.CloseTimeout = TimeSpan.Parse("00:01:00")
                supportServiceModel.WSHttpBinding_.OpenTimeout = TimeSpan.Parse("00:01:00")

                Dim client_aux = New ServiceClient(supportServiceModel.WSHttpBinding_, supportServiceModel.EndpointAddress_)
                Try
                    client_aux.ClientCredentials.UserName.UserName = Credentials.Username
                    client_aux.ClientCredentials.UserName.Password = Credentials.Password
                    Dim result As Integer() = client_aux.SaveStatistics(stads_info)
                    Return result
                Finally
                    If client_aux.State = CommunicationState.Opened Then
                        client_aux.Close()
                    ElseIf client_aux.State = CommunicationState.Faulted Then
                        client_aux.Abort()
                    End If
                End Try

            Catch exc As Exception

                ' A refusal from the service arrives as the inner exception; its message is
                ' upper-cased and trimmed, so " Access denied " matches and produces the login
                ' message instead.
                If Not exc.InnerException Is Nothing AndAlso exc.InnerException.Message.ToUpper().Trim() = "ACCESS DENIED" Then
                    Throw New Exception("Log In file is not correct or has expired")
                End If

                ' Any other failure is rewrapped keeping only its message, and that includes one
                ' thrown by Close in the Finally block above; the original exception type and
                ' stack trace are lost.
                Throw New Exception(String.Format("An error ocurred in the verification process. Details: {0}", exc.Message))

            End Try
        End Function

        Public Function SubmitCheck(ByVal check_info As CLS_ProductCheck_Info) As Integer

            Try
                Dim supportServiceModel As CLS_SupportServiceModel = New CLS_SupportServiceModel(contract_name)
                Dim client_aux = New ServiceClient(supportServiceModel.WSHttpBinding_, supportServiceModel.EndpointAddress_)
                Try
                    client_aux.ClientCredentials.UserName.UserName = Credentials.Username
                    client_aux.ClientCredentials.UserName.Password = Credentials.Password
                    Dim result As Integer = client_aux.SubmitCheck(check_info)
                    Return result
                Finally
                    If client_aux.State = CommunicationState.Opened Then
                        client_aux.Close()
                    ElseIf client_aux.State = CommunicationState.Faulted Then
                        client_aux.Abort()
                    End If
                End Try
            Catch ex As System.Exception
                ' Same wrapping as SaveStatistics, but the message is in Spanish and there is no
                ' access-denied case.
                Throw New Exception(String.Format("Lo sentimos, Ha ocurrido un error verificando la última actualización del software. Detalles: {0}", ex.Message))
            End Try

        End Function

        ''' <summary>
        ''' Returns the date the service reports for this product name and hash; any failure is
        ''' rethrown with a Spanish message holding the original text.
        ''' </summary>
        Function GetLastProductVerification(ByVal product_name As String, ByVal hash As String) As DateTime
            Try

                Dim supportServiceModel = New CLS_SupportServiceModel(contract_name)
                Dim client_aux = New ServiceClient(supportServiceModel.WSHttpBinding_, supportServiceModel.EndpointAddress_)
                Try

                    client_aux.ClientCredentials.UserName.UserName = Credentials.Username
                    client_aux.ClientCredentials.UserName.Password = Credentials.Password
                    Dim result As Date = client_aux.GetLastProductVerification(product_name, hash)

                    Return result

                Finally
                    If client_aux.State = CommunicationState.Opened Then
                        client_aux.Close()
                    ElseIf client_aux.State = CommunicationState.Faulted Then
                        client_aux.Abort()
                    End If
                End Try

            Catch ex As System.Exception
                Throw New Exception(String.Format("Lo sentimos, se ha presentado un error verificando la última actualización de software. Detalles: {0}", ex.Message))
            End Try

        End Function

    End Class

End Namespace
