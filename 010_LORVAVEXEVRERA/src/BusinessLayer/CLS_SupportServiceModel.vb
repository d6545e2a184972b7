Imports System.Configuration
Imports System.ServiceModel
Imports System.ServiceModel.Configuration

Namespace BusinessLayer
    ''' <summary>
    ''' The WS-HTTP binding and address of one client endpoint of the program's configuration
    ''' (system.serviceModel/client), found by its name or by its contract, with the security mode
    ''' of its binding configuration.
    ''' </summary>
    Public Class CLS_SupportServiceModel
        Public Property WSHttpBinding_ As WSHttpBinding
        Public Property EndpointAddress_ As EndpointAddress

        Public Sub New(ByVal EndpointName As String)
            ' Read from the program's configuration file each time, not from a cached section.
            Dim FileMap As New ExeConfigurationFileMap() With {.ExeConfigFilename = AppDomain.CurrentDomain.SetupInformation.ConfigurationFile}
            Dim Group As ServiceModelSectionGroup = ServiceModelSectionGroup.GetSectionGroup(ConfigurationManager.OpenMappedExeConfiguration(FileMap, ConfigurationUserLevel.None))
            Dim Found As ChannelEndpointElement = Nothing
            If Group IsNot Nothing AndAlso Group.Client IsNot Nothing Then
                For Each Endpoint As ChannelEndpointElement In Group.Client.Endpoints
                    If String.Equals(Endpoint.Name, EndpointName, StringComparison.OrdinalIgnoreCase) OrElse
                       (Found Is Nothing AndAlso String.Equals(Endpoint.Contract, EndpointName, StringComparison.OrdinalIgnoreCase)) Then
                        Found = Endpoint
                    End If
                Next
            End If
            If Found Is Nothing Then
                Throw New ConfigurationErrorsException(String.Format("No client endpoint '{0}' in the configuration.", EndpointName))
            End If
            WSHttpBinding_ = New NoTransactionFlowBinding(SecurityMode.Message)
            If Group.Bindings IsNot Nothing AndAlso Not String.IsNullOrEmpty(Found.BindingConfiguration) Then
                ' The named binding's security mode (Mono does not build a WSHttpBinding from its name).
                For Each Element As WSHttpBindingElement In Group.Bindings.WSHttpBinding.Bindings
                    If Element.Name = Found.BindingConfiguration Then WSHttpBinding_ = New NoTransactionFlowBinding(Element.Security.Mode)
                Next
            End If
            EndpointAddress_ = New EndpointAddress(Found.Address)
        End Sub

        ''' <summary>
        ''' A WS-HTTP binding without the transaction-flow element while TransactionFlow is off: Mono's
        ''' element opens a transaction scope on the thread that opens the client and never ends it.
        ''' </summary>
        Private Class NoTransactionFlowBinding
            Inherits WSHttpBinding

            Public Sub New(ByVal Mode As SecurityMode)
                MyBase.New(Mode)
            End Sub

            Public Overrides Function CreateBindingElements() As Channels.BindingElementCollection
                Dim Elements As Channels.BindingElementCollection = MyBase.CreateBindingElements()
                If Not TransactionFlow Then Elements.Remove(Of Channels.TransactionFlowBindingElement)()
                Return Elements
            End Function
        End Class
    End Class
End Namespace
