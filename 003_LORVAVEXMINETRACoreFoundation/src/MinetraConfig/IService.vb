Option Strict Off
Option Explicit On

' The service contract of this generated WCF client, which the given part lacks: one operation
' per ServiceClient method (document/literal, http://tempuri.org/IService/<name>), and the
' constructors its callers use.

Namespace MinetraConfig

    ''' <summary>
    ''' The endpoint contract name in the client configuration must be "MinetraConfig.IService" for
    ''' the configuration-based constructors to find their endpoint.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.ServiceContractAttribute(ConfigurationName:="MinetraConfig.IService")>  _
    Public Interface IService

        ''' <summary>
        ''' Synchronous call: it blocks until the reply arrives or the call fails.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IService/GetEmail", ReplyAction:="http://tempuri.org/IService/GetEmailResponse")>  _
        Function GetEmail(ByVal code As String, ByVal license As String) As LORVAVEX.MINETRA.CoreFoundation.MinetraConfig.CLS_Email_Info

        ''' <summary>
        ''' Shares the Action and ReplyAction of GetEmail, so WCF treats it as the Task-based form
        ''' of the same operation rather than a second one.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IService/GetEmail", ReplyAction:="http://tempuri.org/IService/GetEmailResponse")>  _
        Function GetEmailAsync(ByVal code As String, ByVal license As String) As System.Threading.Tasks.Task(Of LORVAVEX.MINETRA.CoreFoundation.MinetraConfig.CLS_Email_Info)

    End Interface

    Partial Public Class ServiceClient

        ''' <summary>
        ''' Uses the single endpoint configured for this contract. ClientBase throws if the
        ''' configuration has none or more than one.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub

        ''' <summary>
        ''' Picks one of several configured endpoints by its name.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String)
            MyBase.New(endpointConfigurationName)
        End Sub

        ''' <summary>
        ''' Needs no configuration at all: the binding and address are supplied in code.
        ''' </summary>
        Public Sub New(ByVal binding As System.ServiceModel.Channels.Binding, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(binding, remoteAddress)
        End Sub
    End Class

End Namespace
