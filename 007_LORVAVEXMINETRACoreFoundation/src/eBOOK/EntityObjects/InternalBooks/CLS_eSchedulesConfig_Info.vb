' Holds the settings for a schedule view: identity and text fields, the names of five data
' sources, start and end date rules, a clamped refresh time, process ids, and five column-mapping
' objects for appointments, statuses, labels, resources and resource statuses. FieldName supplies
' a string key for each setting, mostly matching the property names. The nested date and mapping
' classes are created along with the configuration object. The mapping classes mark their
' properties with the Mandatory and FieldType attributes declared here. DataResult bundles one
' configuration with the DataTables and dates that go with it.
Imports System.ComponentModel
Imports System.Drawing

Namespace eBOOK.EntityObjects.InternalBooks
    Public Class CLS_eSchedulesConfig_Info

#Region "Enums"
        ''' <summary>
        ''' Three sections a filter can target. Because NONE is the first member (value 0), an
        ''' unassigned field of this type reads as NONE.
        ''' </summary>
        Public Enum eFilterSection
            NONE
            APPOINTMENT
            RESOURCE
        End Enum

        ''' <summary>
        ''' The Description attributes carry the Spanish captions, which can be read through
        ''' System.ComponentModel. CURRENT_DATE is member 0, so a new date info object starts with
        ''' that interval type. The last four members are units of time, and the date info classes
        ''' store one of them beside an integer IntervalValue.
        ''' </summary>
        Public Enum eIntervalType
            <Description("Fecha actual")>
            CURRENT_DATE

            <Description("Fecha específica")>
            SPECIFIC_DATE

            <Description("Días")>
            DAYS

            <Description("Semanas")>
            WEEKS

            <Description("Meses")>
            MONTHS

            <Description("Años")>
            YEARS
        End Enum

        ''' <summary>
        ''' Selects how a start or end date is obtained. INTERVAL is member 0, so a freshly created
        ''' CLS_StartDate_Info or CLS_EndDate_Info has Type = INTERVAL until it is set.
        ''' </summary>
        Public Enum eDateType

            <Description("Intervalo")>
            INTERVAL

            <Description("Solicitar parámetro")>
            PARAMETER

            <Description("Campo de book")>
            BOOKFIELD
        End Enum

        ''' <summary>
        ''' String keys for every setting of the configuration. Most keys equal the property name,
        ''' but Id uses "NUM_DOC". The date groups combine a prefix with the child property name:
        ''' StartDateInfo.Type pairs with "StartDateType" and EndDateInfo.IntervalValue with
        ''' "EndDateIntervalValue".
        ''' </summary>
        Public Class FieldName

            Public Const Id As String = "NUM_DOC"
            Public Const Code As String = "Code"
            Public Const Name As String = "Name"
            Public Const Description As String = "Description"
            Public Const OutOfInterval As String = "OutOfInterval"
            Public Const AptStartDateTimeOfDay As String = "AptStartDateTimeOfDay"
            Public Const AptEndDateTimeOfDay As String = "StartDateTimeOfDay"
            Public Const AptFilterId As String = "AptFilterId"
            Public Const ResFilterId As String = "ResFilterId"
            Public Const FlyoutHtmlText As String = "FlyoutHtmlText"
            Public Const RefreshDataTime As String = "RefreshDataTime"

            Public Const AddProcessId As String = "AddProcessId"
            Public Const EditProcessId As String = "EditProcessId"
            Public Const DeleteProcessId As String = "DeleteProcessId"

            'STARTDATE
            Public Const StartDateType As String = "StartDateType"
            Public Const StartDate As String = "StartDate"
            Public Const StartDateBookName As String = "StartDateBookName"
            Public Const StartDateFieldName As String = "StartDateFieldName"
            Public Const StartDateId As String = "StartDateId"
            Public Const StartDateIntervalType As String = "StartDateIntervalType"
            Public Const StartDateIntervalValue As String = "StartDateIntervalValue"
            Public Const StartDateExclude As String = "StartDateExclude"

            'ENDDATE
            Public Const EndDateType As String = "EndDateType"
            Public Const EndDate As String = "EndDate"
            Public Const EndDateBookName As String = "EndDateBookName"
            Public Const EndDateFieldName As String = "EndDateFieldName"
            Public Const EndDateId As String = "EndDateId"
            Public Const EndDateIntervalType As String = "EndDateIntervalType"
            Public Const EndDateIntervalValue As String = "EndDateIntervalValue"
            Public Const EndDateExclude As String = "EndDateExclude"

            'MAPEO DE PROPIEDADES DE APPOINTMENT PARA OBTENER LOS DATOS
            Public Const AptDataSource As String = "AptDataSource"
            ''' <summary>
            ''' The Apt* keys follow the properties of CLS_AppointmentMapping_Info. AptId pairs with
            ''' AppointmentId and AptStart/AptEnd with Start/[End]. AptDataSource above pairs with
            ''' AppointmentDataSource rather than with a mapping property.
            ''' </summary>
            Public Const AptId As String = "AptId"
            Public Const AptSubject As String = "AptSubject"
            Public Const AptDescription As String = "AptDescription"
            Public Const AptEnd As String = "AptEnd"
            Public Const AptStart As String = "AptStart"
            Public Const AptAllDay As String = "AptAllDay"
            Public Const AptLabel As String = "AptLabel"
            Public Const AptStatus As String = "AptStatus"
            Public Const AptLocation As String = "AptLocation"
            Public Const AptResourceId As String = "AptResourceId"

            'MAPEO DE PROPIEDADES DE ESTATUS PARA OBTENER LOS DATOS
            Public Const AptStaDataSource As String = "AptStaDataSource"
            ''' <summary>
            ''' Keys for CLS_AppointmentStatusMapping_Info, with AptStaDataSource pairing with
            ''' AppointmentStatusDataSource. The label, resource and resource-status groups below
            ''' follow the same pattern with their own prefixes.
            ''' </summary>
            Public Const AptStaId As String = "AptStaId"
            Public Const AptStaDisplayName As String = "AptStaDisplayName"
            Public Const AptStaColor As String = "AptStaColor"

            'MAPEO DE PROPIEDADES DE ETIQUETAS PARA OBTENER LOS DATOS
            Public Const AptLblDataSource As String = "AptLblDataSource"
            Public Const AptLblId As String = "AptLblId"
            Public Const AptLblDisplayName As String = "AptLblDisplayName"
            Public Const AptLblColor As String = "AptLblColor"

            'MAPEO DE PROPIEDADES DE RECURSOS PARA OBTENER LOS DATOS
            Public Const ResDataSource As String = "ResDataSource"
            Public Const ResId As String = "ResId"
            Public Const ResDisplayName As String = "ResDisplayName"
            Public Const ResParentId As String = "ResParentId"
            Public Const ResStatusId As String = "ResStatusId"
            Public Const ResImage As String = "ResImage"

            'MAPEO DE PROPIEDADES DE ESTATUS DE RECURSOS PARA OBTENER LOS DATOS
            Public Const ResStaDataSource As String = "ResStaDataSource"
            Public Const ResStaId As String = "ResStaId"
            Public Const ResStaDisplayName As String = "ResStaDisplayName"
            Public Const ResStaColor As String = "ResStaColor"
            Public Const ResStaImage As String = "ResStaImage"
        End Class

#End Region

#Region "Clases hijas"
        ''' <summary>
        ''' Start-of-range settings, all auto-properties with no validation. A new instance has Type
        ''' INTERVAL, IntervalType CURRENT_DATE, IntervalValue 0, Exclude False, and StartDate equal
        ''' to Date's default (Date.MinValue). BookName and FieldName start as Nothing.
        ''' </summary>
        Public Class CLS_StartDate_Info
            Public Property Type() As eDateType
            Public Property StartDate() As Date
            Public Property BookName() As String
            Public Property FieldName() As String
            Public Property DocumentNumber() As Integer
            Public Property IntervalType() As eIntervalType
            Public Property IntervalValue() As Integer
            Public Property Exclude() As Boolean
        End Class

        ''' <summary>
        ''' Mirrors CLS_StartDate_Info with the same defaults. The fixed-date property here is
        ''' AptEndDate, while its FieldName key is "EndDate", so the key and the property name
        ''' differ.
        ''' </summary>
        Public Class CLS_EndDate_Info
            Public Property Type() As eDateType
            Public Property AptEndDate() As Date
            Public Property BookName() As String
            Public Property FieldName() As String
            Public Property DocumentNumber() As Integer
            Public Property IntervalType() As eIntervalType
            Public Property IntervalValue() As Integer
            Public Property Exclude() As Boolean
        End Class
#End Region

#Region "Properties"
        ''' <summary>
        ''' DisplayName attributes supply the Spanish captions that a PropertyDescriptor reports as
        ''' DisplayName. The property name itself stays the identifier in code.
        ''' </summary>
        <DisplayName("Id")>
        Public Property Id As Integer

        <DisplayName("Clave")>
        Public Property Code As String

        <DisplayName("Nombre")>
        Public Property Name() As String

        <DisplayName("Descripción")>
        Public Property Description() As String

        <DisplayName("Fuera de intervalo")>
        Public Property OutOfInterval() As Boolean

        ''' <summary>
        ''' The getter turns Nothing, "" and whitespace-only values into String.Empty, and the
        ''' setter stores String.Empty for the same inputs. Because of this, callers never see
        ''' Nothing, even before the property is first set. For example, assigning "   " stores "",
        ''' and reading it returns "".
        ''' </summary>
        <DisplayName("Origen de datos de catividades")>
        Public Property AppointmentDataSource() As String
            Get
                If String.IsNullOrWhiteSpace(_AppointmentDataSource) Then
                    Return String.Empty
                Else
                    Return _AppointmentDataSource
                End If
            End Get
            Set(ByVal value As String)
                _AppointmentDataSource = If(String.IsNullOrWhiteSpace(value), String.Empty, value)
            End Set
        End Property
        Private _AppointmentDataSource As String

        ''' <summary>
        ''' Uses the same blank-to-empty normalization on both get and set as AppointmentDataSource.
        ''' </summary>
        <DisplayName("Origen de datos de estatus")>
        Public Property AppointmentStatusDataSource() As String
            Get
                If String.IsNullOrWhiteSpace(_AppointmentStatusDataSource) Then
                    Return String.Empty
                Else
                    Return _AppointmentStatusDataSource
                End If
            End Get
            Set(ByVal value As String)
                _AppointmentStatusDataSource = If(String.IsNullOrWhiteSpace(value), String.Empty, value)
            End Set
        End Property
        Private _AppointmentStatusDataSource As String

        ''' <summary>
        ''' Uses the same blank-to-empty normalization; reading it never returns Nothing.
        ''' </summary>
        <DisplayName("Origen de datos de estiquetas")>
        Public Property AppointmentLabelDataSource() As String
            Get
                If String.IsNullOrWhiteSpace(_AppointmentLabelDataSource) Then
                    Return String.Empty
                Else
                    Return _AppointmentLabelDataSource
                End If
            End Get
            Set(ByVal value As String)
                _AppointmentLabelDataSource = If(String.IsNullOrWhiteSpace(value), String.Empty, value)
            End Set
        End Property
        Private _AppointmentLabelDataSource As String

        ''' <summary>
        ''' Uses the same blank-to-empty normalization as the other data source properties.
        ''' </summary>
        <DisplayName("Origen de datos de recursos")>
        Public Property ResourceDataSource() As String
            Get
                If String.IsNullOrWhiteSpace(_ResourceDataSource) Then
                    Return String.Empty
                Else
                    Return _ResourceDataSource
                End If
            End Get
            Set(ByVal value As String)
                _ResourceDataSource = If(String.IsNullOrWhiteSpace(value), String.Empty, value)
            End Set
        End Property
        Private _ResourceDataSource As String

        ''' <summary>
        ''' Uses the same blank-to-empty normalization as the other four data source properties.
        ''' </summary>
        <DisplayName("Origen de datos de estatus de recursos")>
        Public Property ResourceStatusDataSource() As String
            Get
                If String.IsNullOrWhiteSpace(_ResourceStatusDataSource) Then
                    Return String.Empty
                Else
                    Return _ResourceStatusDataSource
                End If
            End Get
            Set(ByVal value As String)
                _ResourceStatusDataSource = If(String.IsNullOrWhiteSpace(value), String.Empty, value)
            End Set
        End Property
        Private _ResourceStatusDataSource As String

        ''' <summary>
        ''' The time of day is kept as a String, and nothing in this class parses or validates its
        ''' format.
        ''' </summary>
        <DisplayName("Hora inicial default")>
        Public Property AptStartDateTimeOfDay() As String

        <DisplayName("Hora final default")>
        Public Property AptEndDateTimeOfDay() As String

        ''' <summary>
        ''' Both filter ids are plain Integers that default to 0, and this class applies no range
        ''' check to them.
        ''' </summary>
        <DisplayName("Filtro de regístros")>
        Public Property AppointmentFilterId() As Integer

        <DisplayName("Filtro de recursos")>
        Public Property ResourceFilterId() As Integer

        <DisplayName("Flyout")>
        Public Property FlyoutHtmlText() As String

        <DisplayName("Tiempo de ref. de datos")>
        Public Property RefreshDataTime() As Integer
            Get
                ' The getter repeats the clamp to 0..1440, so the returned value stays in range
                ' however the backing field was filled.
                Return Math.Min(Math.Max(_RefreshDataTime, 0), 1440)
            End Get
            Set(ByVal value As Integer)
                ' Out-of-range input is clamped, not rejected. For example, -5 stores 0, 2000
                ' stores 1440, and 30 stores 30.
                _RefreshDataTime = Math.Min(Math.Max(value, 0), 1440)
            End Set
        End Property
        Private _RefreshDataTime As Integer

        ''' <summary>
        ''' The add, edit and delete process ids are unvalidated Integers that default to 0.
        ''' </summary>
        <DisplayName("Id Proceso Agregar")>
        Public Property AddProcessId() As Integer

        <DisplayName("Id Proceso Editar")>
        Public Property EditProcessId() As Integer

        <DisplayName("Id Proceso Eliminar")>
        Public Property DeleteProcessId() As Integer

        ''' <summary>
        ''' Each child settings object is created with the configuration, so a new instance never
        ''' exposes Nothing here. The setters still accept Nothing if a caller assigns it.
        ''' </summary>
        Public Property StartDateInfo As CLS_StartDate_Info = New CLS_StartDate_Info

        Public Property EndDateInfo As CLS_EndDate_Info = New CLS_EndDate_Info

        ''' <summary>
        ''' Creating the mapping objects up front lets callers set AppointmentMapping.Start and
        ''' similar properties without first checking for Nothing.
        ''' </summary>
        Public Property AppointmentMapping As CLS_AppointmentMapping_Info = New CLS_AppointmentMapping_Info

        Public Property AppointmentStatusMapping As CLS_AppointmentStatusMapping_Info = New CLS_AppointmentStatusMapping_Info

        Public Property AppointmentLabelMapping As CLS_AppointmentLabelMapping_Info = New CLS_AppointmentLabelMapping_Info

        Public Property ResourceMapping As CLS_ResourceMapping_Info = New CLS_ResourceMapping_Info

        Public Property ResourceStatusMapping As CLS_ResourceStatusMapping_Info = New CLS_ResourceStatusMapping_Info
#End Region

        ''' <summary>
        ''' Bundles one configuration with five DataTables, one for each data source name above. It
        ''' also holds two pairs of dates (StartDate/EndDate and LimitStartDate/LimitEndDate) and a
        ''' layout XML string. Every property is a plain auto-property, so the tables and the config
        ''' default to Nothing.
        ''' </summary>
        Public Class DataResult
            Public Property SchedulesConfigInfo As CLS_eSchedulesConfig_Info
            Public Property TableAppointments As DataTable
            Public Property TableAppointmentStatuses As DataTable
            Public Property TableAppointmentLabels As DataTable
            Public Property TableResources As DataTable
            Public Property TableResourceStatuses As DataTable
            Public Property StartDate As Date
            Public Property EndDate As Date
            Public Property LimitStartDate As Date
            Public Property LimitEndDate As Date
            Public Property ScheduleLayoutXml As String
        End Class

#Region "Class Rules"
        ''' <summary>
        ''' Records a System.Type on the target through the read-only Value, which is fixed by the
        ''' constructor. AttributeUsage All lets it be placed on any member. Reflection (for
        ''' example, GetCustomAttribute) is the way to read it back.
        ''' </summary>
        <AttributeUsage(AttributeTargets.All)>
        Public Class FieldType
            Inherits Attribute

            Public Sub New(Value As System.Type)
                Me.Value = Value
            End Sub
            Public Overridable ReadOnly Property Value() As System.Type
        End Class

        ''' <summary>
        ''' Carries a single Boolean through the read-only Value. Every use in this file passes
        ''' True, and unmarked properties simply have no Mandatory attribute.
        ''' </summary>
        <AttributeUsage(AttributeTargets.All)>
        Public Class Mandatory
            Inherits Attribute

            Public Sub New(Value As Boolean)
                Me.Value = Value
            End Sub
            Public Overridable ReadOnly Property Value() As Boolean
        End Class

        ''' <summary>
        ''' The mapped values are Strings, so FieldType(Integer) on Color describes the data that
        ''' the property refers to, not the property's own type. Id and DisplayName are the only
        ''' members marked Mandatory.
        ''' </summary>
        Public Class CLS_AppointmentLabelMapping_Info
            <Mandatory(True)>
            <DisplayName("Id")>
            Public Property Id As String

            <Mandatory(True)>
            <DisplayName("Nombre")>
            Public Property DisplayName As String

            <FieldType(GetType(Integer))>
            <DisplayName("Color")>
            Public Property Color As String
        End Class

        ''' <summary>
        ''' Four members are Mandatory: AppointmentId, Subject, Start and End. Start and End are
        ''' tagged as Date and AllDay as Boolean. The rest carry only a caption.
        ''' </summary>
        Public Class CLS_AppointmentMapping_Info
            <Mandatory(True)>
            <DisplayName("Id")>
            Public Property AppointmentId As String

            <Mandatory(True)>
            <DisplayName("Asunto")>
            Public Property [Subject] As String

            <Mandatory(True)>
            <FieldType(GetType(Date))>
            <DisplayName("Fecha inicial")>
            Public Property Start As String

            ''' <summary>
            ''' End is a reserved word in Visual Basic, so the property name has to be escaped with
            ''' brackets. Code that refers to it uses [End] or .End.
            ''' </summary>
            <Mandatory(True)>
            <FieldType(GetType(Date))>
            <DisplayName("Fecha final")>
            Public Property [End] As String

            <DisplayName("Descripción")>
            Public Property Description As String

            <FieldType(GetType(Boolean))>
            <DisplayName("Todo el día")>
            Public Property AllDay As String

            <DisplayName("Etiqueta")>
            Public Property Label As String

            <DisplayName("Estatus")>
            Public Property Status As String

            <DisplayName("Ubicación")>
            Public Property Location As String

            <DisplayName("Id de recurso")>
            Public Property ResourceId() As String
        End Class

        ''' <summary>
        ''' Same shape as CLS_AppointmentLabelMapping_Info: Mandatory Id and DisplayName, and a
        ''' Color tagged as Integer.
        ''' </summary>
        Public Class CLS_AppointmentStatusMapping_Info
            <Mandatory(True)>
            <DisplayName("Id")>
            Public Property Id As String

            <Mandatory(True)>
            <DisplayName("Nombre")>
            Public Property DisplayName As String

            <FieldType(GetType(Integer))>
            <DisplayName("Color")>
            Public Property Color As String
        End Class

        ''' <summary>
        ''' Only Id and DisplayName are Mandatory. ParentId and StatusId have no FieldType, and
        ''' Image is tagged as System.Drawing.Image, which is why that namespace is imported.
        ''' </summary>
        Public Class CLS_ResourceMapping_Info
            <Mandatory(True)>
            <DisplayName("Id")>
            Public Property Id As String

            <Mandatory(True)>
            <DisplayName("Nombre")>
            Public Property DisplayName As String

            <DisplayName("Id padre")>
            Public Property ParentId() As String

            <DisplayName("Id estatus")>
            Public Property StatusId() As String

            <FieldType(GetType(Image))>
            <DisplayName("Imagen")>
            Public Property Image As String
        End Class

        ''' <summary>
        ''' Combines the Integer-tagged Color of the status mappings with the Image-tagged Image of
        ''' the resource mapping. Id and DisplayName are Mandatory, as in the other mapping classes.
        ''' </summary>
        Public Class CLS_ResourceStatusMapping_Info
            <Mandatory(True)>
            <DisplayName("Id")>
            Public Property Id As String

            <Mandatory(True)>
            <DisplayName("Nombre")>
            Public Property DisplayName As String

            <FieldType(GetType(Integer))>
            <DisplayName("Color")>
            Public Property Color As String

            <FieldType(GetType(Image))>
            <DisplayName("Imagen")>
            Public Property Image As String
        End Class
#End Region
    End Class
End Namespace
