Option Strict Off
Option Explicit On

' Data types of the same WSDL that this copy of the licence-service proxy lacks, as generated in
' MinetraLicenseService/Reference.2.vb.

Namespace MinetraMxLicenseService

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3761.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://tempuri.org/"),  _
     System.Serializable()>  _
    Partial Public Class CLS_ProjectTellMeInfo
        
        ''' <summary>
        ''' Integer fields such as this one start at 0, so a record whose XML lacks the element
        ''' reads back with Id 0.
        ''' </summary>
        Private idField As Integer
        
        Private configurationNameField As String
        
        Private urlField As String
        
        Public Property Id() As Integer
            Get
                Return Me.idField
            End Get
            Set
                ' Stores the value unchecked. The serializer calls this setter while reading a
                ' response, so any rule added here would run on every incoming record.
                Me.idField = value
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
        
        ''' <summary>
        ''' String properties stay Nothing when their element is absent; callers must allow for that
        ''' before using the text.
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
        
        Private programCodeField As String
        
        Private descriptionField As String
        
        ''' <summary>
        ''' Date is a value type, so an unset creation date reads as Date.MinValue rather than
        ''' Nothing.
        ''' </summary>
        Private creationDateField As Date
        
        Private isActiveField As Boolean
        
        Private urlTrainingVideoField As String
        
        ''' <summary>
        ''' TrainingProject is an Integer, so an absent element gives 0; TrainingProjectVersion
        ''' travels separately as text.
        ''' </summary>
        Private trainingProjectField As Integer
        
        Private trainingProjectVersionField As String
        
        Public Property ProgramCode() As String
            Get
                Return Me.programCodeField
            End Get
            Set
                Me.programCodeField = value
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
        
        Public Property CreationDate() As Date
            Get
                Return Me.creationDateField
            End Get
            Set
                Me.creationDateField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Boolean flags default to False, so an element missing from the XML and an explicit false
        ''' cannot be told apart.
        ''' </summary>
        Public Property IsActive() As Boolean
            Get
                Return Me.isActiveField
            End Get
            Set
                Me.isActiveField = value
            End Set
        End Property
        
        Public Property UrlTrainingVideo() As String
            Get
                Return Me.urlTrainingVideoField
            End Get
            Set
                Me.urlTrainingVideoField = value
            End Set
        End Property
        
        Public Property TrainingProject() As Integer
            Get
                Return Me.trainingProjectField
            End Get
            Set
                Me.trainingProjectField = value
            End Set
        End Property
        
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
        
        Private programCodeField As String
        
        Private serialKeyField As String
        
        Private creationDateField As Date
        
        Private isActiveField As Boolean
        
        ''' <summary>
        ''' As with CreationDate, an expiration date that was never set reads as Date.MinValue,
        ''' which compares earlier than any real date.
        ''' </summary>
        Private expirationDateField As Date
        
        Private saleCodeField As String
        
        ''' <summary>
        ''' The sale quantity is a Double, so it can carry fractional amounts.
        ''' </summary>
        Private saleQuantityField As Double
        
        Private isDeliveredField As Boolean
        
        Public Property ProgramCode() As String
            Get
                Return Me.programCodeField
            End Get
            Set
                Me.programCodeField = value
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
        
        Public Property CreationDate() As Date
            Get
                Return Me.creationDateField
            End Get
            Set
                Me.creationDateField = value
            End Set
        End Property
        
        Public Property IsActive() As Boolean
            Get
                Return Me.isActiveField
            End Get
            Set
                Me.isActiveField = value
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
        
        Public Property SaleCode() As String
            Get
                Return Me.saleCodeField
            End Get
            Set
                Me.saleCodeField = value
            End Set
        End Property
        
        Public Property SaleQuantity() As Double
            Get
                Return Me.saleQuantityField
            End Get
            Set
                Me.saleQuantityField = value
            End Set
        End Property
        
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
        
        Private serverField As String
        
        Private userNameField As String
        
        ''' <summary>
        ''' The password is kept as an ordinary String. No attribute excludes it, so XmlSerializer
        ''' writes it out with the other properties.
        ''' </summary>
        Private passwordField As String
        
        Public Property Server() As String
            Get
                Return Me.serverField
            End Get
            Set
                Me.serverField = value
            End Set
        End Property
        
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
    End Class
End Namespace
