' Stand-in for DevExpress.LookAndFeel.DefaultLookAndFeel (the DevExpress WinForms suite is not served
' here): a component whose LookAndFeel sets the application-wide skin.
Imports System.ComponentModel

Namespace DevExpress.LookAndFeel
    Public Class DefaultLookAndFeel
        Inherits Component

        Public Sub New()
        End Sub

        Public Sub New(ByVal container As IContainer)
            If container IsNot Nothing Then container.Add(Me)
        End Sub

        Public ReadOnly Property LookAndFeel As New DefaultLookAndFeelSettings()
    End Class

    Public Class DefaultLookAndFeelSettings
        Public Property SkinName As String
            Get
                Return UserLookAndFeel.Default.ActiveSkinName
            End Get
            Set(value As String)
                UserLookAndFeel.Default.SetSkinStyle(value)
            End Set
        End Property
    End Class
End Namespace
