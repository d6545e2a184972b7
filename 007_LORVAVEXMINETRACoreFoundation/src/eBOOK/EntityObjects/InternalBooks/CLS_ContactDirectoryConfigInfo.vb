' Holds one contact directory setup: code, name, description, the book it belongs to, and whether
' it is public. FieldName maps each property to its column.
Imports System.ComponentModel

Namespace eBook.EntityObjects.InternalBooks
    Public Class CLS_ContactDirectoryConfigInfo
        Public Class FieldName
            ''' <summary>
            ''' The key column is "NUM_DOC", not "Id".
            ''' </summary>
            Public Const Id As String = "NUM_DOC"
            Public Const Code As String = "Code"
            Public Const Name As String = "Name"
            Public Const Description As String = "Description"
            Public Const BookId As String = "BookId"
            Public Const IsPublic As String = "IsPublic"
        End Class

        ''' <summary>
        ''' Starts at KEY_NEW (a record not saved yet), as does BookId.
        ''' </summary>
        Public Property Id As Integer = KEY_NEW

        Public Property Code As String = String.Empty
        Public Property Name As String = String.Empty
        Public Property Description As String = String.Empty
        Public Property BookId As Integer = KEY_NEW
        ''' <summary>
        ''' Defaults to False, so a new directory is not public until set.
        ''' </summary>
        Public Property IsPublic As Boolean

    End Class
End Namespace
