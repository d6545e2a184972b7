' Holds one menu option record as plain properties, with a nested FieldName class giving the
' column names for some of them.
Namespace Estuder.EntityObjects
Public Class CLS_MenuOptionInfo

    Public Class FieldName
        Public Const Id As String = "Id"
        ''' <summary>
        ''' Constant names do not always match their columns or properties: MenuId reads column
        ''' IdPadre01, and the item type column sits under TypeId while the property is ItemType.
        ''' </summary>
        Public Const MenuId As String = "IdPadre01"
        Public Const TypeId As String = "Tipo01"
        Public Const ShortDescription As String = "DescCt01"
        Public Const LongDescription As String = "DescLg01"
        Public Const Parameters As String = "Param01"
        Public Const UrlDocumentation As String = "UrlDocumentation"
        Public Const FileFullPath As String = "archivo01"

        Public Const ProgramCode As String = "ProgramCode"

        Public Const Clave As String = "Clave01"
    End Class

    Public Property Id As Integer
    Public Property MenuId As Integer
    Public Property ItemType As Integer
    Public Property FileFullPath As String = String.Empty
    Public Property ShortDescription As String = String.Empty
    Public Property LongDescription As String = String.Empty
    Public Property Parameters As String = String.Empty
    Public Property Icon As Byte()
    ''' <summary>
    ''' Today is the current date at midnight, so these dates carry no time of day unless set.
    ''' </summary>
    Public Property CreationDate As Date = Today
    Public Property ModificationDate As Date = Today
    Public Property CreationUser As String = String.Empty
    Public Property ModificationUser As String = String.Empty
    Public Property FileDate As Date = Today
    Public Property FileSize As Integer
    Public Property FileData As Byte()
    Public Property UrlDocumentation As String = String.Empty

    ''' <summary>
    ''' Unlike the other strings, ProgramCode has no initializer and starts as Nothing.
    ''' </summary>
    Public Property ProgramCode As String

    Public Property Clave As String = String.Empty

End Class
End Namespace
