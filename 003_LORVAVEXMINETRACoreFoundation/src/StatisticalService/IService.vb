Option Strict Off
Option Explicit On

' The service contract of this generated WCF client, which the given part lacks: one operation
' per ServiceClient method (document/literal, http://tempuri.org/IService/<name>), and the
' constructors its callers use.

Namespace StatisticalService

    ''' <summary>
    ''' Defines the statistics service's three operations, each in a blocking form and a
    ''' Task-returning form, and how a ServiceClient is built. Each Async method carries the same
    ''' Action and ReplyAction as its blocking twin, so WCF treats the pair as one operation on the
    ''' wire. ConfigurationName is the contract name that a client endpoint in the config file must
    ''' name.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.ServiceContractAttribute(ConfigurationName:="StatisticalService.IService")>  _
    Public Interface IService

        ''' <summary>
        ''' The service's reply comes back as a bare Integer; nothing here fixes its meaning.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IService/SubmitCheck", ReplyAction:="http://tempuri.org/IService/SubmitCheckResponse")>  _
        Function SubmitCheck(ByVal check As CLS_ProductCheck_Info) As Integer

        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IService/SubmitCheck", ReplyAction:="http://tempuri.org/IService/SubmitCheckResponse")>  _
        Function SubmitCheckAsync(ByVal check As CLS_ProductCheck_Info) As System.Threading.Tasks.Task(Of Integer)

        ''' <summary>
        ''' The product_name and hash are sent as two separate request elements.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IService/GetLastProductVerification", ReplyAction:="http://tempuri.org/IService/GetLastProductVerificationResponse")>  _
        Function GetLastProductVerification(ByVal product_name As String, ByVal hash As String) As Date

        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IService/GetLastProductVerification", ReplyAction:="http://tempuri.org/IService/GetLastProductVerificationResponse")>  _
        Function GetLastProductVerificationAsync(ByVal product_name As String, ByVal hash As String) As System.Threading.Tasks.Task(Of Date)

        ''' <summary>
        ''' The datos argument travels as one string, so any structure lies in its content; the
        ''' reply is an Integer array.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IService/SaveStatistics", ReplyAction:="http://tempuri.org/IService/SaveStatisticsResponse")>  _
        Function SaveStatistics(ByVal datos As String) As Integer()

        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IService/SaveStatistics", ReplyAction:="http://tempuri.org/IService/SaveStatisticsResponse")>  _
        Function SaveStatisticsAsync(ByVal datos As String) As System.Threading.Tasks.Task(Of Integer())

    End Interface

    Partial Public Class ServiceClient

        ''' <summary>
        ''' Takes its endpoint entirely from the application's configuration.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub

        ''' <summary>
        ''' The name picks one endpoint element from the configuration.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String)
            MyBase.New(endpointConfigurationName)
        End Sub

        ''' <summary>
        ''' Binding and address are supplied in code, so this form needs no endpoint in the config
        ''' file.
        ''' </summary>
        Public Sub New(ByVal binding As System.ServiceModel.Channels.Binding, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(binding, remoteAddress)
        End Sub
    End Class

End Namespace
