Imports LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects

Namespace eBook.Forms
    ''' <summary>
    ''' The multiple-choice help: every row of HelpTable with a check; Seleccion holds the codes
    ''' (column CodeField, else the help's first field) of the checked rows, separated by commas.
    ''' It comes in checked as Seleccion says and leaves with what the user checked.
    ''' </summary>
    Public Class frm_AyudaMultiple
        Inherits System.Windows.Forms.Form

        Public Property Help As CLS_TabEstInfo
        Public Property HelpTable As DataTable
        Public Property NumDoc As Integer
        Public Property ParentBook As Integer
        Public Property Seleccion As String = String.Empty

        ''' <summary>
        ''' CheckOnClick lets a single click toggle an item's check, instead of one click to select
        ''' it and a second to check it.
        ''' </summary>
        Public ReadOnly ChoiceList As New CheckedListBox() With {.Name = "ChoiceList", .Dock = DockStyle.Fill, .CheckOnClick = True}
        Private ReadOnly AcceptButtonControl As New Button() With {.Name = "AcceptSimpleButton", .Text = "Aceptar", .Dock = DockStyle.Bottom, .DialogResult = DialogResult.OK}

        Public Sub New()
            Name = "frm_AyudaMultiple"
            Size = New Size(420, 420)
            StartPosition = FormStartPosition.CenterParent
            ' The list is added first, so it sits at the front of the z-order and docks last,
            ' filling the space left by the bottom-docked button.
            Controls.AddRange(New Control() {ChoiceList, AcceptButtonControl})
            ' With AcceptButton set, Enter presses the button, and its DialogResult of OK closes
            ' the form.
            AcceptButton = AcceptButtonControl
        End Sub

        Private ReadOnly Property CodeColumn As String
            Get
                ' This is read on every access. It gives the CodeField column when the table has
                ' one, otherwise the help's Field1, so Shown and FormClosing take codes from the
                ' same column.
                Return If(HelpTable.Columns.Contains(LORVAVEX.EVRERA.Constantes.CodeField), LORVAVEX.EVRERA.Constantes.CodeField, Help.Field1)
            End Get
        End Property

        Private Sub frm_AyudaMultiple_Shown(sender As Object, e As EventArgs) Handles Me.Shown
            Text = If(Help Is Nothing, String.Empty, Help.Description)
            ' Each code is trimmed, so "01, 03" matches rows "01" and "03". After trimming,
            ' matching is exact and case-sensitive.
            Dim chosen As String() = Seleccion.Split(","c).Select(Function(s) s.Trim).ToArray()
            ChoiceList.Items.Clear()
            ' Items are added in row order, so item i stands for HelpTable.Rows(i); FormClosing
            ' relies on that.
            For Each row As DataRow In HelpTable.Rows
                Dim code As String = CStr(row(CodeColumn))
                Dim shown As String = If(String.IsNullOrEmpty(Help.Field2) OrElse Not HelpTable.Columns.Contains(Help.Field2), code, String.Format("{0} - {1}", code, row(Help.Field2)))
                ChoiceList.Items.Add(shown, chosen.Contains(code))
            Next
        End Sub

        Private Sub frm_AyudaMultiple_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
            Dim codes As New List(Of String)
            For Each i As Integer In ChoiceList.CheckedIndices
                codes.Add(CStr(HelpTable.Rows(i)(CodeColumn)))
            Next
            ' This runs on every close, whatever closed the form. It rebuilds the selection
            ' without spaces, for example "01,03".
            Seleccion = String.Join(",", codes)
        End Sub
    End Class
End Namespace
