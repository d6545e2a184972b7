Imports DevExpress.XtraEditors

Namespace eBook.Controls

    ''' <summary>
    ''' One relation between the master book and one complementary book: a field of the master
    ''' book paired with a field of the complementary book, each chosen from a lookup.
    ''' </summary>
    Public Class BookRelationXtraUserControl
        Inherits XtraUserControl

        Public WithEvents MasterBookFieldsLookUpEdit As LookUpEdit
        Public WithEvents ComplementaryBookFieldsLookUpEdit As LookUpEdit

        Public ReadOnly Property MasterBookId As Integer
        Public ReadOnly Property ComplementaryBookId As Integer

        ''' <summary>The relatable fields of the master book (CLS_HELP.GetBookRelations).</summary>
        Public Property dtMasterBookRelations As DataTable
        Public Property MasterConnectionString As String
        Public Property IsExternalBook As Boolean
        Public Property ComplementaryConnectionString As String
        Public Property ServerNameByExternalBook As String = String.Empty
        Public Property DbNameByExternalBook As String = String.Empty

        Public Sub New(ByVal MasterBookId As Integer, ByVal ComplementaryBookId As Integer)
            Me.MasterBookId = MasterBookId
            Me.ComplementaryBookId = ComplementaryBookId
            Me.MasterBookFieldsLookUpEdit = New LookUpEdit() With {.Name = "MasterBookFieldsLookUpEdit", .Dock = DockStyle.Left, .Width = 200}
            Me.ComplementaryBookFieldsLookUpEdit = New LookUpEdit() With {.Name = "ComplementaryBookFieldsLookUpEdit", .Dock = DockStyle.Fill}
            Me.Controls.Add(Me.ComplementaryBookFieldsLookUpEdit)
            Me.Controls.Add(Me.MasterBookFieldsLookUpEdit)
            Me.Height = 26
            Me.Dock = DockStyle.Top
        End Sub

        ''' <summary>
        ''' Fills both lookups (the master's from dtMasterBookRelations, the complementary book's
        ''' from its own connection), selects the given fields (none when empty) and puts this
        ''' relation in Container.
        ''' </summary>
        Public Sub AddControl(ByVal Container As XtraScrollableControl, ByVal MasterEditValue As String, ByVal ComplementaryEditValue As String)
            Dim help As New LORVAVEX.MINETRA.CoreFoundation.eBook.DataLayer.CLS_HELP()
            If Not String.IsNullOrEmpty(Me.MasterConnectionString) Then help.ConnectionString = Me.MasterConnectionString
            Dim masterFields As DataTable = If(Me.dtMasterBookRelations, help.GetBookRelations(Me.MasterBookId))
            If Not String.IsNullOrEmpty(Me.ComplementaryConnectionString) Then help.ConnectionString = Me.ComplementaryConnectionString
            Dim complementaryFields As DataTable = help.GetBookRelations(Me.ComplementaryBookId)
            Bind(Me.MasterBookFieldsLookUpEdit, masterFields, MasterEditValue)
            Bind(Me.ComplementaryBookFieldsLookUpEdit, complementaryFields, ComplementaryEditValue)
            Container.Controls.Add(Me)
        End Sub

        Private Shared Sub Bind(ByVal Editor As LookUpEdit, ByVal Fields As DataTable, ByVal EditValue As String)
            With Editor.Properties
                .DisplayMember = Fields.Columns(0).ColumnName
                .ValueMember = Fields.Columns(0).ColumnName
                .DataSource = Fields
            End With
            Editor.EditValue = If(String.IsNullOrEmpty(EditValue), Nothing, EditValue)
        End Sub

    End Class

End Namespace
