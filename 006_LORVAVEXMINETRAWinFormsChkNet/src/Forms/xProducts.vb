Namespace Forms
    ''' <summary>
    ''' The products dialog of the Downloads form (xCNC100014): the add-in assemblies of the open
    ''' project as cards (InstallSatellitesXtraUserControl), to install, register a key or uninstall.
    ''' </summary>
    Public Class xProducts
        Inherits DevExpress.XtraEditors.XtraForm

        Friend WithEvents InstallSatellitesXtraUserControl1 As Controls.InstallSatellitesXtraUserControl

        ''' <summary>The program's main window, which opened this dialog.</summary>
        Public Property EstuderMainForm As Form

        Public Sub New()
            InstallSatellitesXtraUserControl1 = New Controls.InstallSatellitesXtraUserControl With {.Dock = DockStyle.Fill, .Name = "InstallSatellitesXtraUserControl1"}
            Controls.Add(InstallSatellitesXtraUserControl1)
            Name = "xProducts"
            Text = "Productos"
            StartPosition = FormStartPosition.CenterParent
            Size = New Size(900, 600)
        End Sub
    End Class
End Namespace
