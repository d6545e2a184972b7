' Keeps a three-level ribbon tree: pages (ItemType 0) hold groups (ItemType 1), and groups hold
' items (ItemType 2). Records are linked by ParentId and tagged with ProgramCode. Most methods
' pass straight through to one data-layer instance. The RibbonAdd methods are meant to be chained:
' the page id feeds RibbonAddGroup, and the group id feeds RibbonAddItems. Each step reuses an
' existing record when the lookup finds one and adjusts its order. Several methods catch failures
' and throw a new Exception with a Spanish prefix, keeping only the original message text.
Imports LORVAVEX.MINETRA.CoreFoundation.Estuder.EntityObjects
Imports LORVAVEX.MINETRA.CoreFoundation.Estuder.DataLayer

Namespace Estuder.BusinessLayer

	Public Class CLS_RibbonConfiguration

	   ''' <summary>
	   ''' Single data-layer instance that every method of this object goes through.
	   ''' </summary>
	   Dim _INT_RibbonPages As New DataLayer.CLS_RibbonConfiguration
	   Function GetSimpleTable() As DataTable
		  Return _INT_RibbonPages.GetSimpleTable()
	   End Function

	   Function GetUnassignedOptionMenu() As DataTable
		  Return _INT_RibbonPages.GetUnassignedOptionMenu()
	   End Function

	   Function GetOptionMenu() As DataTable
		  Return _INT_RibbonPages.GetOptionMenu()
	   End Function

	   Function PageAlreadyExists(ByVal PageName As String) As Boolean
		  Return _INT_RibbonPages.PageAlreadyExists(PageName)
	   End Function

	   ''' <summary>
	   ''' Filters Menu on its second column equal to OptionName and returns the first column of the
	   ''' first match. For example, with the row (7, "Clientes") and OptionName "Clientes", the
	   ''' result is 7. Single quotes are doubled so a name containing an apostrophe does not break
	   ''' the filter expression. A Nothing name is searched as an empty string. The result is 0
	   ''' when Menu is Nothing, empty, or has no match.
	   ''' </summary>
	   Function GetMenuOptionId(ByVal OptionName As String, ByVal Menu As DataTable) As Integer
		  Dim menuOptionId As Integer

		  If Menu IsNot Nothing AndAlso Menu.Rows.Count > 0 Then
			 Dim rows() As DataRow = Menu.Select(String.Format("{0}='{1}'", Menu.Columns(1).ColumnName, If(OptionName, String.Empty).Replace("'", "''")), "", DataViewRowState.CurrentRows)
			 If rows IsNot Nothing Then
				If rows.Length > 0 Then
				   menuOptionId = CInt(rows(0)(0))
				End If
			 End If
		  End If
		  Return menuOptionId
	   End Function

	   ''' <summary>
	   ''' Returns True for any non-empty list, even when the page already exists and nothing is
	   ''' inserted. Returns False only for a Nothing or empty list. A new page gets one group with
	   ''' the same name, whose ParentId is the page id.
	   ''' </summary>
	   Function CreateRibbonPageOptions(ByVal PageName As String, ByVal OptionNames As List(Of String), ByVal ProgramCode As String) As Boolean
		  If OptionNames IsNot Nothing AndAlso OptionNames.Count > 0 Then
			 If Not PageAlreadyExists(PageName) Then
				Dim PageParentId As Integer = InsertParent(New CLS_RibbonConfigurationInfo() With {.Descripcion = PageName, .ItemType = 0, .ParentId = 0, .ProgramCode = ProgramCode})
				Dim ParentId As Integer = InsertParent(New CLS_RibbonConfigurationInfo() With {.Descripcion = PageName, .ItemType = 1, .ParentId = PageParentId, .ProgramCode = ProgramCode})
				' The option menu is read once before the loop, so each option is resolved in
				' memory rather than with a data-layer call.
				Dim Menu As DataTable = GetOptionMenu()
				Dim Order As Integer = 0
				Dim MenuOptionId As Integer

				For Each OptionName As String In OptionNames
				   MenuOptionId = GetMenuOptionId(OptionName, Menu)
				   ' Options without a menu id are skipped and do not advance Order, so positions
				   ' stay contiguous. For example, options A, missing B and C get orders 0 and 1.
				   If MenuOptionId > 0 Then
						InsertChild(New CLS_RibbonConfigurationInfo() With {.Descripcion = OptionName, .ItemType = 2, .MenuOptionId = MenuOptionId, .Order = Order, .ParentId = ParentId, .ProgramCode = ProgramCode})
						Order += 1
					End If
				Next
			 End If
			 Return True
		  End If
		  Return False
	   End Function

	   Function InsertChild(ByVal RibbonConfigurationInfo As CLS_RibbonConfigurationInfo) As Integer
		  Return _INT_RibbonPages.InsertChild(RibbonConfigurationInfo)
	   End Function

	   Function InsertParent(ByVal RibbonConfigurationInfo As CLS_RibbonConfigurationInfo) As Integer
		  Return _INT_RibbonPages.InsertParent(RibbonConfigurationInfo)
	   End Function

	   Function GetPageConfiguration(ByVal PageName As String, Optional ByVal ProgramCode As String = Nothing) As Object
		  Return _INT_RibbonPages.GetPageConfiguration(PageName, ProgramCode)
	   End Function


	   ''' <summary>
	   ''' Get-or-create for a top-level page (parent 0, type 0), keyed by program code and name. It
	   ''' inserts only when the lookup returns 0 or less, and returns the id found or created.
	   ''' </summary>
	   Function RibbonAddPage(ByVal PageName As String, ByVal ProgramCode As String) As Integer
		  Dim PageInfo As CLS_RibbonConfigurationInfo

		  PageInfo = New CLS_RibbonConfigurationInfo
		  With PageInfo
			 .Descripcion = PageName
			 .ParentId = 0
			 .Order = 0
			 .ItemType = 0
			 .ProgramCode = ProgramCode
			 .Id = _INT_RibbonPages.RibbonGetElementId(.ProgramCode, .ItemType, .Descripcion, .ParentId)
			 If .Id <= 0 Then
				.Id = InsertParent(PageInfo)
			 End If
		  End With
		  Return PageInfo.Id
	   End Function

	   ''' <summary>
	   ''' Get-or-create for a group under PageId. When the group already exists, the stored
	   ''' ID_ORDER is read, and an update is written only if it differs from the requested Order.
	   ''' </summary>
	   Function RibbonAddGroup(ByVal PageId As Integer, ByVal Order As Integer, ByVal GroupName As String, ByVal ProgramCode As String) As Integer
		  Dim GroupInfo As CLS_RibbonConfigurationInfo

		  GroupInfo = New CLS_RibbonConfigurationInfo
		  With GroupInfo
			 .Descripcion = GroupName
			 .ParentId = PageId
			 .Order = Order
			 .ItemType = 1
			 .ProgramCode = ProgramCode
			 .Id = _INT_RibbonPages.RibbonGetElementId(.ProgramCode, .ItemType, .Descripcion, .ParentId)
		  End With
		  If GroupInfo.Id <= 0 Then
			 GroupInfo.Id = InsertParent(GroupInfo)
		  Else
			 Dim CurrentOrder As Integer = _INT_RibbonPages.RibbonGetFieldValue(GroupInfo.Id, "ID_ORDER")
			 If GroupInfo.Order <> CurrentOrder Then
				_INT_RibbonPages.RibbonUpdateOrder(GroupInfo.Id, GroupInfo.Order)
			 End If
		  End If
		  Return GroupInfo.Id
	   End Function

	   ''' <summary>
	   ''' Each entry's position in MenuOptions becomes its Order, counting from 0. Unlike
	   ''' CreateRibbonPageOptions, every entry advances the counter. MenuOptions must not be
	   ''' Nothing, because For Each over Nothing throws.
	   ''' </summary>
	   Sub RibbonAddItems(ByVal GroupId As Integer, ByVal MenuOptions As List(Of String), ByVal ProgramCode As String)
		  Dim Order As Integer = 0

		  Dim ItemInfo As CLS_RibbonConfigurationInfo
		  For Each Descripcion As String In MenuOptions
			 ItemInfo = New CLS_RibbonConfigurationInfo

			 With ItemInfo
				' The menu option id is resolved per description and program code, with one
				' data-layer call per item.
				.MenuOptionId = _INT_RibbonPages.GetOptionMenu(Descripcion, ProgramCode)
				.Descripcion = Descripcion
				.ItemType = 2
				.Order = Order
				.ParentId = GroupId
				.ProgramCode = ProgramCode
				.Id = _INT_RibbonPages.RibbonGetElementId(.ProgramCode, .ItemType, .Descripcion, .ParentId)
			 End With

			 ' The same rule as for groups applies: insert when not found, otherwise rewrite the
			 ' order only when it changed.
			 If ItemInfo.Id <= 0 Then
				ItemInfo.Id = InsertChild(ItemInfo)
			 Else
				Dim CurrentOrder As Integer = _INT_RibbonPages.RibbonGetFieldValue(ItemInfo.Id, "ID_ORDER")
				If ItemInfo.Order <> CurrentOrder Then
				   _INT_RibbonPages.RibbonUpdateOrder(ItemInfo.Id, ItemInfo.Order)
				End If
			 End If
			 Order += 1
		  Next
	   End Sub


	   Sub RibbonRemoveEmptyGroups(ByVal PageId As Integer)
		  _INT_RibbonPages.RibbonRemoveEmptyGroups(PageId)
	   End Sub

	   Sub RibbonRemoveMissingItems(ByVal GroupId As Integer, ByVal CurrentOptionsList As List(Of String))
		  _INT_RibbonPages.RibbonRemoveMissingItems(GroupId, CurrentOptionsList)
	   End Sub

	   Sub RibbonFixGroupProgramCode(ByVal PageId As Integer, ByVal ProgramCode As String)
		  _INT_RibbonPages.RibbonFixGroupProgramCode(PageId, ProgramCode)
	   End Sub

	   ''' <summary>
	   ''' Leaves the group record in place. If the group exists, this hands Nothing to the
	   ''' missing-items removal for it and sets its order to 9999.
	   ''' </summary>
	   Sub RibbonCleanObsoleteGroup(ByVal PageId As Integer, ByVal GroupName As String, ByVal ProgramCode As String)
		  Dim GroupInfo As CLS_RibbonConfigurationInfo

		  GroupInfo = New CLS_RibbonConfigurationInfo
		  With GroupInfo
			 .Descripcion = GroupName
			 .ItemType = 1      'Group
			 .ParentId = PageId
			 .Order = 9999
			 .ProgramCode = ProgramCode
			 ' Lookup uses the same four key fields as RibbonAddGroup, so GroupName and PageId
			 ' must match the values used when the group was added.
			 .Id = _INT_RibbonPages.RibbonGetElementId(.ProgramCode, .ItemType, .Descripcion, .ParentId)
		  End With

		  If GroupInfo.Id > 0 Then
			 RibbonRemoveMissingItems(GroupInfo.Id, Nothing)
			 _INT_RibbonPages.RibbonUpdateOrder(GroupInfo.Id, GroupInfo.Order)
		  End If
	   End Sub

	   Function RibbonGetElementById(ByVal Id As Integer) As CLS_RibbonConfigurationInfo
		  Try
			 Return _INT_RibbonPages.RibbonGetElementById(Id)
		  Catch ex As Exception
			 Throw New Exception(String.Format("Configuración de Cintas. Select a Página desde Ruta \Id, {0}", ex.Message))
		  End Try
	   End Function


	   ''' <summary>
	   ''' Looks up an element by program code, item type, description and parent id. These are the
	   ''' fields the RibbonAdd methods use to detect existing records.
	   ''' </summary>
	   Function RibbonGetElementId(ByVal RibbonConfigurationInfo As CLS_RibbonConfigurationInfo) As Integer
		  Dim id As Integer
		  With RibbonConfigurationInfo
			 Try
				id = _INT_RibbonPages.RibbonGetElementId(.ProgramCode, .ItemType, .Descripcion, .ParentId)
			 Catch ex As Exception
				Throw New Exception(String.Format("Configuración de Cintas.\ En la ruta {0}\Id", ex.Message))
			 End Try
		  End With
		  Return id
	   End Function

	   Function FindProgramCodeItem(ByVal ItemId As Integer) As String
		  Dim ProgramCode As String
		  Try
			 ProgramCode = _INT_RibbonPages.FindProgramCodeItem(ItemId)
		  Catch ex As Exception
			 Throw New Exception(String.Format("Configuración de Cintas. FindProgramCodeItem,{0}", ex.Message))
		  End Try
		  Return ProgramCode
	   End Function

	   ''' <summary>
	   ''' An Id greater than 0 means update, otherwise insert. For example, Id 0 leads to
	   ''' InsertParent, and Id 12 leads to UpdateParent. Passing Nothing makes no call and returns
	   ''' 0.
	   ''' </summary>
	   Function SaveParents(ByVal RibbonConfigurationInfo As CLS_RibbonConfigurationInfo) As Integer
		  Dim id As Integer

		  Try
			 If RibbonConfigurationInfo IsNot Nothing Then
				If RibbonConfigurationInfo.Id > 0 Then
				   id = _INT_RibbonPages.UpdateParent(RibbonConfigurationInfo)
				Else
				   id = _INT_RibbonPages.InsertParent(RibbonConfigurationInfo)
				End If
			 End If
		  Catch ex As Exception
			 Throw New Exception(String.Format("Configuración de Cintas. Save,{0}", ex.Message))
		  End Try
		  Return id
	   End Function

	   ''' <summary>
	   ''' Follows the same Id rule as SaveParents but has no Nothing check. A Nothing argument
	   ''' fails on the Id access and is rethrown with the SaveChild prefix.
	   ''' </summary>
	   Function SaveChild(ByVal RibbonConfigurationInfo As CLS_RibbonConfigurationInfo) As Integer
		  Dim id As Integer

		  Try
			 If RibbonConfigurationInfo.Id > 0 Then
				id = _INT_RibbonPages.UpdateChild(RibbonConfigurationInfo)
			 Else
				id = InsertChild(RibbonConfigurationInfo)
			 End If
		  Catch ex As Exception
			 Throw New Exception(String.Format("Configuración de Cintas. SaveChild,{0}", ex.Message))
		  End Try
		  Return id
	   End Function

	   ''' <summary>
	   ''' A Nothing or empty list is a no-op, with no data-layer call.
	   ''' </summary>
	   Sub RibbonRemoveItems(ByVal ListItems As List(Of Integer))
		  Try
			 If ListItems IsNot Nothing AndAlso ListItems.Count > 0 Then
				_INT_RibbonPages.RibbonRemoveItems(ListItems)
			 End If
		  Catch ex As Exception
			 Throw New Exception(String.Format("Configuración de Cintas. RibbonRemoveItems(GroupId),{0}", ex.Message))
		  End Try
	   End Sub


	   ''' <summary>
	   ''' Same guard as the other overload, but also passes the program code to the data layer.
	   ''' </summary>
	   Sub RibbonRemoveItems(ByVal PrograCode As String, ByVal ListItems As List(Of Integer))
		  Try
			 If ListItems IsNot Nothing AndAlso ListItems.Count > 0 Then
				_INT_RibbonPages.RibbonRemoveItems(PrograCode, ListItems)
			 End If
		  Catch ex As Exception
			 Throw New Exception(String.Format("Configuración de Cintas. RibbonRemoveItems,{0}", ex.Message))
		  End Try
	   End Sub

	   ''' <summary>
	   ''' Takes no arguments and runs the data layer's cleanup of empty pages and groups.
	   ''' </summary>
	   Sub RibbonRemoveEmtyPagesAndGroups()
		  Try
			 _INT_RibbonPages.RibbonRemoveEmtyPagesAndGroups()
		  Catch ex As Exception
			 Throw New Exception(String.Format("Configuración de Cintas. RibbonRemoveEmtyPagesAndGroups,{0}", ex.Message))
		  End Try
	   End Sub

	End Class

End Namespace
