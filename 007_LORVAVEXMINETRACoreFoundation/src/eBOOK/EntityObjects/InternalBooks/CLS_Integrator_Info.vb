' Plain data holders describe an integrator configuration: one config object, the pages and
' subsets that belong to it, the field pairs that relate each page to its parent, and saved
' control layouts. Each class has a nested constants class that gives the stored column name for
' each property, so reading and writing code can name columns without string literals. Description
' attributes on the enum values give the Spanish text shown for each choice. The classes hold
' state only; the RefreshDataTime property is the one member with logic.
Imports System.ComponentModel

Namespace eBOOK.EntityObjects.InternalBooks

    Public Class CLS_IntegratorConfig_Info

#Region " Constantes "

        Public Class FieldNames

            ''' <summary>
            ''' Id is stored under "NUM_DOC", not under its own name like the other constants here;
            ''' the page, subset and layout classes use the same column for their Id.
            ''' </summary>
            Public Const Id As String = "NUM_DOC"
            Public Const Key As String = "Key"
            Public Const Name As String = "Name"
            Public Const Description As String = "Description"
            Public Const ShowEmailButton As String = "ShowEmailButton"
            Public Const SummaryTypeNum As String = "SummaryTypeNum"
            Public Const UseSchedule As String = "UseSchedule"
            Public Const BookName As String = "BookName"
            Public Const ViewKey As String = "ViewKey"
            Public Const ScheduleKey As String = "ScheduleKey"
            Public Const AddProcessId As String = "AddProcessId"
            Public Const EditProcessId As String = "EditProcessId"
            Public Const DeleteProcessId As String = "DeleteProcessId"
            Public Const RefreshDataTime As String = "RefreshDataTime"

        End Class

        Public Class Permissions

            ''' <summary>
            ''' Both constants hold the same text, so one system value serves as both code and name.
            ''' </summary>
            Public Const SystemCode As String = "INTEGRADOR"
            Public Const SystemName As String = "INTEGRADOR"

            ''' <summary>
            ''' Values run 0 to 4, and each value's Description attribute holds its display label.
            ''' </summary>
            Public Enum ePermissions

                <Description("Agregar")> AGREGAR = 0
                <Description("Editar")> EDITAR = 1
                <Description("Borrar")> BORRAR = 2
                <Description("Solo lectura")> SOLO_LECTURA = 3
                <Description("Exportar Excel")> EXPORTAR_EXCEL = 4

            End Enum

        End Class

#End Region

#Region " Propiedades "

        Private _RefreshDataTime As Integer

        Public Property Id() As Integer

        Public Property Key() As String

        Public Property Name() As String

        Public Property Description() As String

        Public Property ShowEmailButton() As Boolean

        Public Property SummaryTypeNum() As Boolean

        Public Property UseSchedule() As Boolean

        Public Property BookName() As String

        Public Property ViewKey() As String

        Public Property ScheduleKey() As String

        Public Property AddProcessId() As Integer

        Public Property EditProcessId() As Integer

        Public Property DeleteProcessId() As Integer

        ''' <summary>
        ''' Pages and Subsets have no initializer, so they stay Nothing until assigned, unlike
        ''' FieldsRelations on the page class.
        ''' </summary>
        Public Property Pages() As List(Of CLS_IntegratorPage_Info)

        Public Property Subsets() As List(Of CLS_IntegratorSubset_Info)

        Public Property RefreshDataTime() As Integer
            Get
                ' Getter and setter both clamp to 0..1440: setting 2000 stores 1440, setting -5
                ' stores 0. Because the getter clamps again, reads stay in range however the field
                ' got its value.
                Return Math.Min(Math.Max(Me._RefreshDataTime, 0), 1440)
            End Get
            Set(ByVal Value As Integer)
                _RefreshDataTime = Math.Min(Math.Max(Value, 0), 1440)
            End Set
        End Property

#End Region

    End Class

    ''' <summary>
    ''' Encapsula las propiedades para las páginas del eBook asociadas a un grupo de datos de GW/DP/etc
    ''' </summary>
    Public Class CLS_IntegratorPage_Info

#Region " Enums "

        Public Enum eRelationType

            <Description("Uno a Uno")> ONE_TO_ONE = 0
            <Description("Uno a Muchos")> ONE_TO_MANY = 1
            ' The integrator capture names them by the page that shows them: one document, or a grid of rows.
            Captura = ONE_TO_ONE
            Tabular = ONE_TO_MANY

        End Enum

        Public Enum ePageType

            <Description("Captura")> CAPTURE = 0
            <Description("Consulta")> QUERY = 1
            ' The integrator capture names them by what the page holds: related books, or a report.
            Relation = CAPTURE
            Report = QUERY

        End Enum

#End Region

        ''' <summary>
        ''' Each instance pairs a ParentFieldName with a FieldName, giving one field link between a
        ''' page and its parent.
        ''' </summary>
        Public Class CLS_FieldRelation_Info

            Public Property Id As Integer

            Public Property ParentFieldName() As String

            Public Property FieldName() As String

        End Class

#Region " Constantes "

        Public Class FieldNames

            Public Const Id As String = "NUM_DOC"
            Public Const ConfigurationKey As String = "ConfigurationKey"
            Public Const Name As String = "Name"
            Public Const Description As String = "Description"
            Public Const RelationType As String = "RelationType"
            Public Const OrderIndex As String = "OrderIndex"
            Public Const PageType As String = "PageType"
            Public Const BookName As String = "BookName"
            Public Const ViewKey As String = "ViewKey"
            Public Const ReportKey As String = "ReportKey"

            Public Class Details

                ''' <summary>
                ''' Detail rows of field relations keep their Id under "idDet", not "NUM_DOC".
                ''' </summary>
                Public Const Id As String = "idDet"
                Public Const ParentFieldName As String = "ParentFieldName"
                Public Const FieldName As String = "FieldName"

            End Class

        End Class

#End Region

#Region " Propiedades "

        Public Property Id() As Integer

        Public Property ConfigurationKey() As String

        Public Property Name() As String

        Public Property Description() As String

        ''' <summary>
        ''' When no value is assigned, RelationType starts at 0 (ONE_TO_ONE) and PageType starts at
        ''' 0 (CAPTURE).
        ''' </summary>
        Public Property RelationType As CLS_IntegratorPage_Info.eRelationType

        Public Property OrderIndex() As Integer

        Public Property PageType() As CLS_IntegratorPage_Info.ePageType

        Public Property BookName() As String

        Public Property ViewKey() As String

        Public Property ReportKey() As String

        ''' <summary>
        ''' The list is created with the object, so code can add relations without a null check
        ''' unless something assigns Nothing to it.
        ''' </summary>
        Public Property FieldsRelations() As New List(Of CLS_FieldRelation_Info)

#End Region

    End Class

    ''' <summary>
    ''' Ubicación de Variables en subsets.
    ''' </summary>
    Public Class CLS_IntegratorSubset_Info

#Region " Constantes "

        Public Class FieldNames

            Public Const Id As String = "NUM_DOC"
            Public Const ConfigurationKey As String = "ConfigurationKey"
            Public Const SubsetKey As String = "SubsetKey"
            Public Const SubsetName As String = "SubsetName"

        End Class

#End Region

#Region " Propiedades "

        Public Property Id() As Integer

        Public Property ConfigurationKey() As String

        Public Property SubsetKey() As String

        Public Property SubsetName() As String

#End Region

    End Class

    Public Class CLS_eControlLayout_Info

#Region " Constantes "

        ''' <summary>
        ''' This constants class is named FieldName, where the other classes use FieldNames, so code
        ''' that refers to it must use this exact name.
        ''' </summary>
        Public Class FieldName

            Public Const Id As String = "NUM_DOC"
            Public Const FormName As String = "FormName"
            Public Const LayoutName As String = "LayoutName"
            Public Const ExtraKey As String = "ExtraKey"
            ''' <summary>
            ''' LayoutXml holds the layout as text. For a given FormName and LayoutName, IsDefault
            ''' marks one layout as the default.
            ''' </summary>
            Public Const LayoutXml As String = "LayoutXml"
            Public Const IsDefault As String = "IsDefault"

        End Class

#End Region

#Region " Propiedades "

        Public Property Id() As Integer

        Public Property FormName() As String

        Public Property LayoutName() As String

        Public Property ExtraKey() As String

        Public Property LayoutXml() As String

        Public Property IsDefault() As Boolean

#End Region

    End Class

End Namespace
