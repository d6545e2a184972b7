Namespace BusinessLayer
    Partial Public Class CLS_Config99
        ''' <summary>The name of the System (eBook) database.</summary>
        Public ReadOnly Property SystemDatabaseName As String
            Get
                Return DbSystem
            End Get
        End Property

        ''' <summary>The code of the licence the project runs under.</summary>
        Public Property LicenseCode As String
    End Class
End Namespace
