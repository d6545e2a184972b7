' Describes a satellite product: its name, version, description, URL, executable, icon, licence
' text, and its expiration and installation dates. Fieldnames gives the columns; the four licence
' fields idProduct, signature, saved and level have no column constant.
Namespace eBook.EntityObjects.InternalBooks
Public Class CLS_ProductoSatelliteInfo
#Region " Declaraciones de Variables "

#End Region
#Region " Declaraciones de Tipos "
#End Region
#Region " Propiedades "

    ''' <summary>
    ''' Both dates start at DateTime.MinValue, so a date that was never set can be told apart by
    ''' comparing against MinValue.
    ''' </summary>
    Public Sub New()
        Me.ExpirationDate = DateTime.MinValue
        Me.InstallationDate = DateTime.MinValue
    End Sub

    Public Property Id As Integer
    Public Property Name As String
    Public Property Version As String
    Public Property Description As String
    Public Property URL As String
    Public Property ExeFile As String
    Public Property Icon As String
    Public Property ExpirationDate As DateTime
    Public Property License As String
    Public Property InstallationDate As DateTime
    ''' <summary>The product's licence as the migration to DbMinetra copies it: its id, signature, save date and level.</summary>
    Public Property idProduct As String
    Public Property signature As String
    Public Property saved As String
    Public Property level As String

#End Region

#Region "Estructura de la tabla"

    Public Class Fieldnames

        Public Const Id As String = "NUM_DOC"
        Public Const Name As String = "Name"
        Public Const Version As String = "Version"
        Public Const Description As String = "Description"
        Public Const URL As String = "URL"
        Public Const ExeFile As String = "ExeFile"
        Public Const Icon As String = "Icon"
        Public Const ExpirationDate As String = "ExpirationDate"
        Public Const InstallationDate As String = "InstallationDate"
        ''' <summary>
        ''' Apart from Id, this is the only constant whose value differs from its property name.
        ''' </summary>
        Public Const License As String = "ProductLicense"
    End Class


#End Region

End Class
End Namespace
