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

        ''' <summary>The open project: the products control lists its products (GetSearchSatelite).</summary>
        Public Property Project As CoreFoundation.CHK_NET.EntityObjects.CLS_ProjectInfo
            Get
                Return InstallSatellitesXtraUserControl1.Project
            End Get
            Set(value As CoreFoundation.CHK_NET.EntityObjects.CLS_ProjectInfo)
                InstallSatellitesXtraUserControl1.Project = value
                InstallSatellitesXtraUserControl1.GetSearchSatelite()
            End Set
        End Property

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
