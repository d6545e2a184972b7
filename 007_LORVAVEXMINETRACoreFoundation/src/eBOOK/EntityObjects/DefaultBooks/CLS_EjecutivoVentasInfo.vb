' Describes a sales-executive record. DataBaseFieldname holds one constant per property, and each
' constant's value equals the property's name.
Namespace eBOOK.EntityObjects.DefaultBooks
    Public Class CLS_EjecutivoVentasInfo
        Public Class DataBaseFieldname
            Public Const EjecutivoVentas As String = "EjecutivoVentas"
            Public Const eMail As String = "eMail"
            Public Const ParticipaEnLand As String = "ParticipaEnLand"
            Public Const Lider As String = "Lider"
            Public Const cveEjecutivo As String = "cveEjecutivo"
            Public Const Equipo As String = "Equipo"
            Public Const UltimoCorreoLan As String = "UltimoCorreoLan"
        End Class

        ''' <summary>
        ''' These strings have no initializer, so they are Nothing until assigned.
        ''' </summary>
        Public Property EjecutivoVentas As String
        Public Property eMail As String
        Public Property ParticipaEnLand As String

        Public Property Lider As String

        Public Property cveEjecutivo As String

        Public Property Equipo As String

        ''' <summary>
        ''' This is the only Integer field, so it starts at 0 rather than Nothing.
        ''' </summary>
        Public Property UltimoCorreoLan As Integer

    End Class
End Namespace
