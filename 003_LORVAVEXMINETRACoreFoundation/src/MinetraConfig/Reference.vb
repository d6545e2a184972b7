' Defines the data contract for mail-server settings and a WCF client that fetches them.
' ServiceClient.GetEmail and GetEmailAsync pass a code and a license string through the ClientBase
' channel and get back a CLS_Email_Info holding server, port, SSL flag, credentials, address and
' description. Each property setter stores the value and raises PropertyChanged only when the
' value differs from the stored one. ExtensionData keeps contract members the receiving side does
' not recognise, so they can be written back out. Since ServiceClient declares no constructor, it
' gets an implicit parameterless one that calls ClientBase's default constructor, which reads the
' endpoint from application configuration.
Imports System.Runtime.Serialization

Namespace MinetraConfig
    
    ''' <summary>
    ''' The explicit contract Name and Namespace fix the wire identity, so renaming the VB class
    ''' does not change what the DataContractSerializer reads or writes. SerializableAttribute also
    ''' lets the class go through the runtime formatters.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="CLS_Email_Info", [Namespace]:="http://schemas.datacontract.org/2004/07/MinetraConfigCore.EntityObjects"),  _
     System.SerializableAttribute()>  _
    Public Class CLS_Email_Info
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' This field is NonSerialized, so the runtime formatters skip it. It only carries data
        ''' that the DataContractSerializer gathered and did not recognise.
        ''' </summary>
        <System.NonSerializedAttribute(),  _
         System.Diagnostics.DebuggerBrowsableAttribute(System.Diagnostics.DebuggerBrowsableState.Never)>  _
        Private serializationDataField As System.Runtime.Serialization.ExtensionDataObject
        
        ''' <summary>
        ''' OptionalField lets a runtime-formatter payload that lacks this field still deserialize,
        ''' leaving the field at its default (Nothing here, 0 for Id, False for SSL).
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private CodeField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private DescriptionField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private EmailField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private IdField As Integer
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private NameField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private PasswordField As String
        
        ''' <summary>
        ''' The port is a Double, so a value such as 587 is held as 587.0. Callers that need an
        ''' integer port must convert it themselves.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private PortField As Double
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private SSLField As Boolean
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ServerField As String
        
        ''' <summary>
        ''' The DataContractSerializer fills this with unknown members on read and emits them again
        ''' on write. Replacing it with Nothing discards them.
        ''' </summary>
        <Global.System.ComponentModel.BrowsableAttribute(false)>  _
        Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
            Get
                Return Me.serializationDataField
            End Get
            Set
                Me.serializationDataField = value
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Code() As String
            Get
                Return Me.CodeField
            End Get
            Set
                ' Strings are compared by reference, not by content. Assigning the same instance,
                ' or Nothing when the field is already Nothing, raises no event. An equal but
                ' separately built string does raise one.
                If (Object.ReferenceEquals(Me.CodeField, value) <> true) Then
                    Me.CodeField = value
                    ' The property name that listeners receive in PropertyChangedEventArgs is
                    ' whatever string mb.a returns for this argument. Each property passes its own
                    ' argument.
                    Me.RaisePropertyChanged(mb.a(-2026298754))
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Description() As String
            Get
                Return Me.DescriptionField
            End Get
            Set
                If (Object.ReferenceEquals(Me.DescriptionField, value) <> true) Then
                    Me.DescriptionField = value
                    Me.RaisePropertyChanged(mb.a(-2026298936))
                End If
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
                    Me.RaisePropertyChanged(mb.a(-2026282663))
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Id() As Integer
            Get
                Return Me.IdField
            End Get
            Set
                ' Value-type properties compare with Equals, so setting Id to its current value,
                ' for example 5 then 5 again, raises nothing.
                If (Me.IdField.Equals(value) <> true) Then
                    Me.IdField = value
                    Me.RaisePropertyChanged(mb.a(-2026282675))
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Name() As String
            Get
                Return Me.NameField
            End Get
            Set
                If (Object.ReferenceEquals(Me.NameField, value) <> true) Then
                    Me.NameField = value
                    Me.RaisePropertyChanged(mb.a(-2026299006))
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
                    Me.RaisePropertyChanged(mb.a(-2026282684))
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property Port() As Double
            Get
                Return Me.PortField
            End Get
            Set
                ' Double.Equals treats NaN as equal to NaN, so assigning NaN twice raises one
                ' event, not two. Assigning 25 and then 25.0 raises only the first event.
                If (Me.PortField.Equals(value) <> true) Then
                    Me.PortField = value
                    Me.RaisePropertyChanged(mb.a(-2026299032))
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute()>  _
        Public Property SSL() As Boolean
            Get
                Return Me.SSLField
            End Get
            Set
                If (Me.SSLField.Equals(value) <> true) Then
                    Me.SSLField = value
                    Me.RaisePropertyChanged(mb.a(-2026282635))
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
                    Me.RaisePropertyChanged(mb.a(-2026299091))
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' With no subscribers, RaiseEvent does nothing. Handlers run synchronously on the thread
        ''' that called the setter.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    Public Class ServiceClient
        Inherits System.ServiceModel.ClientBase(Of LORVAVEX.MINETRA.CoreFoundation.MinetraConfig.IService)
        Implements LORVAVEX.MINETRA.CoreFoundation.MinetraConfig.IService
        
        ''' <summary>
        ''' Blocking call: the result is whatever the channel returns, and communication or fault
        ''' errors propagate from the channel as exceptions.
        ''' </summary>
        Public Function GetEmail(ByVal code As String, ByVal license As String) As LORVAVEX.MINETRA.CoreFoundation.MinetraConfig.CLS_Email_Info Implements LORVAVEX.MINETRA.CoreFoundation.MinetraConfig.IService.GetEmail
            Return MyBase.Channel.GetEmail(code, license)
        End Function
        
        ''' <summary>
        ''' Returns the channel's task without awaiting it, so exceptions surface when the caller
        ''' awaits or reads the task's result.
        ''' </summary>
        Public Function GetEmailAsync(ByVal code As String, ByVal license As String) As System.Threading.Tasks.Task(Of LORVAVEX.MINETRA.CoreFoundation.MinetraConfig.CLS_Email_Info) Implements LORVAVEX.MINETRA.CoreFoundation.MinetraConfig.IService.GetEmailAsync
            Return MyBase.Channel.GetEmailAsync(code, license)
        End Function
    End Class
End Namespace
