' Describes one filter question for a report: the variable name, the prompt text, the table and
' field it compares against, the operator and a default value. Flags mark the question as
' required, read-only or using multiple-choice help. FieldsNames gives the string key for each
' property.
Namespace eBook.EntityObjects
    Public Class CLS_ReportQuestionInfo
#Region "Atributos"
        Public Class FieldsNames
            Public Const Id As String = "ID"
            Public Const FilterNAme As String = "VARIABLE"
            Public Const Description As String = "DESCRIPCION"
            Public Const FieldType As String = "TIPO_DATO"
            Public Const FieldTable As String = "TABLADATO"
            Public Const FieldName As String = "CAMPO"
            ''' <summary>
            ''' Operator is a Visual Basic keyword, so the constant needs brackets; its property is
            ''' CompareOperator, and the DESCRIPCION key belongs to FilterPrompt.
            ''' </summary>
            Public Const [Operator] As String = "COMPARATIVO"
            Public Const DefaultValue As String = "DEFVALUE"
            Public Const ReportId As String = "ID_CONF"
            Public Const HelpId As String = "HELPID"
            Public Const EnviromentVariable As String = "ENVIRONMENTVARIABLE"
            Public Const Obligatorio As String = "Obligatorio"
            Public Const SoloLectura As String = "SoloLectura"
            Public Const FiltroPadre As String = "FiltroPadre"
            Public Const AyudaMultiple As String = "AyudaMultiple"
        End Class
#End Region

#Region "Propiedades"
        Public Property Id As Integer
        Public Property FilterName As String
        Public Property FilterPrompt As String
        Public Property FieldType As String
        Public Property FieldTable As String
        Public Property FieldName As String
        Public Property CompareOperator As String
        Public Property DefaultValue As String
        ''' <summary>
        ''' This value is stored under the key ID_CONF, not under a name that matches ReportId.
        ''' </summary>
        Public Property ReportId As Integer
        Public Property HelpId As Integer
        Public Property EnvironmentVariable As Integer
        Public Property SoloLectura As Boolean
        Public Property Obligatorio As Boolean

        ''' <summary>
        ''' FiltroPadre is the only text property with a default, so it reads as an empty string
        ''' rather than Nothing when no parent filter is set.
        ''' </summary>
        Public Property FiltroPadre As String = String.Empty

        ''' <summary>
        ''' Prpiedad para indicar si el filtro es para usar Ayuda Multiple
        ''' </summary>
        Public Property AyudaMultiple As Boolean
#End Region

    End Class
End Namespace
