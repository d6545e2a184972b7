' Holds one program's serial key record: creation and expiration dates, an active flag, and the
' sale code and quantity attached to it.
Namespace Chk_Net.EntityObjects

 Public Class CLS_SatelliteSerialKeyInfo

#Region "Campos Tabla"

  Public Property ProgramCode As String
  Public Property SerialKey As String
  Public Property CreationDate As Date
  Public Property IsActive As Boolean
  Public Property ExpirationDate As Date
  Public Property SaleCode As String
  ''' <summary>
  ''' Fractional quantities are possible because this is a Double.
  ''' </summary>
  Public Property SaleQuantity As Double


#End Region

#Region "Constructores"

#End Region

#Region "Propiedades"

#End Region

End Class
End Namespace
