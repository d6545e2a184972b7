Option Strict Off
Option Explicit On

' The service contract of this generated WCF client, which the given part lacks: one operation
' per ServiceClient method (document/literal, http://tempuri.org/IService/<name>), and the
' constructors its callers use.

Namespace GuardataService

    ''' <summary>
    ''' An endpoint in the application's configuration must name the contract
    ''' "GuardataService.IService" so the configuration-reading constructors below can find it.
    ''' Changing this string without changing the configuration breaks that lookup.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.ServiceContractAttribute(ConfigurationName:="GuardataService.IService")>  _
    Public Interface IService

        ''' <summary>
        ''' Action and ReplyAction are the SOAP action URIs sent with the request and expected on
        ''' the reply, and they must match the service exactly. DoWork does not set IsOneWay, so
        ''' callers still wait for its empty reply.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IService/DoWork", ReplyAction:="http://tempuri.org/IService/DoWorkResponse")>  _
        Sub DoWork()

        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IService/HelloWorld", ReplyAction:="http://tempuri.org/IService/HelloWorldResponse")>  _
        Function HelloWorld() As String

        ''' <summary>
        ''' GetUser looks up by name and GetUserById by number. Both return the ContactInfo read
        ''' from the reply.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IService/GetUser", ReplyAction:="http://tempuri.org/IService/GetUserResponse")>  _
        Function GetUser(ByVal User As String) As LORVAVEX.MINETRA.WinForms.Chk_Net.GuardataService.ContactInfo

        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IService/GetUserById", ReplyAction:="http://tempuri.org/IService/GetUserByIdResponse")>  _
        Function GetUserById(ByVal UserId As Integer) As LORVAVEX.MINETRA.WinForms.Chk_Net.GuardataService.ContactInfo

        ''' <summary>
        ''' ActivateUser takes only the numeric id and returns the resulting ContactInfo.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IService/ActivateUser", ReplyAction:="http://tempuri.org/IService/ActivateUserResponse")>  _
        Function ActivateUser(ByVal UserId As Integer) As LORVAVEX.MINETRA.WinForms.Chk_Net.GuardataService.ContactInfo

        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IService/ContactConfigurationIsValid", ReplyAction:="http://tempuri.org/IService/ContactConfigurationIsValidResponse")>  _
        Function ContactConfigurationIsValid(ByVal ContactInfo As LORVAVEX.MINETRA.WinForms.Chk_Net.GuardataService.ContactInfo) As Boolean

        ''' <summary>
        ''' These two checks send a single string and get back only a Boolean.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IService/ContactEmailExists", ReplyAction:="http://tempuri.org/IService/ContactEmailExistsResponse")>  _
        Function ContactEmailExists(ByVal Email As String) As Boolean

        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IService/ContactUserNameExists", ReplyAction:="http://tempuri.org/IService/ContactUserNameExistsResponse")>  _
        Function ContactUserNameExists(ByVal UserName As String) As Boolean

        ''' <summary>
        ''' SaveContact sends the whole ContactInfo and returns an Integer.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IService/SaveContact", ReplyAction:="http://tempuri.org/IService/SaveContactResponse")>  _
        Function SaveContact(ByVal ContactInfo As LORVAVEX.MINETRA.WinForms.Chk_Net.GuardataService.ContactInfo) As Integer

        ''' <summary>
        ''' The two ids go out as separate message parts in the order declared, so swapping the
        ''' arguments sends them under the wrong names.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IService/RegisterGuardataPurchase", ReplyAction:="http://tempuri.org/IService/RegisterGuardataPurchaseResponse")>  _
        Function RegisterGuardataPurchase(ByVal GuardataUserId As Integer, ByVal LicenseOrderId As Integer) As Boolean

        <System.ServiceModel.OperationContractAttribute(Action:="http://tempuri.org/IService/GetGuardataConnectionInfo", ReplyAction:="http://tempuri.org/IService/GetGuardataConnectionInfoResponse")>  _
        Function GetGuardataConnectionInfo() As LORVAVEX.MINETRA.WinForms.Chk_Net.GuardataService.ConnectionInfo

    End Interface

    Partial Public Class ServiceClient

        ''' <summary>
        ''' Leaves endpoint selection to the base class, which looks in the configuration for the
        ''' contract named above.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub

        ''' <summary>
        ''' Picks the named endpoint element, which is needed when the configuration holds more than
        ''' one endpoint for this contract.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String)
            MyBase.New(endpointConfigurationName)
        End Sub

        ''' <summary>
        ''' Binding and address come from code, so no configuration entry is read.
        ''' </summary>
        Public Sub New(ByVal binding As System.ServiceModel.Channels.Binding, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(binding, remoteAddress)
        End Sub
    End Class

End Namespace
