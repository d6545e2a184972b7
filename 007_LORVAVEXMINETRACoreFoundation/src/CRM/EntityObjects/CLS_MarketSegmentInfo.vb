' Holds one market segment record; the nested FieldName class gives the column name used for each
' property.
Namespace CRM.EntityObjects

#Region "Core Model"

  'Core Model
  Public Class CLS_MarketSegmentInfo

#Region "Campos Tabla"

    Public Class FieldName
      ''' <summary>
      ''' Id maps to the column num_doc, while each other constant takes its own name through
      ''' NameOf, so Code yields "Code".
      ''' </summary>
      Public Const Id As String = "num_doc"
      Public Const Code As String = NameOf(Code)
      Public Const Name As String = NameOf(Name)
      Public Const Description As String = NameOf(Description)
    End Class

    Public Property Id As Long
    Public Property Code As String = String.Empty
    Public Property Name As String = String.Empty
    Public Property Description As String = String.Empty


#End Region

#Region "Constructores"

#End Region

#Region "Propiedades"

#End Region

  End Class

#End Region

End Namespace
