Imports System.ComponentModel
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Grid
Imports LORVAVEX.MINETRA.CoreFoundation.eBOOK.BusinessLayer.InternalBooks
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects.InternalBooks

Namespace eBOOK.Controls

    ''' <summary>
    ''' A list of an integrator's records in a grid whose cells the user edits: a new row is added
    ''' for editing, the focused row is saved (added when new) or deleted.
    ''' </summary>
    Public MustInherit Class CTRL_IntegratorConfigList(Of T As Class)
        Inherits XtraUserControl

        Public ReadOnly GridControl1 As New GridControl() With {.Name = "GridControl1", .Dock = DockStyle.Fill}
        Public ReadOnly GridView1 As New GridView() With {.Name = "GridView1"}
        Protected ReadOnly Items As New BindingList(Of T)

        Protected Sub New()
            GridControl1.MainView = GridView1
            Controls.Add(GridControl1)
            GridControl1.DataSource = Items
        End Sub

        ''' <summary>The records shown, in grid order.</summary>
        Public ReadOnly Property Rows As IList(Of T)
            Get
                Return Items
            End Get
        End Property

        Protected MustOverride Function ReadItems() As IEnumerable(Of T)
        Protected MustOverride Function NewItem() As T
        Protected MustOverride Sub SaveItem(ByVal Item As T)
        ''' <summary>Removes a saved record from the store (its Id above 0).</summary>
        Protected MustOverride Sub DeleteItem(ByVal Item As T)

        Protected Sub Reload()
            Items.Clear()
            For Each item As T In ReadItems()
                Items.Add(item)
            Next
        End Sub

        Protected Sub AddRow()
            Items.Add(NewItem())
            GridView1.FocusedRowHandle = Items.Count - 1
        End Sub

        Protected Sub SaveFocused()
            Dim item As T = TryCast(GridView1.GetFocusedRow(), T)
            If item Is Nothing Then Return
            Try
                SaveItem(item)
                Items.ResetItem(Items.IndexOf(item))
            Catch ex As Exception
                MessageBox.Show(ex.Message, My.Resources.UIMessages.Warning, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End Try
        End Sub

        Protected Sub DeleteFocused()
            Dim item As T = TryCast(GridView1.GetFocusedRow(), T)
            If item Is Nothing Then Return
            DeleteItem(item)
            Items.Remove(item)
        End Sub

    End Class

    ''' <summary>A list of one integrator's records (IntegratorConfigInfo), with the wizard's load, add, save and delete.</summary>
    Public MustInherit Class CTRL_IntegratorRecordList(Of T As Class)
        Inherits CTRL_IntegratorConfigList(Of T)

        Public Property IntegratorConfigInfo As CLS_IntegratorConfig_Info

        Public Sub CargarDatos()
            Reload()
        End Sub

        Public Sub Agregar()
            AddRow()
        End Sub

        Public Sub Editar()
            SaveFocused()
        End Sub

        Public Sub Borrar()
            DeleteFocused()
        End Sub
    End Class

    ''' <summary>The subsets an integrator shows (step "subsets" of the configuration wizard).</summary>
    Public Class CTRL_IntegratorSubset
        Inherits CTRL_IntegratorRecordList(Of CLS_IntegratorSubset_Info)

        Private ReadOnly bal As New CLS_IntegratorConfig_BAL

        ''' <summary>The subset a new row starts from (Nothing: an empty one).</summary>
        Public Property IntegratorSubsetInfo As CLS_IntegratorSubset_Info

        Protected Overrides Function ReadItems() As IEnumerable(Of CLS_IntegratorSubset_Info)
            If IntegratorConfigInfo Is Nothing OrElse IntegratorConfigInfo.Id <= 0 Then Return New List(Of CLS_IntegratorSubset_Info)
            Return bal.GetSubsets(IntegratorConfigInfo.Id)
        End Function

        Protected Overrides Function NewItem() As CLS_IntegratorSubset_Info
            Dim item As New CLS_IntegratorSubset_Info With {.ConfigurationKey = IntegratorConfigInfo.Key}
            If IntegratorSubsetInfo IsNot Nothing Then
                item.SubsetKey = IntegratorSubsetInfo.SubsetKey
                item.SubsetName = IntegratorSubsetInfo.SubsetName
            End If
            Return item
        End Function

        Protected Overrides Sub SaveItem(ByVal Item As CLS_IntegratorSubset_Info)
            bal.SaveSubset(IntegratorConfigInfo.Id, Item)
        End Sub

        Protected Overrides Sub DeleteItem(ByVal Item As CLS_IntegratorSubset_Info)
            If Item.Id > 0 Then bal.DeleteSubset(Item.Id)
        End Sub

    End Class

    ''' <summary>The related pages of an integrator (step "pages" of the configuration wizard).</summary>
    Public Class CTRL_IntegratorPages
        Inherits CTRL_IntegratorRecordList(Of CLS_IntegratorPage_Info)

        Private ReadOnly bal As New CLS_IntegratorPage_BAL

        Protected Overrides Function ReadItems() As IEnumerable(Of CLS_IntegratorPage_Info)
            If IntegratorConfigInfo Is Nothing OrElse IntegratorConfigInfo.Id <= 0 Then Return New List(Of CLS_IntegratorPage_Info)
            Return bal.GetPages(IntegratorConfigInfo.Id)
        End Function

        ''' <summary>A new page comes after the last one.</summary>
        Protected Overrides Function NewItem() As CLS_IntegratorPage_Info
            Return New CLS_IntegratorPage_Info With {.ConfigurationKey = IntegratorConfigInfo.Key,
                .OrderIndex = If(Items.Count = 0, 1, Items.Max(Function(p) p.OrderIndex) + 1)}
        End Function

        Protected Overrides Sub SaveItem(ByVal Item As CLS_IntegratorPage_Info)
            bal.Save(IntegratorConfigInfo.Id, Item)
        End Sub

        Protected Overrides Sub DeleteItem(ByVal Item As CLS_IntegratorPage_Info)
            If Item.Id > 0 Then bal.Delete(Item.Id)
        End Sub

    End Class

    ''' <summary>
    ''' The process buttons of one program section (ProcessInfo gives the program, section and
    ''' configuration that new processes take); the processes are kept by CLS_Button. The focused
    ''' process is edited in ButtonConfig (the grid shows it read-only), which Edit saves.
    ''' </summary>
    Public Class CTRL_Processes
        Inherits CTRL_IntegratorConfigList(Of CLS_ButtonInfo)

        Private ReadOnly bal As New CLS_Button
        Public ReadOnly ButtonConfig As New eBook.CTRL_ButtonConfig() With {.Name = "ButtonConfig", .Dock = DockStyle.Right, .Width = 380}

        Public Sub New()
            Controls.Add(ButtonConfig)
            AddHandler GridView1.FocusedRowChanged, Sub() ButtonConfig.ProcessInfo = TryCast(GridView1.GetFocusedRow(), CLS_ButtonInfo)
        End Sub

        Public Property ProcessInfo As CLS_ButtonInfo
        Public Property ShowGeneralInfoGroup As Boolean
            Get
                Return ButtonConfig.ShowGeneralInfoGroup
            End Get
            Set(ByVal value As Boolean)
                ButtonConfig.ShowGeneralInfoGroup = value
            End Set
        End Property
        ''' <summary>While True, the next LoadData reads the processes again.</summary>
        Public Property bStart As Boolean

        Public Sub LoadData()
            If Not bStart Then Return
            bStart = False
            Reload()
        End Sub

        ''' <summary>Adds a row for a new process; with Copy, a copy of the focused process.</summary>
        Public Sub Add(ByVal Copy As Boolean)
            Dim focused As CLS_ButtonInfo = TryCast(GridView1.GetFocusedRow(), CLS_ButtonInfo)
            If Copy AndAlso focused IsNot Nothing Then
                Dim item As CLS_ButtonInfo = bal.Copy(focused)
                item.Id = 0
                Items.Add(item)
                GridView1.FocusedRowHandle = Items.Count - 1
            Else
                AddRow()
            End If
        End Sub

        ''' <summary>Saves the focused process; with Copy, saves it as a new process.</summary>
        Public Sub Edit(ByVal Copy As Boolean)
            Dim focused As CLS_ButtonInfo = TryCast(GridView1.GetFocusedRow(), CLS_ButtonInfo)
            If Copy AndAlso focused IsNot Nothing Then focused.Id = 0
            SaveFocused()
        End Sub

        Public Sub Delete()
            DeleteFocused()
        End Sub

        Protected Overrides Function ReadItems() As IEnumerable(Of CLS_ButtonInfo)
            If ProcessInfo Is Nothing Then Return New List(Of CLS_ButtonInfo)
            Return bal.FindBy(New CLS_ButtonInfo With {.ProgramName = ProcessInfo.ProgramName, .IdConfiguracion = ProcessInfo.IdConfiguracion, .ProgramSectionName = Nothing})
        End Function

        Protected Overrides Function NewItem() As CLS_ButtonInfo
            Return New CLS_ButtonInfo With {.ProgramName = ProcessInfo.ProgramName, .ProgramSectionName = ProcessInfo.ProgramSectionName,
                .IdConfiguracion = ProcessInfo.IdConfiguracion, .Enabled = True, .Order = CShort(Items.Count + 1)}
        End Function

        Protected Overrides Sub SaveItem(ByVal Item As CLS_ButtonInfo)
            If ButtonConfig.ProcessInfo IsNot Item Then ButtonConfig.ProcessInfo = Item
            ButtonConfig.Save()
        End Sub

        Protected Overrides Sub DeleteItem(ByVal Item As CLS_ButtonInfo)
            If Item.Id > 0 Then bal.Delete(Item.Id)
        End Sub

    End Class

End Namespace
