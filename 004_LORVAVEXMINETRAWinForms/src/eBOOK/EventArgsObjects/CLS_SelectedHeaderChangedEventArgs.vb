' Event arguments that pass a pivot grid field and an untyped grid object to handlers.
Imports DevExpress.XtraPivotGrid
Namespace eBook.EventArgsObjects

Public Class CLS_SelectedHeaderChangedEventArgs
    Inherits System.EventArgs

    Public Property Field As PivotGridField
    ''' <summary>
    ''' Declared as Object, so handlers must cast it before use.
    ''' </summary>
    Public Property ColumnGrid As Object
End Class

End Namespace
