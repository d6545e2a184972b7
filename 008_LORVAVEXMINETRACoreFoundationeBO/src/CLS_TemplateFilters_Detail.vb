
    ''' <summary>One filter line of a report-book template as the data layer stores it.</summary>
    Public Class CLS_TemplateFilters_Detail
        Public Property Id As Integer
        ''' <summary>
        ''' The text properties start as String.Empty, so an unset value reads as empty rather than
        ''' Nothing.
        ''' </summary>
        Public Property VariableName As String = String.Empty
        Public Property Concatena As String = String.Empty
        Public Property FieldName As String = String.Empty
        Public Property FieldDescription As String = String.Empty
        Public Property FieldBookType As String = String.Empty
        Public Property SectionType As String = String.Empty
        Public Property [Operator] As String = String.Empty
        Public Property DefValue As String = String.Empty
        ''' <summary>
        ''' The three flags default to False and FieldHelpId defaults to 0 until they are set.
        ''' </summary>
        Public Property Ask As Boolean
        Public Property Obligatorio As Boolean
        Public Property SoloLectura As Boolean
        Public Property EnvironmentVariable As LORVAVEX.MINETRA.CoreFoundation.Common.EntityObjects.CLS_EnvironmentVariables.eVariable
        Public Property FieldHelpId As Integer
    End Class


