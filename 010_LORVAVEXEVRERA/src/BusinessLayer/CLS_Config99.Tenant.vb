Namespace BusinessLayer
    Partial Public Class CLS_Config99
        ''' <summary>The book that holds the tenants (hotels) of the project.</summary>
        Public Property TenantName As String = "eTenant"
    End Class
End Namespace
