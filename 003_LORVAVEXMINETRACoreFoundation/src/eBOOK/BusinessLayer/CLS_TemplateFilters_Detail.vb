' Holds one filter row in the business layer and mirrors a data-layer record with the same class
' name. The second constructor copies fourteen values in from a data-layer instance through
' Class_Load, and the shared Convert function copies an array of these objects back out as a new
' data-layer array. Between those two steps, callers read and edit the values through plain
' properties, and most of them carry ComponentModel attributes for property-grid and data-binding
' display. Class_Load and Convert assign the same fourteen values, so any value added to the class
' must be added to both. Option Strict Off allows implicit narrowing conversions and late binding
' anywhere in this file.
Option Strict Off
Option Explicit On

Imports System
Imports System.Data.SqlClient

Namespace eBook.BusinessLayer

    Public Class CLS_TemplateFilters_Detail

#Region "ATRIBUTOS"
        ''' <summary>
        ''' Stays 0 until it is set or loaded from a data-layer record, so 0 marks an object that
        ''' was built with the empty constructor.
        ''' </summary>
        Private _Id As Integer
        ''' <summary>
        ''' Each string field starts as String.Empty rather than Nothing, so its getter returns an
        ''' empty string unless a caller or a loaded record stores Nothing.
        ''' </summary>
        Private _VariableName As String = String.Empty
        Private _Concatena As String = String.Empty
        Private _FieldName As String = String.Empty
        Private _FieldDescription As String = String.Empty
        Private _FieldBookType As String = String.Empty
        Private _SectionType As String = String.Empty
        Private _Operator As String = String.Empty
        Private _DefValue As String = String.Empty
        ''' <summary>
        ''' These three flags default to False, and Class_Load leaves them that way when it is given
        ''' no record.
        ''' </summary>
        Private _Ask As Boolean = False
        Private _Obligatorio As Boolean = False
        Private _SoloLectura As Boolean = False
        ''' <summary>
        ''' Defaults to the enum's zero value, because no initializer is given.
        ''' </summary>
        Private _EnvironmentVariable As LORVAVEX.MINETRA.CoreFoundation.Common.EntityObjects.CLS_EnvironmentVariables.eVariable
        ''' <summary>
        ''' Starts at 0, like _Id, until it is set or loaded.
        ''' </summary>
        Private _FieldHelpId As Integer
#End Region

#Region "CONSTRUCTORES"

        ''' <summary>
        ''' Leaves every field at its declared default: empty strings, False flags, zero integers
        ''' and the enum's zero value.
        ''' </summary>
        Public Sub New()
            'Se inicializan los atributos ob'jeto
        End Sub

        ''' <summary>
        ''' Builds the object from a data-layer record. A Nothing argument gives the same result as
        ''' the empty constructor, because Class_Load skips the copy.
        ''' </summary>
        Public Sub New(ByVal Filter As LORVAVEX.MINETRA.CoreFoundation.eBOOK.DataLayer.CLS_TemplateFilters_Detail)
            'Se inicializan los atributos ob'jeto
            Class_Load(Filter)
        End Sub

#End Region

#Region "PROPIEDADES"

        ''' <summary>
        ''' Unlike the properties below, this property and Obligatorio carry no ComponentModel
        ''' attributes, so a property grid shows them with default display settings.
        ''' </summary>
        Public Property SoloLectura As Boolean
            Get
                Return _SoloLectura
            End Get
            Set(value As Boolean)
                _SoloLectura = value
            End Set
        End Property

        Public Property Obligatorio As Boolean
            Get
                Return _Obligatorio
            End Get
            Set(value As Boolean)
                _Obligatorio = value
            End Set
        End Property

        Public Property Id() As Integer
            Get
                Return _Id
            End Get
            Set(ByVal value As Integer)
                _Id = value
            End Set
        End Property

        ''' <summary>
        ''' ReadOnlyAttribute(True) only makes designers and property grids show the value as
        ''' read-only. The setter still works in code, and Class_Load depends on it.
        ''' </summary>
        <System.ComponentModel.ReadOnlyAttribute(True),
       System.ComponentModel.BrowsableAttribute(True),
       System.ComponentModel.CategoryAttribute("Data"),
       System.ComponentModel.DescriptionAttribute("Nombre de la variable que se utilizará para identificar este filtro."),
       System.ComponentModel.DisplayNameAttribute("NombreVariable"),
       System.ComponentModel.BindableAttribute(True),
       System.ComponentModel.DesignOnlyAttribute(False)>
        Public Property VariableName() As String
            Get
                Return _VariableName
            End Get
            Set(ByVal value As String)
                _VariableName = value
            End Set
        End Property

        <System.ComponentModel.ReadOnlyAttribute(True),
        System.ComponentModel.BrowsableAttribute(True),
        System.ComponentModel.CategoryAttribute("Data"),
        System.ComponentModel.DescriptionAttribute("Operador booleano tipo and/or que se utilizará para concatenar este filtro con los demás."),
        System.ComponentModel.DisplayNameAttribute("Concatenador"),
        System.ComponentModel.BindableAttribute(True),
        System.ComponentModel.DesignOnlyAttribute(False)>
        Public Property Concatena() As String
            Get
                Return _Concatena
            End Get
            Set(ByVal value As String)
                _Concatena = value
            End Set
        End Property

        <System.ComponentModel.ReadOnlyAttribute(True),
        System.ComponentModel.BrowsableAttribute(True),
        System.ComponentModel.CategoryAttribute("Data"),
        System.ComponentModel.DescriptionAttribute("Nombre del campo de la base de datos que se utilizará para filtrar la información."),
        System.ComponentModel.DisplayNameAttribute("NombreCampo"),
        System.ComponentModel.BindableAttribute(True),
        System.ComponentModel.DesignOnlyAttribute(False)>
        Public Property FieldName As String
            Get
                Return _FieldName
            End Get
            Set(value As String)
                _FieldName = value
            End Set
        End Property

        <System.ComponentModel.ReadOnlyAttribute(True),
        System.ComponentModel.BrowsableAttribute(True),
        System.ComponentModel.CategoryAttribute("Data"),
        System.ComponentModel.DescriptionAttribute("Obtiene o establece la descripción del filtro"),
        System.ComponentModel.DisplayNameAttribute("Descripcion"),
        System.ComponentModel.BindableAttribute(True),
        System.ComponentModel.DesignOnlyAttribute(False)>
        Public Property FieldDescription As String
            Get
                Return _FieldDescription
            End Get
            Set(value As String)
                _FieldDescription = value
            End Set
        End Property

        <System.ComponentModel.ReadOnlyAttribute(True),
        System.ComponentModel.BrowsableAttribute(True),
        System.ComponentModel.CategoryAttribute("Data"),
        System.ComponentModel.DescriptionAttribute("Tipo de campo de minetra que corresponde al campo con el cual se hace el filtrado de la información."),
        System.ComponentModel.DisplayNameAttribute("Tipo"),
        System.ComponentModel.BindableAttribute(True),
        System.ComponentModel.DesignOnlyAttribute(False)>
        Public Property FieldBookType As String
            Get
                Return _FieldBookType
            End Get
            Set(value As String)
                _FieldBookType = value
            End Set
        End Property

        <System.ComponentModel.ReadOnlyAttribute(True),
        System.ComponentModel.BrowsableAttribute(True),
        System.ComponentModel.CategoryAttribute("Data"),
        System.ComponentModel.DescriptionAttribute("Sección a la cual pertenece el campo con el cual se realiza el filtrado de la información."),
        System.ComponentModel.DisplayNameAttribute("Seccion"),
        System.ComponentModel.BindableAttribute(True),
        System.ComponentModel.DesignOnlyAttribute(False)>
        Public Property SectionType As String
            Get
                Return _SectionType
            End Get
            Set(value As String)
                _SectionType = value
            End Set
        End Property

        ''' <summary>
        ''' The name is bracketed because Operator is a Visual Basic keyword. Inside the With blocks
        ''' below it can be used unbracketed after the leading dot.
        ''' </summary>
        <System.ComponentModel.ReadOnlyAttribute(True),
        System.ComponentModel.BrowsableAttribute(True),
        System.ComponentModel.CategoryAttribute("Data"),
       System.ComponentModel.DescriptionAttribute("Operador que se utiliza para comparar el campo con su valor."),
       System.ComponentModel.DisplayNameAttribute("Operador"),
       System.ComponentModel.BindableAttribute(True),
       System.ComponentModel.DesignOnlyAttribute(False)>
        Public Property [Operator] As String
            Get
                Return _Operator
            End Get
            Set(value As String)
                _Operator = value
            End Set
        End Property

        <System.ComponentModel.ReadOnlyAttribute(True),
        System.ComponentModel.BrowsableAttribute(True),
        System.ComponentModel.CategoryAttribute("Data"),
        System.ComponentModel.DescriptionAttribute("Valor default con el caul se comparará."),
        System.ComponentModel.DisplayNameAttribute("ValorDefault"),
        System.ComponentModel.BindableAttribute(True),
        System.ComponentModel.DesignOnlyAttribute(False)>
        Public Property DefValue As String
            Get
                Return _DefValue
            End Get
            Set(value As String)
                _DefValue = value
            End Set
        End Property

        <System.ComponentModel.ReadOnlyAttribute(True),
        System.ComponentModel.BrowsableAttribute(True),
        System.ComponentModel.CategoryAttribute("Data"),
        System.ComponentModel.DescriptionAttribute("Valor booleano que indica si el valor con el cual se comparará debe preguntarse al usuario."),
        System.ComponentModel.DisplayNameAttribute("Preguntar"),
        System.ComponentModel.BindableAttribute(True),
        System.ComponentModel.DesignOnlyAttribute(False)>
        Public Property Ask As Boolean
            Get
                Return _Ask
            End Get
            Set(value As Boolean)
                _Ask = value
            End Set
        End Property

        ''' <summary>
        ''' This property holds an enum value, not a string. A property grid would list the enum's
        ''' members, and Convert passes the value to the data layer unchanged.
        ''' </summary>
        <System.ComponentModel.ReadOnlyAttribute(True),
        System.ComponentModel.BrowsableAttribute(True),
        System.ComponentModel.CategoryAttribute("Data"),
        System.ComponentModel.DescriptionAttribute("Obtiene o establece la variable de entorno que se utilizará como el valor para comparar el filtro."),
        System.ComponentModel.DisplayNameAttribute("VariableEntorno"),
        System.ComponentModel.BindableAttribute(True),
        System.ComponentModel.DesignOnlyAttribute(False)>
        Public Property EnvironmentVariable As LORVAVEX.MINETRA.CoreFoundation.Common.EntityObjects.CLS_EnvironmentVariables.eVariable
            Get
                Return _EnvironmentVariable
            End Get
            Set(value As LORVAVEX.MINETRA.CoreFoundation.Common.EntityObjects.CLS_EnvironmentVariables.eVariable)
                _EnvironmentVariable = value
            End Set
        End Property

        <System.ComponentModel.ReadOnlyAttribute(True),
        System.ComponentModel.BrowsableAttribute(True),
        System.ComponentModel.CategoryAttribute("Data"),
        System.ComponentModel.DescriptionAttribute("Obtiene o establece el id de la ayuda que se utilizará en este filtro."),
        System.ComponentModel.DisplayNameAttribute("Id Ayuda"),
        System.ComponentModel.BindableAttribute(True),
        System.ComponentModel.DesignOnlyAttribute(False)>
        Public Property FieldHelpId As Integer
            Get
                Return _FieldHelpId
            End Get
            Set(value As Integer)
                _FieldHelpId = value
            End Set
        End Property

#End Region

#Region "METODOS"

        ''' <summary>
        ''' Copies the fourteen values from the data-layer record through this object's own property
        ''' setters. When Filter is Nothing, nothing is copied and no error is raised.
        ''' </summary>
        Private Sub Class_Load(ByVal Filter As LORVAVEX.MINETRA.CoreFoundation.eBOOK.DataLayer.CLS_TemplateFilters_Detail)
            Try
                ' This guard is what lets the second constructor accept Nothing without throwing.
                If Not Filter Is Nothing Then
                    ' The order of these assignments does not matter, because each one sets an
                    ' independent field and no setter has side effects.
                    With Filter
                        Ask = .Ask
                        Concatena = .Concatena
                        DefValue = .DefValue
                        FieldBookType = .FieldBookType
                        FieldDescription = .FieldDescription
                        FieldName = .FieldName
                        Id = .Id
                        [Operator] = .Operator
                        SectionType = .SectionType
                        VariableName = .VariableName
                        EnvironmentVariable = .EnvironmentVariable
                        Obligatorio = .Obligatorio
                        SoloLectura = .SoloLectura
                        FieldHelpId = .FieldHelpId
                    End With
                End If
            Catch ex As System.Exception
                Dim MensaError As String
                ' The text is built by passing ex.Message to String.Format with the string
                ' returned by mb.a.
                MensaError = String.Format(mb.a(-2026257446), ex.Message)
                Console.WriteLine(MensaError)
                ' The message is written to the console first and then thrown as a plain
                ' System.Exception. Callers therefore see only the formatted text, and the
                ' original exception is not attached as an inner exception.
                Throw New System.Exception(MensaError)
            End Try
        End Sub

        ''' <summary>
        ''' Turns an array of business objects into a new array of data-layer records, skipping null
        ''' entries. A Nothing array returns Nothing, while an empty array returns an empty,
        ''' non-null array.
        ''' </summary>
        Friend Shared Function Convert(ByVal Filter() As CLS_TemplateFilters_Detail) As LORVAVEX.MINETRA.CoreFoundation.eBOOK.DataLayer.CLS_TemplateFilters_Detail()
            ' Starts as Nothing so that the Nothing-in, Nothing-out case falls straight through to
            ' the Return.
            Dim ReturnValue() As LORVAVEX.MINETRA.CoreFoundation.eBOOK.DataLayer.CLS_TemplateFilters_Detail = Nothing
            Dim ItemTmp As CLS_TemplateFilters_Detail
            Try
                If Not Filter Is Nothing Then
                    ' Starts at zero length so the array can grow one slot at a time, and so that
                    ' an input with only null entries still returns an empty array rather than
                    ' Nothing.
                    ReturnValue = New LORVAVEX.MINETRA.CoreFoundation.eBOOK.DataLayer.CLS_TemplateFilters_Detail() {}
                    For Each ItemTmp In Filter
                        If Not ItemTmp Is Nothing Then
                            ' ReDim to the current Length adds exactly one slot, because Visual
                            ' Basic array bounds are inclusive. For example, {a, Nothing, b} grows
                            ' the array from length 0 to 1 for a, skips Nothing, and then grows it
                            ' from 1 to 2 for b. The result has length 2, with a's copy at index 0
                            ' and b's copy at index 1.
                            ReDim Preserve ReturnValue(ReturnValue.Length)
                            ' The new slot is filled with a fresh record, so the output never
                            ' shares a data-layer instance with anything else. Its values are then
                            ' assigned one by one from the business object.
                            ReturnValue(ReturnValue.Length - 1) = New LORVAVEX.MINETRA.CoreFoundation.eBOOK.DataLayer.CLS_TemplateFilters_Detail
                            ' Length - 1 always points at the slot that ReDim just added.
                            With ReturnValue(ReturnValue.Length - 1)
                                .Ask = ItemTmp.Ask
                                .Concatena = ItemTmp.Concatena
                                .DefValue = ItemTmp.DefValue
                                .FieldBookType = ItemTmp.FieldBookType
                                .FieldDescription = ItemTmp.FieldDescription
                                .FieldName = ItemTmp.FieldName
                                .Id = ItemTmp.Id
                                .Operator = ItemTmp.Operator
                                .SectionType = ItemTmp.SectionType
                                .VariableName = ItemTmp.VariableName
                                .EnvironmentVariable = ItemTmp.EnvironmentVariable
                                .Obligatorio = ItemTmp.Obligatorio
                                .SoloLectura = ItemTmp.SoloLectura
                                .FieldHelpId = ItemTmp.FieldHelpId
                            End With
                        End If
                    Next
                End If
                ' Output positions are packed, so an item's index here can differ from its index
                ' in the input whenever earlier input entries were Nothing.
                Return ReturnValue
            Catch ex As System.Exception
                Dim MensaError As String
                ' This uses the same console-and-rethrow pattern as Class_Load, with a separate
                ' message string.
                MensaError = String.Format(mb.a(-2026257430), ex.Message)
                Console.WriteLine(MensaError)
                Throw New System.Exception(MensaError)
            End Try
        End Function

#End Region

    End Class

End Namespace
