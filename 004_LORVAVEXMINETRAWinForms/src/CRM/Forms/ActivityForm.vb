Namespace CRM.Forms
    ''' <summary>The activities: captures the documents of the eActivity book.</summary>
    Public Class ActivityForm
        Inherits CRMBookForm

        Public Sub New()
            MyBase.New("eActivity")
        End Sub
    End Class
End Namespace
