' Holds one dashboard: its name, description, XML content and name, type, reload interval and the
' UpdateByChk flag. FieldName maps each property to its column.
Namespace eBook.EntityObjects.InternalBooks
    Public Class CLS_DashboardInfo

        Public Sub New()
            ' Without this line, UpdateByChk would default to False, so every new dashboard starts
            ' with it True.
            UpdateByChk = True
        End Sub

        Public Class FieldName
            ''' <summary>
            ''' The key column is the lowercase "num_doc".
            ''' </summary>
            Public Const Id As String = "num_doc"
            Public Const Name As String = "name"
            Public Const Description As String = "description"
            Public Const XMLContent As String = "XMLContent"
            Public Const XMLName As String = "XMLName"
            Public Const UpdateByChk As String = "UpdateByChk"
            Public Const DashboardType As String = "DashboardType"
            Public Const ReloadInterval As String = "ReloadInterval"

        End Class

        Public Property Id As Integer
        Public Property Name As String = String.Empty
        Public Property Description As String = String.Empty
        Public Property XMLContent As String = String.Empty
        Public Property XMLName As String = String.Empty
        Public Property UpdateByChk As Boolean
        ''' <summary>
        ''' The enum has no explicit values, so it defaults to DashboardsDeUsuario (0).
        ''' </summary>
        Public Property DashboardType As eDashboardType
        ''' <summary>
        ''' Defaults to 0 unless it is set.
        ''' </summary>
        Public Property ReloadInterval As Integer

        Public Enum eDashboardType
            DashboardsDeUsuario
            DashboardsDeLosModulos
            DashboardsInternos
        End Enum

    End Class
End Namespace
