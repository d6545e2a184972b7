' Holds one status record; FieldName maps Id to the column num_doc and the other fields to their
' own property names.
Namespace CRM.EntityObjects

#Region "Core Model"

  'Core Model
  Public Class CLS_StatusInfo

    Public Class FieldName
      Public Const Id As String = "num_doc"
      Public Const Code As String = NameOf(Code)
      Public Const Name As String = NameOf(Name)
      Public Const Description As String = NameOf(Description)
    End Class


#Region "Campos Tabla"

    ''' <summary>
    ''' Strings start empty, not Nothing.
    ''' </summary>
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
