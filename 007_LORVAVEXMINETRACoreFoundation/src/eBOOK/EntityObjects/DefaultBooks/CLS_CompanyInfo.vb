' Holds a company's identity, address and contact data as plain auto-properties, with a nested
' FieldName class that gives a string name for each property. There is no logic or shared state,
' so fields can be set in any order.
Namespace eBook.EntityObjects.DefaultBooks
Public Class CLS_CompanyInfo

    ''' <summary>
    ''' Each constant pairs with the property of the same name, and most hold that name as their
    ''' value, but Id maps to NUM_DOC and Telefono1 maps to Telefono, so code keyed by these strings
    ''' cannot assume the property name.
    ''' </summary>
    Public Class FieldName
        Public Const Id As String = "NUM_DOC"
        Public Const Calle As String = "Calle"
        Public Const Colonia As String = "Colonia"
        Public Const CodigoPostal As String = "CodigoPostal"
        Public Const Fax As String = "Fax"
        Public Const Localidad As String = "Localidad"
        Public Const Municipio As String = "Municipio"
        Public Const NoExterior As String = "NoExterior"
        Public Const NoInterior As String = "NoInterior"
        Public Const NombreComercial As String = "NombreComercial"
        Public Const RazonSocial As String = "RazonSocial"
        Public Const Referencia As String = "Referencia"
        Public Const RFC As String = "RFC"
        Public Const Estado As String = "Estado"
        Public Const Telefono1 As String = "Telefono"
        Public Const Telefono2 As String = "Telefono2"
        Public Const Web As String = "Web"
        Public Const Correo As String = "Correo"
        Public Const Pais As String = "Pais"
    End Class

    ''' <summary>
    ''' Id defaults to 0, and every String property here has no initializer and starts as Nothing,
    ''' not empty, so callers must check for Nothing before using them.
    ''' </summary>
    Public Property Id As Integer
    Public Property Calle As String
    Public Property Colonia As String
    Public Property CodigoPostal As String
    Public Property Fax As String
    Public Property Localidad As String
    Public Property Municipio As String
    Public Property NoExterior As String
    Public Property NoInterior As String
    Public Property NombreComercial As String
    Public Property RazonSocial As String
    Public Property Referencia As String
    Public Property RFC As String
    Public Property Estado As String
    Public Property Telefono1 As String
    Public Property Telefono2 As String
    Public Property Web As String
    Public Property Correo As String
    Public Property Pais As String

End Class
End Namespace
