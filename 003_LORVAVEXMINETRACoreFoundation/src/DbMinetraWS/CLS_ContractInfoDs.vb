' Defines the records exchanged with an XML web service: license, satellite product, project,
' group membership, SQL connection and super-user data, plus the result wrapper for an
' asynchronous product delete. Each record class keeps private fields behind read/write properties
' with no logic, so whatever a caller or the deserializer assigns is stored unchanged.
' XmlSerializer creates these objects through their implicit parameterless constructor and fills
' the public properties, and the XmlType attribute puts every type in the service's XML namespace,
' which must match the service's namespace for elements to bind. CLS_SuperUserInfo nests an array
' of CLS_RelGroupUserInfo, so a user travels together with its group links.
Namespace DbMinetraWS

''' <summary>
''' One license record as the service sends it. Properties carry no XmlElement attributes, so
''' XmlSerializer uses each property name as the element name; renaming a property here stops that
''' value from binding to the service's element. The Serializable attribute also lets the runtime
''' serializers copy the object through its private fields.
''' </summary>
<System.Serializable()>
<System.Xml.Serialization.XmlType(Namespace:="http://tempuri.org/")>
<System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.8.3761.0")>
<System.Diagnostics.DebuggerStepThrough()>
Public Class CLS_LicenseInfo
    ''' <summary>
    ''' Every backing field below starts at its type default until a setter or the deserializer
    ''' assigns it: 0 for Integer, False for Boolean, Nothing for String, and the minimum Date value
    ''' for Date.
    ''' </summary>
    Private idField As Integer
    Private serialKeyField As String
    Private clientIdField As Integer
    ''' <summary>
    ''' Date is a value type, so an unassigned date holds the minimum Date value rather than
    ''' Nothing, and XmlSerializer still writes it; a reader cannot tell "never set" from that
    ''' value. The same holds for ExpirationDate and VerificationDate.
    ''' </summary>
    Private creationDateField As Date
    Private expirationDateField As Date
    Private maximumProjectsField As Integer
    Private maximumUsersField As Integer
    ''' <summary>
    ''' Enum-typed field. XmlSerializer exchanges enum values by member name, so incoming text that
    ''' names no member of the enum makes deserialization of the whole record fail, not just this
    ''' field.
    ''' </summary>
    Private statusField As eStatus
    Private verificationDateField As Date
    ''' <summary>
    ''' Same enum rule as statusField: the wire text must name a member of eType.
    ''' </summary>
    Private licenseTypeField As eType
    Private licenseKeyField As String
    ''' <summary>
    ''' Boolean value type, so it is always written and reads False when the service omits it.
    ''' </summary>
    Private initialField As Boolean
    ''' <summary>
    ''' The setters for this and the next three strings store what they are given with no trimming,
    ''' hashing or validation, and a Nothing value is simply omitted by XmlSerializer on output.
    ''' </summary>
    Private securityCodeField As String
    Private emailField As String
    Private secretQuestionField As String
    Private secretAnswerField As String
    ''' <summary>
    ''' Paired in meaning with libraryNameField only by name; the class enforces nothing between
    ''' them, so IsLibrary can be True while LibraryName is Nothing.
    ''' </summary>
    Private isLibraryField As Boolean
    Private libraryNameField As String
    Private commentField As String
    Private isMasterField As Boolean
    ''' <summary>
    ''' Integer defaulting to 0; CLS_ProjectInfo carries a field with the same name and type.
    ''' </summary>
    Private consecutivoField As Integer

    ''' <summary>
    ''' Every property in these record classes follows this pattern: the getter returns the backing
    ''' field and the setter overwrites it, so there is no change notification and no range check
    ''' (negative counts, expiration before creation and similar values are accepted as given).
    ''' </summary>
    Public Property Id() As Integer
        Get
            Return Me.idField
        End Get
        Set(ByVal value As Integer)
            Me.idField = value
        End Set
    End Property

    Public Property SerialKey() As String
        Get
            Return Me.serialKeyField
        End Get
        Set(ByVal value As String)
            Me.serialKeyField = value
        End Set
    End Property

    Public Property ClientId() As Integer
        Get
            Return Me.clientIdField
        End Get
        Set(ByVal value As Integer)
            Me.clientIdField = value
        End Set
    End Property

    Public Property CreationDate() As Date
        Get
            Return Me.creationDateField
        End Get
        Set(ByVal value As Date)
            Me.creationDateField = value
        End Set
    End Property

    Public Property ExpirationDate() As Date
        Get
            Return Me.expirationDateField
        End Get
        Set(ByVal value As Date)
            Me.expirationDateField = value
        End Set
    End Property

    ''' <summary>
    ''' No bound is applied; zero or negative limits are stored as given, so any meaning of 0 is for
    ''' the consuming code to decide.
    ''' </summary>
    Public Property MaximumProjects() As Integer
        Get
            Return Me.maximumProjectsField
        End Get
        Set(ByVal value As Integer)
            Me.maximumProjectsField = value
        End Set
    End Property

    Public Property MaximumUsers() As Integer
        Get
            Return Me.maximumUsersField
        End Get
        Set(ByVal value As Integer)
            Me.maximumUsersField = value
        End Set
    End Property

    Public Property Status() As eStatus
        Get
            Return Me.statusField
        End Get
        Set(ByVal value As eStatus)
            Me.statusField = value
        End Set
    End Property

    Public Property VerificationDate() As Date
        Get
            Return Me.verificationDateField
        End Get
        Set(ByVal value As Date)
            Me.verificationDateField = value
        End Set
    End Property

    Public Property LicenseType() As eType
        Get
            Return Me.licenseTypeField
        End Get
        Set(ByVal value As eType)
            Me.licenseTypeField = value
        End Set
    End Property

    Public Property LicenseKey() As String
        Get
            Return Me.licenseKeyField
        End Get
        Set(ByVal value As String)
            Me.licenseKeyField = value
        End Set
    End Property

    Public Property Initial() As Boolean
        Get
            Return Me.initialField
        End Get
        Set(ByVal value As Boolean)
            Me.initialField = value
        End Set
    End Property

    Public Property SecurityCode() As String
        Get
            Return Me.securityCodeField
        End Get
        Set(ByVal value As String)
            Me.securityCodeField = value
        End Set
    End Property

    Public Property Email() As String
        Get
            Return Me.emailField
        End Get
        Set(ByVal value As String)
            Me.emailField = value
        End Set
    End Property

    Public Property SecretQuestion() As String
        Get
            Return Me.secretQuestionField
        End Get
        Set(ByVal value As String)
            Me.secretQuestionField = value
        End Set
    End Property

    Public Property SecretAnswer() As String
        Get
            Return Me.secretAnswerField
        End Get
        Set(ByVal value As String)
            Me.secretAnswerField = value
        End Set
    End Property

    Public Property IsLibrary() As Boolean
        Get
            Return Me.isLibraryField
        End Get
        Set(ByVal value As Boolean)
            Me.isLibraryField = value
        End Set
    End Property

    Public Property LibraryName() As String
        Get
            Return Me.libraryNameField
        End Get
        Set(ByVal value As String)
            Me.libraryNameField = value
        End Set
    End Property

    Public Property Comment() As String
        Get
            Return Me.commentField
        End Get
        Set(ByVal value As String)
            Me.commentField = value
        End Set
    End Property

    Public Property IsMaster() As Boolean
        Get
            Return Me.isMasterField
        End Get
        Set(ByVal value As Boolean)
            Me.isMasterField = value
        End Set
    End Property

    Public Property Consecutivo() As Integer
        Get
            Return Me.consecutivoField
        End Get
        Set(ByVal value As Integer)
            Me.consecutivoField = value
        End Set
    End Property
End Class

''' <summary>
''' Record describing one satellite product entry. Its shape matches CLS_LicenseInfo in style: plain
''' fields, pass-through properties, names that double as XML element names.
''' </summary>
<System.Serializable()>
<System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.8.3761.0")>
<System.Diagnostics.DebuggerStepThrough()>
<System.Xml.Serialization.XmlType(Namespace:="http://tempuri.org/")>
Public Class CLS_ProductoSatelliteInfo
    Private idField As Integer
    Private nameField As String
    ''' <summary>
    ''' Version is text, so a plain string comparison orders "1.10" before "1.9"; parse with
    ''' System.Version before comparing if order matters.
    ''' </summary>
    Private versionField As String
    Private descriptionField As String
    ''' <summary>
    ''' URL, ExeFile and Icon are stored exactly as received; nothing here checks that they form a
    ''' valid address or path.
    ''' </summary>
    Private uRLField As String
    Private exeFileField As String
    Private iconField As String
    ''' <summary>
    ''' Both dates here default to the minimum Date value when the service leaves them unset, as in
    ''' CLS_LicenseInfo.
    ''' </summary>
    Private expirationDateField As Date
    ''' <summary>
    ''' The license value is carried as free text, with no link to a CLS_LicenseInfo object enforced
    ''' by this class.
    ''' </summary>
    Private licenseField As String
    Private installationDateField As Date

    Public Property Id() As Integer
        Get
            Return Me.idField
        End Get
        Set(ByVal value As Integer)
            Me.idField = value
        End Set
    End Property

    Public Property Name() As String
        Get
            Return Me.nameField
        End Get
        Set(ByVal value As String)
            Me.nameField = value
        End Set
    End Property

    Public Property Version() As String
        Get
            Return Me.versionField
        End Get
        Set(ByVal value As String)
            Me.versionField = value
        End Set
    End Property

    Public Property Description() As String
        Get
            Return Me.descriptionField
        End Get
        Set(ByVal value As String)
            Me.descriptionField = value
        End Set
    End Property

    Public Property URL() As String
        Get
            Return Me.uRLField
        End Get
        Set(ByVal value As String)
            Me.uRLField = value
        End Set
    End Property

    Public Property ExeFile() As String
        Get
            Return Me.exeFileField
        End Get
        Set(ByVal value As String)
            Me.exeFileField = value
        End Set
    End Property

    Public Property Icon() As String
        Get
            Return Me.iconField
        End Get
        Set(ByVal value As String)
            Me.iconField = value
        End Set
    End Property

    Public Property ExpirationDate() As Date
        Get
            Return Me.expirationDateField
        End Get
        Set(ByVal value As Date)
            Me.expirationDateField = value
        End Set
    End Property

    Public Property License() As String
        Get
            Return Me.licenseField
        End Get
        Set(ByVal value As String)
            Me.licenseField = value
        End Set
    End Property

    Public Property InstallationDate() As Date
        Get
            Return Me.installationDateField
        End Get
        Set(ByVal value As Date)
            Me.installationDateField = value
        End Set
    End Property
End Class

''' <summary>
''' One project record. It holds three groups of server, user, password and database strings, each
''' with the same four parts as CLS_SQLConnectionInfo but flattened into separate properties, so
''' code that wants a CLS_SQLConnectionInfo for one group must copy the four values itself.
''' </summary>
<System.Serializable()>
<System.Diagnostics.DebuggerStepThrough()>
<System.Xml.Serialization.XmlType(Namespace:="http://tempuri.org/")>
<System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.8.3761.0")>
Public Class CLS_ProjectInfo
    Private idField As Integer
    Private creationDateField As Date
    Private projectNameField As String
    ''' <summary>
    ''' Stored as given; no uniqueness or format rule is applied to the key by this class.
    ''' </summary>
    Private projectKeyField As String
    ''' <summary>
    ''' First connection group. Keep its four properties together when editing, since a change to
    ''' one without the others leaves a mixed set of credentials.
    ''' </summary>
    Private ebookServerField As String
    Private ebookUserField As String
    Private ebookPasswordField As String
    Private ebookDataBaseField As String
    ''' <summary>
    ''' Second connection group, with the same four-part layout as the Ebook group.
    ''' </summary>
    Private estuderServerField As String
    Private estuderUserField As String
    Private estuderPasswordField As String
    Private estuderDataBaseField As String
    ''' <summary>
    ''' Third connection group; the Password prefix is part of the group name, which is why
    ''' PasswordPassword holds that group's password.
    ''' </summary>
    Private passwordServerField As String
    Private passwordUserField As String
    Private passwordPasswordField As String
    Private passwordDataBaseField As String
    ''' <summary>
    ''' Both license references are strings here, so any comparison with a numeric identifier needs
    ''' an explicit conversion.
    ''' </summary>
    Private licenseObjectIdField As String
    Private licenseSerialField As String
    ''' <summary>
    ''' Held as text, so the ordering caveat described for CLS_ProductoSatelliteInfo.Version applies
    ''' here too.
    ''' </summary>
    Private exe_VersionField As String
    Private consecutivoField As Integer

    Public Property Id() As Integer
        Get
            Return Me.idField
        End Get
        Set(ByVal value As Integer)
            Me.idField = value
        End Set
    End Property

    Public Property CreationDate() As Date
        Get
            Return Me.creationDateField
        End Get
        Set(ByVal value As Date)
            Me.creationDateField = value
        End Set
    End Property

    Public Property ProjectName() As String
        Get
            Return Me.projectNameField
        End Get
        Set(ByVal value As String)
            Me.projectNameField = value
        End Set
    End Property

    Public Property ProjectKey() As String
        Get
            Return Me.projectKeyField
        End Get
        Set(ByVal value As String)
            Me.projectKeyField = value
        End Set
    End Property

    Public Property EbookServer() As String
        Get
            Return Me.ebookServerField
        End Get
        Set(ByVal value As String)
            Me.ebookServerField = value
        End Set
    End Property

    Public Property EbookUser() As String
        Get
            Return Me.ebookUserField
        End Get
        Set(ByVal value As String)
            Me.ebookUserField = value
        End Set
    End Property

    Public Property EbookPassword() As String
        Get
            Return Me.ebookPasswordField
        End Get
        Set(ByVal value As String)
            Me.ebookPasswordField = value
        End Set
    End Property

    Public Property EbookDataBase() As String
        Get
            Return Me.ebookDataBaseField
        End Get
        Set(ByVal value As String)
            Me.ebookDataBaseField = value
        End Set
    End Property

    Public Property EstuderServer() As String
        Get
            Return Me.estuderServerField
        End Get
        Set(ByVal value As String)
            Me.estuderServerField = value
        End Set
    End Property

    Public Property EstuderUser() As String
        Get
            Return Me.estuderUserField
        End Get
        Set(ByVal value As String)
            Me.estuderUserField = value
        End Set
    End Property

    Public Property EstuderPassword() As String
        Get
            Return Me.estuderPasswordField
        End Get
        Set(ByVal value As String)
            Me.estuderPasswordField = value
        End Set
    End Property

    Public Property EstuderDataBase() As String
        Get
            Return Me.estuderDataBaseField
        End Get
        Set(ByVal value As String)
            Me.estuderDataBaseField = value
        End Set
    End Property

    Public Property PasswordServer() As String
        Get
            Return Me.passwordServerField
        End Get
        Set(ByVal value As String)
            Me.passwordServerField = value
        End Set
    End Property

    Public Property PasswordUser() As String
        Get
            Return Me.passwordUserField
        End Get
        Set(ByVal value As String)
            Me.passwordUserField = value
        End Set
    End Property

    Public Property PasswordPassword() As String
        Get
            Return Me.passwordPasswordField
        End Get
        Set(ByVal value As String)
            Me.passwordPasswordField = value
        End Set
    End Property

    Public Property PasswordDataBase() As String
        Get
            Return Me.passwordDataBaseField
        End Get
        Set(ByVal value As String)
            Me.passwordDataBaseField = value
        End Set
    End Property

    Public Property LicenseObjectId() As String
        Get
            Return Me.licenseObjectIdField
        End Get
        Set(ByVal value As String)
            Me.licenseObjectIdField = value
        End Set
    End Property

    Public Property LicenseSerial() As String
        Get
            Return Me.licenseSerialField
        End Get
        Set(ByVal value As String)
            Me.licenseSerialField = value
        End Set
    End Property

    ''' <summary>
    ''' The underscore in Exe_Version is part of the XML element name as well, so it must stay to
    ''' keep binding with the service.
    ''' </summary>
    Public Property Exe_Version() As String
        Get
            Return Me.exe_VersionField
        End Get
        Set(ByVal value As String)
            Me.exe_VersionField = value
        End Set
    End Property

    Public Property Consecutivo() As Integer
        Get
            Return Me.consecutivoField
        End Get
        Set(ByVal value As Integer)
            Me.consecutivoField = value
        End Set
    End Property
End Class

''' <summary>
''' Link record joining one group to one user, with its state and creation stamp.
''' CLS_SuperUserInfo.MemberOf carries an array of these.
''' </summary>
<System.Serializable()>
<System.Xml.Serialization.XmlType(Namespace:="http://tempuri.org/")>
<System.Diagnostics.DebuggerStepThrough()>
<System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.8.3761.0")>
Public Class CLS_RelGroupUserInfo
    ''' <summary>
    ''' The key is Long while GroupId and UserId are Integer, so assigning Id to an Integer variable
    ''' needs a checked conversion that throws OverflowException above Integer.MaxValue.
    ''' </summary>
    Private idField As Long
    Private groupIdField As Integer
    Private userIdField As Integer
    ''' <summary>
    ''' Enum-typed; as with the license enums, incoming text must name a member of Estados or
    ''' deserialization fails.
    ''' </summary>
    Private estadoField As Estados
    Private createDateField As Date
    ''' <summary>
    ''' An Integer stamp stored as given; 0 when the service leaves it unset.
    ''' </summary>
    Private createUserField As Integer

    Public Property Id() As Long
        Get
            Return Me.idField
        End Get
        Set(ByVal value As Long)
            Me.idField = value
        End Set
    End Property

    Public Property GroupId() As Integer
        Get
            Return Me.groupIdField
        End Get
        Set(ByVal value As Integer)
            Me.groupIdField = value
        End Set
    End Property

    Public Property UserId() As Integer
        Get
            Return Me.userIdField
        End Get
        Set(ByVal value As Integer)
            Me.userIdField = value
        End Set
    End Property

    Public Property Estado() As Estados
        Get
            Return Me.estadoField
        End Get
        Set(ByVal value As Estados)
            Me.estadoField = value
        End Set
    End Property

    Public Property CreateDate() As Date
        Get
            Return Me.createDateField
        End Get
        Set(ByVal value As Date)
            Me.createDateField = value
        End Set
    End Property

    Public Property CreateUser() As Integer
        Get
            Return Me.createUserField
        End Get
        Set(ByVal value As Integer)
            Me.createUserField = value
        End Set
    End Property
End Class

''' <summary>
''' Four strings describing a SQL Server connection. Nothing here escapes them, so when they are
''' combined into a connection string, a semicolon inside Password would be read as a separator
''' unless a builder such as SqlConnectionStringBuilder quotes the value.
''' </summary>
<System.Serializable()>
<System.Xml.Serialization.XmlType(Namespace:="http://tempuri.org/")>
<System.Diagnostics.DebuggerStepThrough()>
<System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.8.3761.0")>
Public Class CLS_SQLConnectionInfo
    Private serverField As String
    Private userNameField As String
    Private passwordField As String
    Private databaseField As String

    Public Property Server() As String
        Get
            Return Me.serverField
        End Get
        Set(ByVal value As String)
            Me.serverField = value
        End Set
    End Property

    Public Property UserName() As String
        Get
            Return Me.userNameField
        End Get
        Set(ByVal value As String)
            Me.userNameField = value
        End Set
    End Property

    Public Property Password() As String
        Get
            Return Me.passwordField
        End Get
        Set(ByVal value As String)
            Me.passwordField = value
        End Set
    End Property

    Public Property Database() As String
        Get
            Return Me.databaseField
        End Get
        Set(ByVal value As String)
            Me.databaseField = value
        End Set
    End Property
End Class

''' <summary>
''' One user record with schedule, contact and group data. MemberOf nests the user's
''' CLS_RelGroupUserInfo links, so one deserialized object carries both the user and its
''' memberships.
''' </summary>
<System.Serializable()>
<System.Xml.Serialization.XmlType(Namespace:="http://tempuri.org/")>
<System.Diagnostics.DebuggerStepThrough()>
<System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.8.3761.0")>
Public Class CLS_SuperUserInfo
    Private idField As Integer
    Private initialsField As String
    Private nameField As String
    ''' <summary>
    ''' Login and Password are stored as received, with no normalization or case folding in the
    ''' setter.
    ''' </summary>
    Private loginField As String
    Private passwordField As String
    ''' <summary>
    ''' PositionId, Level and ChiefId are Integers defaulting to 0; no range is applied to any of
    ''' them.
    ''' </summary>
    Private positionIdField As Integer
    Private levelField As Integer
    ''' <summary>
    ''' Short values, so they hold -32768 through 32767; assigning a larger Integer to InitialDay or
    ''' FinalDay throws OverflowException at the conversion.
    ''' </summary>
    Private initialDayField As Short
    Private finalDayField As Short
    ''' <summary>
    ''' The hours are full Date values that carry a date part along with the time; code that checks
    ''' a time window should compare their TimeOfDay values, or the date part will change the
    ''' result.
    ''' </summary>
    Private initialHourField As Date
    Private finalHourField As Date
    ''' <summary>
    ''' Free text; this class enforces no format for the days list.
    ''' </summary>
    Private daysField As String
    Private emailField As String
    Private codeField As String
    Private chiefIdField As Integer
    ''' <summary>
    ''' Boolean value type, so it reads False when the service omits it.
    ''' </summary>
    Private useMailField As Boolean
    ''' <summary>
    ''' Nothing when the service omits the element, so callers must check for Nothing before
    ''' looping. XmlSerializer writes a non-empty array as a wrapper element with one child element
    ''' per link.
    ''' </summary>
    Private memberOfField As CLS_RelGroupUserInfo()
    Private telefonoField As String

    Public Property Id() As Integer
        Get
            Return Me.idField
        End Get
        Set(ByVal value As Integer)
            Me.idField = value
        End Set
    End Property

    Public Property Initials() As String
        Get
            Return Me.initialsField
        End Get
        Set(ByVal value As String)
            Me.initialsField = value
        End Set
    End Property

    Public Property Name() As String
        Get
            Return Me.nameField
        End Get
        Set(ByVal value As String)
            Me.nameField = value
        End Set
    End Property

    Public Property Login() As String
        Get
            Return Me.loginField
        End Get
        Set(ByVal value As String)
            Me.loginField = value
        End Set
    End Property

    Public Property Password() As String
        Get
            Return Me.passwordField
        End Get
        Set(ByVal value As String)
            Me.passwordField = value
        End Set
    End Property

    Public Property PositionId() As Integer
        Get
            Return Me.positionIdField
        End Get
        Set(ByVal value As Integer)
            Me.positionIdField = value
        End Set
    End Property

    Public Property Level() As Integer
        Get
            Return Me.levelField
        End Get
        Set(ByVal value As Integer)
            Me.levelField = value
        End Set
    End Property

    Public Property InitialDay() As Short
        Get
            Return Me.initialDayField
        End Get
        Set(ByVal value As Short)
            Me.initialDayField = value
        End Set
    End Property

    Public Property FinalDay() As Short
        Get
            Return Me.finalDayField
        End Get
        Set(ByVal value As Short)
            Me.finalDayField = value
        End Set
    End Property

    Public Property InitialHour() As Date
        Get
            Return Me.initialHourField
        End Get
        Set(ByVal value As Date)
            Me.initialHourField = value
        End Set
    End Property

    Public Property FinalHour() As Date
        Get
            Return Me.finalHourField
        End Get
        Set(ByVal value As Date)
            Me.finalHourField = value
        End Set
    End Property

    Public Property Days() As String
        Get
            Return Me.daysField
        End Get
        Set(ByVal value As String)
            Me.daysField = value
        End Set
    End Property

    Public Property Email() As String
        Get
            Return Me.emailField
        End Get
        Set(ByVal value As String)
            Me.emailField = value
        End Set
    End Property

    Public Property Code() As String
        Get
            Return Me.codeField
        End Get
        Set(ByVal value As String)
            Me.codeField = value
        End Set
    End Property

    Public Property ChiefId() As Integer
        Get
            Return Me.chiefIdField
        End Get
        Set(ByVal value As Integer)
            Me.chiefIdField = value
        End Set
    End Property

    Public Property UseMail() As Boolean
        Get
            Return Me.useMailField
        End Get
        Set(ByVal value As Boolean)
            Me.useMailField = value
        End Set
    End Property

    ''' <summary>
    ''' The getter hands out the stored array itself, not a copy, so changing an element through it
    ''' changes this object's data; the setter likewise keeps the caller's array.
    ''' </summary>
    Public Property MemberOf() As CLS_RelGroupUserInfo()
        Get
            Return Me.memberOfField
        End Get
        Set(ByVal value As CLS_RelGroupUserInfo())
            Me.memberOfField = value
        End Set
    End Property

    Public Property Telefono() As String
        Get
            Return Me.telefonoField
        End Get
        Set(ByVal value As String)
            Me.telefonoField = value
        End Set
    End Property
End Class

''' <summary>
''' Arguments passed when an asynchronous product delete finishes. It carries the raw return values
''' of the call alongside the error and cancellation state kept by AsyncCompletedEventArgs.
''' </summary>
<System.Diagnostics.DebuggerStepThrough()>
<System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.8.3761.0")>
Public Class DeleteProductCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs

    ''' <summary>
    ''' Hidden from debugger variable windows, so inspect Result, Error or Cancelled instead of this
    ''' field.
    ''' </summary>
    <System.Diagnostics.DebuggerBrowsable(System.Diagnostics.DebuggerBrowsableState.Never)>
    Private results As Object()

    ''' <summary>
    ''' Friend, so only code in this assembly creates it. The exception, cancelled flag and user
    ''' state go to the base class, which exposes them as Error, Cancelled and UserState; the
    ''' results array is kept here for Result.
    ''' </summary>
    Friend Sub New(ByVal results As Object(), ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub

    ''' <summary>
    ''' Reading Result first calls RaiseExceptionIfNecessary, which throws a
    ''' TargetInvocationException wrapping Error when the call failed, or an
    ''' InvalidOperationException when it was cancelled. Check Error and Cancelled before touching
    ''' Result in a completion handler.
    ''' </summary>
    Public ReadOnly Property Result() As Integer
        Get
            Me.RaiseExceptionIfNecessary()
            ' Element 0 holds the call's return value; CInt converts it, so a boxed Integer 1
            ' gives 1 and a Nothing element gives 0.
            Return CInt(Me.results(0))
        End Get
    End Property
End Class
End Namespace
