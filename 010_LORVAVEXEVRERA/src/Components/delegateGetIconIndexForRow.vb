' Callback signature that takes a row number and returns an icon index.
Namespace Components
Public Delegate Function delegateGetIconIndexForRow(row As Integer) As Integer
End Namespace
