' Holds the service proxy types: a data-contract class carrying one product check, and a client
' class that passes each IService operation straight to the WCF channel. CLS_ProductCheck_Info is
' sent by SubmitCheck and raises PropertyChanged whenever a setter actually changes a value.
' ServiceClient keeps no state of its own: connection state, credentials and channel lifetime come
' from ClientBase and are handled by the caller, as CLS_StatisticalService does.
Namespace StatisticalService

    ''' <summary>
    ''' The data contract name and namespace must match what the service uses; if they change, the
    ''' serializer treats the members as belonging to a different type.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),
     System.Runtime.Serialization.DataContractAttribute(Name:="CLS_ProductCheck_Info", [Namespace]:="http://schemas.datacontract.org/2004/07/StatisticalServiceCore.EntityObjects"),
     System.SerializableAttribute()>
    Public Class CLS_ProductCheck_Info
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged

        ''' <summary>
        ''' Excluded from binary serialization; the data-contract serializer reaches it through the
        ''' ExtensionData property instead.
        ''' </summary>
        <System.NonSerializedAttribute()>
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject

        ''' <summary>
        ''' OptionalField lets a serialized form that lacks this field still deserialize; any
        ''' missing field keeps its default: Date.MinValue, Nothing or 0.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>
        Private FechaVerificacionField As Date

        <System.Runtime.Serialization.OptionalFieldAttribute()>
        Private HashField As String

        <System.Runtime.Serialization.OptionalFieldAttribute()>
        Private IdField As Integer

        <System.Runtime.Serialization.OptionalFieldAttribute()>
        Private LicenciaMinetraField As String

        <System.Runtime.Serialization.OptionalFieldAttribute()>
        Private LicenciaProductoField As String

        <System.Runtime.Serialization.OptionalFieldAttribute()>
        Private ProductoField As String

        <System.Runtime.Serialization.OptionalFieldAttribute()>
        Private ReferenciaField As String

        ''' <summary>
        ''' Holds data the serializer received but could not map to a member, so that it is written
        ''' back out when the object is sent again.
        ''' </summary>
        Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
            Get
                Return Me.extensionDataField
            End Get
            Set(ByVal value As System.Runtime.Serialization.ExtensionDataObject)
                Me.extensionDataField = value
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute()>
        Public Property FechaVerificacion() As Date
            Get
                Return Me.FechaVerificacionField
            End Get
            Set(ByVal value As Date)
                ' Value-type setters compare with Equals, so assigning the same date again stores
                ' nothing and raises no event.
                If (Me.FechaVerificacionField.Equals(value) <> True) Then
                    Me.FechaVerificacionField = value
                    Me.RaisePropertyChanged("FechaVerificacion")
                End If
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute()>
        Public Property Hash() As String
            Get
                Return Me.HashField
            End Get
            Set(ByVal value As String)
                ' String setters compare references, not text. Setting "A" over a different
                ' instance that also holds "A" stores it and raises PropertyChanged; setting the
                ' very same instance does not.
                If (Object.ReferenceEquals(Me.HashField, value) <> True) Then
                    Me.HashField = value
                    Me.RaisePropertyChanged("Hash")
                End If
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute()>
        Public Property Id() As Integer
            Get
                Return Me.IdField
            End Get
            Set(ByVal value As Integer)
                If (Me.IdField.Equals(value) <> True) Then
                    Me.IdField = value
                    Me.RaisePropertyChanged("Id")
                End If
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute()>
        Public Property LicenciaMinetra() As String
            Get
                Return Me.LicenciaMinetraField
            End Get
            Set(ByVal value As String)
                If (Object.ReferenceEquals(Me.LicenciaMinetraField, value) <> True) Then
                    Me.LicenciaMinetraField = value
                    Me.RaisePropertyChanged("LicenciaMinetra")
                End If
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute()>
        Public Property LicenciaProducto() As String
            Get
                Return Me.LicenciaProductoField
            End Get
            Set(ByVal value As String)
                If (Object.ReferenceEquals(Me.LicenciaProductoField, value) <> True) Then
                    Me.LicenciaProductoField = value
                    Me.RaisePropertyChanged("LicenciaProducto")
                End If
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute()>
        Public Property Producto() As String
            Get
                Return Me.ProductoField
            End Get
            Set(ByVal value As String)
                If (Object.ReferenceEquals(Me.ProductoField, value) <> True) Then
                    Me.ProductoField = value
                    Me.RaisePropertyChanged("Producto")
                End If
            End Set
        End Property

        <System.Runtime.Serialization.DataMemberAttribute()>
        Public Property Referencia() As String
            Get
                Return Me.ReferenciaField
            End Get
            Set(ByVal value As String)
                If (Object.ReferenceEquals(Me.ReferenciaField, value) <> True) Then
                    Me.ReferenciaField = value
                    Me.RaisePropertyChanged("Referencia")
                End If
            End Set
        End Property

        ''' <summary>
        ''' Raising this event when nobody has subscribed does nothing, so setters work without any
        ''' handler attached.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        ''' <summary>
        ''' Called only after a field has changed; the name passed must match the property name
        ''' exactly for bindings to refresh.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>
    Public Class ServiceClient
        Inherits System.ServiceModel.ClientBase(Of IService)
        Implements IService

        Public Function SubmitCheck(ByVal check As CLS_ProductCheck_Info) As Integer Implements IService.SubmitCheck
            Return MyBase.Channel.SubmitCheck(check)
        End Function

        ''' <summary>
        ''' Returns the channel's task as it is, without awaiting it here.
        ''' </summary>
        Public Function SubmitCheckAsync(ByVal check As CLS_ProductCheck_Info) As System.Threading.Tasks.Task(Of Integer) Implements IService.SubmitCheckAsync
            Return MyBase.Channel.SubmitCheckAsync(check)
        End Function

        Public Function GetLastProductVerification(ByVal product_name As String, ByVal hash As String) As Date Implements IService.GetLastProductVerification
            Return MyBase.Channel.GetLastProductVerification(product_name, hash)
        End Function

        Public Function GetLastProductVerificationAsync(ByVal product_name As String, ByVal hash As String) As System.Threading.Tasks.Task(Of Date) Implements IService.GetLastProductVerificationAsync
            Return MyBase.Channel.GetLastProductVerificationAsync(product_name, hash)
        End Function

        ''' <summary>
        ''' The string is passed through unchanged; the meaning of the returned integer array is
        ''' decided by the service.
        ''' </summary>
        Public Function SaveStatistics(ByVal datos As String) As Integer() Implements IService.SaveStatistics
            Return MyBase.Channel.SaveStatistics(datos)
        End Function

        Public Function SaveStatisticsAsync(ByVal datos As String) As System.Threading.Tasks.Task(Of Integer()) Implements IService.SaveStatisticsAsync
            Return MyBase.Channel.SaveStatisticsAsync(datos)
        End Function
    End Class

End Namespace
