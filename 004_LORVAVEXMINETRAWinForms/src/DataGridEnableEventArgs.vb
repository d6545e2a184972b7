''' <summary>
''' Event data for one grid cell.
''' </summary>
Public Class DataGridEnableEventArgs
    Inherits EventArgs
    Public Sub New(ByVal row As Integer, ByVal col As Integer, ByVal val As Boolean)
        Me.Row = row
        'Row in the grid
        Me.Column = col
        'Column in the grid
        Me.EnableValue = val
        'enable or disable...
    End Sub

    Public Property Column As Integer

    Public Property Row As Integer

    ''' <summary>
    ''' Writable, so handlers may change it after construction.
    ''' </summary>
    Public Property EnableValue As Boolean

End Class
