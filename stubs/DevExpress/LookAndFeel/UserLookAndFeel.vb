' Stand-in for DevExpress.LookAndFeel (the DevExpress WinForms suite is not served here): the
' application-wide skin name that the suite's windows read.
Namespace DevExpress.LookAndFeel
    Public Class UserLookAndFeel
        Private Shared ReadOnly DefaultInstance As New UserLookAndFeel()

        Public Shared ReadOnly Property [Default] As UserLookAndFeel
            Get
                Return DefaultInstance
            End Get
        End Property

        Public Event StyleChanged As EventHandler

        Public ReadOnly Property ActiveSkinName As String = "DevExpress Style"

        Public Sub SetSkinStyle(ByVal SkinName As String)
            _ActiveSkinName = SkinName
            RaiseEvent StyleChanged(Me, EventArgs.Empty)
        End Sub
    End Class
End Namespace
