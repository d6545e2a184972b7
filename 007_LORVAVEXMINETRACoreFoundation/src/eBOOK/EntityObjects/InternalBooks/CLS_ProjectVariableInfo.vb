' Describes one variable record with program, section and variable name fields, a variable type
' and value type, and one value slot for each kind: ClaveValue, TextoValue, NumeroValue,
' FechaValue and FileValue. The nested DBFieldName constants give the column name for each
' property, so code that reads or writes rows can refer to columns without literal strings.
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects

Namespace eBook.EntityObjects.InternalBooks
Public Class CLS_ProjectVariableInfo


    Public Class DBFieldName
        ''' <summary>
        ''' The Id property maps to column Num_doc, so this is the only constant whose value differs
        ''' from its member name.
        ''' </summary>
        Public Const Id As String = "Num_doc"
        Public Const ProgramName As String = "ProgramName"
        Public Const SectionName As String = "SectionName"
        Public Const VariableName As String = "VariableName"
        Public Const VariableType As String = "VariableType"
        Public Const ValueType As String = "ValueType"
        Public Const ClaveValue As String = "ClaveValue"
        Public Const TextoValue As String = "TextoValue"
        Public Const NumeroValue As String = "NumeroValue"
        Public Const FechaValue As String = "FechaValue"
        Public Const FileValue As String = "FileValue"

    End Class

    Property Id As Integer
    Property ProgramName As String = String.Empty
    Property SectionName As String = String.Empty
    Property VariableName As String = String.Empty
    Property VariableType As String = String.Empty
    Property ValueType As String = String.Empty
    Property ClaveValue As String = String.Empty
    Property TextoValue As String = String.Empty
    Property NumeroValue As Double

    ''' <summary>
    ''' The backing field is public, so callers can read or write it directly as well as through
    ''' FechaValue. When unset it holds the default Date (Date.MinValue).
    ''' </summary>
    Public m_FechaValue As Date


    Public Property FechaValue() As Date
        Get
            Return Me.m_FechaValue
        End Get
        Set(ByVal value As Date)
            m_FechaValue = value
        End Set
    End Property
    ''' <summary>
    ''' Unlike the string auto-properties above, this has no initializer, so FileValue starts as
    ''' Nothing rather than an empty string.
    ''' </summary>
    Public m_FileValue As String

    Public Property FileValue() As String
        Get
            Return Me.m_FileValue
        End Get
        Set(value As String)
            m_FileValue = value
        End Set
    End Property

End Class



End Namespace
