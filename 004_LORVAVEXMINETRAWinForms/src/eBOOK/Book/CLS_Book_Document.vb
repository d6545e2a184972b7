Imports LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer

Namespace eBook.Book
    ''' <summary>
    ''' The document as the capture screen shows it: the panel of header field editors over the
    ''' document's data (CLS_BookDocument); editors write their values into its header row.
    ''' </summary>
    Public Class CLS_Book_Document
        Public ReadOnly Property Document As CLS_BookDocument
        Public ReadOnly Property HeaderPanel As New FlowLayoutPanel() With {.Name = "HeaderPanel", .Dock = DockStyle.Fill, .AutoScroll = True, .FlowDirection = FlowDirection.TopDown, .WrapContents = False}

        Public Sub New(ByVal Document As CLS_BookDocument)
            Me.Document = Document
        End Sub

        ''' <summary>Every editor validates its value and writes it to the document; False when one refuses.</summary>
        Public ReadOnly Property DataIsValid As Boolean
            Get
                Dim valid As Boolean = True
                For Each editor As CTRL_BASE In HeaderPanel.Controls.OfType(Of CTRL_BASE)()
                    If Not editor.ValidateField() Then valid = False
                Next
                Return valid
            End Get
        End Property

        ''' <summary>Stores a field's text in the header row, converted to its column's type (empty text: no value).</summary>
        Public Sub SetValue(ByVal Field As CLS_Template_Fields, ByVal Text As String)
            Dim table As DataTable = Document.dtEnc
            If Not table.Columns.Contains(Field.FieldName) OrElse table.Rows.Count = 0 Then Return
            Dim column As DataColumn = table.Columns(Field.FieldName)
            If String.IsNullOrWhiteSpace(Text) Then
                table.Rows(0)(column) = DBNull.Value
            ElseIf column.DataType Is GetType(DateTime) Then
                table.Rows(0)(column) = CDate(Text)
            Else
                table.Rows(0)(column) = Convert.ChangeType(Text, column.DataType)
            End If
        End Sub

        ''' <summary>The header row's value of a field as text (dates as short date, or short time for hour fields).</summary>
        Public Function GetText(ByVal Field As CLS_Template_Fields) As String
            Dim table As DataTable = Document.dtEnc
            If Not table.Columns.Contains(Field.FieldName) OrElse table.Rows.Count = 0 Then Return String.Empty
            Dim value As Object = table.Rows(0)(Field.FieldName)
            If IsDBNull(value) Then Return String.Empty
            If TypeOf value Is DateTime Then Return If(Field.HourType, CDate(value).ToShortTimeString, CDate(value).ToShortDateString)
            Return CStr(value)
        End Function
    End Class
End Namespace
