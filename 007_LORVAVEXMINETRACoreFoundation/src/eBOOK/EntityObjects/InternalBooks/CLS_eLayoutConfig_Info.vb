' Holds a layout definition: its name, description, file extension, how values are split, the
' separator, the line ending and the decimal separator, with FieldNames supplying one string key
' per property.
Namespace eBook.EntityObjects.InternalBooks
Public Class CLS_eLayoutConfig_Info
    Public Property Id As Integer
    Public Property Name As String
    Public Property Description As String
    Public Property FileExtention As String
    ''' <summary>
    ''' SeparationType is an Integer; with VB's default enum numbering, SeparationTypes.Separador is
    ''' 0 and Longitud is 1.
    ''' </summary>
    Public Property SeparationType As Integer
    Public Property Separator As String
    Public Property EndLine As String
    Public Property DecimalSeparator As String

    Public Class FieldNames
        Public Const Id As String = "NUM_DOC"
        Public Const Name As String = "Name"
        Public Const Description As String = "Description"
        Public Const FileExtention As String = "FileExtention"
        Public Const SeparationType As String = "SeparationType"
        Public Const Separator As String = "Separator"
        Public Const EndLine As String = "EndLine"
        Public Const DecimalSeparator As String = "DecimalSeparator"
    End Class

    ''' <summary>
    ''' Adding a member before Longitud would shift its value and change how stored Integers are
    ''' read.
    ''' </summary>
    Enum SeparationTypes
        Separador
        Longitud
    End Enum
End Class
End Namespace
