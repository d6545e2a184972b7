' Pairs one source field of a book with the target prompt it fills, with both values set by the
' constructor.
Namespace eBook.EntityObjects.InternalBooks
    Public Class CLS_ComplementaryTemplateControlRelationInfo
        Public Sub New(pBookSourceField As String, pTargetPrompt As String)
            BookSourceField = pBookSourceField
            TargetPrompt = pTargetPrompt
        End Sub
        Public Property BookSourceField() As String
        Public Property TargetPrompt() As String

    End Class
End Namespace
