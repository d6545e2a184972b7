' Holds the settings of one report as plain auto-properties with no behaviour of its own. The
' nested FieldsNames class gives the string key for each property, and several keys differ from
' the property names, so mapping code must use the constants. The eReportType enum classifies the
' report. Initialisers make a new instance start active, with empty text fields and with ReporteX
' and ActualizarPorChk on.
Namespace eBook.EntityObjects
    Public Class CLS_ReportInfo
#Region "Atributos"
        ''' <summary>
        ''' Keys do not follow the property names in several places: IsBasic uses BASICO,
        ''' BookWorkSpaceId uses TABLERO and IdMailHelp uses IdHelpMail.
        ''' </summary>
        Public Class FieldsNames
            Public Const Id As String = "ID"
            Public Const Name As String = "NOMBRE"
            Public Const Configuration As String = "CADENA"
            Public Const Basico As String = "BASICO"
            Public Const SQLStatement As String = "SENTENCIASQL"
            Public Const ReporteX As String = "REPORTEX"
            Public Const BookWorkspaceId As String = "TABLERO"
            Public Const StoredProcedure As String = "STOREDPROC"
            Public Const IsActive As String = "ESTATUS"
            Public Const IsCommonTemplate As String = "COMMON_TEMPLATE"
            Public Const GenerateXls As String = "GENERATEXLS"
            Public Const GenerateXml As String = "GENERATEXML"
            Public Const MailHelpId As String = "IdHelpMail"
            Public Const Description As String = "Description"
            Public Const ReportType As String = "ReportType"
            Public Const ActualizarPorChk As String = "ActualizarPorChk"
        End Class

        ''' <summary>
        ''' Specifies the type of the report being downloaded
        ''' </summary>
        Public Enum eReportType
            ''' <summary>
            ''' Each member has an explicit value, so its number stays the same if members are
            ''' reordered; an unset ReportType reads as 0, ReportesDeUsuario.
            ''' </summary>
            ReportesDeUsuario = 0
            ReportesDeLosModulos = 1
            ReportesInternos = 2
        End Enum

#End Region

#Region "Propiedades"
        Public Property Id As Integer
        ''' <summary>
        ''' Name has no initialiser, so unlike the other text properties it is Nothing until it is
        ''' set.
        ''' </summary>
        Public Property Name As String
        Public Property Configuration As String = String.Empty
        Public Property IsBasic As Boolean = False
        Public Property SQLStatement As String = String.Empty
        Public Property ReporteX As Boolean = True
        Public Property BookWorkSpaceId As Integer
        Public Property StoredProcedure As String = String.Empty
        Public Property IsActive As Boolean = True
        Public Property IsCommonTemplate As Boolean = False
        Public Property GenerateXls As Boolean
        Public Property GenerateXml As Boolean
        Public Property IdMailHelp As Integer
        Public Property Description As String = String.Empty
        Public Property ReportType As eReportType
        Public Property ActualizarPorChk As Boolean = True

#End Region
    End Class
End Namespace
