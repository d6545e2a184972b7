' Holds a satellite name, version and URL as plain settable strings.
Namespace Classes
Public Class CLS_SatelliteInfo

    Public Property Satellite As String
    Public Property Version As String
    Public Property URL As String

End Class
End Namespace
