' Holds one dashboard filter question as plain properties, with a nested class of column-name
' constants that reading or writing code can use instead of literal strings. The class has no
' logic, so every default comes from the declarations.
Namespace eBook.EntityObjects.InternalBooks
    Public Class CLS_DashboardQuestionInfo
        Public Property Id As Integer
        Public Property FilterName As String
        Public Property FilterPrompt As String
        Public Property FieldType As String
        Public Property FieldTable As String
        Public Property FieldName As String
        Public Property CompareOperator As String
        Public Property DefaultValue As String
        Public Property ReportId As Integer
        Public Property HelpId As Integer
        Public Property EnvironmentVariable As Integer
        Public Property SoloLectura As Boolean
        Public Property Obligatorio As Boolean
        ''' <summary>
        ''' Only this string starts as String.Empty; the other string properties start as Nothing,
        ''' so callers must check them before calling string members.
        ''' </summary>
        Public Property FiltroPadre As String = String.Empty
        Public Property AyudaMultiple As Boolean
        ''' <summary>
        ''' These Const values are compiled into any code that uses them, so renaming a column means
        ''' rebuilding that code. The last four keep mixed case while the rest are upper case, so a
        ''' case-sensitive lookup must match exactly.
        ''' </summary>
        Public Class FieldsNames
            Public Const Id As String = "ID"
            Public Const FilterNAme As String = "VARIABLE"
            Public Const Description As String = "DESCRIPCION"
            Public Const FieldType As String = "TIPO_DATO"
            Public Const FieldTable As String = "TABLADATO"
            Public Const FieldName As String = "CAMPO"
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
    End Class
End Namespace
