' The parts of the typed data set ReportsDataSet that its two designer files (ReportsDataSet.Designer.vb,
' ReportsDataSet.2.Designer.vb) rest on and that the tree lacks: the data set's tables, the columns and
' row-event plumbing of BuildFilterXtraUserControlDataTable, the General table and the row-change
' event classes their delegates name.
Option Strict Off
Option Explicit On

Partial Public Class ReportsDataSet

    ''' <summary>
    ''' Both table fields are assigned once, in the data set's constructor, and the typed properties
    ''' below return these same instances.
    ''' </summary>
    Private ReadOnly _tableBuildFilterXtraUserControl As BuildFilterXtraUserControlDataTable
    Private ReadOnly _tableGeneral As GeneralDataTable

    ''' <summary>
    ''' Tables are added in this order, so Tables(0) is BuildFilterXtraUserControl and Tables(1) is
    ''' General; each table sets its own TableName in its constructor, which keeps the two names
    ''' distinct as the Tables collection requires.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        ' DataSetName is the root element name when the set is written to or read from XML.
        Me.DataSetName = "ReportsDataSet"
        Me._tableBuildFilterXtraUserControl = New BuildFilterXtraUserControlDataTable()
        ' Adding the table to the set is what lets rows of both tables be serialized, merged or
        ' cleared together with the data set.
        MyBase.Tables.Add(Me._tableBuildFilterXtraUserControl)
        Me._tableGeneral = New GeneralDataTable()
        MyBase.Tables.Add(Me._tableGeneral)
    End Sub

    ''' <summary>
    ''' Returns the instance held in Tables, so rows added through this property are the rows the
    ''' data set keeps.
    ''' </summary>
    Public ReadOnly Property BuildFilterXtraUserControl() As BuildFilterXtraUserControlDataTable
        Get
            Return Me._tableBuildFilterXtraUserControl
        End Get
    End Property

    Public ReadOnly Property General() As GeneralDataTable
        Get
            Return Me._tableGeneral
        End Get
    End Property

    Partial Public Class BuildFilterXtraUserControlDataTable
        ''' <summary>
        ''' Column fields of the filter table; they hold Nothing until InitializeColumns2 assigns
        ''' them during construction, and each property below returns one of them unchanged.
        ''' </summary>
        Private _filterUnionComboBoxEditColumn As Global.System.Data.DataColumn
        Private _fieldNameTextEditColumn As Global.System.Data.DataColumn
        Private _operatorLookUpEditColumn As Global.System.Data.DataColumn
        Private _filterValueTextEditColumn As Global.System.Data.DataColumn
        Private _askFilterCheckEditColumn As Global.System.Data.DataColumn
        Private _environmentVariablesComboBoxEditColumn As Global.System.Data.DataColumn
        Private _filterValueDateEditColumn As Global.System.Data.DataColumn
        Private _bookNameColumn As Global.System.Data.DataColumn
        Private _fieldNameColumn As Global.System.Data.DataColumn
        Private _fieldDescriptionColumn As Global.System.Data.DataColumn
        Private _sectionTypeColumn As Global.System.Data.DataColumn
        Private _fieldTypeColumn As Global.System.Data.DataColumn
        Private _helpTableNameColumn As Global.System.Data.DataColumn
        Private _filterNameColumn As Global.System.Data.DataColumn
        Private _displayAskCheckEditColumn As Global.System.Data.DataColumn
        Private _showRemoveControlButtonColumn As Global.System.Data.DataColumn
        Private _obligatorioChekEditColumn As Global.System.Data.DataColumn
        Private _soloLecturaChekEditColumn As Global.System.Data.DataColumn

        ''' <summary>
        ''' One delegate per row event; Nothing means no subscriber, and a non-Nothing field holds
        ''' the combined invocation list of every handler added.
        ''' </summary>
        Private _rowChangingHandler As BuildFilterXtraUserControlRowChangeEventHandler
        Private _rowChangedHandler As BuildFilterXtraUserControlRowChangeEventHandler
        Private _rowDeletingHandler As BuildFilterXtraUserControlRowChangeEventHandler
        Private _rowDeletedHandler As BuildFilterXtraUserControlRowChangeEventHandler

        Public Sub New()
            MyBase.New()
            ' The name is set before the columns exist; CreateInstance builds new tables through
            ' this same constructor, so a clone gets the same name and columns.
            Me.TableName = "BuildFilterXtraUserControl"
            ' BeginInit and EndInit bracket the column setup, letting the DataTable defer its
            ' constraint and expression setup until every column from InitializeColumns2 is in
            ' place.
            Me.BeginInit()
            Me.InitializeColumns2()
            Me.EndInit()
        End Sub

        ''' <summary>
        ''' These getters give typed access to each column, so rows can be read or filled without
        ''' repeating column-name strings.
        ''' </summary>
        Public ReadOnly Property FilterUnionComboBoxEditColumn() As Global.System.Data.DataColumn
            Get
                Return Me._filterUnionComboBoxEditColumn
            End Get
        End Property

        Public ReadOnly Property FieldNameTextEditColumn() As Global.System.Data.DataColumn
            Get
                Return Me._fieldNameTextEditColumn
            End Get
        End Property

        Public ReadOnly Property OperatorLookUpEditColumn() As Global.System.Data.DataColumn
            Get
                Return Me._operatorLookUpEditColumn
            End Get
        End Property

        Public ReadOnly Property FilterValueTextEditColumn() As Global.System.Data.DataColumn
            Get
                Return Me._filterValueTextEditColumn
            End Get
        End Property

        Public ReadOnly Property AskFilterCheckEditColumn() As Global.System.Data.DataColumn
            Get
                Return Me._askFilterCheckEditColumn
            End Get
        End Property

        Public ReadOnly Property EnvironmentVariablesComboBoxEditColumn() As Global.System.Data.DataColumn
            Get
                Return Me._environmentVariablesComboBoxEditColumn
            End Get
        End Property

        Public ReadOnly Property FilterValueDateEditColumn() As Global.System.Data.DataColumn
            Get
                Return Me._filterValueDateEditColumn
            End Get
        End Property

        Public ReadOnly Property BookNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me._bookNameColumn
            End Get
        End Property

        Public ReadOnly Property FieldNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me._fieldNameColumn
            End Get
        End Property

        Public ReadOnly Property FieldDescriptionColumn() As Global.System.Data.DataColumn
            Get
                Return Me._fieldDescriptionColumn
            End Get
        End Property

        Public ReadOnly Property SectionTypeColumn() As Global.System.Data.DataColumn
            Get
                Return Me._sectionTypeColumn
            End Get
        End Property

        Public ReadOnly Property FieldTypeColumn() As Global.System.Data.DataColumn
            Get
                Return Me._fieldTypeColumn
            End Get
        End Property

        Public ReadOnly Property HelpTableNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me._helpTableNameColumn
            End Get
        End Property

        Public ReadOnly Property FilterNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me._filterNameColumn
            End Get
        End Property

        Public ReadOnly Property DisplayAskCheckEditColumn() As Global.System.Data.DataColumn
            Get
                Return Me._displayAskCheckEditColumn
            End Get
        End Property

        Public ReadOnly Property ShowRemoveControlButtonColumn() As Global.System.Data.DataColumn
            Get
                Return Me._showRemoveControlButtonColumn
            End Get
        End Property

        Public ReadOnly Property ObligatorioChekEditColumn() As Global.System.Data.DataColumn
            Get
                Return Me._obligatorioChekEditColumn
            End Get
        End Property

        Public ReadOnly Property SoloLecturaChekEditColumn() As Global.System.Data.DataColumn
            Get
                Return Me._soloLecturaChekEditColumn
            End Get
        End Property

        ''' <summary>
        ''' A custom event keeps its handler list in _rowChangingHandler; Delegate.Combine with a
        ''' Nothing field returns just the new handler, and CType turns the Delegate result back
        ''' into the handler type.
        ''' </summary>
        Public Custom Event BuildFilterXtraUserControlRowChanging As BuildFilterXtraUserControlRowChangeEventHandler
            AddHandler(ByVal value As BuildFilterXtraUserControlRowChangeEventHandler)
                Me._rowChangingHandler = CType(Global.System.Delegate.Combine(Me._rowChangingHandler, value), BuildFilterXtraUserControlRowChangeEventHandler)
            End AddHandler
            RemoveHandler(ByVal value As BuildFilterXtraUserControlRowChangeEventHandler)
                ' Delegate.Remove drops the last matching occurrence; removing the only handler
                ' leaves Nothing, and removing one never added leaves the list as it was.
                Me._rowChangingHandler = CType(Global.System.Delegate.Remove(Me._rowChangingHandler, value), BuildFilterXtraUserControlRowChangeEventHandler)
            End RemoveHandler
            RaiseEvent(ByVal sender As Object, ByVal e As BuildFilterXtraUserControlRowChangeEvent)
                ' The Nothing check makes raising the event a no-op without subscribers; with
                ' handlers A then B added, Invoke calls A and then B with the same sender and
                ' argument.
                If Me._rowChangingHandler IsNot Nothing Then Me._rowChangingHandler.Invoke(sender, e)
            End RaiseEvent
        End Event

        ''' <summary>
        ''' Same pattern as BuildFilterXtraUserControlRowChanging, backed by _rowChangedHandler.
        ''' </summary>
        Public Custom Event BuildFilterXtraUserControlRowChanged As BuildFilterXtraUserControlRowChangeEventHandler
            AddHandler(ByVal value As BuildFilterXtraUserControlRowChangeEventHandler)
                Me._rowChangedHandler = CType(Global.System.Delegate.Combine(Me._rowChangedHandler, value), BuildFilterXtraUserControlRowChangeEventHandler)
            End AddHandler
            RemoveHandler(ByVal value As BuildFilterXtraUserControlRowChangeEventHandler)
                Me._rowChangedHandler = CType(Global.System.Delegate.Remove(Me._rowChangedHandler, value), BuildFilterXtraUserControlRowChangeEventHandler)
            End RemoveHandler
            RaiseEvent(ByVal sender As Object, ByVal e As BuildFilterXtraUserControlRowChangeEvent)
                If Me._rowChangedHandler IsNot Nothing Then Me._rowChangedHandler.Invoke(sender, e)
            End RaiseEvent
        End Event

        ''' <summary>
        ''' Same pattern, backed by _rowDeletingHandler.
        ''' </summary>
        Public Custom Event BuildFilterXtraUserControlRowDeleting As BuildFilterXtraUserControlRowChangeEventHandler
            AddHandler(ByVal value As BuildFilterXtraUserControlRowChangeEventHandler)
                Me._rowDeletingHandler = CType(Global.System.Delegate.Combine(Me._rowDeletingHandler, value), BuildFilterXtraUserControlRowChangeEventHandler)
            End AddHandler
            RemoveHandler(ByVal value As BuildFilterXtraUserControlRowChangeEventHandler)
                Me._rowDeletingHandler = CType(Global.System.Delegate.Remove(Me._rowDeletingHandler, value), BuildFilterXtraUserControlRowChangeEventHandler)
            End RemoveHandler
            RaiseEvent(ByVal sender As Object, ByVal e As BuildFilterXtraUserControlRowChangeEvent)
                If Me._rowDeletingHandler IsNot Nothing Then Me._rowDeletingHandler.Invoke(sender, e)
            End RaiseEvent
        End Event

        ''' <summary>
        ''' Same pattern, backed by _rowDeletedHandler.
        ''' </summary>
        Public Custom Event BuildFilterXtraUserControlRowDeleted As BuildFilterXtraUserControlRowChangeEventHandler
            AddHandler(ByVal value As BuildFilterXtraUserControlRowChangeEventHandler)
                Me._rowDeletedHandler = CType(Global.System.Delegate.Combine(Me._rowDeletedHandler, value), BuildFilterXtraUserControlRowChangeEventHandler)
            End AddHandler
            RemoveHandler(ByVal value As BuildFilterXtraUserControlRowChangeEventHandler)
                Me._rowDeletedHandler = CType(Global.System.Delegate.Remove(Me._rowDeletedHandler, value), BuildFilterXtraUserControlRowChangeEventHandler)
            End RemoveHandler
            RaiseEvent(ByVal sender As Object, ByVal e As BuildFilterXtraUserControlRowChangeEvent)
                If Me._rowDeletedHandler IsNot Nothing Then Me._rowDeletedHandler.Invoke(sender, e)
            End RaiseEvent
        End Event

        ''' <summary>
        ''' Rows.Add checks the table's constraints and throws when the row already belongs to a
        ''' table or breaks a constraint.
        ''' </summary>
        Public Sub AddBuildFilterXtraUserControlRow(ByVal row As BuildFilterXtraUserControlRow)
            Me.Rows.Add(row)
        End Sub

        ''' <summary>
        ''' Indexes Rows by position; an index outside 0 to Count - 1 throws
        ''' IndexOutOfRangeException, and CType throws InvalidCastException when the stored row is
        ''' not a BuildFilterXtraUserControlRow.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal index As Integer) As BuildFilterXtraUserControlRow
            Get
                Return CType(Me.Rows(index), BuildFilterXtraUserControlRow)
            End Get
        End Property

        ''' <summary>
        ''' DataTable.Clone and Copy call CreateInstance, so a copy is this typed table rebuilt by
        ''' its own constructor instead of a plain DataTable.
        ''' </summary>
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New BuildFilterXtraUserControlDataTable()
        End Function
    End Class

    ''' <summary>
    ''' Event argument for the four row events: the row concerned and the DataRowAction performed,
    ''' both fixed when the argument is built.
    ''' </summary>
    Public Class BuildFilterXtraUserControlRowChangeEvent
        Inherits Global.System.EventArgs

        Private ReadOnly _row As BuildFilterXtraUserControlRow
        Private ReadOnly _action As Global.System.Data.DataRowAction

        Public Sub New(ByVal row As BuildFilterXtraUserControlRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New()
            Me._row = row
            Me._action = action
        End Sub

        Public ReadOnly Property Row() As BuildFilterXtraUserControlRow
            Get
                Return Me._row
            End Get
        End Property

        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me._action
            End Get
        End Property
    End Class

    ''' <summary>The General table: the report's master book.</summary>
    Public Class GeneralDataTable
        Inherits Global.System.Data.TypedTableBase(Of GeneralRow)

        ''' <summary>
        ''' Readonly because the single column is built in the constructor and never replaced.
        ''' </summary>
        Private ReadOnly _masterBookIdColumn As Global.System.Data.DataColumn

        Public Sub New()
            MyBase.New()
            Me.TableName = "General"
            ' A Short column holds -32768 through 32767, so storing a book id of 40000 throws;
            ' there is no expression, and MappingType.Element writes the value as a child element
            ' in XML.
            Me._masterBookIdColumn = New Global.System.Data.DataColumn("MasterBookId", GetType(Short), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me._masterBookIdColumn)
        End Sub

        Public ReadOnly Property MasterBookIdColumn() As Global.System.Data.DataColumn
            Get
                Return Me._masterBookIdColumn
            End Get
        End Property

        ''' <summary>
        ''' Positional access like the filter table's indexer: out-of-range indexes throw
        ''' IndexOutOfRangeException.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal index As Integer) As GeneralRow
            Get
                Return CType(Me.Rows(index), GeneralRow)
            End Get
        End Property

        ''' <summary>
        ''' NewRow goes through NewRowFromBuilder below, so the cast succeeds; the new row stays
        ''' detached until AddGeneralRow adds it.
        ''' </summary>
        Public Function NewGeneralRow() As GeneralRow
            Return CType(Me.NewRow(), GeneralRow)
        End Function

        ''' <summary>
        ''' Rows.Add checks constraints and throws for a row that already belongs to a table.
        ''' </summary>
        Public Sub AddGeneralRow(ByVal row As GeneralRow)
            Me.Rows.Add(row)
        End Sub

        ''' <summary>
        ''' Lets Clone and Copy produce a GeneralDataTable with its MasterBookId column rebuilt by
        ''' the constructor.
        ''' </summary>
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New GeneralDataTable()
        End Function

        ''' <summary>
        ''' The DataTable builds its rows through this method, so rows of this table come back as
        ''' GeneralRow.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New GeneralRow(builder)
        End Function

        ''' <summary>
        ''' Tells the table which type to use for row arrays, such as the ones Select returns, so
        ''' those arrays hold GeneralRow elements.
        ''' </summary>
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(GeneralRow)
        End Function
    End Class

    Partial Public Class GeneralRow
        ''' <summary>
        ''' Keeps the owning table as a GeneralDataTable; the cast holds for rows built by
        ''' GeneralDataTable.NewRowFromBuilder and throws for a builder from another table type.
        ''' </summary>
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me._generalTable = CType(Me.Table, GeneralDataTable)
        End Sub
    End Class

    ''' <summary>Row event argument of the BookFieldsXtraUserControl table (its rows are untyped here).</summary>
    Public Class BookFieldsXtraUserControlRowChangeEvent
        Inherits Global.System.EventArgs

        ''' <summary>
        ''' Same shape as BuildFilterXtraUserControlRowChangeEvent, but the row is an untyped
        ''' DataRow; row and action are set once in the constructor.
        ''' </summary>
        Private ReadOnly _row As Global.System.Data.DataRow
        Private ReadOnly _action As Global.System.Data.DataRowAction

        Public Sub New(ByVal row As Global.System.Data.DataRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New()
            Me._row = row
            Me._action = action
        End Sub

        Public ReadOnly Property Row() As Global.System.Data.DataRow
            Get
                Return Me._row
            End Get
        End Property

        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me._action
            End Get
        End Property
    End Class

    ''' <summary>Row event argument of the BookRelationXtraUserControl table (its rows are untyped here).</summary>
    Public Class BookRelationXtraUserControlRowChangeEvent
        Inherits Global.System.EventArgs

        ''' <summary>
        ''' Same untyped shape: the row and its DataRowAction, fixed at construction.
        ''' </summary>
        Private ReadOnly _row As Global.System.Data.DataRow
        Private ReadOnly _action As Global.System.Data.DataRowAction

        Public Sub New(ByVal row As Global.System.Data.DataRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New()
            Me._row = row
            Me._action = action
        End Sub

        Public ReadOnly Property Row() As Global.System.Data.DataRow
            Get
                Return Me._row
            End Get
        End Property

        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me._action
            End Get
        End Property
    End Class

    ''' <summary>Row event argument of the ComplementaryBooks table (its rows are untyped here).</summary>
    Public Class ComplementaryBooksRowChangeEvent
        Inherits Global.System.EventArgs

        ''' <summary>
        ''' Same untyped shape: the row and its DataRowAction, fixed at construction.
        ''' </summary>
        Private ReadOnly _row As Global.System.Data.DataRow
        Private ReadOnly _action As Global.System.Data.DataRowAction

        Public Sub New(ByVal row As Global.System.Data.DataRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New()
            Me._row = row
            Me._action = action
        End Sub

        Public ReadOnly Property Row() As Global.System.Data.DataRow
            Get
                Return Me._row
            End Get
        End Property

        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me._action
            End Get
        End Property
    End Class

    ''' <summary>Row event argument of the FieldsXtraUserControl table (its rows are untyped here).</summary>
    Public Class FieldsXtraUserControlRowChangeEvent
        Inherits Global.System.EventArgs

        ''' <summary>
        ''' Same untyped shape: the row and its DataRowAction, fixed at construction.
        ''' </summary>
        Private ReadOnly _row As Global.System.Data.DataRow
        Private ReadOnly _action As Global.System.Data.DataRowAction

        Public Sub New(ByVal row As Global.System.Data.DataRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New()
            Me._row = row
            Me._action = action
        End Sub

        Public ReadOnly Property Row() As Global.System.Data.DataRow
            Get
                Return Me._row
            End Get
        End Property

        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me._action
            End Get
        End Property
    End Class
End Class
