' Holds one search key with its description and SAT policy type. The nested FieldNames constants
' name the matching columns.
Namespace eBook.EntityObjects.InternalBooks

    Public Class CLS_ClaveBusquedaInfo
        Public Class FieldNames
            Public Const CveBusqueda = "CveBusqueda"
            Public Const Descripcion = "Descripcion"
            Public Const CveEquivContpaq = "CveEquivContpaq"
            Public Const TipoPolizaSAT = "TipoPolizaSAT"
        End Class

        Public Property CveBusqueda As String
        Public Property Descripcion As String
        Public Property TipoPolizaSAT As String

    End Class
End Namespace
