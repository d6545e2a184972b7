' Defines the data shapes exchanged with a SOAP license service: a credentials header (AuthSoapHd)
' and four record classes (CLS_ClientInfo, CLS_FoliosControlInfo, CLS_LicenseInfo,
' CLS_ProjectInfo). Each record is a set of public read/write properties over private fields with
' no logic. XmlSerializer maps each property to a child element named after it, inside the XML
' namespace declared on every class. AuthSoapHd is carried in the SOAP header, and the record
' classes are plain XML types. Because the wire format follows the property names, their types and
' that namespace, changing any of them breaks agreement with the service.
Option Strict On
Option Explicit On


Namespace MinetraMxLicenseService

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3761.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/"),  _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://tempuri.org/", IsNullable:=false)>  _
    Partial Public Class AuthSoapHd
        Inherits System.Web.Services.Protocols.SoapHeader
        
        ''' <summary>
        ''' Deriving from SoapHeader lets the web-services stack write an instance as an element of
        ''' the SOAP Header instead of the Body. The XmlRoot attribute gives that element the same
        ''' namespace as the record classes.
        ''' </summary>
        Private userNameField As String
        
        Private passwordField As String
        
        Private anyAttrField() As System.Xml.XmlAttribute
        
        Public Property UserName() As String
            Get
                Return Me.userNameField
            End Get
            Set
                ' The setter stores the value as given, with no trimming or validation; an empty
                ' string is sent as an empty element.
                Me.userNameField = value
            End Set
        End Property
        
        Public Property Password() As String
            Get
                Return Me.passwordField
            End Get
            Set
                ' A Nothing password is omitted from the header XML entirely rather than sent
                ' empty, so the receiver sees no Password element at all.
                Me.passwordField = value
            End Set
        End Property
        
        ''' <summary>
        ''' XmlAnyAttribute makes the serializer put every attribute on the header element that
        ''' matches no declared member into this array when reading, and write the array's contents
        ''' back out when writing. Unrecognized attributes therefore survive a round trip; the array
        ''' stays Nothing when there are none.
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

    <System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3761.0"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Partial Public Class CLS_ClientInfo
        
        ''' <summary>
        ''' CLS_ClientInfo has no XmlRoot, so its element name comes from wherever the type is used.
        ''' Unassigned value-type members keep their defaults: 0 for Id and ParentId, Date.MinValue
        ''' for CreationDate.
        ''' </summary>
        Private idField As Integer
        
        ''' <summary>
        ''' String members in these classes default to Nothing. A Nothing string is omitted from the
        ''' XML instead of being written as an empty element, so a receiver sees a missing element,
        ''' not an empty string.
        ''' </summary>
        Private codeField As String
        
        Private nameField As String
        
        Private addressField As String
        
        Private emailField As String
        
        Private passwordField As String
        
        Private commentsField As String
        
        ''' <summary>
        ''' CreationDate stays Date.MinValue when never assigned or when the element is absent from
        ''' incoming XML, so that value cannot be told apart from a real date.
        ''' </summary>
        Private creationDateField As Date
        
        ''' <summary>
        ''' ParentId is a plain Integer; nothing here checks that it refers to an existing client
        ''' record or differs from Id.
        ''' </summary>
        Private parentIdField As Integer
        
        Private clientTypeField As eClientType
        
        Private phoneNumberField As String
        
        Public Property Id() As Integer
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
            End Set
        End Property
        
        Public Property Code() As String
            Get
                Return Me.codeField
            End Get
            Set
                Me.codeField = value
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
        
        Public Property Address() As String
            Get
                Return Me.addressField
            End Get
            Set
                Me.addressField = value
            End Set
        End Property
        
        Public Property Email() As String
            Get
                Return Me.emailField
            End Get
            Set
                Me.emailField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Stored and serialized as ordinary element text, exactly as assigned.
        ''' </summary>
        Public Property Password() As String
            Get
                Return Me.passwordField
            End Get
            Set
                Me.passwordField = value
            End Set
        End Property
        
        Public Property Comments() As String
            Get
                Return Me.commentsField
            End Get
            Set
                Me.commentsField = value
            End Set
        End Property
        
        Public Property CreationDate() As Date
            Get
                Return Me.creationDateField
            End Get
            Set
                Me.creationDateField = value
            End Set
        End Property
        
        Public Property ParentId() As Integer
            Get
                Return Me.parentIdField
            End Get
            Set
                Me.parentIdField = value
            End Set
        End Property
        
        Public Property ClientType() As eClientType
            Get
                Return Me.clientTypeField
            End Get
            Set
                Me.clientTypeField = value
            End Set
        End Property
        
        Public Property PhoneNumber() As String
            Get
                Return Me.phoneNumberField
            End Get
            Set
                Me.phoneNumberField = value
            End Set
        End Property
    End Class

    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3761.0"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Partial Public Class CLS_FoliosControlInfo
        
        ''' <summary>
        ''' Unlike the other records, this key property is named id in lower case. XmlSerializer
        ''' takes element names from property names case-sensitively, so the element is id, not Id.
        ''' </summary>
        Private idField As Integer
        
        ''' <summary>
        ''' IdLicencia, IdProducto, Cargo, Credito and OrderId are Single, which holds whole numbers
        ''' exactly only up to 16,777,216. For example, 16,777,217 assigned here reads back as
        ''' 16,777,216, and an amount such as 0.1 is held as the nearest binary fraction.
        ''' </summary>
        Private idLicenciaField As Single
        
        Private idProductoField As Single
        
        Private cargoField As Single
        
        Private creditoField As Single
        
        ''' <summary>
        ''' Referencia, Origen and UsrMovimiento are free text; nothing here limits their length or
        ''' content.
        ''' </summary>
        Private referenciaField As String
        
        Private origenField As String
        
        Private usrMovimientoField As String
        
        Private orderIdField As Single
        
        ''' <summary>
        ''' DescLicencia and DescProducto are independent strings. Nothing derives them from
        ''' IdLicencia or IdProducto, so they can disagree with those numbers.
        ''' </summary>
        Private descLicenciaField As String
        
        Private descProductoField As String
        
        Public Property id() As Integer
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
            End Set
        End Property
        
        Public Property IdLicencia() As Single
            Get
                Return Me.idLicenciaField
            End Get
            Set
                Me.idLicenciaField = value
            End Set
        End Property
        
        Public Property IdProducto() As Single
            Get
                Return Me.idProductoField
            End Get
            Set
                Me.idProductoField = value
            End Set
        End Property
        
        Public Property Cargo() As Single
            Get
                Return Me.cargoField
            End Get
            Set
                Me.cargoField = value
            End Set
        End Property
        
        Public Property Credito() As Single
            Get
                Return Me.creditoField
            End Get
            Set
                Me.creditoField = value
            End Set
        End Property
        
        Public Property Referencia() As String
            Get
                Return Me.referenciaField
            End Get
            Set
                Me.referenciaField = value
            End Set
        End Property
        
        Public Property Origen() As String
            Get
                Return Me.origenField
            End Get
            Set
                Me.origenField = value
            End Set
        End Property
        
        Public Property UsrMovimiento() As String
            Get
                Return Me.usrMovimientoField
            End Get
            Set
                Me.usrMovimientoField = value
            End Set
        End Property
        
        Public Property OrderId() As Single
            Get
                Return Me.orderIdField
            End Get
            Set
                Me.orderIdField = value
            End Set
        End Property
        
        Public Property DescLicencia() As String
            Get
                Return Me.descLicenciaField
            End Get
            Set
                Me.descLicenciaField = value
            End Set
        End Property
        
        Public Property DescProducto() As String
            Get
                Return Me.descProductoField
            End Get
            Set
                Me.descProductoField = value
            End Set
        End Property
    End Class

    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3761.0"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Partial Public Class CLS_LicenseInfo
        
        ''' <summary>
        ''' Unassigned members of CLS_LicenseInfo keep their type defaults: 0 for Id, ClientId,
        ''' MaximumProjects and MaximumUsers, False for the Boolean flags, Date.MinValue for the
        ''' three dates and Nothing for the strings.
        ''' </summary>
        Private idField As Integer
        
        Private serialKeyField As String
        
        Private clientIdField As Integer
        
        Private creationDateField As Date
        
        ''' <summary>
        ''' An unassigned ExpirationDate is Date.MinValue, which is earlier than any real date. Any
        ''' comparison against the current time will therefore treat it as already past.
        ''' </summary>
        Private expirationDateField As Date
        
        ''' <summary>
        ''' A limit of 0 looks the same whether it was set to 0 or never set, since Integer has no
        ''' empty state here.
        ''' </summary>
        Private maximumProjectsField As Integer
        
        Private maximumUsersField As Integer
        
        Private statusField As eStatus
        
        ''' <summary>
        ''' VerificationDate and CreationDate are separate fields; nothing here orders them or
        ''' checks either against ExpirationDate.
        ''' </summary>
        Private verificationDateField As Date
        
        Private licenseTypeField As eType
        
        Private licenseKeyField As String
        
        ''' <summary>
        ''' Defaults to False, so a record built without setting this flag reads as HasNeverBeenUsed
        ''' = False.
        ''' </summary>
        Private hasNeverBeenUsedField As Boolean
        
        ''' <summary>
        ''' SecurityCode, SecretQuestion and SecretAnswer are held and serialized as plain element
        ''' text exactly as assigned.
        ''' </summary>
        Private securityCodeField As String
        
        Private emailField As String
        
        Private secretQuestionField As String
        
        Private secretAnswerField As String
        
        ''' <summary>
        ''' Nothing ties LibraryName to IsLibrary: either can be set without the other, so readers
        ''' should not assume a name exists when the flag is True.
        ''' </summary>
        Private isLibraryField As Boolean
        
        Private libraryNameField As String
        
        Private commentField As String
        
        ''' <summary>
        ''' Defaults to False.
        ''' </summary>
        Private isMasterField As Boolean
        
        ''' <summary>
        ''' The same ClientType member appears on CLS_ClientInfo. The two copies are stored
        ''' separately and nothing here keeps them in step.
        ''' </summary>
        Private clientTypeField As eClientType
        
        Public Property Id() As Integer
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
            End Set
        End Property
        
        Public Property SerialKey() As String
            Get
                Return Me.serialKeyField
            End Get
            Set
                Me.serialKeyField = value
            End Set
        End Property
        
        Public Property ClientId() As Integer
            Get
                Return Me.clientIdField
            End Get
            Set
                Me.clientIdField = value
            End Set
        End Property
        
        Public Property CreationDate() As Date
            Get
                Return Me.creationDateField
            End Get
            Set
                Me.creationDateField = value
            End Set
        End Property
        
        Public Property ExpirationDate() As Date
            Get
                Return Me.expirationDateField
            End Get
            Set
                Me.expirationDateField = value
            End Set
        End Property
        
        Public Property MaximumProjects() As Integer
            Get
                Return Me.maximumProjectsField
            End Get
            Set
                Me.maximumProjectsField = value
            End Set
        End Property
        
        Public Property MaximumUsers() As Integer
            Get
                Return Me.maximumUsersField
            End Get
            Set
                Me.maximumUsersField = value
            End Set
        End Property
        
        Public Property Status() As eStatus
            Get
                Return Me.statusField
            End Get
            Set
                Me.statusField = value
            End Set
        End Property
        
        Public Property VerificationDate() As Date
            Get
                Return Me.verificationDateField
            End Get
            Set
                Me.verificationDateField = value
            End Set
        End Property
        
        Public Property LicenseType() As eType
            Get
                Return Me.licenseTypeField
            End Get
            Set
                Me.licenseTypeField = value
            End Set
        End Property
        
        Public Property LicenseKey() As String
            Get
                Return Me.licenseKeyField
            End Get
            Set
                Me.licenseKeyField = value
            End Set
        End Property
        
        Public Property HasNeverBeenUsed() As Boolean
            Get
                Return Me.hasNeverBeenUsedField
            End Get
            Set
                Me.hasNeverBeenUsedField = value
            End Set
        End Property
        
        Public Property SecurityCode() As String
            Get
                Return Me.securityCodeField
            End Get
            Set
                Me.securityCodeField = value
            End Set
        End Property
        
        Public Property Email() As String
            Get
                Return Me.emailField
            End Get
            Set
                Me.emailField = value
            End Set
        End Property
        
        Public Property SecretQuestion() As String
            Get
                Return Me.secretQuestionField
            End Get
            Set
                Me.secretQuestionField = value
            End Set
        End Property
        
        Public Property SecretAnswer() As String
            Get
                Return Me.secretAnswerField
            End Get
            Set
                Me.secretAnswerField = value
            End Set
        End Property
        
        Public Property IsLibrary() As Boolean
            Get
                Return Me.isLibraryField
            End Get
            Set
                Me.isLibraryField = value
            End Set
        End Property
        
        Public Property LibraryName() As String
            Get
                Return Me.libraryNameField
            End Get
            Set
                Me.libraryNameField = value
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
        
        Public Property IsMaster() As Boolean
            Get
                Return Me.isMasterField
            End Get
            Set
                Me.isMasterField = value
            End Set
        End Property
        
        Public Property ClientType() As eClientType
            Get
                Return Me.clientTypeField
            End Get
            Set
                Me.clientTypeField = value
            End Set
        End Property
    End Class

    <System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3761.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Partial Public Class CLS_ProjectInfo
        
        ''' <summary>
        ''' CLS_ProjectInfo holds three parallel sets of settings, one per prefix (Password,
        ''' Estuder, Ebook), and each set has a server, database, user and password member. All
        ''' twelve are independent strings, and nothing here keeps a set complete or consistent.
        ''' </summary>
        Private idField As Integer
        
        Private clientIdField As Integer
        
        Private passwordServerField As String
        
        Private estuderServerField As String
        
        Private ebookServerField As String
        
        Private passwordDatabaseField As String
        
        ''' <summary>
        ''' Its XML element carries this exact spelling. Renaming the property would rename the
        ''' element, and the value would no longer be read from incoming data.
        ''' </summary>
        Private estuderDatabsaseField As String
        
        Private ebookDatabaseField As String
        
        Private passwordUserField As String
        
        Private estuderUserField As String
        
        Private ebookUserField As String
        
        Private passwordPasswordField As String
        
        Private estuderPasswordField As String
        
        Private ebookPasswordField As String
        
        Private configurationNameField As String
        
        ''' <summary>
        ''' Stays Date.MinValue when never assigned or absent from incoming XML.
        ''' </summary>
        Private creationDateField As Date
        
        ''' <summary>
        ''' LicenseId is an Integer, while LicenseObjectId below is a String. They are separate
        ''' members, and neither is derived from the other.
        ''' </summary>
        Private licenseIdField As Integer
        
        Private commentField As String
        
        Private projectCodeField As String
        
        ''' <summary>
        ''' LibraryCategory defaults to 0 and is not checked against any list of categories.
        ''' </summary>
        Private libraryCategoryField As Integer
        
        ''' <summary>
        ''' Decimal keeps base-10 amounts exact, so 19.99 round-trips unchanged, unlike the Single
        ''' amounts in CLS_FoliosControlInfo. It defaults to 0.
        ''' </summary>
        Private libraryPriceField As Decimal
        
        Private libraryNameField As String
        
        ''' <summary>
        ''' Held as text and never parsed here, so any format the caller supplies passes through
        ''' unchanged.
        ''' </summary>
        Private productVersionField As String
        
        Private licenseObjectIdField As String
        
        ''' <summary>
        ''' CLS_LicenseInfo also has a SerialKey. The two are stored separately and nothing here
        ''' checks that they match.
        ''' </summary>
        Private serialKeyField As String
        
        Public Property Id() As Integer
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
            End Set
        End Property
        
        Public Property ClientId() As Integer
            Get
                Return Me.clientIdField
            End Get
            Set
                Me.clientIdField = value
            End Set
        End Property
        
        Public Property PasswordServer() As String
            Get
                Return Me.passwordServerField
            End Get
            Set
                Me.passwordServerField = value
            End Set
        End Property
        
        Public Property EstuderServer() As String
            Get
                Return Me.estuderServerField
            End Get
            Set
                Me.estuderServerField = value
            End Set
        End Property
        
        Public Property EbookServer() As String
            Get
                Return Me.ebookServerField
            End Get
            Set
                Me.ebookServerField = value
            End Set
        End Property
        
        Public Property PasswordDatabase() As String
            Get
                Return Me.passwordDatabaseField
            End Get
            Set
                Me.passwordDatabaseField = value
            End Set
        End Property
        
        Public Property EstuderDatabsase() As String
            Get
                Return Me.estuderDatabsaseField
            End Get
            Set
                Me.estuderDatabsaseField = value
            End Set
        End Property
        
        Public Property EbookDatabase() As String
            Get
                Return Me.ebookDatabaseField
            End Get
            Set
                Me.ebookDatabaseField = value
            End Set
        End Property
        
        Public Property PasswordUser() As String
            Get
                Return Me.passwordUserField
            End Get
            Set
                Me.passwordUserField = value
            End Set
        End Property
        
        Public Property EstuderUser() As String
            Get
                Return Me.estuderUserField
            End Get
            Set
                Me.estuderUserField = value
            End Set
        End Property
        
        Public Property EbookUser() As String
            Get
                Return Me.ebookUserField
            End Get
            Set
                Me.ebookUserField = value
            End Set
        End Property
        
        Public Property PasswordPassword() As String
            Get
                Return Me.passwordPasswordField
            End Get
            Set
                Me.passwordPasswordField = value
            End Set
        End Property
        
        Public Property EstuderPassword() As String
            Get
                Return Me.estuderPasswordField
            End Get
            Set
                Me.estuderPasswordField = value
            End Set
        End Property
        
        Public Property EbookPassword() As String
            Get
                Return Me.ebookPasswordField
            End Get
            Set
                Me.ebookPasswordField = value
            End Set
        End Property
        
        Public Property ConfigurationName() As String
            Get
                Return Me.configurationNameField
            End Get
            Set
                Me.configurationNameField = value
            End Set
        End Property
        
        Public Property CreationDate() As Date
            Get
                Return Me.creationDateField
            End Get
            Set
                Me.creationDateField = value
            End Set
        End Property
        
        Public Property LicenseId() As Integer
            Get
                Return Me.licenseIdField
            End Get
            Set
                Me.licenseIdField = value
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
        
        Public Property ProjectCode() As String
            Get
                Return Me.projectCodeField
            End Get
            Set
                Me.projectCodeField = value
            End Set
        End Property
        
        Public Property LibraryCategory() As Integer
            Get
                Return Me.libraryCategoryField
            End Get
            Set
                Me.libraryCategoryField = value
            End Set
        End Property
        
        Public Property LibraryPrice() As Decimal
            Get
                Return Me.libraryPriceField
            End Get
            Set
                Me.libraryPriceField = value
            End Set
        End Property
        
        Public Property LibraryName() As String
            Get
                Return Me.libraryNameField
            End Get
            Set
                Me.libraryNameField = value
            End Set
        End Property
        
        Public Property ProductVersion() As String
            Get
                Return Me.productVersionField
            End Get
            Set
                Me.productVersionField = value
            End Set
        End Property
        
        Public Property LicenseObjectId() As String
            Get
                Return Me.licenseObjectIdField
            End Get
            Set
                Me.licenseObjectIdField = value
            End Set
        End Property
        
        Public Property SerialKey() As String
            Get
                Return Me.serialKeyField
            End Get
            Set
                Me.serialKeyField = value
            End Set
        End Property
    End Class

End Namespace
