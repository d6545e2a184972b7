' Provides XmlSerializer types for a SOAP license service: a header that carries credentials, plus
' records that describe a client, a folio movement and a license. AuthSoapHd derives from
' SoapHeader, so a web-service client can attach it to requests as a header element. Every other
' property is a bare getter and setter with no validation and no change notification, so
' consistency between fields is up to the code that fills them. When XmlSerializer writes these
' classes, value-typed members (Integer, Single, Date, Boolean and the enums) are always written,
' even when never set, because no Specified companions exist. String members left at Nothing are
' left out of the XML.
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace MinetraLicenseService
    
    ''' <summary>
    ''' This is the root element of the SOAP header, and IsNullable false means no xsi:nil form is
    ''' written for it. Its UserName and Password are serialized as child elements of the header.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3761.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/"),  _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://tempuri.org/", IsNullable:=false)>  _
    Public Class AuthSoapHd
        Inherits System.Web.Services.Protocols.SoapHeader
        
        ''' <summary>
        ''' The user name is copied into the header element as text exactly as assigned.
        ''' </summary>
        Private userNameField As String
        
        Private passwordField As String
        
        ''' <summary>
        ''' This holds header attributes that no property maps. It stays Nothing when the incoming
        ''' header carried none.
        ''' </summary>
        Private anyAttrField() As System.Xml.XmlAttribute
        
        Public Property UserName() As String
            Get
                Return Me.userNameField
            End Get
            Set
                Me.userNameField = Value
            End Set
        End Property
        
        Public Property Password() As String
            Get
                Return Me.passwordField
            End Get
            Set
                Me.passwordField = Value
            End Set
        End Property
        
        ''' <summary>
        ''' XmlAnyAttribute collects every unmapped attribute on the header element when reading and
        ''' writes the array back when serializing, so extra attributes survive a round trip.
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
    ''' Describes a client record. ParentId and ClientType are Integer and enum values that are
    ''' always serialized, so a default 0 cannot be told apart from an explicit 0 on the wire.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3761.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class CLS_ClientInfo
        
        Private idField As Integer
        
        Private codeField As String
        
        Private nameField As String
        
        Private addressField As String
        
        Private emailField As String
        
        Private passwordField As String
        
        Private commentsField As String
        
        ''' <summary>
        ''' If CreationDate is never assigned, it serializes as Date.MinValue rather than being
        ''' omitted.
        ''' </summary>
        Private creationDateField As Date
        
        ''' <summary>
        ''' ParentId defaults to 0. Nothing here checks that it refers to an existing client Id.
        ''' </summary>
        Private parentIdField As Integer
        
        ''' <summary>
        ''' The eClientType value is written by its member name under XmlSerializer's enum rules.
        ''' The same enum type also appears on CLS_LicenseInfo.ClientType.
        ''' </summary>
        Private clientTypeField As eClientType
        
        Private phoneNumberField As String
        
        Public Property Id() As Integer
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = Value
            End Set
        End Property
        
        Public Property Code() As String
            Get
                Return Me.codeField
            End Get
            Set
                Me.codeField = Value
            End Set
        End Property
        
        Public Property Name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = Value
            End Set
        End Property
        
        Public Property Address() As String
            Get
                Return Me.addressField
            End Get
            Set
                Me.addressField = Value
            End Set
        End Property
        
        Public Property Email() As String
            Get
                Return Me.emailField
            End Get
            Set
                Me.emailField = Value
            End Set
        End Property
        
        Public Property Password() As String
            Get
                Return Me.passwordField
            End Get
            Set
                Me.passwordField = Value
            End Set
        End Property
        
        Public Property Comments() As String
            Get
                Return Me.commentsField
            End Get
            Set
                Me.commentsField = Value
            End Set
        End Property
        
        Public Property CreationDate() As Date
            Get
                Return Me.creationDateField
            End Get
            Set
                Me.creationDateField = Value
            End Set
        End Property
        
        Public Property ParentId() As Integer
            Get
                Return Me.parentIdField
            End Get
            Set
                Me.parentIdField = Value
            End Set
        End Property
        
        Public Property ClientType() As eClientType
            Get
                Return Me.clientTypeField
            End Get
            Set
                Me.clientTypeField = Value
            End Set
        End Property
        
        Public Property PhoneNumber() As String
            Get
                Return Me.phoneNumberField
            End Get
            Set
                Me.phoneNumberField = Value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Describes one movement record. Cargo and Credito are separate Single amounts, and the
    ''' license and product are given both as numeric ids and as the DescLicencia and DescProducto
    ''' text. Nothing derives one value from another, so the ids and descriptions can disagree if
    ''' callers fill them inconsistently.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3761.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class CLS_FoliosControlInfo
        
        Private idField As Integer
        
        ''' <summary>
        ''' The license id is a Single even though Id is an Integer. Single holds integers exactly
        ''' only up to 16,777,216, so 16,777,217 would be stored as 16,777,216. The same range
        ''' applies to IdProducto and OrderId.
        ''' </summary>
        Private idLicenciaField As Single
        
        Private idProductoField As Single
        
        ''' <summary>
        ''' Single gives about seven significant digits, so an amount such as 12345.678 is stored as
        ''' roughly 12345.68. Credito has the same precision.
        ''' </summary>
        Private cargoField As Single
        
        Private creditoField As Single
        
        ''' <summary>
        ''' Referencia, Origen and UsrMovimiento are free text with no format enforced here.
        ''' </summary>
        Private referenciaField As String
        
        Private origenField As String
        
        Private usrMovimientoField As String
        
        Private orderIdField As Single
        
        Private descLicenciaField As String
        
        Private descProductoField As String
        
        ''' <summary>
        ''' This property is spelled id in lower case, so its XML element is "id" while the other
        ''' classes use "Id". Element names are case-sensitive, so the two are not interchangeable.
        ''' </summary>
        Public Property id() As Integer
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = Value
            End Set
        End Property
        
        Public Property IdLicencia() As Single
            Get
                Return Me.idLicenciaField
            End Get
            Set
                Me.idLicenciaField = Value
            End Set
        End Property
        
        Public Property IdProducto() As Single
            Get
                Return Me.idProductoField
            End Get
            Set
                Me.idProductoField = Value
            End Set
        End Property
        
        Public Property Cargo() As Single
            Get
                Return Me.cargoField
            End Get
            Set
                Me.cargoField = Value
            End Set
        End Property
        
        Public Property Credito() As Single
            Get
                Return Me.creditoField
            End Get
            Set
                Me.creditoField = Value
            End Set
        End Property
        
        Public Property Referencia() As String
            Get
                Return Me.referenciaField
            End Get
            Set
                Me.referenciaField = Value
            End Set
        End Property
        
        Public Property Origen() As String
            Get
                Return Me.origenField
            End Get
            Set
                Me.origenField = Value
            End Set
        End Property
        
        Public Property UsrMovimiento() As String
            Get
                Return Me.usrMovimientoField
            End Get
            Set
                Me.usrMovimientoField = Value
            End Set
        End Property
        
        Public Property OrderId() As Single
            Get
                Return Me.orderIdField
            End Get
            Set
                Me.orderIdField = Value
            End Set
        End Property
        
        Public Property DescLicencia() As String
            Get
                Return Me.descLicenciaField
            End Get
            Set
                Me.descLicenciaField = Value
            End Set
        End Property
        
        Public Property DescProducto() As String
            Get
                Return Me.descProductoField
            End Get
            Set
                Me.descProductoField = Value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Describes a license and its owner. It carries the identity (Id, SerialKey, LicenseKey), the
    ''' owning ClientId, the validity dates, the project and user limits, the status and type enums,
    ''' the recovery fields (SecurityCode, Email, SecretQuestion, SecretAnswer) and flags for
    ''' library and master licenses. The class does not enforce any relation between these fields,
    ''' such as ExpirationDate after CreationDate.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3761.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class CLS_LicenseInfo
        
        Private idField As Integer
        
        Private serialKeyField As String
        
        Private clientIdField As Integer
        
        Private creationDateField As Date
        
        ''' <summary>
        ''' An unset expiration date serializes as Date.MinValue, which compares earlier than any
        ''' real date.
        ''' </summary>
        Private expirationDateField As Date
        
        ''' <summary>
        ''' The maximum counts default to 0 when unset and are not range-checked here, so negative
        ''' values are accepted and serialized.
        ''' </summary>
        Private maximumProjectsField As Integer
        
        Private maximumUsersField As Integer
        
        ''' <summary>
        ''' Status and LicenseType are enums serialized by member name. Their defaults are whichever
        ''' members have the value 0.
        ''' </summary>
        Private statusField As eStatus
        
        Private verificationDateField As Date
        
        Private licenseTypeField As eType
        
        Private licenseKeyField As String
        
        ''' <summary>
        ''' HasNeverBeenUsed defaults to False, so a freshly constructed instance reads as already
        ''' used until a caller sets it.
        ''' </summary>
        Private hasNeverBeenUsedField As Boolean
        
        Private securityCodeField As String
        
        Private emailField As String
        
        Private secretQuestionField As String
        
        Private secretAnswerField As String
        
        ''' <summary>
        ''' IsLibrary and LibraryName are independent. Setting the flag does not require a name, and
        ''' a name does not set the flag.
        ''' </summary>
        Private isLibraryField As Boolean
        
        Private libraryNameField As String
        
        Private commentField As String
        
        Private isMasterField As Boolean
        
        ''' <summary>
        ''' This uses the same eClientType as CLS_ClientInfo.ClientType, so both records can carry
        ''' one client's type, but nothing keeps them in step.
        ''' </summary>
        Private clientTypeField As eClientType
        
        Public Property Id() As Integer
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = Value
            End Set
        End Property
        
        Public Property SerialKey() As String
            Get
                Return Me.serialKeyField
            End Get
            Set
                Me.serialKeyField = Value
            End Set
        End Property
        
        Public Property ClientId() As Integer
            Get
                Return Me.clientIdField
            End Get
            Set
                Me.clientIdField = Value
            End Set
        End Property
        
        Public Property CreationDate() As Date
            Get
                Return Me.creationDateField
            End Get
            Set
                Me.creationDateField = Value
            End Set
        End Property
        
        Public Property ExpirationDate() As Date
            Get
                Return Me.expirationDateField
            End Get
            Set
                Me.expirationDateField = Value
            End Set
        End Property
        
        Public Property MaximumProjects() As Integer
            Get
                Return Me.maximumProjectsField
            End Get
            Set
                Me.maximumProjectsField = Value
            End Set
        End Property
        
        Public Property MaximumUsers() As Integer
            Get
                Return Me.maximumUsersField
            End Get
            Set
                Me.maximumUsersField = Value
            End Set
        End Property
        
        Public Property Status() As eStatus
            Get
                Return Me.statusField
            End Get
            Set
                Me.statusField = Value
            End Set
        End Property
        
        Public Property VerificationDate() As Date
            Get
                Return Me.verificationDateField
            End Get
            Set
                Me.verificationDateField = Value
            End Set
        End Property
        
        Public Property LicenseType() As eType
            Get
                Return Me.licenseTypeField
            End Get
            Set
                Me.licenseTypeField = Value
            End Set
        End Property
        
        Public Property LicenseKey() As String
            Get
                Return Me.licenseKeyField
            End Get
            Set
                Me.licenseKeyField = Value
            End Set
        End Property
        
        Public Property HasNeverBeenUsed() As Boolean
            Get
                Return Me.hasNeverBeenUsedField
            End Get
            Set
                Me.hasNeverBeenUsedField = Value
            End Set
        End Property
        
        Public Property SecurityCode() As String
            Get
                Return Me.securityCodeField
            End Get
            Set
                Me.securityCodeField = Value
            End Set
        End Property
        
        Public Property Email() As String
            Get
                Return Me.emailField
            End Get
            Set
                Me.emailField = Value
            End Set
        End Property
        
        Public Property SecretQuestion() As String
            Get
                Return Me.secretQuestionField
            End Get
            Set
                Me.secretQuestionField = Value
            End Set
        End Property
        
        Public Property SecretAnswer() As String
            Get
                Return Me.secretAnswerField
            End Get
            Set
                Me.secretAnswerField = Value
            End Set
        End Property
        
        Public Property IsLibrary() As Boolean
            Get
                Return Me.isLibraryField
            End Get
            Set
                Me.isLibraryField = Value
            End Set
        End Property
        
        Public Property LibraryName() As String
            Get
                Return Me.libraryNameField
            End Get
            Set
                Me.libraryNameField = Value
            End Set
        End Property
        
        Public Property Comment() As String
            Get
                Return Me.commentField
            End Get
            Set
                Me.commentField = Value
            End Set
        End Property
        
        Public Property IsMaster() As Boolean
            Get
                Return Me.isMasterField
            End Get
            Set
                Me.isMasterField = Value
            End Set
        End Property
        
        Public Property ClientType() As eClientType
            Get
                Return Me.clientTypeField
            End Get
            Set
                Me.clientTypeField = Value
            End Set
        End Property
    End Class
    
End Namespace
