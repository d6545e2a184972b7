' Describes one field of a policy configuration. ConfigurationId links the field to its
' configuration, and the field has a name, a type, a section and four flags: group, charge, credit
' and capture id. DBFieldName gives the column for each property.
Namespace eBook.EntityObjects.InternalBooks
Public Class CLS_PolicyFieldConfigInfo
#Region " Declaraciones de Variables "

#End Region

#Region " Declaraciones de Tipos "


#End Region

#Region " Propiedades "

    ''' <summary>
    ''' Sets the three strings to String.Empty so a new instance holds no Nothing in them; the
    ''' integers and Booleans keep 0 and False.
    ''' </summary>
    Public Sub New()
        FieldName = String.Empty
        FieldType = String.Empty
        SectionType = String.Empty
    End Sub

    Public Property Id As Integer

    Public Property ConfigurationId As Integer

    Public Property FieldName As String

    Public Property FieldType As String

    Public Property SectionType As String

    Public Property IsGroup As Boolean

    Public Property IsCharge As Boolean

    Public Property IsCredit As Boolean

    Public Property IsIdCaptura As Boolean

#End Region

#Region "Estructura de la tabla"

    Public Class DBFieldName

        Public Const Id As String = "Num_doc"
        Public Const ConfigurationId As String = "IdCaptura"
        Public Const FieldName = "NombreCampo"
        Public Const FieldType = "TipoCampo"
        Public Const SectionType As String = "Seccion"
        Public Const IsGroupField As String = "IsGrupo"
        Public Const IsChargeField As String = "IsCargo"
        Public Const IsCreditField As String = "IsAbono"
        Public Const IsIdCaptura As String = "IsIdCaptura"

    End Class

#End Region

End Class
End Namespace
