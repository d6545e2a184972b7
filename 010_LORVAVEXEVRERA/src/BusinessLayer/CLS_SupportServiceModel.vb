Imports System.Configuration
Imports System.ServiceModel
Imports System.ServiceModel.Configuration

Namespace BusinessLayer
    ''' <summary>
    ''' The WS-HTTP binding and address of one client endpoint of the program's configuration
    ''' (system.serviceModel/client), found by its name or by its contract.
    ''' </summary>
    Public Class CLS_SupportServiceModel
        Public Property WSHttpBinding_ As WSHttpBinding
        Public Property EndpointAddress_ As EndpointAddress

        Public Sub New(ByVal EndpointName As String)
            Dim Client As ClientSection = TryCast(ConfigurationManager.GetSection("system.serviceModel/client"), ClientSection)
            Dim Found As ChannelEndpointElement = Nothing
            If Client IsNot Nothing Then
                For Each Endpoint As ChannelEndpointElement In Client.Endpoints
                    If String.Equals(Endpoint.Name, EndpointName, StringComparison.OrdinalIgnoreCase) OrElse
                       (Found Is Nothing AndAlso String.Equals(Endpoint.Contract, EndpointName, StringComparison.OrdinalIgnoreCase)) Then
                        Found = Endpoint
                    End If
                Next
            End If
            If Found Is Nothing Then
                Throw New ConfigurationErrorsException(String.Format("No client endpoint '{0}' in the configuration.", EndpointName))
            End If
            WSHttpBinding_ = If(String.IsNullOrEmpty(Found.BindingConfiguration), New WSHttpBinding(), New WSHttpBinding(Found.BindingConfiguration))
            EndpointAddress_ = New EndpointAddress(Found.Address)
        End Sub
    End Class
End Namespace
