' A DataGridView link column that keeps a reference to the template field it was created for.
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer

Namespace eBook.Controls
    Public Class CLS_FieldLinkColumn
        Inherits DataGridViewLinkColumn

        ''' <summary>
        ''' The constructor stores the field it is given as is, without checking it for Nothing.
        ''' </summary>
        Sub New(pField As CLS_Template_Fields)
            Field = pField
        End Sub

        Public Property Field As CLS_Template_Fields
    End Class
End Namespace
