' Describes one parameter of a procedure, which it links to through ProcedureId. A parameter has a
' name, a type, a field type, a comparator, a default value, a help id, an environment variable,
' mandatory and read-only flags, and a FatherField name. DataBaseFieldNames gives the column
' behind each property.
Namespace eBook.EntityObjects.InternalBooks

Public Class CLS_ProgramParametersInfo
#Region " Declaraciones de Variables "

#End Region
#Region " Declaraciones de Tipos "


#End Region
#Region " Propiedades "
    Public Property Id As Integer
    Public Property ProcedureId As Integer
    Public Property Type As String
    Public Property Name As String
    Public Property Description As String
    Public Property FieldType As String
    Public Property Comparator As String
    Public Property DefaultValue As String
    Public Property EnvironmentVariable As Integer
    Public Property IdHelp As Integer
    Public Property Mandatory As Boolean
    ''' <summary>
    ''' Maps to the column ReadOnly; that word is a Visual Basic keyword, so a member with that
    ''' exact name would have to be written in brackets.
    ''' </summary>
    Public Property Read_Only As Boolean
    Public Property FatherField As String
#End Region


#Region "Estructura de la tabla"

    Public Class DataBaseFieldNames

        ''' <summary>
        ''' Id maps to NUM_DOC; every other constant matches its property name except Read_Only.
        ''' </summary>
        Public Const Id As String = "NUM_DOC"
        Public Const Name As String = "Name"
        Public Const Description As String = "Description"
        Public Const FieldType As String = "FieldType"
        Public Const Comparator As String = "Comparator"
        Public Const DefaultValue As String = "DefaultValue"
        Public Const ProcedureId As String = "ProcedureId"
        Public Const Type As String = "Type"
        Public Const EnvironmentVariable As String = "EnvironmentVariable"
        Public Const IdHelp As String = "IdHelp"
        Public Const Mandatory As String = "Mandatory"
        Public Const Read_Only As String = "ReadOnly"
        Public Const FatherField As String = "FatherField"

    End Class


#End Region

End Class
End Namespace
