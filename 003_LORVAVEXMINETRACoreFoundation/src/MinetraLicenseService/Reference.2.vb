Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace MinetraLicenseService
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3761.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://tempuri.org/"),  _
     System.Serializable()>  _
    Partial Public Class CLS_ProjectInfo
        
        ''' <summary>
        ''' Starts at 0 when an instance is created. The deserializer replaces it only when an Id
        ''' element arrives, which is why zero alone cannot mark a missing project.
        ''' </summary>
        Private idField As Integer
        
        ''' <summary>
        ''' Follows the same default rule as idField. A sent zero and a missing ClientId element
        ''' both read as 0, so a caller cannot tell them apart from this value alone.
        ''' </summary>
        Private clientIdField As Integer
        
        ''' <summary>
        ''' This field and the other String fields start as Nothing. An absent element leaves them
        ''' Nothing, but an element that is present and empty gives an empty string. Callers that
        ''' treat both as "not set" should test with String.IsNullOrEmpty.
        ''' </summary>
        Private passwordServerField As String
        
        ''' <summary>
        ''' The Password, Estuder and Ebook prefixes form three parallel groups, each with a server,
        ''' database, user and password field. Each group is stored on its own, and filling one
        ''' leaves the others as they were.
        ''' </summary>
        Private estuderServerField As String
        
        ''' <summary>
        ''' Server for the Ebook group. It is independent of the other two server fields, so it can
        ''' be set while they stay Nothing.
        ''' </summary>
        Private ebookServerField As String
        
        ''' <summary>
        ''' Database name for the Password group. It has no tie to passwordServerField beyond the
        ''' shared prefix, so either one can be missing while the other is filled.
        ''' </summary>
        Private passwordDatabaseField As String
        
        ''' <summary>
        ''' Keep this spelling in step with the EstuderDatabsase property. Both names are part of
        ''' the serialized form.
        ''' </summary>
        Private estuderDatabsaseField As String
        
        ''' <summary>
        ''' Spelled the regular way, unlike estuderDatabsaseField. Renaming either field or property
        ''' changes the serialized name it is matched against.
        ''' </summary>
        Private ebookDatabaseField As String
        
        ''' <summary>
        ''' User name for the Password group. Like every String here, it can arrive as Nothing.
        ''' </summary>
        Private passwordUserField As String
        
        ''' <summary>
        ''' User name for the Estuder group, read and written only through EstuderUser.
        ''' </summary>
        Private estuderUserField As String
        
        ''' <summary>
        ''' User name for the Ebook group, Nothing when its element is absent.
        ''' </summary>
        Private ebookUserField As String
        
        ''' <summary>
        ''' Password of the Password group. The doubled word is the group prefix plus the role, and
        ''' it must stay because the property name is the element name.
        ''' </summary>
        Private passwordPasswordField As String
        
        ''' <summary>
        ''' Password for the Estuder group, stored exactly as received with no transformation.
        ''' </summary>
        Private estuderPasswordField As String
        
        ''' <summary>
        ''' Password for the Ebook group, stored exactly as received with no transformation.
        ''' </summary>
        Private ebookPasswordField As String
        
        ''' <summary>
        ''' CLS_ProjectTellMeInfo has a member with the same name, so the full and the short project
        ''' records can be matched on this text.
        ''' </summary>
        Private configurationNameField As String
        
        ''' <summary>
        ''' A Date value type, so it cannot hold Nothing. The CreationDate property comment covers
        ''' the absent case.
        ''' </summary>
        Private creationDateField As Date
        
        ''' <summary>
        ''' Integer license reference. It reads 0 when the LicenseId element is absent.
        ''' </summary>
        Private licenseIdField As Integer
        
        ''' <summary>
        ''' Free text, Nothing when absent and an empty string when the element is empty.
        ''' </summary>
        Private commentField As String
        
        ''' <summary>
        ''' Project code text. GetProjectByCodeCompletedEventArgs returns instances of this same
        ''' class, so this member and the lookup share one type.
        ''' </summary>
        Private projectCodeField As String
        
        ''' <summary>
        ''' Integer category that reads 0 when absent, so a real category of 0 looks the same as a
        ''' missing one.
        ''' </summary>
        Private libraryCategoryField As Integer
        
        ''' <summary>
        ''' Starts at 0D and changes only when a LibraryPrice element is read or the setter is
        ''' called.
        ''' </summary>
        Private libraryPriceField As Decimal
        
        ''' <summary>
        ''' Library name. It can be Nothing even when LibraryPrice holds a non-zero value, because
        ''' the two are filled separately.
        ''' </summary>
        Private libraryNameField As String
        
        ''' <summary>
        ''' Kept as a String, so versions compare as text. In an ordinal comparison "10" sorts
        ''' before "9", so parse the value before ordering versions.
        ''' </summary>
        Private productVersionField As String
        
        ''' <summary>
        ''' Held as text rather than a number, so any leading zeros or non-digit characters in the
        ''' identifier stay as they are.
        ''' </summary>
        Private licenseObjectIdField As String
        
        ''' <summary>
        ''' Serial key text for this project. CLS_SatelliteSerialKeyInfo has a SerialKey of its own
        ''' in a separate record.
        ''' </summary>
        Private serialKeyField As String
        
        ''' <summary>
        ''' 0 both when the service sends 0 and when the element is missing, so zero is not a
        ''' reliable "no project" marker on its own.
        ''' </summary>
        Public Property Id() As Integer
            Get
                ' Returns the stored field directly, with no conversion or lookup. Repeated reads
                ' give the last value that was set.
                Return Me.idField
            End Get
            Set
                ' No range check: 0 and negative values are stored as given. The deserializer also
                ' fills the field through this setter.
                Me.idField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Thin wrapper over clientIdField. The property name is the element name the deserializer
        ''' matches.
        ''' </summary>
        Public Property ClientId() As Integer
            Get
                Return Me.clientIdField
            End Get
            Set
                Me.clientIdField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The three Server properties are not linked, so setting PasswordServer leaves
        ''' EstuderServer and EbookServer unchanged.
        ''' </summary>
        Public Property PasswordServer() As String
            Get
                Return Me.passwordServerField
            End Get
            Set
                Me.passwordServerField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Thin wrapper over estuderServerField. Nothing comes back as is and is not replaced by a
        ''' default.
        ''' </summary>
        Public Property EstuderServer() As String
            Get
                Return Me.estuderServerField
            End Get
            Set
                Me.estuderServerField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Thin wrapper over ebookServerField. It returns Nothing when the element was absent.
        ''' </summary>
        Public Property EbookServer() As String
            Get
                Return Me.ebookServerField
            End Get
            Set
                Me.ebookServerField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Returns Nothing as is and does not substitute a default database name.
        ''' </summary>
        Public Property PasswordDatabase() As String
            Get
                Return Me.passwordDatabaseField
            End Get
            Set
                Me.passwordDatabaseField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The element name follows this exact spelling. Changing it to match the sibling Database
        ''' properties would stop the service's value from landing here, and the property would stay
        ''' Nothing.
        ''' </summary>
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
        
        ''' <summary>
        ''' The setter stores the text with no trimming or case change.
        ''' </summary>
        Public Property PasswordUser() As String
            Get
                Return Me.passwordUserField
            End Get
            Set
                Me.passwordUserField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Thin wrapper over estuderUserField.
        ''' </summary>
        Public Property EstuderUser() As String
            Get
                Return Me.estuderUserField
            End Get
            Set
                Me.estuderUserField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Thin wrapper over ebookUserField.
        ''' </summary>
        Public Property EbookUser() As String
            Get
                Return Me.ebookUserField
            End Get
            Set
                Me.ebookUserField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Thin wrapper over passwordPasswordField. Nothing comes back unchanged.
        ''' </summary>
        Public Property PasswordPassword() As String
            Get
                Return Me.passwordPasswordField
            End Get
            Set
                Me.passwordPasswordField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Thin wrapper over estuderPasswordField.
        ''' </summary>
        Public Property EstuderPassword() As String
            Get
                Return Me.estuderPasswordField
            End Get
            Set
                Me.estuderPasswordField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Thin wrapper over ebookPasswordField.
        ''' </summary>
        Public Property EbookPassword() As String
            Get
                Return Me.ebookPasswordField
            End Get
            Set
                Me.ebookPasswordField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Has the same element name as ConfigurationName on CLS_ProjectTellMeInfo. The two classes
        ''' share no base type, so values have to be copied between them member by member.
        ''' </summary>
        Public Property ConfigurationName() As String
            Get
                Return Me.configurationNameField
            End Get
            Set
                Me.configurationNameField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Stays at Date.MinValue when the element is absent, so the value is never Nothing.
        ''' </summary>
        Public Property CreationDate() As Date
            Get
                Return Me.creationDateField
            End Get
            Set
                Me.creationDateField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Reads 0 when absent, the same rule as Id and ClientId.
        ''' </summary>
        Public Property LicenseId() As Integer
            Get
                Return Me.licenseIdField
            End Get
            Set
                Me.licenseIdField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Thin wrapper over commentField. It returns Nothing when the element was absent.
        ''' </summary>
        Public Property Comment() As String
            Get
                Return Me.commentField
            End Get
            Set
                Me.commentField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Returns the code with no case folding. Matching it against user input depends on the
        ''' comparison the caller chooses.
        ''' </summary>
        Public Property ProjectCode() As String
            Get
                Return Me.projectCodeField
            End Get
            Set
                Me.projectCodeField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Thin wrapper over libraryCategoryField, 0 by default.
        ''' </summary>
        Public Property LibraryCategory() As Integer
            Get
                Return Me.libraryCategoryField
            End Get
            Set
                Me.libraryCategoryField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Decimal keeps the price exact, with no binary rounding. A missing element leaves 0D,
        ''' which looks the same as a free library.
        ''' </summary>
        Public Property LibraryPrice() As Decimal
            Get
                Return Me.libraryPriceField
            End Get
            Set
                Me.libraryPriceField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Thin wrapper over libraryNameField.
        ''' </summary>
        Public Property LibraryName() As String
            Get
                Return Me.libraryNameField
            End Get
            Set
                Me.libraryNameField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Returns the text unchanged. Parse it, for example with Version.TryParse, before treating
        ''' it as a version; a Nothing or malformed value makes TryParse return False.
        ''' </summary>
        Public Property ProductVersion() As String
            Get
                Return Me.productVersionField
            End Get
            Set
                Me.productVersionField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Thin wrapper over licenseObjectIdField.
        ''' </summary>
        Public Property LicenseObjectId() As String
            Get
                Return Me.licenseObjectIdField
            End Get
            Set
                Me.licenseObjectIdField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Thin wrapper over serialKeyField. The text is stored and returned exactly as received.
        ''' </summary>
        Public Property SerialKey() As String
            Get
                Return Me.serialKeyField
            End Get
            Set
                Me.serialKeyField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3761.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://tempuri.org/"),  _
     System.Serializable()>  _
    Partial Public Class CLS_ProjectTellMeInfo
        
        ''' <summary>
        ''' Short project record with the same mapping rules as CLS_ProjectInfo. Property names are
        ''' element names, and Id reads 0 when absent.
        ''' </summary>
        Private idField As Integer
        
        ''' <summary>
        ''' Configuration name in the short record, Nothing when absent.
        ''' </summary>
        Private configurationNameField As String
        
        ''' <summary>
        ''' Stored as a plain String and not checked to be a well-formed URI. Parse it, for example
        ''' with Uri.TryCreate, before use.
        ''' </summary>
        Private urlField As String
        
        ''' <summary>
        ''' Same element name as CLS_ProjectInfo.Id, but the two objects share no state. Copying one
        ''' into the other has to be done by hand.
        ''' </summary>
        Public Property Id() As Integer
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Thin wrapper over configurationNameField.
        ''' </summary>
        Public Property ConfigurationName() As String
            Get
                Return Me.configurationNameField
            End Get
            Set
                Me.configurationNameField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Returns the text as stored, with no normalisation of slashes or case.
        ''' </summary>
        Public Property Url() As String
            Get
                Return Me.urlField
            End Get
            Set
                Me.urlField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3761.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://tempuri.org/"),  _
     System.Serializable()>  _
    Partial Public Class CLS_SatelliteInfo
        
        ''' <summary>
        ''' Training program record. IsActive defaults to False and CreationDate to Date.MinValue
        ''' when their elements are absent, so a missing flag reads as inactive.
        ''' </summary>
        Private programCodeField As String
        
        ''' <summary>
        ''' Description text, Nothing when absent.
        ''' </summary>
        Private descriptionField As String
        
        ''' <summary>
        ''' Date value type, Date.MinValue until set.
        ''' </summary>
        Private creationDateField As Date
        
        ''' <summary>
        ''' Boolean, False until set.
        ''' </summary>
        Private isActiveField As Boolean
        
        ''' <summary>
        ''' Stored as plain text and not validated as a URI.
        ''' </summary>
        Private urlTrainingVideoField As String
        
        ''' <summary>
        ''' Integer that reads 0 until set. The TrainingProject property comment describes how it
        ''' differs from its String sibling.
        ''' </summary>
        Private trainingProjectField As Integer
        
        ''' <summary>
        ''' String version text that pairs with trainingProjectField. It is Nothing when absent.
        ''' </summary>
        Private trainingProjectVersionField As String
        
        ''' <summary>
        ''' CLS_SatelliteSerialKeyInfo also has ProgramCode, so a key record and a program record
        ''' can be matched by comparing these two strings.
        ''' </summary>
        Public Property ProgramCode() As String
            Get
                Return Me.programCodeField
            End Get
            Set
                Me.programCodeField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Thin wrapper over descriptionField.
        ''' </summary>
        Public Property Description() As String
            Get
                Return Me.descriptionField
            End Get
            Set
                Me.descriptionField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Returns Date.MinValue when absent. Test against Date.MinValue before showing it or using
        ''' it in date arithmetic.
        ''' </summary>
        Public Property CreationDate() As Date
            Get
                Return Me.creationDateField
            End Get
            Set
                Me.creationDateField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Thin wrapper over isActiveField.
        ''' </summary>
        Public Property IsActive() As Boolean
            Get
                Return Me.isActiveField
            End Get
            Set
                Me.isActiveField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Thin wrapper over urlTrainingVideoField. It returns Nothing when absent.
        ''' </summary>
        Public Property UrlTrainingVideo() As String
            Get
                Return Me.urlTrainingVideoField
            End Get
            Set
                Me.urlTrainingVideoField = value
            End Set
        End Property
        
        ''' <summary>
        ''' An Integer, while TrainingProjectVersion is a String. A missing element gives 0 here but
        ''' Nothing there.
        ''' </summary>
        Public Property TrainingProject() As Integer
            Get
                Return Me.trainingProjectField
            End Get
            Set
                Me.trainingProjectField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Returns Nothing when absent, while TrainingProject reads 0 in the same case. Check both
        ''' before assuming a training project exists.
        ''' </summary>
        Public Property TrainingProjectVersion() As String
            Get
                Return Me.trainingProjectVersionField
            End Get
            Set
                Me.trainingProjectVersionField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3761.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://tempuri.org/"),  _
     System.Serializable()>  _
    Partial Public Class CLS_SatelliteSerialKeyInfo
        
        ''' <summary>
        ''' Serial key record. Property names are element names, and value-type members fall back to
        ''' their defaults when their elements are absent.
        ''' </summary>
        Private programCodeField As String
        
        ''' <summary>
        ''' Serial key text, Nothing when absent.
        ''' </summary>
        Private serialKeyField As String
        
        ''' <summary>
        ''' Date.MinValue until set.
        ''' </summary>
        Private creationDateField As Date
        
        ''' <summary>
        ''' False until set, so a missing flag reads as inactive.
        ''' </summary>
        Private isActiveField As Boolean
        
        ''' <summary>
        ''' Date.MinValue until set. The ExpirationDate property comment explains what that does to
        ''' an expiry check.
        ''' </summary>
        Private expirationDateField As Date
        
        ''' <summary>
        ''' Sale code text, Nothing when absent.
        ''' </summary>
        Private saleCodeField As String
        
        ''' <summary>
        ''' Double, 0.0 until set.
        ''' </summary>
        Private saleQuantityField As Double
        
        ''' <summary>
        ''' Boolean, False until set.
        ''' </summary>
        Private isDeliveredField As Boolean
        
        ''' <summary>
        ''' Thin wrapper over programCodeField. It returns Nothing when absent.
        ''' </summary>
        Public Property ProgramCode() As String
            Get
                Return Me.programCodeField
            End Get
            Set
                Me.programCodeField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The key text is stored and returned exactly as received, with no trimming or case
        ''' change.
        ''' </summary>
        Public Property SerialKey() As String
            Get
                Return Me.serialKeyField
            End Get
            Set
                Me.serialKeyField = value
            End Set
        End Property
        
        ''' <summary>
        ''' When both date elements are absent, CreationDate and ExpirationDate both hold
        ''' Date.MinValue and compare as equal.
        ''' </summary>
        Public Property CreationDate() As Date
            Get
                Return Me.creationDateField
            End Get
            Set
                Me.creationDateField = value
            End Set
        End Property
        
        ''' <summary>
        ''' IsActive and ExpirationDate are stored separately. A record can read IsActive True while
        ''' its ExpirationDate is already past, and this class does nothing to reconcile them.
        ''' </summary>
        Public Property IsActive() As Boolean
            Get
                Return Me.isActiveField
            End Get
            Set
                Me.isActiveField = value
            End Set
        End Property
        
        ''' <summary>
        ''' A missing element leaves Date.MinValue, which is earlier than any real date. Any
        ''' "expired?" comparison against the current date therefore treats it as already expired.
        ''' </summary>
        Public Property ExpirationDate() As Date
            Get
                Return Me.expirationDateField
            End Get
            Set
                Me.expirationDateField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Thin wrapper over saleCodeField.
        ''' </summary>
        Public Property SaleCode() As String
            Get
                Return Me.saleCodeField
            End Get
            Set
                Me.saleCodeField = value
            End Set
        End Property
        
        ''' <summary>
        ''' A binary Double. Fractions such as 0.1 are not held exactly, so compare quantities with
        ''' a tolerance rather than with =.
        ''' </summary>
        Public Property SaleQuantity() As Double
            Get
                Return Me.saleQuantityField
            End Get
            Set
                Me.saleQuantityField = value
            End Set
        End Property
        
        ''' <summary>
        ''' False both when the service says so and when the element is missing.
        ''' </summary>
        Public Property IsDelivered() As Boolean
            Get
                Return Me.isDeliveredField
            End Get
            Set
                Me.isDeliveredField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3761.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://tempuri.org/"),  _
     System.Serializable()>  _
    Partial Public Class CLS_ServerInfo
        
        ''' <summary>
        ''' Server connection details. Each value is Nothing when its element is absent, so check
        ''' before building a connection from them.
        ''' </summary>
        Private serverField As String
        
        ''' <summary>
        ''' Nothing when absent.
        ''' </summary>
        Private userNameField As String
        
        ''' <summary>
        ''' Nothing when absent.
        ''' </summary>
        Private passwordField As String
        
        ''' <summary>
        ''' Thin wrapper over serverField. No default server is put in its place.
        ''' </summary>
        Public Property Server() As String
            Get
                Return Me.serverField
            End Get
            Set
                Me.serverField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Thin wrapper over userNameField.
        ''' </summary>
        Public Property UserName() As String
            Get
                Return Me.userNameField
            End Get
            Set
                Me.userNameField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Returned as stored, with no transformation.
        ''' </summary>
        Public Property Password() As String
            Get
                Return Me.passwordField
            End Get
            Set
                Me.passwordField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Partial Public Class CanCreateNewProjectCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' AsyncCompletedEventArgs supplies Error, Cancelled and UserState. This array holds the
        ''' call's return values, and the method's return value is at index 0. It is hidden from
        ''' debugger windows, so inspect Result instead, bearing in mind that Result throws when the
        ''' call failed.
        ''' </summary>
        <System.Diagnostics.DebuggerBrowsable(System.Diagnostics.DebuggerBrowsableState.Never)>  _
        Private results() As Object
        
        ''' <summary>
        ''' Friend, so only code in this assembly creates these objects. The array is stored as
        ''' given.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Error and Cancelled must reach the base class, because RaiseExceptionIfNecessary
            ' decides from them whether Result may be read.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Boolean outcome of the CanCreateNewProject call. It is reachable only through this
        ''' property, which applies the error and cancellation check first.
        ''' </summary>
        Public ReadOnly Property Result() As Boolean
            Get
                ' On failure this throws TargetInvocationException with Error as its
                ' InnerException. On cancellation it throws InvalidOperationException. Completion
                ' handlers should test Error and Cancelled before reading Result. Keep this call
                ' ahead of the indexing so a failure shows as that exception and not as an array
                ' error.
                Me.RaiseExceptionIfNecessary
                ' CType turns Nothing into False, so a missing value reads as "no". An element of
                ' another type throws InvalidCastException.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Partial Public Class CreateDemoLicenseCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Return values of the call. Index 0 holds the license, which Result reads.
        ''' </summary>
        <System.Diagnostics.DebuggerBrowsable(System.Diagnostics.DebuggerBrowsableState.Never)>  _
        Private results() As Object
        
        ''' <summary>
        ''' Same constructor shape as every completion class in this file: the base values first,
        ''' then the results array.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Passing these on is what lets RaiseExceptionIfNecessary inside Result throw on error
            ' or cancellation.
            MyBase.New(exception, cancelled, userState)
            ' Kept by reference. Once the base check passes, a Nothing array makes results(0)
            ' throw NullReferenceException and an empty one throws IndexOutOfRangeException.
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Same pattern as CanCreateNewProjectCompletedEventArgs. Read Error and Cancelled before
        ''' Result.
        ''' </summary>
        Public ReadOnly Property Result() As CLS_LicenseInfo
            Get
                Me.RaiseExceptionIfNecessary
                ' A reference type, so Nothing passes through unchanged. Callers must check it
                ' before using the license.
                Return CType(Me.results(0),CLS_LicenseInfo)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Partial Public Class CreateProjectCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Index 0 holds the Integer returned by CreateProject.
        ''' </summary>
        <System.Diagnostics.DebuggerBrowsable(System.Diagnostics.DebuggerBrowsableState.Never)>  _
        Private results() As Object
        
        ''' <summary>
        ''' Builds the object from the call's outcome. Exception and cancelled feed the checks in
        ''' Result.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' Stored as given, with no copy.
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Integer outcome of CreateProject, read only after the error and cancellation check.
        ''' </summary>
        Public ReadOnly Property Result() As Integer
            Get
                ' Runs before the conversion so an error or cancellation shows first. After it, a
                ' boxed Long above Integer.MaxValue throws OverflowException, and a boxed Double
                ' 2.5 rounds to 2.
                Me.RaiseExceptionIfNecessary
                ' CType turns Nothing into 0, so a missing value and a returned 0 look alike.
                Return CType(Me.results(0),Integer)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Partial Public Class CreateTrainingProjectCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Index 0 holds the Integer returned by CreateTrainingProject.
        ''' </summary>
        <System.Diagnostics.DebuggerBrowsable(System.Diagnostics.DebuggerBrowsableState.Never)>  _
        Private results() As Object
        
        ''' <summary>
        ''' Hands error, cancellation and user state to the base class, then keeps the array.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' Stored as given, with no copy.
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Integer outcome of CreateTrainingProject.
        ''' </summary>
        Public ReadOnly Property Result() As Integer
            Get
                ' Throws on error or cancellation, before the array is touched.
                Me.RaiseExceptionIfNecessary
                ' Same conversion as CreateProjectCompletedEventArgs: Nothing becomes 0.
                Return CType(Me.results(0),Integer)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Partial Public Class DeleteProjectCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Index 0 holds the Boolean returned by DeleteProject.
        ''' </summary>
        <System.Diagnostics.DebuggerBrowsable(System.Diagnostics.DebuggerBrowsableState.Never)>  _
        Private results() As Object
        
        ''' <summary>
        ''' Same constructor shape as the other completion classes.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' Stored as given, with no copy.
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Boolean outcome of DeleteProject. Read Error first, because a failed call throws here
        ''' instead of returning False.
        ''' </summary>
        Public ReadOnly Property Result() As Boolean
            Get
                ' Keeps a failed or cancelled call from reading as a plain False.
                Me.RaiseExceptionIfNecessary
                ' Nothing becomes False here, the same as an explicit False from the service.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Partial Public Class ExistsRFCCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Index 0 holds the Integer returned by ExistsRFC.
        ''' </summary>
        <System.Diagnostics.DebuggerBrowsable(System.Diagnostics.DebuggerBrowsableState.Never)>  _
        Private results() As Object
        
        ''' <summary>
        ''' Same constructor shape as the other completion classes.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' Stored as given, with no copy.
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Under Option Strict Off, If e.Result Then treats every non-zero value as True, so 1, 2
        ''' and -1 all pass the same way.
        ''' </summary>
        Public ReadOnly Property Result() As Integer
            Get
                ' Throws before conversion when the call failed or was cancelled.
                Me.RaiseExceptionIfNecessary
                ' The result is an Integer, not a Boolean. Nothing converts to 0.
                Return CType(Me.results(0),Integer)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Partial Public Class GetMinetraConnectionInfoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Index 0 holds the CLS_ServerInfo returned by GetMinetraConnectionInfo.
        ''' </summary>
        <System.Diagnostics.DebuggerBrowsable(System.Diagnostics.DebuggerBrowsableState.Never)>  _
        Private results() As Object
        
        ''' <summary>
        ''' Same constructor shape as the other completion classes.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' Stored as given, with no copy.
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Server connection details returned by the call. Check Server, UserName and Password one
        ''' by one before use.
        ''' </summary>
        Public ReadOnly Property Result() As CLS_ServerInfo
            Get
                ' Throws on error or cancellation, before the cast.
                Me.RaiseExceptionIfNecessary
                ' May be Nothing, and its string members may each be Nothing as well.
                Return CType(Me.results(0),CLS_ServerInfo)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Partial Public Class GetDatabaseUseCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Index 0 holds the Integer returned by GetDatabaseUse.
        ''' </summary>
        <System.Diagnostics.DebuggerBrowsable(System.Diagnostics.DebuggerBrowsableState.Never)>  _
        Private results() As Object
        
        ''' <summary>
        ''' Same constructor shape as the other completion classes.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' Stored as given, with no copy.
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Integer outcome of GetDatabaseUse.
        ''' </summary>
        Public ReadOnly Property Result() As Integer
            Get
                ' Throws on error or cancellation, before the conversion.
                Me.RaiseExceptionIfNecessary
                ' Nothing converts to 0.
                Return CType(Me.results(0),Integer)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Partial Public Class GetFoliosDescargadosCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Index 0 holds the DataTable returned by GetFoliosDescargados.
        ''' </summary>
        <System.Diagnostics.DebuggerBrowsable(System.Diagnostics.DebuggerBrowsableState.Never)>  _
        Private results() As Object
        
        ''' <summary>
        ''' Same constructor shape as the other completion classes.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' Stored as given, so every read of Result returns the same table instance.
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' The cast does not convert: an object of another type at index 0 throws
        ''' InvalidCastException.
        ''' </summary>
        Public ReadOnly Property Result() As System.Data.DataTable
            Get
                ' Throws on error or cancellation, before the cast.
                Me.RaiseExceptionIfNecessary
                ' May be Nothing. Its columns are whatever the service sends, so look them up by
                ' name and check them rather than assuming a fixed layout.
                Return CType(Me.results(0),System.Data.DataTable)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Partial Public Class GetFoliosLicenseCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Index 0 holds the Integer returned by GetFoliosLicense.
        ''' </summary>
        <System.Diagnostics.DebuggerBrowsable(System.Diagnostics.DebuggerBrowsableState.Never)>  _
        Private results() As Object
        
        ''' <summary>
        ''' Same constructor shape as the other completion classes.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' Stored as given, with no copy.
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Integer outcome of GetFoliosLicense.
        ''' </summary>
        Public ReadOnly Property Result() As Integer
            Get
                ' Throws on error or cancellation, before the conversion.
                Me.RaiseExceptionIfNecessary
                ' Nothing converts to 0, so a zero count and a missing value look alike.
                Return CType(Me.results(0),Integer)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Partial Public Class GetLicenseCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Index 0 holds the license returned by GetLicense.
        ''' </summary>
        <System.Diagnostics.DebuggerBrowsable(System.Diagnostics.DebuggerBrowsableState.Never)>  _
        Private results() As Object
        
        ''' <summary>
        ''' Same constructor shape as the other completion classes.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' Stored as given, with no copy.
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Same result type as CreateDemoLicenseCompletedEventArgs.Result.
        ''' </summary>
        Public ReadOnly Property Result() As CLS_LicenseInfo
            Get
                ' Throws on error or cancellation, before the cast.
                Me.RaiseExceptionIfNecessary
                ' May be Nothing. Check it before reading its members.
                Return CType(Me.results(0),CLS_LicenseInfo)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Partial Public Class GetLicenseOwnerCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Index 0 holds the CLS_ClientInfo returned by GetLicenseOwner.
        ''' </summary>
        <System.Diagnostics.DebuggerBrowsable(System.Diagnostics.DebuggerBrowsableState.Never)>  _
        Private results() As Object
        
        ''' <summary>
        ''' Same constructor shape as the other completion classes.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' Stored as given, with no copy.
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Cast, not converted: an object of another type at index 0 throws InvalidCastException.
        ''' </summary>
        Public ReadOnly Property Result() As CLS_ClientInfo
            Get
                ' Throws on error or cancellation, before the cast.
                Me.RaiseExceptionIfNecessary
                ' May be Nothing when nothing came back. Check it before use.
                Return CType(Me.results(0),CLS_ClientInfo)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Partial Public Class GetObtenerUrlDescargaCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Index 0 holds the String returned by GetObtenerUrlDescarga.
        ''' </summary>
        <System.Diagnostics.DebuggerBrowsable(System.Diagnostics.DebuggerBrowsableState.Never)>  _
        Private results() As Object
        
        ''' <summary>
        ''' Same constructor shape as the other completion classes.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' Stored as given, with no copy.
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' A non-string at index 0 is converted to its text form, not rejected; a boxed Integer 5
        ''' comes back as "5".
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                ' Throws on error or cancellation, before the conversion.
                Me.RaiseExceptionIfNecessary
                ' May be Nothing as well as empty. String.IsNullOrEmpty covers both cases.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Partial Public Class GetObtenerVersionCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Index 0 holds the DataTable returned by GetObtenerVersion.
        ''' </summary>
        <System.Diagnostics.DebuggerBrowsable(System.Diagnostics.DebuggerBrowsableState.Never)>  _
        Private results() As Object
        
        ''' <summary>
        ''' Same constructor shape as the other completion classes.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' Stored as given, so every read of Result returns the same table instance.
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' An object of another type at index 0 throws InvalidCastException.
        ''' </summary>
        Public ReadOnly Property Result() As System.Data.DataTable
            Get
                ' Throws on error or cancellation, before the cast.
                Me.RaiseExceptionIfNecessary
                ' May be Nothing. The column layout comes from the service.
                Return CType(Me.results(0),System.Data.DataTable)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Partial Public Class GetProjectByCodeCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Index 0 holds the CLS_ProjectInfo returned by GetProjectByCode.
        ''' </summary>
        <System.Diagnostics.DebuggerBrowsable(System.Diagnostics.DebuggerBrowsableState.Never)>  _
        Private results() As Object
        
        ''' <summary>
        ''' Same constructor shape as the other completion classes.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' Stored as given, so every read of Result returns the same project instance, and
            ' changes made through it are seen by later reads.
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Project looked up by code. An Id of 0 alone does not prove the lookup came back empty.
        ''' </summary>
        Public ReadOnly Property Result() As CLS_ProjectInfo
            Get
                ' Throws on error or cancellation, before the cast.
                Me.RaiseExceptionIfNecessary
                ' May be Nothing. Its value-type members still follow the default rules described
                ' on CLS_ProjectInfo.
                Return CType(Me.results(0),CLS_ProjectInfo)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Partial Public Class GetProjectCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Index 0 holds the CLS_ProjectInfo returned by GetProject.
        ''' </summary>
        <System.Diagnostics.DebuggerBrowsable(System.Diagnostics.DebuggerBrowsableState.Never)>  _
        Private results() As Object
        
        ''' <summary>
        ''' Same constructor shape as the other completion classes.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' Stored as given, so every read of Result returns the same project instance.
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Project returned by GetProject. Test for Nothing before reading its members.
        ''' </summary>
        Public ReadOnly Property Result() As CLS_ProjectInfo
            Get
                ' Throws on error or cancellation, before the cast.
                Me.RaiseExceptionIfNecessary
                ' Same result type and rules as GetProjectByCodeCompletedEventArgs.
                Return CType(Me.results(0),CLS_ProjectInfo)
            End Get
        End Property
    End Class
End Namespace
