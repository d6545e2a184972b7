' Holds one replication report entry for a hotel, with the processing date, a comment and an error
' flag; the Field_ constants give the column name of each property.
Namespace CRM.EntityObjects

#Region "Core Model"

  'Core Model
  Public Class CLS_ReplicationReportInfo

#Region "Campos Tabla"

    ''' <summary>
    ''' Id maps to num_doc; the other constants equal their property names through NameOf.
    ''' </summary>
    Public Const Field_Id As String = "num_doc"
    Public Const Field_ProcessDate As String = NameOf(ProcessDate)
    Public Const Field_HotelId As String = NameOf(HotelId)
    Public Const Field_Comment As String = NameOf(Comment)
    Public Const Field_HasError As String = NameOf(HasError)

    Public Property Id As Integer
    ''' <summary>
    ''' Starts at 1 January 1900 instead of the default Date value.
    ''' </summary>
    Public Property ProcessDate As Date = CDate("1900-01-01")
    Public Property HotelId As Integer
    Public Property Comment As String = String.Empty
    Public Property HasError As Boolean

#End Region

#Region "Constructores"

#End Region

#Region "Propiedades"

#End Region

  End Class

#End Region

End Namespace
