' Wraps a CLS_NIVMEN00 instance to read, create, update and delete menu nodes, and filters the
' menu for each user. Most members pass straight through to that instance. The CreateMenuOption
' overloads first resolve an option-type name to its Id with CLS_OptionType.FindBy, then build a
' CLS_MenuInfo and CLS_MenuOptionInfo pair and hand both to CreateMenuItem. Save and SaveItem
' choose between insert and update by whether the menu Id is 0, and update option records through
' CLS_FILE01. GetMenuForUser loads the user's permissions and the full menu, then keeps only the
' menu rows that ExistPermitionInMenu finds referenced by some permission row.
Imports LORVAVEX.EVRERA.Classes
Imports System.Collections.Generic
Imports System.Windows.Forms
Imports LORVAVEX.MINETRA.CoreFoundation.Estuder.DataLayer
Imports LORVAVEX.MINETRA.CoreFoundation.Estuder.EntityObjects
Imports LORVAVEX.MINETRA.CoreFoundation.Estuder.BusinessLayer

Namespace Estuder.BusinessLayer

    Public Class CLS_MENU
        ''' <summary>
        ''' Backs every data call and the ConnectionString property; both constructors create it
        ''' before any other member can run.
        ''' </summary>
        Private hr As CLS_NIVMEN00
        Public Sub New()
            hr = New CLS_NIVMEN00
        End Sub
        Public Sub New(ConnectionString As String)
            hr = New CLS_NIVMEN00(ConnectionString)
        End Sub

        ''' <summary>
        ''' No value is stored in this class: both the getter and the setter go straight to the
        ''' CLS_NIVMEN00 instance.
        ''' </summary>
        Public Property ConnectionString() As String
            Get
                Return Me.hr.ConnectionString
            End Get
            Set(value As String)
                If Me.hr IsNot Nothing Then
                    Me.hr.ConnectionString = value
                End If
            End Set
        End Property

        Public Function GetEntityObject(Id As Integer) As CLS_MenuInfo
            Return hr.GetEntityObject(Id)
        End Function

        Public Function GetEntityObject(MenuInfo As CLS_MenuInfo) As Integer
            Return hr.GetEntityObject(MenuInfo)
        End Function

        Public Function GetMenu() As DataTable
            Return hr.GetSimpleMenuTable()
        End Function

        ''' <summary>
        ''' Returns True whenever the data-layer delete returns; a failure reaches the caller as an
        ''' exception, not as False.
        ''' </summary>
        Public Function Delete(Id As Integer) As Boolean

            hr.Delete(Id)
            Return True
        End Function
        Public Function CreateMenuItem(MenuConfig As CLS_MenuInfo,
                                       OptionConfig As CLS_MenuOptionInfo) As Integer

            Return hr.CreateMenuItem(MenuConfig, OptionConfig)
        End Function

        ''' <summary>
        ''' Builds a plain node with no option record: it starts inactive under system 1 and is
        ''' passed on with Nothing as the option. An error is written to the console and rethrown as
        ''' a new Exception whose message is the Spanish save-error text followed by the original
        ''' message.
        ''' </summary>
        Public Function CreateMenuItem(ParentId As Integer, Caption As String,
                                       Description As String, ProgramCode As String) As Integer
            Try
                Dim MenuConfig As New CLS_MenuInfo
                MenuConfig.IsActive = False
                MenuConfig.ParentId = ParentId
                MenuConfig.OptionName = Caption
                MenuConfig.Description = Description
                MenuConfig.SystemId = 1
                MenuConfig.ProgramCode = ProgramCode

                Return CreateMenuItem(MenuConfig, Nothing)
            Catch ex As Exception
                Dim msg As String = String.Format("Error al guardar el nodo" & vbNewLine & "{0}", ex.Message)
                Console.WriteLine(msg)
                Throw New Exception(msg)
            End Try
        End Function
        ''' <summary>
        ''' Uses the first option type whose name matches as the item type. If OptionType is null or
        ''' empty, or matches nothing, no record is written and 0 is returned. Errors are not
        ''' wrapped here, and OptionId goes into both Parameters and LongDescription.
        ''' </summary>
        Public Function CreateMenuOption(ParentId As Integer, Caption As String, Description As String, OptionType As String, OptionId As Integer, Icon As Byte(),
                                         UrlDocumentation As String, ProgramCode As String, Optional Clave As String = "") As Integer
            If Not String.IsNullOrEmpty(OptionType) Then
                Dim configOptio As New CLS_OptionTypeInfo
                configOptio.OptionType = OptionType


                Dim OptionTypeConfig As New CLS_OptionType
                Dim options = OptionTypeConfig.FindBy(configOptio)
                If options IsNot Nothing Then
                    If options.Count > 0 Then
                        Dim MenuConfig As New CLS_MenuInfo
                        MenuConfig.IsActive = True
                        MenuConfig.ParentId = ParentId
                        MenuConfig.OptionName = Caption
                        MenuConfig.Description = Description
                        MenuConfig.SystemId = 1
                        MenuConfig.ProgramCode = ProgramCode

                        Dim OptionConfig As New CLS_MenuOptionInfo
                        OptionConfig.FileFullPath = String.Empty
                        ' The type is trimmed and upper-cased before matching, so " forma " with
                        ' OptionId 42 gives "id=42", while any other type gives "Id=42".
                        Select Case OptionType.Trim().ToUpper()
                            Case "TABLA", "FORMA", "REPORTE"
                                OptionConfig.Parameters = String.Format("id={0}", OptionId)
                            Case Else
                                OptionConfig.Parameters = String.Format("Id={0}", OptionId)
                        End Select

                        OptionConfig.ItemType = options(0).Id
                        OptionConfig.LongDescription = OptionId
                        OptionConfig.ShortDescription = Caption
                        OptionConfig.ProgramCode = ProgramCode
                        OptionConfig.Icon = Icon
                        OptionConfig.UrlDocumentation = UrlDocumentation
                        OptionConfig.Clave = Clave

                        Return CreateMenuItem(MenuConfig, OptionConfig)
                    End If
                End If
            End If
            Return 0
        End Function

        ''' <summary>
        ''' Same lookup as the overload above, but the caller supplies the file path and the whole
        ''' Parameters string, and the short and long descriptions stay unset. With an empty or
        ''' unmatched OptionType, control reaches End Function without a Return, so the Integer
        ''' default 0 comes back. Errors are logged to the console and rethrown wrapped in the
        ''' Spanish option-save message.
        ''' </summary>
        Public Function CreateMenuOption(ParentId As Integer, Caption As String, Description As String, OptionType As String, AssemblyPath As String, Parameters As String, Icon As Byte(),
                                         UrlDocumentacion As String, ProgramCode As String, Optional Clave As String = "") As Integer
            Try
                If Not String.IsNullOrEmpty(OptionType) Then
                    Dim ConfigCLS As New CLS_OptionTypeInfo
                    ConfigCLS.OptionType = OptionType
                    Dim OptionTypeCLS As New CLS_OptionType
                    Dim options = OptionTypeCLS.FindBy(ConfigCLS)
                    If options IsNot Nothing Then
                        If options.Count > 0 Then
                            Dim MenuConfig As New CLS_MenuInfo
                            MenuConfig.IsActive = True
                            MenuConfig.ParentId = ParentId
                            MenuConfig.OptionName = Caption
                            MenuConfig.Description = Description
                            MenuConfig.SystemId = 1
                            MenuConfig.ProgramCode = ProgramCode

                            Dim OptionConfig As New CLS_MenuOptionInfo
                            OptionConfig.FileFullPath = AssemblyPath
                            OptionConfig.Parameters = Parameters
                            OptionConfig.ItemType = options(0).Id
                            OptionConfig.ProgramCode = ProgramCode
                            OptionConfig.Icon = Icon
                            OptionConfig.UrlDocumentation = UrlDocumentacion
                            OptionConfig.Clave = Clave

                            Return CreateMenuItem(MenuConfig, OptionConfig)
                        End If
                    End If
                End If
            Catch ex As Exception
                Dim msg As String = String.Format("Error al guardar una opcion de menu " & vbNewLine & "{0}", ex.Message)
                Console.WriteLine(msg)
                Throw New Exception(msg)
            End Try

        End Function

        ''' <summary>
        ''' An Id of 0 marks a new node: the pair is inserted and the data layer's result is
        ''' returned. Otherwise the menu row is updated, and the option is updated only if its Id is
        ''' above 0, so an unsaved option is ignored. The existing menu Id is returned.
        ''' </summary>
        Public Function Save(MenuInfo As CLS_MenuInfo,
                             OptionInfo As CLS_MenuOptionInfo) As Integer
            If MenuInfo.Id = 0 Then
                Return hr.CreateMenuItem(MenuInfo, OptionInfo)
            Else
                hr.Update(MenuInfo)
                If OptionInfo IsNot Nothing Then
                    If OptionInfo.Id > 0 Then
                        Dim fileBC As New CLS_FILE01
                        fileBC.Update(OptionInfo)
                    End If
                End If
                Return MenuInfo.Id
            End If
        End Function
        ''' <summary>
        ''' Works like Save, except that on update the option is first linked to the menu through
        ''' MenuId, and an option whose Id is 0 or less is created rather than skipped.
        ''' </summary>
        Public Function SaveItem(MenuInfo As CLS_MenuInfo,
                             OptionInfo As CLS_MenuOptionInfo) As Integer
            If MenuInfo.Id = 0 Then
                Return hr.CreateMenuItem(MenuInfo, OptionInfo)
            Else
                Dim fileBC As New CLS_FILE01
                hr.Update(MenuInfo)
                If OptionInfo IsNot Nothing Then
                    OptionInfo.MenuId = MenuInfo.Id
                    If OptionInfo.Id > 0 Then
                        fileBC.Update(OptionInfo)
                    Else
                        fileBC.CreateMenuOption(OptionInfo)
                    End If
                End If
                Return MenuInfo.Id
            End If
        End Function
        Public Function GetMenuForUser(Usuario As CLS_USUARIO) As DataTable
            Return GetMenuForUser(Usuario.Iniciales, Usuario.PositionCode, Usuario.GroupCode)
        End Function

        ''' <summary>
        ''' Permissions are read with this object's connection string. Clone copies only the schema,
        ''' so resultDT starts empty, and ImportRow adds each permitted row in the menu's order. The
        ''' menu's Id column must convert with CInt.
        ''' </summary>
        Public Function GetMenuForUser(Initials As String, PositionCode As String, GroupCode As String) As DataTable
            Try
                Dim bc As New CLS_MenuPermitions
                bc.ConnectionString = Me.ConnectionString
                Dim permitionsDT = bc.GetAllUserPermitions(Initials, PositionCode, GroupCode)
                Dim MenuDT = GetMenu()
                Dim resultDT As DataTable = MenuDT.Clone

                For Each row As DataRow In MenuDT.Rows
                    ' Each menu row can scan the permission table up to three times.
                    If ExistPermitionInMenu(CInt(row("Id")), permitionsDT) Then
                        resultDT.ImportRow(row)
                    End If
                Next
                Return resultDT
            Catch ex As Exception
                Dim msg As String = String.Format("Error al consultar Menu para usuario: {0}", ex.Message)
                Console.WriteLine(msg)
                Throw New Exception(msg)
            End Try
        End Function

        ''' <summary>
        ''' A node is permitted when any current permission row names it in MenuId, Taskbar or
        ''' Favoritos. The columns are checked in that order and the search stops at the first hit.
        ''' For MenuId 7 the filters are "MenuId=7", "Taskbar=7" and "Favoritos='7'"; the last one
        ''' is quoted, so Favoritos is compared as text.
        ''' </summary>
        Private Function ExistPermitionInMenu(MenuId As Integer, permitionsDT As DataTable) As Boolean
            Try
                Dim expression As String = String.Format("MenuId={0}", MenuId)
                Dim rows = permitionsDT.Select(expression, String.Empty, DataViewRowState.CurrentRows)
                If rows IsNot Nothing Then
                    If rows.Length > 0 Then
                        Return True
                    End If
                End If
                expression = String.Format("Taskbar={0}", MenuId)
                rows = permitionsDT.Select(expression, String.Empty, DataViewRowState.CurrentRows)
                If rows IsNot Nothing Then
                    If rows.Length > 0 Then
                        Return True
                    End If
                End If
                expression = String.Format("Favoritos='{0}'", MenuId)
                rows = permitionsDT.Select(expression, String.Empty, DataViewRowState.CurrentRows)
                If rows IsNot Nothing Then
                    If rows.Length > 0 Then
                        Return True
                    End If
                End If
            Catch ex As Exception
                ' Any failure, such as a filter on a column the permission table lacks, is shown
                ' in a message box and falls through to False, so the node is left out instead of
                ' the error being raised.
                MessageBox.Show(String.Format("Error al consultar el permiso: {0}", ex.Message))
            End Try

            Return False
        End Function
        Public Function GetTreeMenuTable() As DataTable
            Return hr.GetTreeMenuTable()
        End Function
        Public Function DeleteSatelliteMenu(ProgramCode As String) As Boolean
            Return hr.DeleteSatelliteMenu(ProgramCode)
        End Function
        Public Function FindBy(Menu As CLS_MenuInfo) As List(Of CLS_MenuInfo)
            Return hr.FindBy(Menu)
        End Function

        ''' <summary>
        ''' Builds a fresh table on each call that maps parameter names to Spanish labels. "id"
        ''' matches the lowercase key that CreateMenuOption writes for TABLA, FORMA and REPORTE
        ''' options.
        ''' </summary>
        Public Function GetParameterOptions() As Hashtable
            Dim ht As New Hashtable
            ht.Add("id", "id de Registro")
            ht.Add("Clave", "Clave Evaluar")
            ht.Add("Ciclo", "Ciclo Escolar")
            Return ht
        End Function

        Public Function GetIdNIVMEN00(OptionTypeId As Object) As Integer
            Return hr.GetIdNIVMEN00(OptionTypeId)
        End Function

        ''' <summary>
        ''' This method and the ones below rethrow data-layer errors with a Spanish context message
        ''' but, unlike the create and menu methods, write nothing to the console.
        ''' </summary>
        Public Function FindProgramCodeItem(ItemId As Integer) As String
            Try
                Dim response = hr.FindProgramCodeItem(ItemId)
                Return response
            Catch ex As Exception
                Throw New Exception(String.Format("Error al consultar el programa de un nodo de menu: {0}", ex.Message))
            End Try
        End Function

        Public Function ExistProgramCode(ProgramCode As String) As Integer
            Try
                Dim response = hr.ExistProgramCode(ProgramCode)
                Return response
            Catch ex As Exception
                Throw New Exception(String.Format("Error al consultar si existe el programa en el menu: {0}", ex.Message))
            End Try
        End Function
        Public Sub RemoveMissingItem(ListMenu As List(Of Integer))
            Try
                hr.RemoveMissingItem(ListMenu)
            Catch ex As Exception
                Throw New Exception(String.Format("Error al eliminar nodos de menu: {0}", ex.Message))
            End Try
        End Sub

        Public Sub RemoveMissingItem(PogramCode As String, ListMenu As List(Of Integer))
            Try
                hr.RemoveMissingItem(PogramCode, ListMenu)
            Catch ex As Exception
                Throw New Exception(String.Format("Error al eliminar nodos de menu: {0}", ex.Message))
            End Try
        End Sub

    End Class
End Namespace
