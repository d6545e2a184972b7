' Defines the XML message types and completion arguments used to exchange data with a products web
' service. AuthSoapHd travels as a SOAP header carrying credentials. The CLS_ classes are plain
' property bags that XmlSerializer reads from and writes to XML. The event-argument classes hand
' asynchronous results to completion handlers. CLS_InstalacionInfo nests arrays of CLS_ArchivoInfo
' and CLS_ReglaInfo, while the product and version-history lists arrive as arrays of
' CLS_ProductoInfo and CLS_VersionBoletinInfo. Every data type is bound to the same XML namespace,
' which must match the service's for elements to be recognized, and no member checks the values it
' stores.
Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace ProductsService

    ''' <summary>
    ''' Deriving from SoapHeader lets this class travel in the SOAP envelope header instead of the
    ''' body. IsNullable false stops the serializer from writing an xsi:nil marker for its root
    ''' element.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3761.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/"),  _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://tempuri.org/", IsNullable:=false)>  _
    Public Class AuthSoapHd
        Inherits System.Web.Services.Protocols.SoapHeader

        Private userNameField As String

        ''' <summary>
        ''' UserName and Password are serialized as ordinary child elements of the header, and this
        ''' class applies no encoding or transformation to them.
        ''' </summary>
        Private passwordField As String

        Private anyAttrField() As System.Xml.XmlAttribute

        Public Property UserName() As String
            Get
                Return Me.userNameField
            End Get
            Set
                Me.userNameField = value
            End Set
        End Property

        Public Property Password() As String
            Get
                Return Me.passwordField
            End Get
            Set
                Me.passwordField = value
            End Set
        End Property

        ''' <summary>
        ''' XmlAnyAttribute collects attributes on the header element that match no other member, so
        ''' extra attributes are kept when reading and written back out on output.
        ''' </summary>
        <System.Xml.Serialization.XmlAnyAttributeAttribute()>  _
        Public Property AnyAttr() As System.Xml.XmlAttribute()
            Get
                Return Me.anyAttrField
            End Get
            Set
                Me.anyAttrField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Each instance is one entry of CLS_InstalacionInfo.Archivos. Both strings stay Nothing when
    ''' the matching element is absent from the XML.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3761.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class CLS_ArchivoInfo

        Private nombreField As String

        Private versionField As String

        Public Property Nombre() As String
            Get
                Return Me.nombreField
            End Get
            Set
                Me.nombreField = value
            End Set
        End Property

        Public Property Version() As String
            Get
                Return Me.versionField
            End Get
            Set
                Me.versionField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' This is the single object returned through GetInstalacionCompletedEventArgs. It combines
    ''' text and date fields with two nested arrays.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3761.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class CLS_InstalacionInfo

        Private productoField As String

        Private versionField As String

        ''' <summary>
        ''' Fecha is a value type, so it is never Nothing. If the XML omits it, the field keeps
        ''' Date.MinValue, which callers cannot tell apart from a real value.
        ''' </summary>
        Private fechaField As Date

        Private uRLDescargaField As String

        Private boletinField As String

        Private uRLBoletinField As String

        ''' <summary>
        ''' Neither array is initialized here, so Archivos and Reglas can be Nothing, and callers
        ''' must check them before looping.
        ''' </summary>
        Private archivosField() As CLS_ArchivoInfo

        Private reglasField() As CLS_ReglaInfo

        Public Property Producto() As String
            Get
                Return Me.productoField
            End Get
            Set
                Me.productoField = value
            End Set
        End Property

        Public Property Version() As String
            Get
                Return Me.versionField
            End Get
            Set
                Me.versionField = value
            End Set
        End Property

        Public Property Fecha() As Date
            Get
                Return Me.fechaField
            End Get
            Set
                Me.fechaField = value
            End Set
        End Property

        Public Property URLDescarga() As String
            Get
                Return Me.uRLDescargaField
            End Get
            Set
                Me.uRLDescargaField = value
            End Set
        End Property

        Public Property Boletin() As String
            Get
                Return Me.boletinField
            End Get
            Set
                Me.boletinField = value
            End Set
        End Property

        Public Property URLBoletin() As String
            Get
                Return Me.uRLBoletinField
            End Get
            Set
                Me.uRLBoletinField = value
            End Set
        End Property

        Public Property Archivos() As CLS_ArchivoInfo()
            Get
                Return Me.archivosField
            End Get
            Set
                Me.archivosField = value
            End Set
        End Property

        Public Property Reglas() As CLS_ReglaInfo()
            Get
                Return Me.reglasField
            End Get
            Set
                Me.reglasField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' This is the element type of the arrays returned by both GetLastProducts and GetProductos, so
    ''' a change here alters both results.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3761.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class CLS_ProductoInfo

        Private nombreField As String

        Private versionField As String

        Private descripcionField As String

        Private uRLField As String

        ''' <summary>
        ''' The three Boolean fields in this class default to False, so a flag missing from the XML
        ''' reads as False rather than as unknown.
        ''' </summary>
        Private automaticoField As Boolean

        Private aplicarReglasField As Boolean

        Private eXEField As String

        ''' <summary>
        ''' ImageBase64 is kept as a plain string. Nothing in this class decodes it, so any
        ''' conversion happens in the code that reads it.
        ''' </summary>
        Private imageBase64Field As String

        Private bloqueadaField As Boolean

        Public Property Nombre() As String
            Get
                Return Me.nombreField
            End Get
            Set
                Me.nombreField = value
            End Set
        End Property

        Public Property Version() As String
            Get
                Return Me.versionField
            End Get
            Set
                Me.versionField = value
            End Set
        End Property

        Public Property Descripcion() As String
            Get
                Return Me.descripcionField
            End Get
            Set
                Me.descripcionField = value
            End Set
        End Property

        Public Property URL() As String
            Get
                Return Me.uRLField
            End Get
            Set
                Me.uRLField = value
            End Set
        End Property

        Public Property Automatico() As Boolean
            Get
                Return Me.automaticoField
            End Get
            Set
                Me.automaticoField = value
            End Set
        End Property

        Public Property AplicarReglas() As Boolean
            Get
                Return Me.aplicarReglasField
            End Get
            Set
                Me.aplicarReglasField = value
            End Set
        End Property

        Public Property EXE() As String
            Get
                Return Me.eXEField
            End Get
            Set
                Me.eXEField = value
            End Set
        End Property

        Public Property ImageBase64() As String
            Get
                Return Me.imageBase64Field
            End Get
            Set
                Me.imageBase64Field = value
            End Set
        End Property

        Public Property Bloqueada() As Boolean
            Get
                Return Me.bloqueadaField
            End Get
            Set
                Me.bloqueadaField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Each instance is one entry of CLS_InstalacionInfo.Reglas. Operador, Valor and Parametros are
    ''' free text and are not checked against any allowed set here.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3761.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class CLS_ReglaInfo

        Private operadorField As String

        Private valorField As String

        ''' <summary>
        ''' The Integer values of Accion are not interpreted in this file. An omitted element leaves
        ''' the field at zero.
        ''' </summary>
        Private accionField As Integer

        Private parametrosField As String

        Public Property Operador() As String
            Get
                Return Me.operadorField
            End Get
            Set
                Me.operadorField = value
            End Set
        End Property

        Public Property Valor() As String
            Get
                Return Me.valorField
            End Get
            Set
                Me.valorField = value
            End Set
        End Property

        Public Property Accion() As Integer
            Get
                Return Me.accionField
            End Get
            Set
                Me.accionField = value
            End Set
        End Property

        Public Property Parametros() As String
            Get
                Return Me.parametrosField
            End Get
            Set
                Me.parametrosField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' This class repeats the Version, Fecha, Boletin and URLBoletin fields of CLS_InstalacionInfo
    ''' without the nested arrays, and serves as the element type of the version-history list.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3761.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class CLS_VersionBoletinInfo

        Private versionField As String

        Private fechaField As Date

        Private boletinField As String

        Private uRLBoletinField As String

        Public Property Version() As String
            Get
                Return Me.versionField
            End Get
            Set
                Me.versionField = value
            End Set
        End Property

        Public Property Fecha() As Date
            Get
                Return Me.fechaField
            End Get
            Set
                Me.fechaField = value
            End Set
        End Property

        Public Property Boletin() As String
            Get
                Return Me.boletinField
            End Get
            Set
                Me.boletinField = value
            End Set
        End Property

        Public Property URLBoletin() As String
            Get
                Return Me.uRLBoletinField
            End Get
            Set
                Me.uRLBoletinField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Every completion-argument class below follows one pattern. The constructor passes the error,
    ''' cancellation flag and state to AsyncCompletedEventArgs and keeps the results array, and
    ''' Result reads element zero after checking that state.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")>  _
    Public Class GetHistorialVersionesCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        ''' <summary>
        ''' Friend means only code in this assembly can build these arguments. The array reference
        ''' is kept as passed, without copying, and is never checked for length.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As CLS_VersionBoletinInfo()
            Get
                ' Throws TargetInvocationException wrapping the error for a failed call, or
                ' InvalidOperationException for a cancelled one, so handlers should test Error and
                ' Cancelled before reading Result.
                Me.RaiseExceptionIfNecessary
                ' The array cast throws InvalidCastException if element zero holds another type. A
                ' Nothing element comes back as Nothing, not as an empty array.
                Return CType(Me.results(0),CLS_VersionBoletinInfo())
            End Get
        End Property
    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")>  _
    Public Class GetInstalacionCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As CLS_InstalacionInfo
            Get
                Me.RaiseExceptionIfNecessary
                ' The result is a single object, not an array, so Nothing here means no object
                ' came back rather than an empty list.
                Return CType(Me.results(0),CLS_InstalacionInfo)
            End Get
        End Property
    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")>  _
    Public Class GetLastProductsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' GetLastProducts and GetProductos expose the same result type, so a handler written for
        ''' one can read the other's Result unchanged.
        ''' </summary>
        Public ReadOnly Property Result() As CLS_ProductoInfo()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),CLS_ProductoInfo())
            End Get
        End Property
    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")>  _
    Public Class GetProductosCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As CLS_ProductoInfo()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),CLS_ProductoInfo())
            End Get
        End Property
    End Class

    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")>  _
    Public Class HelloWorldCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' A Nothing element passes through the String cast unchanged, and an empty results
                ' array throws IndexOutOfRangeException at this index.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class

End Namespace
