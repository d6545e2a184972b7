Namespace Common
    ''' <summary>Facts about the running program.</summary>
    Public NotInheritable Class ProjectInfo
        Private Sub New()
        End Sub

        ''' <summary>The program's title: its product name and version.</summary>
        Public Shared Function GetApplicationName() As String
            Return String.Format("{0} {1}", System.Windows.Forms.Application.ProductName, System.Windows.Forms.Application.ProductVersion)
        End Function
    End Class
End Namespace
