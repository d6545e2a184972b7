Option Strict On
Option Explicit On

Namespace LicenseService
    
    ''' <summary>
    ''' Holds one library record that XmlSerializer maps to and from XML elements in the namespace
    ''' set by XmlType. Each property reads or writes its backing field with no checks, so any
    ''' value, including a Nothing string, passes through unchanged. DebuggerStepThrough makes the
    ''' debugger step over these trivial accessors.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3062.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class CLS_LibraryInfo
        Inherits Object
        
        ''' <summary>
        ''' When the Id element is missing, the field stays at its default of 0.
        ''' </summary>
        Private idField As Integer
        
        ''' <summary>
        ''' A missing Name element leaves this field at its default of Nothing, while an empty
        ''' element gives an empty string, so callers that treat both as blank must test for both.
        ''' </summary>
        Private nameField As String
        
        ''' <summary>
        ''' Follows the same rule as Name: Nothing when the element is absent, an empty string when
        ''' the element is present but empty.
        ''' </summary>
        Private descriptionField As String
        
        ''' <summary>
        ''' XmlSerializer handles only public properties that can be both read and written, so this
        ''' setter must stay for Id to be filled on deserialization.
        ''' </summary>
        Public Property Id() As Integer
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
            End Set
        End Property
        
        Public Property Name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property
        
        Public Property Description() As String
            Get
                Return Me.descriptionField
            End Get
            Set
                Me.descriptionField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Holds one project record in the same XML-mapped shape as CLS_LibraryInfo, with plain
    ''' accessors over private fields and no validation of name, price or comment.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3062.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class CLS_ProjectInfo
        Inherits Object
        
        ''' <summary>
        ''' Integer limits Id to 2,147,483,647, the bound that matters when a Long IdProyecto from
        ''' CLS_CFDIInfo is converted into it.
        ''' </summary>
        Private idField As Integer
        
        Private nameField As String
        
        ''' <summary>
        ''' Decimal keeps decimal fractions exact. For example, 0.10 + 0.20 gives exactly 0.30,
        ''' where Double would not.
        ''' </summary>
        Private priceField As Decimal
        
        ''' <summary>
        ''' Free text with no length or content limit here, and Nothing when the element is missing.
        ''' </summary>
        Private commentField As String
        
        Public Property Id() As Integer
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
            End Set
        End Property
        
        Public Property Name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property
        
        ''' <summary>
        ''' XmlSerializer writes the Decimal with a period as the separator whatever the machine's
        ''' culture, so a price of 1234.5 travels as text that parses the same on both ends.
        ''' </summary>
        Public Property Price() As Decimal
            Get
                Return Me.priceField
            End Get
            Set
                Me.priceField = value
            End Set
        End Property
        
        Public Property Comment() As String
            Get
                Return Me.commentField
            End Get
            Set
                Me.commentField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Carries one invoice record: paired issuer and receiver fields, series and folio, type,
    ''' stamping date, UUID, the three amounts, the invoice XML as text, and the license and project
    ''' it belongs to. Every accessor stores exactly what it is given. Nothing here checks that the
    ''' fields agree with each other or with the content of CFDXML.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3062.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class CLS_CFDIInfo
        Inherits Object
        
        ''' <summary>
        ''' Held as plain String with no format or length check, so any text a caller assigns is
        ''' serialized as is.
        ''' </summary>
        Private emisorRfcField As String
        
        ''' <summary>
        ''' Stays Nothing when the element is absent.
        ''' </summary>
        Private emisorRazonSocialField As String
        
        ''' <summary>
        ''' Gets the same treatment as EmisorRfc: no check on format or length.
        ''' </summary>
        Private receptorRfcField As String
        
        ''' <summary>
        ''' Stays Nothing when the element is absent.
        ''' </summary>
        Private receptorRazonSocialField As String
        
        ''' <summary>
        ''' Serie and Folio are separate fields, and no code here joins them or checks that the pair
        ''' is unique.
        ''' </summary>
        Private serieField As String
        
        ''' <summary>
        ''' Folio is a plain Integer. A missing element reads as 0, the same as a real folio of 0.
        ''' </summary>
        Private folioField As Integer
        
        ''' <summary>
        ''' Plain String, so any value is accepted rather than a fixed set of types.
        ''' </summary>
        Private tipoComprobanteField As String
        
        ''' <summary>
        ''' FechaTimbrado is not nullable. If the element is absent, it stays Date.MinValue instead
        ''' of becoming Nothing.
        ''' </summary>
        Private fechaTimbradoField As Date
        
        ''' <summary>
        ''' Kept as String instead of Guid, so text that is not a valid GUID is stored and
        ''' serialized without error.
        ''' </summary>
        Private uUIDField As String
        
        ''' <summary>
        ''' Subtotal, Iva and Total are stored independently, and nothing here derives one from the
        ''' others. Setting Subtotal 100.00 and Iva 16.00 leaves Total at 0 until it is assigned.
        ''' </summary>
        Private subtotalField As Decimal
        
        ''' <summary>
        ''' Set independently of Subtotal, so nothing here ties Iva to any rate.
        ''' </summary>
        Private ivaField As Decimal
        
        ''' <summary>
        ''' Because all three amounts are Decimal, a caller checking Total against Subtotal plus Iva
        ''' gets an exact comparison with no rounding tolerance needed.
        ''' </summary>
        Private totalField As Decimal
        
        ''' <summary>
        ''' The invoice XML travels as string content. XmlSerializer escapes its markup, so "&lt;"
        ''' is sent as "&amp;lt;" and restored on reading.
        ''' </summary>
        Private cFDXMLField As String
        
        ''' <summary>
        ''' IdLicencia and IdProyecto are Long, while CLS_ProjectInfo.Id is Integer. Under Option
        ''' Strict, moving one into the other needs CInt, which throws OverflowException above
        ''' 2,147,483,647.
        ''' </summary>
        Private idLicenciaField As Long
        
        ''' <summary>
        ''' Long, like IdLicencia, so it holds values that CLS_ProjectInfo.Id cannot.
        ''' </summary>
        Private idProyectoField As Long
        
        Public Property EmisorRfc() As String
            Get
                Return Me.emisorRfcField
            End Get
            Set
                Me.emisorRfcField = value
            End Set
        End Property
        
        Public Property EmisorRazonSocial() As String
            Get
                Return Me.emisorRazonSocialField
            End Get
            Set
                Me.emisorRazonSocialField = value
            End Set
        End Property
        
        Public Property ReceptorRfc() As String
            Get
                Return Me.receptorRfcField
            End Get
            Set
                Me.receptorRfcField = value
            End Set
        End Property
        
        Public Property ReceptorRazonSocial() As String
            Get
                Return Me.receptorRazonSocialField
            End Get
            Set
                Me.receptorRazonSocialField = value
            End Set
        End Property
        
        Public Property Serie() As String
            Get
                Return Me.serieField
            End Get
            Set
                Me.serieField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Reading 0 back cannot tell a missing folio from a real folio of 0.
        ''' </summary>
        Public Property Folio() As Integer
            Get
                Return Me.folioField
            End Get
            Set
                Me.folioField = value
            End Set
        End Property
        
        Public Property TipoComprobante() As String
            Get
                Return Me.tipoComprobanteField
            End Get
            Set
                Me.tipoComprobanteField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The Kind of the assigned Date decides how XmlSerializer writes it: a local value carries
        ''' a time-zone offset, an unspecified one carries none, and the reader may then interpret
        ''' the instant differently.
        ''' </summary>
        Public Property FechaTimbrado() As Date
            Get
                Return Me.fechaTimbradoField
            End Get
            Set
                Me.fechaTimbradoField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Any string assigned here is returned unchanged, with no normalizing of case or braces.
        ''' </summary>
        Public Property UUID() As String
            Get
                Return Me.uUIDField
            End Get
            Set
                Me.uUIDField = value
            End Set
        End Property
        
        Public Property Subtotal() As Decimal
            Get
                Return Me.subtotalField
            End Get
            Set
                Me.subtotalField = value
            End Set
        End Property
        
        Public Property Iva() As Decimal
            Get
                Return Me.ivaField
            End Get
            Set
                Me.ivaField = value
            End Set
        End Property
        
        Public Property Total() As Decimal
            Get
                Return Me.totalField
            End Get
            Set
                Me.totalField = value
            End Set
        End Property
        
        ''' <summary>
        ''' No size limit applies here, so the whole document is held in memory and sent in a single
        ''' message.
        ''' </summary>
        Public Property CFDXML() As String
            Get
                Return Me.cFDXMLField
            End Get
            Set
                Me.cFDXMLField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The setter takes any Long, including zero and negative values.
        ''' </summary>
        Public Property IdLicencia() As Long
            Get
                Return Me.idLicenciaField
            End Get
            Set
                Me.idLicenciaField = value
            End Set
        End Property
        
        Public Property IdProyecto() As Long
            Get
                Return Me.idProyectoField
            End Get
            Set
                Me.idProyectoField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' results holds the values produced by the asynchronous call, and Result reads only element 0.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class HelloWorldCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' The constructor stores the array reference it receives without copying it, so Result
        ''' reads whatever element 0 holds at the time Result is called.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend restricts construction to this assembly, where the asynchronous completion path
        ''' builds the arguments.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' The base class stores the error, the cancelled flag and userState, and
            ' RaiseExceptionIfNecessary later checks them. userState lets a handler tell apart
            ' several calls that are outstanding at once.
            MyBase.New(exception, cancelled, userState)
            ' Result indexes this array only after RaiseExceptionIfNecessary passes, so on a
            ' failed or cancelled call the array is never read.
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                ' When the call was cancelled, this throws InvalidOperationException. When it
                ' failed, it throws TargetInvocationException with Error as the inner exception.
                ' Check Cancelled and Error before reading Result.
                Me.RaiseExceptionIfNecessary
                ' CType leaves Nothing as Nothing for a String.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Reports the end of an asynchronous call whose single result is a DataTable. Callers check
    ''' Error and Cancelled before reading Result.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class GetClientTableForLicenseCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' Friend, as in the other argument classes, so only code in this assembly creates
        ''' instances.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Reading this property rethrows any stored failure before the cast is attempted.
        ''' </summary>
        Public ReadOnly Property Result() As System.Data.DataTable
            Get
                Me.RaiseExceptionIfNecessary
                ' A Nothing in results(0) comes back as a Nothing DataTable, so callers test for
                ' it before reading rows.
                Return CType(Me.results(0),System.Data.DataTable)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Same shape as the other DataTable argument classes: one stored results array, and a typed
    ''' Result over its first element.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class GetProjectTableForSerialCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' The base constructor runs first, so Cancelled and Error are set before results is
        ''' stored.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' CType to DataTable is a reference conversion: if element 0 holds some other type, this
        ''' property throws InvalidCastException instead of returning Nothing.
        ''' </summary>
        Public ReadOnly Property Result() As System.Data.DataTable
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),System.Data.DataTable)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' A third DataTable variant that differs from the others only in its name.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class GetSerialTableCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As System.Data.DataTable
            Get
                ' Throws before the cast when the call failed or was cancelled.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),System.Data.DataTable)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Another DataTable-returning variant with the same guard-then-cast Result.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class GetProjectAllInfoTableCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As System.Data.DataTable
            Get
                ' This guard must come before the cast, or a cancelled call would surface as a
                ' cast error instead of the real cause.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),System.Data.DataTable)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Wraps a call whose result is an Integer, with the same construction and guard as the
    ''' DataTable variants.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class GetProjectDatabaseUsesCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' CType from Object to Integer uses Visual Basic's runtime conversion. A boxed Integer 5
        ''' gives 5, a string "42" is parsed to 42, and text that is not numeric throws
        ''' InvalidCastException.
        ''' </summary>
        Public ReadOnly Property Result() As Integer
            Get
                Me.RaiseExceptionIfNecessary
                ' CType turns Nothing into 0 for Integer. An empty result therefore reads as 0
                ' instead of throwing.
                Return CType(Me.results(0),Integer)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Wraps a call whose result is an Integer, with the same construction as
    ''' GetProjectDatabaseUsesCompletedEventArgs.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class CreateProjectCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Reading this property on a failed call throws instead of returning a number.
        ''' </summary>
        Public ReadOnly Property Result() As Integer
            Get
                Me.RaiseExceptionIfNecessary
                ' The same conversion applies here: a Nothing result reads as 0.
                Return CType(Me.results(0),Integer)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Wraps a call that returns a Boolean. The next comment below explains how a missing result
    ''' reads.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class DeleteProjectCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' The guard runs first, so an error surfaces as an exception instead of as False.
        ''' </summary>
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                ' CType turns Nothing into False for Boolean, so an empty result looks the same as
                ' a real False.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Wraps a call that returns a Boolean, built and read the same way as
    ''' DeleteProjectCompletedEventArgs.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class ExisteCFDICompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' A failed or cancelled call throws here rather than reading as False, so a handler that
        ''' reaches the return gets the reply value.
        ''' </summary>
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                ' An empty result reads False here as well, the same as a reply meaning the record
                ' does not exist.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class
End Namespace
