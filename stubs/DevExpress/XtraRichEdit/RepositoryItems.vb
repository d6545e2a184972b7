' Stand-in for the DevExpress.XtraRichEdit editor settings the dashboard form declares (the DevExpress
' WinForms suite is not served here): the font-size, border-line and outline-weight pickers, each a
' drop-down list of its choices.
Imports DevExpress.XtraEditors.Repository

Namespace DevExpress.XtraRichEdit.Design
    Public Class RepositoryItemRichEditFontSizeEdit
        Inherits RepositoryItemImageComboBox

        Public Sub New()
            For Each size In New Integer() {8, 9, 10, 11, 12, 14, 16, 18, 20, 22, 24, 26, 28, 36, 48, 72}
                Items.Add(New DevExpress.XtraEditors.Controls.ImageComboBoxItem(size.ToString(), size, -1))
            Next
        End Sub
    End Class
End Namespace

Namespace DevExpress.XtraRichEdit.Forms.Design
    Public Class RepositoryItemBorderLineStyle
        Inherits RepositoryItemImageComboBox

        Public Sub New()
            For Each style In [Enum].GetValues(GetType(Drawing2D.DashStyle))
                Items.Add(New DevExpress.XtraEditors.Controls.ImageComboBoxItem(style.ToString(), style, -1))
            Next
        End Sub
    End Class

    Public Class RepositoryItemBorderLineWeight
        Inherits RepositoryItemImageComboBox

        Public Sub New()
            For Each w In New Single() {0.25F, 0.5F, 0.75F, 1.0F, 1.5F, 2.25F, 3.0F, 4.5F, 6.0F}
                Items.Add(New DevExpress.XtraEditors.Controls.ImageComboBoxItem(w.ToString() & " pt", w, -1))
            Next
        End Sub
    End Class

    Public Class RepositoryItemFloatingObjectOutlineWeight
        Inherits RepositoryItemBorderLineWeight
    End Class
End Namespace
