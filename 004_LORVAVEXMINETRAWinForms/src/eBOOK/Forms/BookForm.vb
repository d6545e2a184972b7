Namespace eBook.Forms
    ''' <summary>
    ''' A book opened as a menu element: the capture window on the book, optionally on one of its
    ''' views (TemplateId), on one document only, read-only, with parameter values for the
    ''' fields' defaults.
    ''' </summary>
    Public Class BookForm
        Inherits BookCaptureForm

        Public Property ParameterValues As Hashtable
        Public Property OnlyOneDocument As Boolean
        Public Property isView As Boolean
        Public Property [ReadOnly] As Boolean

        ''' <summary>The view (template) to capture with; 0 takes the book's own.</summary>
        Public Property TemplateId As Integer
            Get
                Return ViewId
            End Get
            Set(ByVal value As Integer)
                ViewId = value
            End Set
        End Property

        ''' <summary>Hands the options to the capture control before the first activation loads it.</summary>
        Private Sub BookForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
            With BookCapture
                .ParameterValues = ParameterValues
                .OnlyOneDocument = OnlyOneDocument
                .ReadOnly = [ReadOnly]
            End With
        End Sub
    End Class
End Namespace
