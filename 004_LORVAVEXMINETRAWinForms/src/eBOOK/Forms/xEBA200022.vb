Imports System.Data.SqlClient
Imports LORVAVEX.EVRERA.DataAccess

Namespace eBook.Forms
    ''' <summary>
    ''' The single-choice help explorer: lists the rows of TableName (narrowed by ParentFilter) in
    ''' the columns its caller adds to AFGVGrid; typing in the find box narrows the list further,
    ''' and the chosen row (double click, Enter or Aceptar) is SelectedRow.
    ''' </summary>
    Public Class xEBA200022
        Inherits System.Windows.Forms.Form

        Public Property TableName As String
        Public Property ParentFilter As String
        ''' <summary>Where TableName lives; empty means the system (eBook) database of CONFIG.</summary>
        Public Property ConnectionString As String
        ''' <summary>The field's current text: the find box starts with it.</summary>
        Public Property DefaultValue As String
        Public Property SelectedRow As DataRowView

        Public ReadOnly Property AFGVGrid As DevExpress.XtraGrid.Views.Grid.GridView
        Private ReadOnly Grid As New DevExpress.XtraGrid.GridControl() With {.Name = "GridControl", .Dock = DockStyle.Fill}
        Public ReadOnly FindTextEdit As New TextBox() With {.Name = "FindTextEdit", .Dock = DockStyle.Top}
        Private ReadOnly AcceptButtonControl As New Button() With {.Name = "AcceptSimpleButton", .Text = "Aceptar", .Dock = DockStyle.Right}
        Private ReadOnly CancelButtonControl As New Button() With {.Name = "CancelSimpleButton", .Text = "Cancelar", .Dock = DockStyle.Right, .DialogResult = DialogResult.Cancel}
        Private Rows As DataTable

        Public Sub New()
            Name = "xEBA200022"
            Size = New Size(640, 420)
            StartPosition = FormStartPosition.CenterParent
            KeyPreview = True
            AFGVGrid = New DevExpress.XtraGrid.Views.Grid.GridView(Grid)
            Grid.MainView = AFGVGrid
            Dim buttons As New Panel() With {.Dock = DockStyle.Bottom, .Height = 30}
            buttons.Controls.AddRange(New Control() {AcceptButtonControl, CancelButtonControl})
            Controls.AddRange(New Control() {Grid, FindTextEdit, buttons})
            CancelButton = CancelButtonControl
        End Sub

        Private Sub xEBA200022_Load(sender As Object, e As EventArgs) Handles Me.Load
            Dim sql As String = String.Format("SELECT * FROM [{0}]", TableName.Trim)
            If Not String.IsNullOrWhiteSpace(ParentFilter) Then sql &= " WHERE " & ParentFilter
            Rows = SqlHelper.ExecuteDatatable(sql, If(String.IsNullOrEmpty(ConnectionString), LORVAVEX.EVRERA.GLOBAL.CONFIG.SystemConnectionString, ConnectionString))
            ' The chosen row starts with the grid's columns in their order: callers read its column 0 as the key.
            For Each name As String In AFGVGrid.Columns.Cast(Of DevExpress.XtraGrid.Columns.GridColumn)().Select(Function(c) c.FieldName).Where(Function(n) Rows.Columns.Contains(n)).Distinct().Reverse().ToList()
                Rows.Columns(name).SetOrdinal(0)
            Next
            Grid.DataSource = Rows.DefaultView
            FindTextEdit.Text = If(DefaultValue, String.Empty)
            ApplyFind()
            AddHandler FindTextEdit.TextChanged, Sub() ApplyFind()
            AddHandler AcceptButtonControl.Click, Sub() Accept()
            AddHandler AFGVGrid.DoubleClick, Sub() Accept()
        End Sub

        ''' <summary>Keeps the rows where some shown column contains the find text.</summary>
        Private Sub ApplyFind()
            Dim text As String = FindTextEdit.Text.Trim.Replace("'", "''").Replace("[", "[[]").Replace("%", "[%]").Replace("*", "[*]")
            Dim columns = AFGVGrid.Columns.Cast(Of DevExpress.XtraGrid.Columns.GridColumn)().Select(Function(c) c.FieldName).Where(Function(n) Rows.Columns.Contains(n)).ToList()
            If text = String.Empty OrElse columns.Count = 0 Then
                Rows.DefaultView.RowFilter = String.Empty
            Else
                Rows.DefaultView.RowFilter = String.Join(" OR ", columns.Select(Function(n) String.Format("CONVERT([{0}], 'System.String') LIKE '%{1}%'", n, text)))
            End If
            AFGVGrid.RefreshData()
        End Sub

        Private Sub Accept()
            Dim row As Object = AFGVGrid.GetFocusedRow()
            If row Is Nothing AndAlso Rows.DefaultView.Count > 0 Then row = Rows.DefaultView(0)
            If row Is Nothing Then Return
            SelectedRow = CType(row, DataRowView)
            DialogResult = DialogResult.OK
        End Sub

        Private Sub xEBA200022_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
            If e.KeyCode = Keys.Enter Then
                Accept()
                e.Handled = True
            End If
        End Sub
    End Class
End Namespace
