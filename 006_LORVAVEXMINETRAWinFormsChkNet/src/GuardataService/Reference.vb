' Declares the data shapes and the client proxy for a WCF service. ConnectionInfo and ContactInfo
' are data contracts that cross the wire through DataContractSerializer. Each one raises
' PropertyChanged when a property setter sees a new value, and keeps any members it does not
' declare in ExtensionData so they survive a round trip. ServiceClient implements IService by
' passing every call straight to the ClientBase channel. Results come back as these contract types
' or as plain values. With Option Strict On, narrowing conversions and late binding are compile
' errors, so any value the service returns must already have the declared type.
Option Strict On
Option Explicit On

Namespace GuardataService
    
    ''' <summary>
    ''' Server login details, returned by ServiceClient.GetGuardataConnectionInfo. The DataContract
    ''' name and namespace must match the service's contract, or the serializer will not map
    ''' incoming members to these properties.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="ConnectionInfo", [Namespace]:="http://schemas.datacontract.org/2004/07/GuardataWcfService.EntityObjects"),  _
     System.SerializableAttribute()>  _
    Public Class ConnectionInfo
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' NonSerialized keeps this field out of binary serialization. DataContractSerializer still
        ''' fills it through IExtensibleDataObject with any received members this class does not
        ''' declare, and writes them back when the object is sent again.
        ''' </summary>
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        ''' <summary>
        ''' OptionalField lets binary deserialization accept a stream that lacks this field, leaving
        ''' it Nothing instead of throwing.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private LoginField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private PasswordField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ServerField As String
        
        ''' <summary>
        ''' Browsable(False) hides the extension data from property grids and designers, so only the
        ''' data members show up there.
        ''' </summary>
        <Global.System.ComponentModel.BrowsableAttribute(false)>  _
        Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
            Get
                Return Me.extensionDataField
            End Get
            Set
                Me.extensionDataField = value
            End Set
        End Property
        
        ''' <summary>
        ''' DataMember makes Login part of the wire contract under the property name, so renaming
        ''' the property changes the message.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Login() As String
            Get
                Return Me.LoginField
            End Get
            Set
                ' The check compares references, not text, so a separately built string with equal
                ' text still counts as a change. For example, assigning "srv" and then a new
                ' String built at runtime as "srv" raises PropertyChanged twice.
                If (Object.ReferenceEquals(Me.LoginField, value) <> true) Then
                    Me.LoginField = value
                    Me.RaisePropertyChanged("Login")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Password() As String
            Get
                Return Me.PasswordField
            End Get
            Set
                If (Object.ReferenceEquals(Me.PasswordField, value) <> true) Then
                    Me.PasswordField = value
                    Me.RaisePropertyChanged("Password")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Server() As String
            Get
                Return Me.ServerField
            End Get
            Set
                If (Object.ReferenceEquals(Me.ServerField, value) <> true) Then
                    Me.ServerField = value
                    Me.RaisePropertyChanged("Server")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Listeners such as WinForms data bindings subscribe here. The event is raised only
        ''' through RaisePropertyChanged, after the field has already been updated.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' If nothing has subscribed, RaiseEvent does nothing, so setters can call this freely.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' A user record sent to and from the service by GetUser, GetUserById, ActivateUser,
    ''' ContactConfigurationIsValid and SaveContact.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="ContactInfo", [Namespace]:="http://schemas.datacontract.org/2004/07/GuardataWcfService.EntityObjects"),  _
     System.SerializableAttribute()>  _
    Public Class ContactInfo
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private EmailField As String
        
        ''' <summary>
        ''' As a value type, Id reads 0 when a message or stream leaves it out.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private IdField As Integer
        
        ''' <summary>
        ''' Defaults to False when the member is absent.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private IsActivatedField As Boolean
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private NameField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private PasswordField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private UserNameField As String
        
        <Global.System.ComponentModel.BrowsableAttribute(false)>  _
        Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
            Get
                Return Me.extensionDataField
            End Get
            Set
                Me.extensionDataField = value
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Email() As String
            Get
                Return Me.EmailField
            End Get
            Set
                If (Object.ReferenceEquals(Me.EmailField, value) <> true) Then
                    Me.EmailField = value
                    Me.RaisePropertyChanged("Email")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Id() As Integer
            Get
                Return Me.IdField
            End Get
            Set
                ' Integer.Equals compares values, so setting Id from 5 to 5 raises nothing, while
                ' 5 to 6 raises "Id" once.
                If (Me.IdField.Equals(value) <> true) Then
                    Me.IdField = value
                    Me.RaisePropertyChanged("Id")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property IsActivated() As Boolean
            Get
                Return Me.IsActivatedField
            End Get
            Set
                ' The same value comparison as Id: assigning the current Boolean raises no event.
                If (Me.IsActivatedField.Equals(value) <> true) Then
                    Me.IsActivatedField = value
                    Me.RaisePropertyChanged("IsActivated")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Name() As String
            Get
                Return Me.NameField
            End Get
            Set
                ' Like the other string setters, this compares references, so only assigning the
                ' very same instance (or Nothing over Nothing) skips the event.
                If (Object.ReferenceEquals(Me.NameField, value) <> true) Then
                    Me.NameField = value
                    Me.RaisePropertyChanged("Name")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Password() As String
            Get
                Return Me.PasswordField
            End Get
            Set
                If (Object.ReferenceEquals(Me.PasswordField, value) <> true) Then
                    Me.PasswordField = value
                    Me.RaisePropertyChanged("Password")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property UserName() As String
            Get
                Return Me.UserNameField
            End Get
            Set
                If (Object.ReferenceEquals(Me.UserNameField, value) <> true) Then
                    Me.UserNameField = value
                    Me.RaisePropertyChanged("UserName")
                End If
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' Has only the implicit parameterless constructor, so ClientBase takes the endpoint configured
    ''' for IService from the application configuration. Each member forwards directly to Channel
    ''' with no caching, retry or error handling. Communication and fault exceptions reach the
    ''' caller, and a faulted client must be aborted and recreated before it can make further calls.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    Public Class ServiceClient
        Inherits System.ServiceModel.ClientBase(Of LORVAVEX.MINETRA.WinForms.Chk_Net.GuardataService.IService)
        Implements LORVAVEX.MINETRA.WinForms.Chk_Net.GuardataService.IService
        
        ''' <summary>
        ''' Sends the call and returns no result.
        ''' </summary>
        Public Sub DoWork() Implements LORVAVEX.MINETRA.WinForms.Chk_Net.GuardataService.IService.DoWork
            MyBase.Channel.DoWork
        End Sub
        
        ''' <summary>
        ''' Returns the service's string reply unchanged.
        ''' </summary>
        Public Function HelloWorld() As String Implements LORVAVEX.MINETRA.WinForms.Chk_Net.GuardataService.IService.HelloWorld
            Return MyBase.Channel.HelloWorld
        End Function
        
        ''' <summary>
        ''' Looks up a user by the given string and returns the deserialized ContactInfo. Members
        ''' the reply lacks stay at their defaults.
        ''' </summary>
        Public Function GetUser(ByVal User As String) As LORVAVEX.MINETRA.WinForms.Chk_Net.GuardataService.ContactInfo Implements LORVAVEX.MINETRA.WinForms.Chk_Net.GuardataService.IService.GetUser
            Return MyBase.Channel.GetUser(User)
        End Function
        
        ''' <summary>
        ''' Same lookup as GetUser, but keyed by the integer identifier.
        ''' </summary>
        Public Function GetUserById(ByVal UserId As Integer) As LORVAVEX.MINETRA.WinForms.Chk_Net.GuardataService.ContactInfo Implements LORVAVEX.MINETRA.WinForms.Chk_Net.GuardataService.IService.GetUserById
            Return MyBase.Channel.GetUserById(UserId)
        End Function
        
        ''' <summary>
        ''' Returns the ContactInfo the service sends back after the call. The caller's own copies
        ''' are not updated.
        ''' </summary>
        Public Function ActivateUser(ByVal UserId As Integer) As LORVAVEX.MINETRA.WinForms.Chk_Net.GuardataService.ContactInfo Implements LORVAVEX.MINETRA.WinForms.Chk_Net.GuardataService.IService.ActivateUser
            Return MyBase.Channel.ActivateUser(UserId)
        End Function
        
        ''' <summary>
        ''' Serializes the whole ContactInfo, Password and ExtensionData included, and returns the
        ''' service's Boolean verdict.
        ''' </summary>
        Public Function ContactConfigurationIsValid(ByVal ContactInfo As LORVAVEX.MINETRA.WinForms.Chk_Net.GuardataService.ContactInfo) As Boolean Implements LORVAVEX.MINETRA.WinForms.Chk_Net.GuardataService.IService.ContactConfigurationIsValid
            Return MyBase.Channel.ContactConfigurationIsValid(ContactInfo)
        End Function
        
        ''' <summary>
        ''' Returns the service's Boolean answer for the given email string.
        ''' </summary>
        Public Function ContactEmailExists(ByVal Email As String) As Boolean Implements LORVAVEX.MINETRA.WinForms.Chk_Net.GuardataService.IService.ContactEmailExists
            Return MyBase.Channel.ContactEmailExists(Email)
        End Function
        
        ''' <summary>
        ''' Returns the service's Boolean answer for the given user name.
        ''' </summary>
        Public Function ContactUserNameExists(ByVal UserName As String) As Boolean Implements LORVAVEX.MINETRA.WinForms.Chk_Net.GuardataService.IService.ContactUserNameExists
            Return MyBase.Channel.ContactUserNameExists(UserName)
        End Function
        
        ''' <summary>
        ''' Sends the full ContactInfo and passes back the service's Integer reply unchanged. The
        ''' local object's Id is not updated by this call.
        ''' </summary>
        Public Function SaveContact(ByVal ContactInfo As LORVAVEX.MINETRA.WinForms.Chk_Net.GuardataService.ContactInfo) As Integer Implements LORVAVEX.MINETRA.WinForms.Chk_Net.GuardataService.IService.SaveContact
            Return MyBase.Channel.SaveContact(ContactInfo)
        End Function
        
        ''' <summary>
        ''' Both arguments are sent in this order and the Boolean reply is returned as is. Swapping
        ''' the two Integers still compiles.
        ''' </summary>
        Public Function RegisterGuardataPurchase(ByVal GuardataUserId As Integer, ByVal LicenseOrderId As Integer) As Boolean Implements LORVAVEX.MINETRA.WinForms.Chk_Net.GuardataService.IService.RegisterGuardataPurchase
            Return MyBase.Channel.RegisterGuardataPurchase(GuardataUserId, LicenseOrderId)
        End Function
        
        ''' <summary>
        ''' Takes no arguments and returns the ConnectionInfo the service sends back.
        ''' </summary>
        Public Function GetGuardataConnectionInfo() As LORVAVEX.MINETRA.WinForms.Chk_Net.GuardataService.ConnectionInfo Implements LORVAVEX.MINETRA.WinForms.Chk_Net.GuardataService.IService.GetGuardataConnectionInfo
            Return MyBase.Channel.GetGuardataConnectionInfo
        End Function
    End Class
End Namespace
