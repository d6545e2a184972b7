Imports System.Data.SqlClient
Imports DevExpress.XtraBars.Docking
Imports DevExpress.XtraEditors
Imports LORVAVEX.EVRERA.BackgroundTask
Imports LORVAVEX.EVRERA.Classes
Imports LORVAVEX.EVRERA.DataAccess
Imports LORVAVEX.MINETRA.CoreFoundation.eBOOK.EntityObjects.InternalBooks
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer.InternalBooks
Imports LORVAVEX.MINETRA.WinForms.Common.Classes

Namespace eBOOK
    ''' <summary>
    ''' The process buttons of a program section: the processes of the iProcess book (those that
    ''' ProcessInfoRibbonForm and CTRL_ButtonConfig edit) of one program and configuration, read on
    ''' a background task, shown as buttons in one dock panel per process group, and run on the
    ''' shown document. A click raises OnProcessButtonClick; the owner runs the process with
    ''' PerformProcessButton.
    ''' </summary>
    Public Class CLS_ProcessButtons

        ''' <summary>What LoadProcessButtonsData reads for CreateProcessControls and AddProcessPanels.</summary>
        Public Class ProcessButtonsData
            ''' <summary>The visible processes, in their order.</summary>
            Public Property Processes As List(Of CLS_ButtonInfo)
            ''' <summary>The group keys of the processes, one each (empty: the processes without a group).</summary>
            Public Property ProcessGroups As List(Of String)
            ''' <summary>The items the user's security profile permits, Nothing when no profile applies.</summary>
            Public Property ItemPermissions As CLS_ITEM_PERMITS
            ''' <summary>The stored icons, by process Id.</summary>
            Public Property Imagenes As Dictionary(Of Integer, Image)
            ''' <summary>The saved layout of the dock panels (empty when none was saved).</summary>
            Public Property LayoutXml As String
        End Class

        Public Event OnProcessButtonClick(ByVal Process As CLS_ButtonInfo)

        ''' <summary>
        ''' Reads the enabled processes of ProgramName and SectionName for the configuration
        ''' (IdConfiguracion), their icons, the user's item permissions (when the window
        ''' was opened from an option, OptionKey) and the panels' saved layout (FormName, LayoutName,
        ''' ExtraKey), and hands them to Caller as step "LOADPROCESSBUTTOS" ("ERROR" on failure).
        ''' </summary>
        Public Sub LoadProcessButtonsData(ByVal Caller As CLS_BackgroundCallBack, ByVal ProgramName As CLS_ButtonInfo.eProgramName,
                                          ByVal SectionName As CLS_ButtonInfo.eSectionProgramName, ByVal ConfigurationId As Integer,
                                          ByVal OptionKey As String, ByVal FormName As String, ByVal LayoutName As String, ByVal ExtraKey As String)
            Try
                Dim buttons As New CLS_Button()
                Dim data As New ProcessButtonsData()
                data.Processes = buttons.FindBy(New CLS_ButtonInfo With {.IdConfiguracion = ConfigurationId}) _
                    .Where(Function(p) p.Enabled AndAlso p.IdConfiguracion = ConfigurationId AndAlso IsValue(p.ProgramName, ProgramName) AndAlso
                                       IsValue(p.ProgramSectionName, SectionName)) _
                    .OrderBy(Function(p) p.Order).ToList()
                data.ProcessGroups = data.Processes.Select(AddressOf GroupOf).Distinct().ToList()
                data.Imagenes = New Dictionary(Of Integer, Image)
                For Each process As CLS_ButtonInfo In data.Processes.Where(Function(p) Not String.IsNullOrWhiteSpace(p.IconPath))
                    Dim icon As Byte() = buttons.DownloadIconImageFile(process.Id)
                    If icon IsNot Nothing AndAlso icon.Length > 0 Then data.Imagenes(process.Id) = Image.FromStream(New IO.MemoryStream(icon))
                Next
                If Not String.IsNullOrWhiteSpace(OptionKey) Then data.ItemPermissions = ProfilePermissions()
                data.LayoutXml = CLS_ControlsLayouts.GetLayoutXml(FormName, LayoutName, ExtraKey)
                Caller.FireEvent(New CLS_BackgroundResponseInfo With {.StepCustom = "LOADPROCESSBUTTOS", .Obj = data})
            Catch ex As Exception
                Caller.FireEvent(New CLS_BackgroundResponseInfo With {.StepCustom = "ERROR", .StrValue = String.Format("Ha ocurrido un error al obtener los procesos: {0}", ex.Message)})
            End Try
        End Sub

        ''' <summary>Whether a stored program or section name (any of its enum names, or its number) stands for Value.</summary>
        Private Shared Function IsValue(Of T As Structure)(ByVal Text As String, ByVal Value As T) As Boolean
            Dim parsed As T
            Return [Enum].TryParse(Of T)(If(Text, String.Empty).Trim, True, parsed) AndAlso parsed.Equals(Value)
        End Function

        Private Shared Function GroupOf(ByVal Process As CLS_ButtonInfo) As String
            Return If(Process.GroupKey, String.Empty).Trim
        End Function

        ''' <summary>The items permitted to the signed-in user's security profile; Nothing when the user has none.</summary>
        Private Shared Function ProfilePermissions() As CLS_ITEM_PERMITS
            Dim profile As Object = SqlHelper.ExecuteScalar("SELECT PERFIL_CODIGO FROM SEG_PERFILES WHERE CODIGO_USUARIO = @u", LORVAVEX.EVRERA.GLOBAL.CONFIG.PassConnectionString,
                                                            New SqlParameter("@u", LORVAVEX.EVRERA.GLOBAL.gUsuario.Login))
            If profile Is Nothing OrElse IsDBNull(profile) Then Return Nothing
            Return New CLS_ITEM_PERMITS() With {.Items = CLS_ITEM_PERMITS.GetMenuOptionGroupPermissions(CStr(profile))}
        End Function

        ''' <summary>
        ''' One dock panel per group (captioned with the group key, "Procesos" for the processes
        ''' without one) with a button per process, in order. With ItemPermissions, a process with a
        ''' code is shown only when the profile permits that code.
        ''' </summary>
        Public Function CreateProcessControls(ByVal Processes As List(Of CLS_ButtonInfo), ByVal ProcessGroups As List(Of String),
                                              ByVal ItemPermissions As CLS_ITEM_PERMITS, ByVal Imagenes As Dictionary(Of Integer, Image)) As List(Of DockPanel)
            Dim panels As New List(Of DockPanel)
            For Each group As String In ProcessGroups
                Dim shown As List(Of CLS_ButtonInfo) = Processes.Where(Function(p) GroupOf(p) = group AndAlso
                    (ItemPermissions Is Nothing OrElse String.IsNullOrWhiteSpace(p.Code) OrElse CBool(ItemPermissions.HasPermission(p.Code)))).ToList()
                If shown.Count = 0 Then Continue For
                Dim panel As New DockPanel() With {.Name = "ProcessPanel_" & group, .Text = If(group = String.Empty, "Procesos", group), .Dock = DockingStyle.Right, .Width = 170}
                Dim list As New FlowLayoutPanel() With {.Dock = DockStyle.Fill, .FlowDirection = FlowDirection.TopDown, .WrapContents = False, .AutoScroll = True}
                For Each process As CLS_ButtonInfo In shown
                    Dim button As New SimpleButton() With {.Name = "Process_" & process.Id, .Text = process.Prompt, .Width = 160, .Height = 30, .Tag = process}
                    If Imagenes IsNot Nothing AndAlso Imagenes.ContainsKey(process.Id) Then button.ImageOptions.Image = Imagenes(process.Id)
                    AddHandler button.Click, Sub(sender, e) RaiseEvent OnProcessButtonClick(CType(CType(sender, Control).Tag, CLS_ButtonInfo))
                    list.Controls.Add(button)
                Next
                panel.ControlContainer.Controls.Add(list)
                panels.Add(panel)
            Next
            Return panels
        End Function

        ''' <summary>Docks the panels on the manager's form and restores their saved layout.</summary>
        Public Sub AddProcessPanels(ByVal Manager As DockManager, ByVal Panels As List(Of DockPanel), ByVal LayoutXml As String)
            Manager.RootPanels.AddRange(Panels.ToArray())
            If Manager.Form IsNot Nothing Then Manager.Form.Controls.AddRange(Panels.ToArray())
            If Not String.IsNullOrWhiteSpace(LayoutXml) Then CLS_ControlsLayouts.RestoreLayout(Manager, LayoutXml)
        End Sub

        ''' <summary>
        ''' Runs a process on a document (its header row): a stored procedure gets the row's fields
        ''' as its parameters (by field name) and runs on the system database; a program is started
        ''' with its parameters. Processes of other kinds are not run here.
        ''' </summary>
        Public Shared Sub PerformProcessButton(ByVal Process As CLS_ButtonInfo, ByVal Row As DataRow)
            Select Case Process.ProcessType
                Case CLS_ButtonInfo.eType.StoredProcedure
                    Dim parameters As New Hashtable
                    For Each column As DataColumn In Row.Table.Columns
                        parameters(column.ColumnName) = Row(column)
                    Next
                    SqlHelper.ExecuteStoredProcedure(Process.StoredProcedure, parameters, LORVAVEX.EVRERA.GLOBAL.CONFIG.SystemConnectionString, 0)
                Case CLS_ButtonInfo.eType.Exe
                    System.Diagnostics.Process.Start(Process.ExeFullPath, Process.ExeParameters)
            End Select
        End Sub
    End Class
End Namespace
