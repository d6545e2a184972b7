Namespace Controls
Partial Public Class CreateProjectXtraUserControl

    ''' <summary>
    ''' Whether the project's library is imported once it is created (CC130010 reads it when its
    ''' import button is pressed). Checked, and not shown: the control's layout has no place for it.
    ''' </summary>
    Public WithEvents ImportLibraryCheckEdit As DevExpress.XtraEditors.CheckEdit

    Public Sub New()
        InitializeComponent()
        ImportLibraryCheckEdit = New DevExpress.XtraEditors.CheckEdit() With {.Name = "ImportLibraryCheckEdit", .Dock = DockStyle.Bottom, .Checked = True, .Visible = False}
        ImportLibraryCheckEdit.Properties.Caption = "Importar la biblioteca al proyecto"
        Controls.Add(ImportLibraryCheckEdit)
    End Sub

End Class
End Namespace
