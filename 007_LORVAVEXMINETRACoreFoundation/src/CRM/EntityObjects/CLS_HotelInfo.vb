' Holds one hotel's identity and connection settings (server, port, status) and an administrator
' email, as a plain data record.
Namespace CRM.EntityObjects

#Region "Core Model"

  'Core Model
  Public Class CLS_HotelInfo

#Region "Campos Tabla"

    Public Property Id As Long
    Public Property Code As String = String.Empty
    Public Property Name As String = String.Empty
    Public Property Description As String = String.Empty
    Public Property Server As String = String.Empty
    Public Property Port As Integer
    ''' <summary>
    ''' StatType starts as the character F, and every string property starts empty rather than
    ''' Nothing.
    ''' </summary>
    Public Property StatType As Char = "F"c
    Public Property ConnectionStatus As String = String.Empty
    Public Property EmailHotelAdministrator As String = String.Empty

#End Region

#Region "Constructores"

#End Region

#Region "Propiedades"

#End Region

  End Class

#End Region

End Namespace
