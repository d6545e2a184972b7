Namespace eBOOK.BusinessLayer

    ''' <summary>
    ''' The field types the internal books give their template fields: a text box and a lookup over
    ''' an external table (stored as the template field types "txt" and "lkp").
    ''' </summary>
    Public NotInheritable Class ENUM_Template_Field_Type
        Private Sub New()
        End Sub
        Public Const ENUM_STRING As String = "txt"
        Public Const ENUM_EXTERNAL_TABLES As String = "lkp"
    End Class

End Namespace

Namespace eBOOK

    ''' <summary>Template field types of the configuration books: whole numbers and text.</summary>
    Public NotInheritable Class FieldTypeConstants
        Private Sub New()
        End Sub
        Public Const LongValue As String = "int"
        Public Const TextValue As String = "txt"
    End Class

    ''' <summary>Settings of the book designer shared by the eBook code.</summary>
    Public Module ModFunciones
        ''' <summary>
        ''' True while books are being designed: layouts are then read and written as the shared
        ''' default instead of the user's own.
        ''' </summary>
        Public Property DesignMode As Boolean
    End Module

End Namespace

Namespace eBOOK.CoreFoundation

    ''' <summary>The BaseField values that give a template field its role in the book.</summary>
    Public NotInheritable Class FieldProfileBase
        Private Sub New()
        End Sub
        ''' <summary>The field is the book's key, the first base field.</summary>
        Public Const PrimaryKey As Integer = 1
    End Class

End Namespace
