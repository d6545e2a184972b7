' Holds the definition of one template field as a property bag that satisfies the iField
' interface, so other code can read and set its layout, binding, validation and calculation
' settings through that interface. Most properties are auto-implemented with no checks. Three
' carry logic: FieldType is normalized to trimmed upper case, and Length and Width are stored in
' Short backing fields. Two instances compare equal when their FieldName values match without
' regard to case.
Namespace eBook.EntityObjects
    Public Class CLS_TemplateFieldInfo
        Implements IEquatable(Of CLS_TemplateFieldInfo)
        Implements CoreFoundation.eBook.Interfaces.iField

        ''' <summary>
        ''' Starts as an empty string rather than Nothing, so the FieldType getter can call Trim and
        ''' ToUpper before any value has been set.
        ''' </summary>
        Private _FieldType As String = String.Empty
        ''' <summary>
        ''' Backs Length as a Short and reads as 50 until a value is assigned.
        ''' </summary>
        Private _Length As Short = 50
        ''' <summary>
        ''' Backs Width as a Short and reads as 112 until a value is assigned.
        ''' </summary>
        Private _Width As Short = 112

        Public Property Id As Integer Implements CoreFoundation.eBook.Interfaces.iField.Id
        Public Property Description As String = String.Empty Implements CoreFoundation.eBook.Interfaces.iField.Description
        Public Property SectionType As Char Implements CoreFoundation.eBook.Interfaces.iField.SectionType
        Public Property IsMandatory As Boolean Implements CoreFoundation.eBook.Interfaces.iField.IsMandatory
        Public Property HelpId As Integer Implements CoreFoundation.eBook.Interfaces.iField.HelpId
        Public Property HelpName As String Implements CoreFoundation.eBook.Interfaces.iField.HelpName
        Public Property ParentField As String = String.Empty Implements CoreFoundation.eBook.Interfaces.iField.ParentField
        Public Property FilterField As String = String.Empty Implements CoreFoundation.eBook.Interfaces.iField.FilterField

        Public Property BindingTable As Integer Implements CoreFoundation.eBook.Interfaces.iField.BindingTable
        Public Property BindingBookName As String Implements CoreFoundation.eBook.Interfaces.iField.BindingBookName
        Public Property BindingField As String = String.Empty Implements CoreFoundation.eBook.Interfaces.iField.BindingField
        Public Property IsKeyField As Boolean Implements CoreFoundation.eBook.Interfaces.iField.IsKeyField
        Public Property TemplateId As Integer Implements CoreFoundation.eBook.Interfaces.iField.TemplateId
        Public Property FieldType As String Implements CoreFoundation.eBook.Interfaces.iField.FieldType
            Get
                ' Normalizing again on read keeps the returned casing consistent, so comparisons
                ' against upper-case type codes need no extra handling by callers.
                Return _FieldType.Trim().ToUpper()
            End Get
            Set(value As String)
                ' Setting " text " stores and returns "TEXT". A Nothing value throws
                ' NullReferenceException at Trim, so callers must pass a string, even an empty
                ' one.
                _FieldType = value.Trim().ToUpper()
            End Set
        End Property
        Public Property Hide As Boolean Implements CoreFoundation.eBook.Interfaces.iField.Hide
        Public Property ActualizaChecka As Boolean Implements CoreFoundation.eBook.Interfaces.iField.ActualizaChecka
        Public Property IsPassword As Boolean Implements CoreFoundation.eBook.Interfaces.iField.IsPassword
        Public Property PasswordTable As Integer Implements CoreFoundation.eBook.Interfaces.iField.PasswordTable
        Public Property Length As Integer Implements CoreFoundation.eBook.Interfaces.iField.Length
            Get
                Return _Length
            End Get
            Set(value As Integer)
                ' CShort narrows the incoming Integer and raises OverflowException for values
                ' outside -32768 to 32767. The getter widens the stored Short back, so any
                ' in-range value such as 250 reads back unchanged.
                _Length = CShort(value)
            End Set
        End Property
        Public Property Validation As String = String.Empty Implements CoreFoundation.eBook.Interfaces.iField.Validation
        Public Property TabIndex As Integer Implements CoreFoundation.eBook.Interfaces.iField.TabIndex
        Public Property BaseField As Integer Implements CoreFoundation.eBook.Interfaces.iField.BaseField
        Public Property WebService As String = String.Empty Implements CoreFoundation.eBook.Interfaces.iField.WebService
        Public Property Unique As Boolean Implements CoreFoundation.eBook.Interfaces.iField.Unique
        Public Property Multiple As Boolean Implements CoreFoundation.eBook.Interfaces.iField.Multiple
        Public Property Formula As String = String.Empty Implements CoreFoundation.eBook.Interfaces.iField.Formula
        Public Property Letter As String = String.Empty Implements CoreFoundation.eBook.Interfaces.iField.Letter
        Public Property CalculationOrder As Integer Implements CoreFoundation.eBook.Interfaces.iField.CalculationOrder
        ''' <summary>
        ''' The brackets are needed because ReadOnly is a Visual Basic keyword. Callers still
        ''' reference the property as ReadOnly.
        ''' </summary>
        Public Property [ReadOnly] As Boolean Implements CoreFoundation.eBook.Interfaces.iField.[ReadOnly]
        Public Property Definitive As Boolean Implements CoreFoundation.eBook.Interfaces.iField.Definitive
        Public Property FieldName As String = String.Empty Implements CoreFoundation.eBook.Interfaces.iField.FieldName
        Public Property Documentation As String = String.Empty Implements CoreFoundation.eBook.Interfaces.iField.Documentation
        Public Property SpecialValidation As String = String.Empty Implements CoreFoundation.eBook.Interfaces.iField.SpecialValidation
        Public Property SpecialFunction As String = String.Empty Implements CoreFoundation.eBook.Interfaces.iField.SpecialFunction
        Public Property AutomaticSpecialFunction As Boolean Implements CoreFoundation.eBook.Interfaces.iField.AutomaticSpecialFunction
        Public Property LinkToBook As Integer Implements CoreFoundation.eBook.Interfaces.iField.LinkToBook
        Public Property UseColor As Boolean Implements CoreFoundation.eBook.Interfaces.iField.UseColor
        Public Property LinkToBookName As String Implements CoreFoundation.eBook.Interfaces.iField.LinkToBookName
        Public Property View As Integer Implements CoreFoundation.eBook.Interfaces.iField.View
        Public Property DefaultValue As String = String.Empty Implements CoreFoundation.eBook.Interfaces.iField.DefaultValue

        Public Property HourType As Boolean Implements CoreFoundation.eBook.Interfaces.iField.HourType
        Public Property PageIndex As Integer Implements CoreFoundation.eBook.Interfaces.iField.PageIndex
        Public Property Coord_X As Integer Implements CoreFoundation.eBook.Interfaces.iField.Coord_X
        Public Property Coord_Y As Integer Implements CoreFoundation.eBook.Interfaces.iField.Coord_Y
        Public Property Width As Integer Implements CoreFoundation.eBook.Interfaces.iField.Width
            Get
                Return _Width
            End Get
            Set(value As Integer)
                ' Uses the same narrowing as Length, so a width of 40000 fails here with
                ' OverflowException instead of being stored.
                _Width = CShort(value)
            End Set
        End Property

        Public Property IsTotalizable As Boolean Implements CoreFoundation.eBook.Interfaces.iField.IsTotalizable
        Public Property MultiLine As Boolean Implements CoreFoundation.eBook.Interfaces.iField.MultiLine
        Public Property IsEmail As Boolean Implements CoreFoundation.eBook.Interfaces.iField.IsEmail

        Public Property EnvironmentVariable As Common.EntityObjects.CLS_EnvironmentVariables.eVariable Implements CoreFoundation.eBook.Interfaces.iField.EnvironmentVariable
        Public Property DisplayFormat As String = String.Empty Implements CoreFoundation.eBook.Interfaces.iField.DisplayFormat
        Public Property FunctionInParameters As String = String.Empty Implements CoreFoundation.eBook.Interfaces.iField.FunctionInParameters
        Public Property FunctionOutParameters As String = String.Empty Implements CoreFoundation.eBook.Interfaces.iField.FunctionOutParameters

        ''' <summary>
        ''' Gives field identity by name alone; every other property, including Id and TemplateId,
        ''' is ignored. Two fields with the same name on different templates therefore compare
        ''' equal.
        ''' </summary>
        Public Overloads Function Equals(other As CLS_TemplateFieldInfo) As Boolean Implements IEquatable(Of CLS_TemplateFieldInfo).Equals
            ' Uses a reference comparison of the two strings as a fast path. It also returns True
            ' when both FieldName values are Nothing, which the case-insensitive comparison below
            ' would not reach in that form.
            If other IsNot Nothing AndAlso FieldName Is other.FieldName Then
                Return True
            ElseIf Me Is Nothing OrElse other Is Nothing Then
                ' Only other being Nothing can make this branch true here, so Equals(Nothing)
                ' returns False.
                Return False
            Else
                ' Performs an ordinal-independent, case-insensitive comparison: "Amount" and
                ' "AMOUNT" make String.Compare return 0, giving True. If exactly one FieldName is
                ' Nothing, Compare returns a nonzero value and the fields compare unequal.
                Return String.Compare(FieldName, other.FieldName, True) = 0
            End If
        End Function
    End Class
End Namespace
