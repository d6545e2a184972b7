''' <summary>Texts about the running program that the windows put in their captions.</summary>
Public NotInheritable Class ApplicationResources

    Private Sub New()
    End Sub

    ''' <summary>The running program's product name.</summary>
    Public Shared ReadOnly Property ProgramTitle As String
        Get
            Return System.Windows.Forms.Application.ProductName
        End Get
    End Property

End Class
