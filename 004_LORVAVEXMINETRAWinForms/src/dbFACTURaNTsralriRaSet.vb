' The typed data set that dbRibbonConfigurationTableAdapter fills and updates: its one table,
' dbRibbonConfiguration (the ribbon's items: parent, caption, menu option, order and item type).
Option Strict Off
Option Explicit On

''' <summary>
''' The one table is built and registered once per data set, so the dbRibbonConfiguration property
''' and Tables("dbRibbonConfiguration") both give the same instance.
''' </summary>
Public Class dbFACTURaNTsralriRaSet
    Inherits Global.System.Data.DataSet

    Private ReadOnly _tabledbRibbonConfiguration As dbRibbonConfigurationDataTable

    Public Sub New()
        MyBase.New()
        Me.DataSetName = "dbFACTURaNTsralriRaSet"
        Me._tabledbRibbonConfiguration = New dbRibbonConfigurationDataTable()
        MyBase.Tables.Add(Me._tabledbRibbonConfiguration)
    End Sub

    Public ReadOnly Property dbRibbonConfiguration() As dbRibbonConfigurationDataTable
        Get
            Return Me._tabledbRibbonConfiguration
        End Get
    End Property

    ''' <summary>The rows of dbo.dbRibbonConfiguration; Id is the server's identity.</summary>
    Public Class dbRibbonConfigurationDataTable
        Inherits Global.System.Data.DataTable

        Public Sub New()
            MyBase.New("dbRibbonConfiguration")
            ' Rows added locally get Ids counting down from -1 (first -1, then -2, -3); the column
            ' is read-only and unique, so code cannot assign or repeat an Id.
            Dim id As New Global.System.Data.DataColumn("Id", GetType(Integer)) With {.AutoIncrement = True, .AutoIncrementSeed = -1, .AutoIncrementStep = -1, .AllowDBNull = False, .ReadOnly = True, .Unique = True}
            Me.Columns.Add(id)
            Me.Columns.Add(New Global.System.Data.DataColumn("ParentId", GetType(Integer)) With {.AllowDBNull = False})
            Me.Columns.Add(New Global.System.Data.DataColumn("Description", GetType(String)) With {.AllowDBNull = False})
            ' MenuOptionId and Order keep the default AllowDBNull, so rows may leave them empty,
            ' unlike ParentId, Description and ItemType.
            Me.Columns.Add(New Global.System.Data.DataColumn("MenuOptionId", GetType(Long)))
            Me.Columns.Add(New Global.System.Data.DataColumn("Order", GetType(Integer)))
            Me.Columns.Add(New Global.System.Data.DataColumn("ItemType", GetType(Integer)) With {.AllowDBNull = False})
            ' With Id as primary key, Rows.Find(id) looks a row up by its Id.
            Me.PrimaryKey = New Global.System.Data.DataColumn() {id}
        End Sub

        ''' <summary>
        ''' DataTable.Clone and Copy call this, so copies stay this typed table with the columns the
        ''' constructor builds.
        ''' </summary>
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New dbRibbonConfigurationDataTable()
        End Function
    End Class
End Class
