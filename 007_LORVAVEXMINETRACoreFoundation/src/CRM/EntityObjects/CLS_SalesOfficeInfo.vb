' Defines a sales office record and a link record that pairs one sales office with one executive,
' each with a nested FieldName class mapping properties to column names.
Namespace CRM.EntityObjects


#Region "Core Model"

  Public Class CLS_SalesOfficeInfo

#Region "Campos Tabla"

    Public Class FieldName
      Public Const Id As String = "num_doc"
      Public Const Name As String = NameOf(Name)
      Public Const Description As String = NameOf(Description)
    End Class

    Public Property Id As Long
    ''' <summary>
    ''' Name and Description have no initializer, so they stay Nothing until assigned.
    ''' </summary>
    Public Property Name As String
    Public Property Description As String

#End Region
  End Class

#End Region

#Region "Core Model SalesOffice_Executive"

  ''' <summary>
  ''' Its Ids are Integer, while CLS_SalesOfficeInfo.Id is Long.
  ''' </summary>
  Public Class CLS_SalesOffice_ExecutiveInfo

#Region "Campos Tabla"

    Public Class FieldName
      Public Const Id As String = "num_doc"
      Public Const SalesOfficeId As String = NameOf(SalesOfficeId)
      Public Const ExecutiveId As String = NameOf(ExecutiveId)
    End Class

    Public Property Id As Integer
    Public Property SalesOfficeId As Integer
    Public Property ExecutiveId As Integer

#End Region
  End Class

#End Region

End Namespace
