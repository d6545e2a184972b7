Imports LORVAVEX.MINETRA.CoreFoundation.eBOOK.EntityObjects.InternalBooks
Imports LORVAVEX.EVRERA
Imports LORVAVEX.EVRERA.WinForms
Imports LORVAVEX.EVRERA.DataAccess
Imports LORVAVEX.MINETRA.CoreFoundation.eBOOK.BusinessLayer
Imports LORVAVEX.MINETRA.CoreFoundation.eBOOK.BusinessLayer.InternalBooks
Imports LORVAVEX.MINETRA.CoreFoundation.eBOOK.EntityObjects
Imports DevExpress.XtraEditors
Imports DevExpress.XtraRichEdit.Fields
Imports LORVAVEX.EVRERA.WinForms.eBOOK.Tools
Imports DevExpress.XtraBars.Commands
Imports DevExpress.Charts.Native
Imports LORVAVEX.EVRERA.WinForms.eBOOK.Controls
Imports DevExpress.XtraBars
Imports DevExpress.Utils
Imports DevExpress.XtraLayout
Imports DevExpress.XtraLayout.Utils
Imports DevExpress.XtraBars.Docking
Imports DevExpress.XtraBars.Ribbon
Imports LORVAVEX.EVRERA.BackgroundTask
Imports LORVAVEX.MINETRA.CoreFoundation.eBOOK.EntityObjects.InternalBooks.CLS_IntegratorPage_Info
Imports LORVAVEX.MINETRA.CoreFoundation.eBOOK.EntityObjects.InternalBooks.CLS_ButtonInfo
Imports LORVAVEX.EVRERA.Controls
Imports System.Threading.Tasks
Imports LORVAVEX.EVRERA.Classes
Imports LORVAVEX.EVRERA.Clases
Imports LORVAVEX.MINETRA.WinForms.eBOOK
Imports LORVAVEX.MINETRA.WinForms.Common.Classes

Namespace eBOOK.Controls
Partial Public Class CTRL_IntegratorCapture
    Inherits XtraUserControl


#Region "Fields"

    ''' <summary>
    ''' Gate for process buttons. It is cleared between the BEGIN and DONE steps of the background
    ''' load and while ProcessForm runs, so a button press during those times is dropped rather than
    ''' queued.
    ''' </summary>
    Private FlagLoadingButtons As Boolean = True
    ''' <summary>
    ''' The background thread caller
    ''' </summary>
    Private BackGroundThreadCaller As CLS_BackgroundCallBack
    ''' <summary>
    ''' The CTRL loading splash
    ''' </summary>
    Private LoadingSplash As CTRL_LoadingSplash
    ''' <summary>
    ''' Business object that LoadConfig asks for the integrator configuration, by id first and by
    ''' key as a fallback.
    ''' </summary>
    Private ConfigIntegratorBAL As New CLS_IntegratorConfig_BAL
    Private IntegratorPageBAL As New CLS_IntegratorPage_BAL
    ''' <summary>
    ''' The integrator configuration
    ''' </summary>
    Private IntegratorConfig As CLS_IntegratorConfig_Info
    ''' <summary>
    ''' The tabbed empty group
    ''' </summary>
    Private TabbedEmptyGroup As DevExpress.XtraLayout.TabbedControlGroup
    ''' <summary>
    ''' Looks up books by name: the master book in LoadConfig and each page's book when that page's
    ''' editor is built.
    ''' </summary>
    Private BookBAL As New CLS_Book
    ''' <summary>
    ''' The document information
    ''' </summary>
    Private DocumentInfo As CLS_BookInfo
    Private PageKeys As List(Of String)
    ''' <summary>
    ''' Pages list
    ''' </summary>
    Public PagesList As New List(Of IntegratorPage)
    ''' <summary>
    ''' Snapshot of the master's relation-field values, taken once when the master capture arrives.
    ''' SaveRelationalPages compares it with the values at save time as the old side of each change.
    ''' AddParentFieldsHandlers, FieldRelationKeyValue and LoadReportedPage read parent values from
    ''' it.
    ''' </summary>
    Private BookFieldsCollection As New List(Of ParentKeyFieldValue)
    ''' <summary>
    ''' The process button control
    ''' </summary>
    Private ProcessButtonControl As CLS_ProcessButtons
    ''' <summary>
    ''' Clase para controlar el Estado de los botones
    ''' </summary>
    Friend WithEvents BookCapture As CTRL_BookCapture

    ''' <summary>
    ''' Backing field for IntegratorId. LoadConfig overwrites it with the id of the configuration it
    ''' finds.
    ''' </summary>
    Private m_IntegratorId As Integer

    ''' <summary>
    ''' Backing field for IntegratorKey. LoadConfig replaces it with the configuration's own key,
    ''' which then forms part of the key of every saved layout this control restores.
    ''' </summary>
    Private m_IntegratorKey As String

    ''' <summary>
    ''' Document number of the master record. It becomes DocumentNumber of the master capture; when
    ''' it is zero or less, tabular pages use the DC_BOOKS Id name as their filter.
    ''' </summary>
    Private m_SelectedId As Integer

    Private m_ParentRibbonControl As RibbonControl

    ''' <summary>
    ''' View ID for the document
    ''' </summary>
    Private m_ViewId As Integer

    ''' <summary>
    ''' Only passed through to the process-button loader in LoadData.
    ''' </summary>
    Private m_OptionKey As String

#End Region

#Region "Constructors"
    ''' <summary>
    ''' Builds only the designer components. Nothing is loaded until the host sets IntegratorId or
    ''' IntegratorKey and calls LoadData.
    ''' </summary>
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
    End Sub

#End Region

#Region "Properties"

    Public Event OnSetProgramMessage(ByVal msg As String)

    ''' <summary>
    ''' Gets or sets the integrator configuration id.
    ''' </summary>
    ''' <value>
    ''' The integrator configuration id.
    ''' </value>
    Public Property IntegratorId As Integer
        Get
            Return Me.m_IntegratorId
        End Get
        Set(value As Integer)
            Me.m_IntegratorId = value
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the integrator config key.
    ''' </summary>
    ''' <value>
    ''' The integrator config key.
    ''' </value>
    Public Property IntegratorKey As String
        Get
            Return Me.m_IntegratorKey
        End Get
        Set(value As String)
            Me.m_IntegratorKey = value
        End Set
    End Property

    ''' <summary>
    ''' Sets the selected document number.
    ''' </summary>
    ''' <value>
    ''' The selected document number.
    ''' </value>
    Public Property SelectedId As Integer
        Get
            Return Me.m_SelectedId
        End Get
        Set(value As Integer)
            Me.m_SelectedId = value
        End Set
    End Property

    ''' <summary>
    ''' Sets the parent ribbon control.
    ''' </summary>
    ''' <value>
    ''' The parent ribbon control.
    ''' </value>
    Public Property ParentRibbonControl As RibbonControl
        Get
            Return Me.m_ParentRibbonControl
        End Get
        Set(value As RibbonControl)
            Me.m_ParentRibbonControl = value
        End Set
    End Property

    ''' <summary>
    ''' Gets the view idenifier
    ''' </summary>
    ''' <value>
    '''   Is the identifier for the view.
    ''' </value>
    Public ReadOnly Property ViewId As Integer
        Get
            ' Set by LoadConfig to the master book's TemplateId, or to the view id found for the
            ' configuration's ViewKey when that lookup returns a positive id.
            Return Me.m_ViewId
        End Get
    End Property


    ''' <summary>
    ''' Gets or sets the option key.
    ''' </summary>
    ''' <value>
    ''' The option key.
    ''' </value>
    Public Property OptionKey As String
        Get
            Return Me.m_OptionKey
        End Get
        Set(value As String)
            Me.m_OptionKey = value
        End Set
    End Property

    ''' <summary>
    ''' Permisos de la forma
    '''</summary>
    Friend Property Permissions As CLS_PERMISOS

    ''' <summary>
    ''' The master document's capture, whose layout the window keeps and whose notes it opens.
    ''' </summary>
    Public ReadOnly Property CtrlEditorNotas As CTRL_BookCapture
        Get
            ' Nothing until the LOADDATA step of the background load has delivered the master
            ' capture.
            Return Me.BookCapture
        End Get
    End Property

    ''' <summary>
    ''' The layout of the process panels docked around the capture.
    ''' </summary>
    Public ReadOnly Property uLayoutControl As DockManager
        Get
            Return Me.DockManager1
        End Get
    End Property

#End Region

#Region "Functions"
    ''' <summary>
    ''' Carga el control de la pagina la primera vez que se muestra.
    ''' </summary>
    ''' <param name="sender">Objeto generador de evento.</param>
    ''' <param name="e">Propiedades del evento.</param>
    Private Async Sub IPage_Shown(sender As Object, e As EventArgs)
        ' Pages load lazily on first show. The editor is built only when the page has none and no
        ' load is running, so re-showing a loaded page, or showing it again mid-load, does
        ' nothing. A load that returns Nothing leaves Editor unset, so a later Shown tries again.
        Dim Page As IntegratorPage = TryCast(sender, IntegratorPage)
        Try
            If Page IsNot Nothing AndAlso Not Page.LoadingEditor AndAlso Page.Editor Is Nothing Then
                Try
                    ' Set before the await so that a second Shown, arriving while LoadPage runs,
                    ' sees the flag and returns.
                    Page.LoadingEditor = True
                    ' The host panel is created once and reused on later attempts for the same
                    ' page.
                    If Page.PanelEditor Is Nothing Then
                        Dim PanelCtrl As New PanelControl
                        PanelCtrl.Name = Funciones.RemoveSpecialCharacters(Page.IntegratorPageInfo.Name) & "_item"
                        PanelCtrl.Dock = DockStyle.Fill
                        Page.Add(Me.CreateLayoutItem(PanelCtrl, Page.IntegratorPageInfo.Name, Page.IntegratorPageInfo.Description, False))
                        Page.PanelEditor = PanelCtrl
                    End If
                    ' Placeholder label shown while the editor is built. The Controls.Clear after
                    ' the await removes it.
                    Page.PanelEditor.Controls.Add(Me.CreateLabel(Page.Name, "Cargando información, espere un momento por favor...", Page.PanelEditor))
                    ' LoadPage runs on a thread-pool thread through Task.Factory.StartNew. The
                    ' Await resumes on the UI thread because an Async Sub in WinForms captures the
                    ' form's synchronization context.
                    Dim LoadTask As Task(Of Control) = Task.Factory.StartNew(Function() Me.LoadPage(Page.IntegratorPageInfo))
                    Await LoadTask
                    ' The user may close the window while the page is loading. The panel of a
                    ' disposed control is not touched, so the result is dropped.
                    If Me.IsDisposed Then
                        Exit Sub
                    End If
                    Page.PanelEditor.Controls.Clear()
                    ' LoadPage has already reported its own error and returned Nothing. The panel
                    ' stays empty and Editor stays unset.
                    If LoadTask.Result Is Nothing Then
                        Exit Sub
                    End If
                    Page.Editor = LoadTask.Result
                    Page.Editor.Dock = DockStyle.Fill
                    Dim BookCaptureCtrl As CTRL_BookCapture = TryCast(Page.Editor, CTRL_BookCapture)
                    If BookCaptureCtrl IsNot Nothing Then
                        ' Capture pages get their own saved layout, keyed by parent form name,
                        ' page name and integrator key. ClearLayoutControl then strips groups left
                        ' without any bound control or configured page.
                        CLS_ControlsLayouts.RestoreLayout(Me.ParentForm.Name, Page.Name, Me.IntegratorKey, BookCaptureCtrl.LayoutControl1)
                        ClearLayoutControl(BookCaptureCtrl.LayoutControl1)
                    End If
                    Dim TabularCtrl As CTRL_TabularBookCapture = TryCast(Page.Editor, CTRL_TabularBookCapture)
                    If TabularCtrl IsNot Nothing Then
                        ' Tabular pages restore only the layout of their capture header, under the
                        ' same three-part key.
                        CLS_ControlsLayouts.RestoreLayout(Me.ParentForm.Name, Page.Name, Me.IntegratorKey, TabularCtrl.CaptureHeader.LayoutControl1)
                        ClearLayoutControl(TabularCtrl.CaptureHeader.LayoutControl1)
                    End If
                    ' Pushes the master's current relation values into the new editor before it
                    ' becomes visible, so it starts linked to the master record.
                    Me.UpdateRelationPage(Page)
                    If Page.PanelEditor IsNot Nothing Then
                        Page.PanelEditor.Controls.Add(Page.Editor)
                    End If
                Finally
                    ' Skipped when disposed, because the page belongs to the disposed layout.
                    If Not Me.IsDisposed Then
                        Page.LoadingEditor = False
                    End If
                End Try
            End If
        Catch ex As Exception
            ' Page.Clear removes the page's layout items so a half-built page is not left showing,
            ' then the load error is reported.
            If Not Me.IsDisposed Then
                If Page IsNot Nothing Then
                    Page.Clear()
                End If
                MessageBox.Show(String.Format(Funciones.ErrorLoadPage, ex.Message), Forms.CLS_Menu.TituloMensajes, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Sucede cuando se da clic en un botón de la forma.
    ''' </summary>
    ''' <param name="sender">Objeto generador de evento.</param>
    ''' <param name="e">Propiedades del evento.</param>
    Private Sub BtnProcess_Click(sender As Object, e As EventArgs)
        Try
            ' The Save and Cancel buttons of every tabular page are wired here. Walking up from
            ' the clicked button finds the tabular control that owns it.
            Dim Tabular As CTRL_TabularBookCapture = GetTabular(TryCast(sender, SimpleButton))
            If Tabular IsNot Nothing Then
                ' The page whose Editor is that tabular control supplies the relation definitions.
                ' Master values are re-read on each click and stamped onto every current row of
                ' its grid.
                For Each Ipage As IntegratorPage In Me.PagesList
                    If Ipage.Editor IsNot Nothing AndAlso Ipage.Editor.Equals(Tabular) Then
                        Dim FieldsCollection As List(Of ParentKeyFieldValue) = GetDocumentRelationFields()
                        Me.SaveRelationalPages(Tabular, Ipage.IntegratorPageInfo, FieldsCollection)
                        Exit For
                    End If
                Next
            End If
        Catch ex As Exception
            ' Errors from finding the tabular control or stamping its rows are shown, not
            ' rethrown.
            MessageBox.Show(String.Format(Funciones.ErrorMessage, ex.Message), Forms.CLS_Menu.TituloMensajes, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    ''' <summary>
    ''' Procesa los eventos de la forma.
    ''' </summary>
    ''' <param name="Process">Proceso que se va a ejecutar.</param>
    Private Sub ProcessForm(ByVal Process As CLS_ButtonInfo)
        ' Runs only while the gate is open: outside the background load and not while another
        ' process is running. The Finally reopens the gate even after an error.
        If Me.FlagLoadingButtons Then
            Me.FlagLoadingButtons = False
            Try
                If Me.BookCapture IsNot Nothing Then
                    ' A process runs only when the master header row 0 has an Id above zero;
                    ' otherwise it is skipped silently. With no header row at all, Rows(0) throws
                    ' and the Catch shows the error.
                    If CInt(Convert.ToInt64(Me.BookCapture.BookDoc.dtEnc.Rows(0)(DC_BOOKS.Id.ToString))) > 0 Then
                        ' The master header row itself is handed to the process, so the process
                        ' sees the values currently on screen.
                        CLS_ProcessButtons.PerformProcessButton(Process, Me.BookCapture.BookDoc.dtEnc.Rows(0))
                    End If
                End If
            Catch ex As Exception
                MessageBox.Show(String.Format(Funciones.ErrorMessage, ex.Message), Forms.CLS_Menu.TituloMensajes, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Finally
                Me.FlagLoadingButtons = True
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Funcion para procesar las respuestas del hilo
    ''' </summary>
    ''' <param name="myResult">Parametro que captura las respuesta del hilo</param>
    Private Sub BackGroundThreadCaller_GralCallBack(sender As Object, myResult As CLS_BackgroundResponse)
        Try
            ' Dispatches on the step name carried by the response. BackGroundThread_PB fires
            ' BEGIN, then LOADDATA or ERROR, and always DONE. Process-button data is handled under
            ' LOADPROCESSBUTTOS. Names must match exactly; an unknown step is ignored.
            Select Case myResult.Response.StepCustom
                Case "ERROR"
                    MessageBox.Show(myResult.Response.StrValue, Forms.CLS_Menu.TituloMensajes, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Case "BEGIN"
                    ' The gate closes together with the splash, so process buttons stay inert
                    ' until DONE.
                    Me.FlagLoadingButtons = False
                    Me.LoadingSplash.Show()
                Case "DONE"
                    Me.FlagLoadingButtons = True
                    Me.LoadingSplash.Hide()
                Case "LOADDATA"
                    ' The order below matters. The default-layout handler is attached before any
                    ' layout work. The relation snapshot must exist before AddParentFieldsHandlers
                    ' and LoadPages read it. LoadPages creates the tab group that
                    ' LoadDocumentLayout restores into. The capture joins this control only after
                    ' its layout is settled.
                    If Not Me.IsDisposed AndAlso myResult.Response.Obj IsNot Nothing Then
                        Me.BookCapture = TryCast(myResult.Response.Obj, CTRL_BookCapture)
                        If Me.BookCapture IsNot Nothing Then
                            AddHandler Me.BookCapture.LayoutControl1.DefaultLayoutLoaded, AddressOf BookCapture_DefaultLayoutLoaded
                            Me.BookFieldsCollection = Me.GetDocumentRelationFields
                            Me.AddParentFieldsHandlers()
                            Me.LoadPages()
                            Me.LoadDocumentLayout()
                            Me.Controls.Add(Me.BookCapture)
                            Me.BookCapture.BringToFront()
                        End If
                    End If
                Case "LOADPROCESSBUTTOS"
                    If Not Me.IsDisposed Then
                        If myResult.Response.Obj IsNot Nothing Then
                            ' Builds dock panels from the processes, groups, permissions and
                            ' images delivered by the loader. They are docked with the saved
                            ' layout XML only when at least one panel was produced.
                            Dim MyCLS_ProcessButtonsData As CLS_ProcessButtons.ProcessButtonsData = TryCast(myResult.Response.Obj, CLS_ProcessButtons.ProcessButtonsData)
                            'Crear las Instancias de los botones
                            Dim processControls As List(Of DockPanel) = ProcessButtonControl.CreateProcessControls(MyCLS_ProcessButtonsData.Processes,
                                                                                                                  MyCLS_ProcessButtonsData.ProcessGroups,
                                                                                                                  MyCLS_ProcessButtonsData.ItemPermissions,
                                                                                                                  MyCLS_ProcessButtonsData.Imagenes)

                            If processControls IsNot Nothing AndAlso processControls.Count > 0 Then
                                ProcessButtonControl.AddProcessPanels(Me.DockManager1, processControls, MyCLS_ProcessButtonsData.LayoutXml)
                            End If

                        End If
                    End If
            End Select
        Catch ex As Exception
            ' A failure in any step, including layout restore or page creation, is only shown. The
            ' later DONE step still hides the splash.
            MessageBox.Show(String.Format(Funciones.ErrorMessage, ex.Message), Forms.CLS_Menu.TituloMensajes, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    ''' <summary>
    ''' Procesa el evento de carge de layout del panel de documento de la forma, para cargar 
    ''' el layout de los botones despues de este.
    ''' </summary>
    ''' <param name="sender">Objeto generador del evento.</param>
    ''' <param name="e">Parametros del sistema.</param>
    Private Sub BookCapture_DefaultLayoutLoaded(sender As Object, e As EventArgs)
        ' Check items under the layout
        If Me.BookCapture.LayoutControl1.HiddenItems.Count > 0 AndAlso PagesList IsNot Nothing AndAlso PagesList.Count > 0 Then
            ' Runs when the master layout is reset to its default, and only when that reset left
            ' hidden items and pages exist. Loaded editors may then sit in hidden items, so each
            ' is moved back into its own page.
            Try
                ' Suspend and BeginUpdate batch the item moves into one refresh. The Finally
                ' always resumes both, even after an error.
                Me.BookCapture.LayoutControl1.SuspendLayout()
                Me.BookCapture.LayoutControl1.BeginUpdate()
                For Each Page As IntegratorPage In PagesList
                    If Page IsNot Nothing AndAlso Page.Editor IsNot Nothing Then
                        Dim MyControlItem As LayoutControlItem = Me.BookCapture.LayoutControl1.GetItemByControl(Page.Editor)
                        If MyControlItem IsNot Nothing Then
                            ' Detaching the control frees the editor so a new item can host it.
                            ' The old item is then dropped from the hidden list.
                            MyControlItem.Control = Nothing
                            Dim HiddenIndex As Integer = Me.BookCapture.LayoutControl1.HiddenItems.IndexOf(MyControlItem)
                            If HiddenIndex >= 0 Then
                                Me.BookCapture.LayoutControl1.HiddenItems.RemoveAt(HiddenIndex)
                            End If
                        End If
                        ' Puede ser que el layout no esta mostrando el control del Editor

                        Dim GrupoDetalle As LayoutGroup = CType(Page, LayoutGroup)
                        ' Clearing the page removes its previous items, including the placeholder
                        ' panel's item. The editor is then added directly as the page's item.
                        GrupoDetalle.Clear()
                        ' Se crean los nuevos controles
                        Page.AddItem(Me.CreateLayoutItem(Page.Editor, Page.IntegratorPageInfo.Name, Page.IntegratorPageInfo.Description, False))
                        ' The placeholder panel may also have been pushed into hidden items, so
                        ' its item is removed there too.
                        Dim ADLayout As LayoutControl = Me.BookCapture.LayoutControl1
                        If Page.PanelEditor IsNot Nothing Then
                            Dim ControlItem2 As LayoutControlItem = ADLayout.GetItemByControl(Page.PanelEditor)
                            If ControlItem2 IsNot Nothing Then
                                ADLayout.HiddenItems.RemoveAt(ADLayout.HiddenItems.IndexOf(ControlItem2))
                            End If
                        End If
                    End If
                Next
            Catch ex As Exception
                MessageBox.Show(String.Format(Funciones.ErrorMessage, ex.Message), Forms.CLS_Menu.TituloMensajes, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Finally
                Me.BookCapture.LayoutControl1.EndUpdate()
                Me.BookCapture.LayoutControl1.ResumeLayout(True)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Copia el valor del campo del libro principal a los campos relacionados de las paginas cargadas.
    ''' </summary>
    ''' <param name="sender">Objeto generador de evento.</param>
    ''' <param name="e">Propiedades del evento.</param>
    Private Sub ParentField_Leave(sender As Object, e As EventArgs)
        Try
            ' Fired when the editor of a master field used in a relation loses focus. It mirrors
            ' the new value at once into every loaded page instead of waiting for Save. With no
            ' master header row there is nothing to mirror.
            If Me.BookCapture.BookDoc.dtEnc.Rows.Count <= 0 Then
                Exit Sub
            End If
            ' sender is the editor, and its parent is the CTRL_BASE field wrapper. Parent and
            ' EditValue are read late-bound from sender.
            If TypeOf sender Is Control Then
                Dim FieldCtrl As CTRL_BASE = TryCast(sender.Parent, CTRL_BASE)
                If FieldCtrl IsNot Nothing AndAlso FieldCtrl.Field IsNot Nothing Then
                    Dim NewValue As Object = sender.EditValue
                    ' Pages never shown have no editor and are skipped. They receive current
                    ' values when they load, through UpdateRelationPage.
                    For Each Page As IntegratorPage In Me.PagesList
                        If Page Is Nothing OrElse Page.Editor Is Nothing Then
                            Continue For
                        End If
                        ' Identificar cada tipo de pagina
                        Dim TypeKind As Type = Page.Editor.GetType
                        ' Exact type test: a subclass of either capture type matches neither
                        ' branch.
                        If TypeKind Is GetType(CTRL_BookCapture) Then
                            Dim BookCaptureCtrl As CTRL_BookCapture = TryCast(Page.Editor, CTRL_BookCapture)
                            If BookCaptureCtrl IsNot Nothing Then
                                For Each FieldRel As CLS_IntegratorPage_Info.CLS_FieldRelation_Info In Page.IntegratorPageInfo.FieldsRelations
                                    ' Parent names are compared case-sensitively with =. Example:
                                    ' the master field Cliente is left at 7 and the page maps
                                    ' ClienteRef to Cliente. Row 0's ClienteRef becomes 7 unless
                                    ' it already holds 7.
                                    If Not String.IsNullOrWhiteSpace(FieldRel.ParentFieldName) AndAlso FieldRel.ParentFieldName = FieldCtrl.Field.FieldName AndAlso BookCaptureCtrl.BookDoc.dtEnc.Rows.Count > 0 Then
                                        Dim CurrentValue As Object = BookCaptureCtrl.BookDoc.dtEnc.AsEnumerable.ElementAtOrDefault(0)(FieldRel.FieldName)
                                        If Not Object.Equals(NewValue, CurrentValue) Then
                                            BookCaptureCtrl.BookDoc.dtEnc.AsEnumerable.ElementAtOrDefault(0)(FieldRel.FieldName) = NewValue
                                        End If
                                    End If
                                Next
                            End If
                        ElseIf TypeKind Is GetType(CTRL_TabularBookCapture) Then
                            Dim TabularCtrl As CTRL_TabularBookCapture = TryCast(Page.Editor, CTRL_TabularBookCapture)
                            If TabularCtrl IsNot Nothing Then
                                ' The grid's DataSource must be a DataTable. CurrentRows leaves
                                ' out deleted rows, and every remaining row receives the value,
                                ' not only the focused one.
                                Dim Rows As DataRow() = CType(TabularCtrl.GridControl1.DataSource, DataTable).Select(String.Empty, String.Empty, DataViewRowState.CurrentRows)
                                For Each Row As DataRow In Rows
                                    For Each FieldRel As CLS_IntegratorPage_Info.CLS_FieldRelation_Info In Page.IntegratorPageInfo.FieldsRelations
                                        If Not String.IsNullOrWhiteSpace(FieldRel.ParentFieldName) AndAlso FieldRel.ParentFieldName = FieldCtrl.Field.FieldName Then
                                            Dim CurrentValue As Object = Row(FieldRel.FieldName)
                                            If Not Object.Equals(NewValue, CurrentValue) Then
                                                Row(FieldRel.FieldName) = NewValue
                                            End If
                                        End If
                                    Next
                                Next
                            End If
                        End If
                    Next
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(String.Format(Funciones.ErrorMessage, ex.Message), Forms.CLS_Menu.TituloMensajes, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    ''' <summary>
    ''' Verifica que los datos de la forma sean validos.
    ''' </summary>
    Public Function FormIsValid() As Boolean
        ' Checks in order and stops at the first failure: empty relation values in the master,
        ' then the master's own validation, then each loaded page. Pages never shown have no
        ' editor and are not checked. Report pages pass because they are neither capture type.
        Try
            Dim FieldsCollection As List(Of ParentKeyFieldValue) = Me.GetDocumentRelationFields()
            If FieldsCollection.Count > 0 Then
                Dim builder As New System.Text.StringBuilder
                ' Id and Document_Number are exempt from the empty check. Save fills them from the
                ' saved master only after validation has passed.
                Dim FieldNames() As String = {DC_BOOKS.Id.ToString, REL_Processes_Books.Document_Number.ToString}
                For Each KeyField As ParentKeyFieldValue In FieldsCollection
                    If Not Array.Exists(FieldNames, Function(fname) fname.Equals(KeyField.FieldName.ToString, StringComparison.OrdinalIgnoreCase)) Then
                        ' Null, DBNull, empty and whitespace all count as empty. Example: Cliente
                        ' empty and Zona blank give two FieldNotEmpty texts joined by one comma,
                        ' shown in a single FieldsNotEmpty message.
                        If IsDBNull(KeyField.FieldValue) OrElse KeyField.FieldValue Is Nothing OrElse String.IsNullOrWhiteSpace(KeyField.FieldValue.ToString) Then
                            If Not String.IsNullOrWhiteSpace(builder.ToString) Then
                                builder.Append(","c)
                            End If
                            builder.Append(String.Format(Funciones.FieldNotEmpty, KeyField.FieldName))
                        End If
                    End If
                Next

                If Not String.IsNullOrWhiteSpace(builder.ToString) Then
                    MessageBox.Show(String.Format(Funciones.FieldsNotEmpty, builder.ToString), Forms.CLS_Menu.TituloMensajes, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return False
                End If
            End If

            If Not Me.BookCapture.objDocumentUI.DataIsValid Then
                Return False
            End If

            ' Revisar los controles diferentes a TC Captura and TC TabularCapture.
            For Each Item As IntegratorPage In Me.PagesList
                If Item.Editor IsNot Nothing Then
                    ' Identificar cada tipo de pagina
                    If Item.Editor.GetType Is GetType(CTRL_BookCapture) Then
                        Dim BookCaptureCtrl As CTRL_BookCapture = TryCast(Item.Editor, CTRL_BookCapture)
                        If BookCaptureCtrl IsNot Nothing Then
                            If Not BookCaptureCtrl.objDocumentUI.DataIsValid Then
                                If Me.TabbedEmptyGroup.Contains(Item) Then
                                    Me.TabbedEmptyGroup.SelectedTabPage = Item
                                End If
                                Return False
                            End If
                        End If
                    Else
                        ' Any tabular page whose CaptureGroup is enabled fails with
                        ' AddAtLeastOneRegistry naming the page, and its tab is selected.
                        Dim TabularControl As CTRL_TabularBookCapture = TryCast(Item.Editor, CTRL_TabularBookCapture)
                        If TabularControl IsNot Nothing AndAlso DirectCast(TabularControl.CaptureGroup, DevExpress.XtraLayout.LayoutGroup).Enabled Then
                            MessageBox.Show(String.Format(Funciones.AddAtLeastOneRegistry, Item.IntegratorPageInfo.Name), Forms.CLS_Menu.TituloMensajes, MessageBoxButtons.OK, MessageBoxIcon.Information)
                            If Me.TabbedEmptyGroup.Contains(Item) Then
                                Me.TabbedEmptyGroup.SelectedTabPage = Item
                            End If
                            Return False
                        End If
                    End If
                End If
            Next
            Return True
        Catch ex As Exception
            ' Errors are rethrown wrapped in ErrorMessage text. Save's outer Catch reports them
            ' before any transaction is opened.
            Throw New Exception(String.Format(Funciones.ErrorMessage, ex.Message))
        End Try
    End Function
    ''' <summary>
    ''' Guarda el documento principal y las paginas relacionadas.
    ''' </summary>
    Public Sub Save()
        ' Set only after the commit. The Finally closes the parent form with DialogResult OK only
        ' then, so a failed or rolled-back save keeps the window open.
        Dim DataCommitted As Boolean = False
        Try
            ' Moving focus to the ribbon makes the editor being typed into lose focus, which
            ' raises its Leave event. Its value is committed and mirrored to the pages before
            ' validation reads it.
            Me.ParentRibbonControl.Focus()
            If Me.FormIsValid Then
                Try
                    ' Setup BD transaction mode
                    SqlHelper.CHKConnections = New CLS_CHKConnections
                    SqlHelper.CHKConnections.StartConnectionsAndTransactions()
                    ' Campos relacionados
                    Dim FieldsCollection As List(Of ParentKeyFieldValue) = Me.GetDocumentRelationFields()
                    ' Save Integrator Capture
                    Me.BookCapture.GuardarDocumento()
                    If Me.BookCapture.SavedDocument Then
                        ' Field names are trimmed and upper-cased before comparison. The Id entry
                        ' gets SavedDocumentNumber and the Document_Number entry gets BookId, so
                        ' pages linked through either field point at the stored master.
                        Dim ParentIdentifier As ParentKeyFieldValue = FieldsCollection.Find(Function(pid) Not String.IsNullOrWhiteSpace(pid.FieldName) AndAlso pid.FieldName.Trim.ToUpper = DC_BOOKS.Id.ToString)
                        If ParentIdentifier IsNot Nothing Then
                            ParentIdentifier.FieldValue = Me.BookCapture.SavedDocumentNumber
                        End If
                        Dim ParentDocumentNumber As ParentKeyFieldValue = FieldsCollection.Find(Function(pdocnum) Not String.IsNullOrWhiteSpace(pdocnum.FieldName) AndAlso pdocnum.FieldName.Trim.ToUpper = REL_Processes_Books.Document_Number.ToString)
                        If ParentDocumentNumber IsNot Nothing Then
                            ParentDocumentNumber.FieldValue = Me.BookCapture.BookId
                        End If
                        ' Guardar los datos de los valores relacionados
                        For Each Page As IntegratorPage In Me.PagesList
                            If Page.Editor Is Nothing Then
                                If Page.IntegratorPageInfo.PageType = ePageType.Relation Then
                                    Me.SaveRelationalPages(Page.IntegratorPageInfo, FieldsCollection)
                                End If
                            Else
                                ' Identificar cada tipo de pagina
                                Dim TypeKind As Type = Page.Editor.GetType
                                If TypeKind Is GetType(CTRL_BookCapture) Then
                                    Dim BookCaptureCtrl As CTRL_BookCapture = TryCast(Page.Editor, CTRL_BookCapture)
                                    If BookCaptureCtrl IsNot Nothing Then
                                        ' Capture pages get the final key values stamped into
                                        ' their header before their own GuardarDocumento runs.
                                        Me.SaveRelationalPages(BookCaptureCtrl, Page.IntegratorPageInfo, FieldsCollection)
                                        BookCaptureCtrl.GuardarDocumento()
                                    End If
                                ElseIf TypeKind Is GetType(CTRL_TabularBookCapture) Then
                                    Dim TabularControl As CTRL_TabularBookCapture = TryCast(Page.Editor, CTRL_TabularBookCapture)
                                    If TabularControl IsNot Nothing Then
                                        Me.SaveRelationalPages(TabularControl, Page.IntegratorPageInfo, FieldsCollection)
                                        ' Each tabular page gets every current row stamped, its
                                        ' dataset updated and its FFA and FFI attachments copied.
                                        ' CopyAttachments reports its own errors, so a failed copy
                                        ' does not roll back the save.
                                        TabularControl.BookDataset.Update()
                                        Me.CopyAttachments(TabularControl, TabularControl.BookId)
                                    End If
                                End If
                            End If
                        Next
                        SqlHelper.CHKConnections.CloseWithCommit()
                        DataCommitted = True
                        MessageBox.Show(String.Format("Datos guardados correctamente."), Forms.CLS_Menu.TituloMensajes, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Else
                        ' The master's GuardarDocumento did not mark it saved. Nothing is
                        ' committed and no message is shown here.
                        SqlHelper.CHKConnections.CloseWithRollBack()
                    End If
                Catch ex As Exception
                    ' Any failure in the master or in a page rolls back the whole save, so the
                    ' master and its pages are stored together or not at all.
                    SqlHelper.CHKConnections.CloseWithRollBack()
                    ' Rolled back: the master document is not saved after all, so the window stays open.
                    Me.BookCapture.SavedDocument = False
                    ' Rethrown so the outer Catch shows the message.
                    Throw ex
                End Try
            End If


        Catch ex As Exception
            MessageBox.Show(String.Format(Funciones.ErrorMessage, ex.Message), Forms.CLS_Menu.TituloMensajes, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            ' Si el proceso termino de forma satisfactoria.
            If Me.ParentForm IsNot Nothing AndAlso DataCommitted Then
                Me.ParentForm.DialogResult = DialogResult.OK
                Me.ParentForm.Close()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Guarda los Registros en las Paginas de relación.
    ''' </summary>
    ''' <param name="PageInfo">Definicion de las paginas relacionadas adicionales.</param>
    ''' <param name="FieldsCollection">Listado con los campos a actualizaar en la tabla de relación.</param>
    Private Sub SaveRelationalPages(ByVal PageInfo As CLS_IntegratorPage_Info, ByVal FieldsCollection As List(Of ParentKeyFieldValue))
        ' Used for Relation pages that were never opened. No editor holds their rows, so the
        ' changes go to CLS_INTEGRATOR as field, old value and new value for the page's book.
        Try
            ' Crear un DataTable y enviar los campos al BAL para guardar los registros de las tablas de enlace y las relaciones.
            Dim RelationalFields As New DataTable
            RelationalFields.Columns.Add(DC_TFIEC.FieldName.ToString, GetType(String))
            RelationalFields.Columns.Add("OldValue", GetType(String))
            RelationalFields.Columns.Add("NewValue", GetType(String))
            Dim UpdatedRecords As Integer = 0

            For Each FieldRel As CLS_IntegratorPage_Info.CLS_FieldRelation_Info In PageInfo.FieldsRelations
                ' The old value comes from the snapshot taken at load, the new value from the
                ' collection Save patched. Each relation's ParentFieldName must appear in both,
                ' since both lookups are dereferenced. Example: snapshot Id 0 and saved Id 120
                ' give the row (RefField, 0, 120) and UpdatedRecords 1.
                Dim DocFieldValue As ParentKeyFieldValue = Me.BookFieldsCollection.Find(Function(bf) bf.FieldName = FieldRel.ParentFieldName)
                ' Primero buscar el BookID en caso que se haya guardado o en caso de que se haya seleccionado de un control de búsqueda.
                Dim FieldValToCompare As ParentKeyFieldValue = FieldsCollection.Find(Function(fc) fc.FieldName = FieldRel.ParentFieldName)
                RelationalFields.Rows.Add(FieldRel.FieldName, DocFieldValue.FieldValue, FieldValToCompare.FieldValue)
                ' Relations whose value did not change still add a row, but they add nothing to
                ' the count.
                If Not DocFieldValue.FieldValue.Equals(FieldValToCompare.FieldValue) Then
                    UpdatedRecords += 1
                End If
            Next

            ' The BAL is called only when at least one value changed. It then receives every
            ' relation row, changed or not.
            If UpdatedRecords > 0 AndAlso RelationalFields.Rows.Count > 0 Then
                Call New CLS_INTEGRATOR().SaveRelationalFieldValue(PageInfo.BookName, RelationalFields)
            End If
        Catch ex As Exception
            ' Wrapped with ErrorSaveRelationPages. Save's inner Catch then rolls the transaction
            ' back.
            Throw New Exception(String.Format(Funciones.ErrorSaveRelationPages, ex.Message))
        End Try
    End Sub

    ''' <summary>
    ''' Permite realizar la copia de los archivos adjuntos a los libros relacionados
    ''' cuando se crearon usando la metodologia de asociacion.
    ''' </summary>
    ''' <param name="TabularControl">Libro principal del que se toman los archivos adjuntos</param>
    ''' <param name="BookIdenfitier">Idenficador del Libro a asociar los archivos adjuntos.</param>
    Private Sub CopyAttachments(ByVal TabularControl As CTRL_TabularBookCapture, ByVal BookIdenfitier As Integer)
        ' Copies the attachment fields of a tabular page. For each current header row and each
        ' header field of type FFA or FFI, the cell value is uploaded under BookIdenfitier with
        ' the DC_BOOKS Id key, tagged with the row's parent id, the field name and the current
        ' user's initials.
        Try
            ' Recorrer el Dataset y buscar los campos de tipo FFA para realizar la asociacion correcta.
            Dim DtCTL As DataTable = TabularControl.BookDataset.HeaderTable()
            If DtCTL IsNot Nothing Then
                If DtCTL.Rows.Count > 0 Then
                    ' Recorrer todos los registros del DataTable
                    Dim RowsX As DataRow() = DtCTL.Select(String.Empty, String.Empty, DataViewRowState.CurrentRows)
                    If RowsX.Length > 0 Then
                        For Each DataRowRecord As DataRow In RowsX
                            For Each Field As CLS_Template_Fields In TabularControl.HeaderFields
                                With Field
                                    If (Field.FieldType = "FFA" Or Field.FieldType = "FFI") Then
                                        Dim FFA As New CLS_FileFieldAttachmentBAL
                                        ' Rows without a parent id are skipped.
                                        If Not IsDBNull(DataRowRecord(DC_BOOKS_PAGE_PARENT.Id.ToString)) Then
                                            FFA.UploadFile(BookIdenfitier, DC_BOOKS.Id.ToString, _
                                                           DataRowRecord(DC_BOOKS_PAGE_PARENT.Id.ToString).ToString.Trim, _
                                                           .FieldName, gUsuario.Iniciales, _
                                                           DataRowRecord(.FieldName.Trim()).ToString().Trim())
                                        End If
                                    End If
                                End With
                            Next
                        Next

                    End If
                End If
            End If

        Catch ex As Exception
            ' Errors are shown, not rethrown, so Save carries on and still commits.
            MessageBox.Show(String.Format(Funciones.ErrorCopyAttachments, ex.Message), Forms.CLS_Menu.TituloMensajes, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

#Region "Loading Data Methods"
    ''' <summary>
    ''' Funcion encargada de llenar el control, de acuerdo a la configuracion de la GR
    ''' </summary>
    Public Sub LoadData()
        ' Entry point once the host has set IntegratorId or IntegratorKey, SelectedId and
        ' OptionKey and placed the control on a form. LoadConfig runs synchronously first, so a
        ' bad configuration throws here, wrapped in ErrorLoadCtrl. It must finish before the tasks
        ' start, because they read DocumentInfo, ViewId and ParentForm.Name.
        Try
            ' Show Loading Form
            Me.LoadingSplash = New CTRL_LoadingSplash(Me, CTRL_LoadingSplash.eLoadingType.Static)
            Me.LoadingSplash.Show("Cargando datos del documento", "Espere un momento por favor.")

            ' Callback Para la respuesta del hilo secundario
            Me.BackGroundThreadCaller = New CLS_BackgroundCallBack
            ' Every background result comes back through this one handler.
            AddHandler Me.BackGroundThreadCaller.GralCallBack, AddressOf BackGroundThreadCaller_GralCallBack
            ' Inicializar el Control de manejo de Botones.
            Me.ProcessButtonControl = New CLS_ProcessButtons
            ' Clicks on process buttons arrive as ProcessForm calls.
            AddHandler Me.ProcessButtonControl.OnProcessButtonClick, AddressOf ProcessForm

            Me.LoadConfig()

            ' Start Load Data Action
            Task.Factory.StartNew(Sub() Me.BackGroundThread_PB())
            ' The master capture and the process buttons load in parallel. The two tasks have no
            ' order between them, and each reports through BackGroundThreadCaller.
            Task.Factory.StartNew(Sub() ProcessButtonControl.LoadProcessButtonsData(Me.BackGroundThreadCaller,
                                                               eProgramName.CapturaIntegrador,
                                                               eSectionProgramName.Captura,
                                                               Me.IntegratorId,
                                                               Me.OptionKey,
                                                               Me.ParentForm.Name, ' Nombre de la forma
                                                               "IntegratorCapture",
                                                               IntegratorKey))
        Catch ex As Exception
            Throw New Exception(String.Format(Funciones.ErrorLoadCtrl, ex.Message))
        End Try


    End Sub

    ''' <summary>
    ''' Funcion para obtener el id de la GR y el id de la transaccion
    ''' </summary>
    Private Sub LoadConfig()
        ' Resolution order: IntegratorId when positive, falling back to IntegratorKey if the id
        ' finds nothing; otherwise IntegratorKey alone. Having neither throws at once.
        If Me.IntegratorId <= 0 AndAlso String.IsNullOrWhiteSpace(Me.IntegratorKey) Then
            Throw New Exception("No se ha definido el parámetro IntegratorId o el parámetro IntegratorKey para identificar la Integradora a utilizar.")
        End If

        If Me.IntegratorId > 0 Then
            Me.IntegratorConfig = Me.ConfigIntegratorBAL.GetIntegratorConfig(Me.IntegratorId)
            If Me.IntegratorConfig Is Nothing AndAlso Not String.IsNullOrWhiteSpace(Me.IntegratorKey) Then
                Me.IntegratorConfig = Me.ConfigIntegratorBAL.GetIntegratorConfig(Me.IntegratorKey)
            End If
        Else
            If Not String.IsNullOrWhiteSpace(Me.IntegratorKey) Then
                Me.IntegratorConfig = Me.ConfigIntegratorBAL.GetIntegratorConfig(Me.IntegratorKey)
            End If
        End If

        ' Each failure below throws a message naming what is missing, which LoadData wraps.
        If Me.IntegratorConfig Is Nothing Then
            Throw New Exception("No Existe ninguna Configuracion para la Integradora seleccionada.")
        End If

        If String.IsNullOrWhiteSpace(Me.IntegratorConfig.BookName) Then
            Throw New Exception("La Configuracion de la integradora no tiene asignado un nombre de libro.")
        End If

        ' Both identifiers are rewritten from the configuration. A caller that gave only the key
        ' ends with the id as well, and layout keys use the stored key.
        Me.IntegratorId = Me.IntegratorConfig.Id
        Me.IntegratorKey = Me.IntegratorConfig.Key
        ' Obtener el identificador del libro con que se va a trabajaor
        Me.DocumentInfo = Me.BookBAL.GetBook(Me.IntegratorConfig.BookName.Trim)

        If Me.DocumentInfo Is Nothing Then
            Throw New Exception(String.Format("No Existe ninguna Configuracion para el libro {0}.", Me.IntegratorConfig.BookName.Trim()))
        End If

        ' Set the default view
        Me.m_ViewId = DocumentInfo.TemplateId

        ' Check the view idenfier information if not set use default view
        If Not String.IsNullOrWhiteSpace(IntegratorConfig.ViewKey) Then
            ' The ViewKey overrides the book's template only when it resolves to a positive id.
            ' Example: TemplateId 4 with a ViewKey resolving to 9 gives ViewId 9; a resolution of
            ' 0 keeps 4.
            Dim ConfigViewId As Integer = New CLS_View().GetId(IntegratorConfig.ViewKey.Trim())
            If ConfigViewId > 0 Then
                Me.m_ViewId = ConfigViewId
            End If
        End If

    End Sub

    ''' <summary>
    ''' The background thread PB
    ''' </summary>
    Private Sub BackGroundThread_PB()
        Dim newBookCapture As CTRL_BookCapture
        Try
            ' Runs on a thread-pool thread. BEGIN closes the process gate and shows the splash.
            ' The master capture is then built without its navigator and loaded as the single
            ' document SelectedId.
            Me.BackGroundThreadCaller.FireEvent(New CLS_BackgroundResponseInfo With {.StepCustom = "BEGIN"})
            newBookCapture = New CTRL_BookCapture With {
                            .Cursor = Cursors.Default,
                            .Dock = DockStyle.Fill,
                            .Name = "CTRL_BookCapture"
                        }
            With newBookCapture
                .NavigatorPanel.Visible = False
                .BookId = DocumentInfo.Id
                .TemplateId = Me.ViewId
                .DocumentNumber = Me.SelectedId
                .OnlyOneDocument = True
                .LoadData()
            End With
            ' The capture is handed over already loaded. The LOADDATA handler does all layout and
            ' page work on it.
            Me.BackGroundThreadCaller.FireEvent(New CLS_BackgroundResponseInfo With {.StepCustom = "LOADDATA", .Obj = newBookCapture})
        Catch ex As Exception
            ' On failure no LOADDATA step is sent, so BookCapture stays Nothing and no pages are
            ' built.
            Me.BackGroundThreadCaller.FireEvent(New CLS_BackgroundResponseInfo With {.StepCustom = "ERROR", .StrValue = String.Format("Ha ocurrido un error al obtener el documento de captura: {0}", ex.Message)})
        Finally
            ' DONE is fired from the Finally, so the splash is hidden and the gate reopened
            ' whether loading succeeded or not.
            Me.BackGroundThreadCaller.FireEvent(New CLS_BackgroundResponseInfo With {.StepCustom = "DONE"})
        End Try
    End Sub

#End Region

#Region "Loading Pages Methods"
    ''' <summary>
    ''' Adicionar las paginas adicionales a la forma.
    ''' </summary>
    Private Sub LoadPages()
        ' Nothing happens without configured pages. Otherwise the master's details group becomes
        ' the first tab, and each configured page follows in configuration order as an empty tab
        ' whose editor is built on first show.
        If Me.IntegratorConfig IsNot Nothing AndAlso Me.IntegratorConfig.Pages IsNot Nothing AndAlso Me.IntegratorConfig.Pages.Count > 0 Then
            Try
                ' Must run before the loop, because it creates the tab group that the details
                ' group and the pages go into.
                Me.Add_MainTabbedControl()
                For Each pageinfo As CLS_IntegratorPage_Info In Me.IntegratorConfig.Pages
                    ' Reuses the existing tab group; it creates one only when none exists yet.
                    Me.AddEmptyTabbedDetailsGroup()
                    Dim newPage As New IntegratorPage With {
                            .IntegratorPageInfo = pageinfo,
                            .Padding = New Padding(0),
                            .Name = Funciones.RemoveSpecialCharacters(pageinfo.Name) & "_GroupItem",
                            .AllowCustomizeChildren = False,
                            .Text = pageinfo.Name
                        }
                    ' Update Image
                    newPage.OptionsToolTip.AllowHtmlString = DefaultBoolean.True
                    newPage.OptionsToolTip.ToolTipTitle = pageinfo.Name
                    newPage.OptionsToolTip.ToolTip = String.Format("<b>Descripción</b><br />{0}", pageinfo.Description)

                    ' Identificar el Tipo de Elemento a Agregar en el Control de Detalle
                    Select Case pageinfo.PageType
                        ' Header color and icon tell page kinds apart. Relation pages take their
                        ' icon from the relation type; Report pages have their own icon and color.
                        ' Other types get neither.
                        Case CLS_IntegratorPage_Info.ePageType.Relation
                            Select Case pageinfo.RelationType
                                Case CLS_IntegratorPage_Info.eRelationType.Captura
                                    newPage.CaptionImageOptions.Image = DevExpress.Images.ImageResourceCache.Default.GetImage("images/data_type/data_type_16x16.png")
                                Case CLS_IntegratorPage_Info.eRelationType.Tabular
                                    newPage.CaptionImageOptions.Image = DevExpress.Images.ImageResourceCache.Default.GetImage("images/grid/gridlayout_16x16.png")
                            End Select
                            newPage.AppearanceTabPage.Header.BackColor = Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(243, Byte), Integer))
                        Case CLS_IntegratorPage_Info.ePageType.Report
                            newPage.CaptionImageOptions.Image = DevExpress.Images.ImageResourceCache.Default.GetImage("images/reports/reports_16x16.png")
                            newPage.AppearanceTabPage.Header.BackColor = Color.FromArgb(CType(CType(232, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(249, Byte), Integer))
                    End Select

                    ' Editors are built only through this Shown handler. PagesList keeps the same
                    ' order as the tabs, which ShowEmptyPages relies on when it reinserts pages.
                    AddHandler newPage.Shown, AddressOf IPage_Shown
                    Me.TabbedEmptyGroup.AddTabPage(newPage)
                    Me.PagesList.Add(newPage)
                Next

                If Me.TabbedEmptyGroup IsNot Nothing Then
                    If Me.TabbedEmptyGroup.TabPages.Count > 0 Then
                        ' Index 0 is the details group when Add_MainTabbedControl moved one in;
                        ' otherwise it is the first configured page.
                        Me.TabbedEmptyGroup.SelectedTabPageIndex = 0
                    End If
                End If
            Catch ex As Exception
                Throw New Exception(String.Format(Funciones.ErrorLoadPages, ex.Message))
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Crear el Control para mostrar en las paginas
    ''' </summary>
    Private Function LoadPage(ByVal pageInfo As CLS_IntegratorPage_Info) As Control
        ' Called off the UI thread from IPage_Shown. Relation pages become a single-document
        ' capture or a tabular capture, according to their relation type, and Report pages become
        ' a report viewer. Any other combination returns Nothing. Errors are shown here and turned
        ' into Nothing.
        Try
            If pageInfo IsNot Nothing Then
                Select Case pageInfo.PageType
                    Case ePageType.Relation ' Documento / Paginas de Captura / Libros y Tabulares
                        Select Case pageInfo.RelationType
                            Case CLS_IntegratorPage_Info.eRelationType.Captura
                                ' Paginas de Captura
                                Return Me.LoadBookCapturePae(pageInfo)
                            Case CLS_IntegratorPage_Info.eRelationType.Tabular
                                ' Paginas de Tabulares
                                Return Me.LoadTabularBookCapturePage(pageInfo)
                        End Select
                    Case ePageType.Report  ' Reportes Crystal
                        Return Me.LoadReportedPage(pageInfo)
                End Select
            End If
            Return Nothing
        Catch ex As Exception
            MessageBox.Show(String.Format(Funciones.ErrorLoadPage, ex.Message), Forms.CLS_Menu.TituloMensajes, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Funcion que carga la pagina de forma dinámica
    ''' </summary>
    ''' <param name="pageInfo">Definicion de la pagina a cargar.</param>
    Private Function LoadBookCapturePae(ByVal pageInfo As CLS_IntegratorPage_Info) As Control
        ' Obtener el DocumentNumber
        Dim DocNumber As Integer = Me.BookBAL.GetId(pageInfo.BookName)
        ' DocNumber is the id of the page's book, looked up by name. A book that is not found
        ' gives no editor.
        If DocNumber > 0 Then
            ' Without a ViewKey that resolves, the template id stays 0 and is passed on as is.
            Dim PageViewId As Integer = 0
            If Not String.IsNullOrWhiteSpace(pageInfo.ViewKey) Then
                Dim TmpViewId As Integer = New CLS_View().GetId(pageInfo.ViewKey.Trim())
                If TmpViewId > 0 Then
                    PageViewId = TmpViewId
                End If
            End If

            ' -- Obtener el valor del campo a utilizar para relacionar el libro principal
            Dim KeyFieldValue As String = FieldRelationKeyValue(pageInfo.FieldsRelations)
            ' The filter falls back to the DC_BOOKS Id name when it is empty, which happens when a
            ' relation lacks a parent field or no parent value is found. GetDocumentId then finds
            ' the page's document for that book and filter.
            If String.IsNullOrWhiteSpace(KeyFieldValue) Then
                KeyFieldValue = DC_BOOKS.Id.ToString()
            End If
            Dim DocId As Integer = New CLS_INTEGRATOR().GetDocumentId(pageInfo.BookName, KeyFieldValue)
            Dim documentForm As New CTRL_BookCapture
            With documentForm
                .Name = Funciones.RemoveSpecialCharacters(pageInfo.Name) & "_Capture"
                .NavigatorPanel.Visible = False
                .BookId = DocNumber
                .TemplateId = PageViewId
                .DocumentNumber = DocId
                .OnlyOneDocument = True
            End With
            ' Loaded before the relation editors are locked, because UpdatePageCtrl walks
            ' objDocumentUI.HeaderPanel and exits when it is missing.
            documentForm.LoadData()
            ' Agreagar el control a la pagina
            Me.UpdatePageCtrl(documentForm, pageInfo)
            Return documentForm
        End If

        Return Nothing
    End Function

    ''' <summary>
    ''' Crea el Control de la Captura Tabular
    ''' </summary>
    Private Function LoadTabularBookCapturePage(ByVal pageInfo As CLS_IntegratorPage_Info) As Control
        ' Obtener la configuracion del libro Padre
        Dim DocInfo As CLS_BookInfo = Me.BookBAL.GetBook(pageInfo.BookName)
        ' An unknown book gives no editor. The template defaults to the book's TemplateId and is
        ' overridden by a ViewKey that resolves to a positive id.
        If DocInfo IsNot Nothing Then
            Dim TemplateID As Integer = DocInfo.TemplateId
            ' Verificar si se envio el parametro de vista id
            If Not String.IsNullOrWhiteSpace(pageInfo.ViewKey) Then
                Dim PageViewId As Integer = New CLS_View().GetId(pageInfo.ViewKey.Trim())
                If PageViewId > 0 Then
                    TemplateID = PageViewId
                End If
            End If

            ' Create the new Tabular Instance
            Dim TabularCtrl As New CTRL_TabularBookCapture
            With TabularCtrl
                .Name = Funciones.RemoveSpecialCharacters(pageInfo.Name) & "_Capture"
                .TemplateId = TemplateID
                Dim KeyFieldValue As String = FieldRelationKeyValue(pageInfo.FieldsRelations)
                ' The Id name becomes the filter both when the relations yield none and when no
                ' master document is selected.
                If String.IsNullOrWhiteSpace(KeyFieldValue) OrElse SelectedId <= 0 Then
                    KeyFieldValue = DC_BOOKS.Id.ToString()
                End If
                ' Establecer los espacios de trabajo
                Dim BookDataset As New CLS_BookDataset(DocInfo.Id, KeyFieldValue, Nothing, True)
                ' Each related column's DefaultValue is set to the master's current value as text,
                ' so rows added in the grid start linked to the master. A DBNull parent gives an
                ' empty string and is skipped. Example: master Id 120 with a relation from RefId
                ' to Id makes RefId default to "120".
                If BookDataset.HeaderTable IsNot Nothing Then
                    For Each FieldRel As CLS_IntegratorPage_Info.CLS_FieldRelation_Info In pageInfo.FieldsRelations
                        If Not String.IsNullOrWhiteSpace(FieldRel.ParentFieldName) Then
                            Dim ParentFieldValue As String = Me.GetParentValue(FieldRel.ParentFieldName)
                            If Not String.IsNullOrWhiteSpace(ParentFieldValue) Then
                                BookDataset.HeaderTable.Columns(FieldRel.FieldName).DefaultValue = ParentFieldValue
                            End If
                        End If
                    Next
                    ' The dataset is attached and loaded only when it produced a header table.
                    ' Otherwise the control is still returned, but unloaded.
                    .BookDataset = BookDataset
                    .BookId = DocInfo.Id
                    .Dock = DockStyle.Fill
                    .LoadData()
                End If
                ' Agreagar el control a la pagina
                Me.UpdatePageCtrl(TabularCtrl, pageInfo)
                ' Agregar los botones de Accion del Control Tabular
                AddHandler TabularCtrl.Tsbtn_Save.Click, AddressOf BtnProcess_Click
                ' Save and Cancel both re-stamp the master's relation values onto the grid rows
                ' through BtnProcess_Click.
                AddHandler TabularCtrl.Tsbtn_Cancel.Click, AddressOf BtnProcess_Click
            End With
            Return TabularCtrl
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' Funcion que muestra el reporte de la forma.
    ''' </summary>
    Private Function LoadReportedPage(ByVal pageInfo As CLS_IntegratorPage_Info) As Control
        ' Report pages are looked up by ReportKey. A key with no report gives no editor.
        Dim _mBook As New CLS_ReportBAL
        ' Obtener la configuracion del libro Padre
        Dim ReportInfo As CLS_ReportInfo = _mBook.GetReport(pageInfo.ReportKey)
        If ReportInfo IsNot Nothing Then
            _mBook.GetReportVariables(ReportInfo.Id)
            ' Crear el Control y enviarlo a la pagina
            Dim crtl_RepoGR As New CTRL_ReportViewer(ReportInfo, New ArrayList)
            crtl_RepoGR.Name = Funciones.RemoveSpecialCharacters(pageInfo.Name) & "_Report"
            ' Ocultar el panel de parametros
            crtl_RepoGR.ParametersPanel.Enabled = False
            crtl_RepoGR.ParametersPanel.Visible = False
            ' Llenar los valores de las variables
            Dim HstParams As Hashtable = New Hashtable()
            ' Each relation becomes a report parameter named after its FieldName, holding the
            ' snapshot value of its parent field, or DBNull when that value is Nothing. A parent
            ' missing from the snapshot aborts the page, and a repeated FieldName makes
            ' Hashtable.Add throw. Example: FieldName Folio with parent Id worth 120 gives the
            ' parameter Folio = 120.
            For Each FieldRel As CLS_IntegratorPage_Info.CLS_FieldRelation_Info In pageInfo.FieldsRelations
                Dim ParentField As ParentKeyFieldValue = BookFieldsCollection.Find(Function(bf) bf.FieldName = FieldRel.ParentFieldName)
                If ParentField Is Nothing Then
                    Throw New Exception(String.Format("No se ha encontrado definido el campo {0} en el lbro principal", FieldRel.ParentFieldName))
                End If
                HstParams.Add(FieldRel.FieldName, If(ParentField.FieldValue IsNot Nothing, ParentField.FieldValue, DBNull.Value))
            Next

            ' Display the report.
            crtl_RepoGR.LoadReportData(HstParams)
            Return crtl_RepoGR
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' Obtener el valor del campo relacionado para el libro principal.
    ''' </summary>
    ''' <param name="Fields">Campos para la relacion.</param>
    ''' <returns></returns>
    Private Function FieldRelationKeyValue(ByVal Fields As List(Of CLS_IntegratorPage_Info.CLS_FieldRelation_Info)) As String
        ' Builds one "Field = value" text per relation from the snapshot and joins them with
        ' commas. Any relation without a parent field makes the whole result empty, so callers use
        ' their default. Relations whose parent is not in the snapshot are skipped. Example: RefId
        ' to Id worth 120 and Zona to Zona worth N give "RefId = 120,Zona = N".
        Dim builder As New System.Text.StringBuilder
        For Each FieldRelation As CLS_IntegratorPage_Info.CLS_FieldRelation_Info In Fields
            If String.IsNullOrWhiteSpace(FieldRelation.ParentFieldName) Then
                Return String.Empty
            End If
            Dim ParentField As ParentKeyFieldValue = BookFieldsCollection.Find(Function(bf) bf.FieldName = FieldRelation.ParentFieldName)
            If ParentField IsNot Nothing Then
                If Not String.IsNullOrWhiteSpace(builder.ToString) Then
                    builder.Append(",")
                End If
                Dim FReturn As String = String.Format("{0} = {1}", FieldRelation.FieldName, ParentField.FieldValue)
                builder.Append(FReturn)
            End If
        Next
        Return builder.ToString
    End Function

#End Region

#Region "General Methods"
    ''' <summary>
    ''' Obtiene el Control Tabular del Boton
    ''' </summary>
    ''' <param name="ctrlChild">Boton Presionado</param>
    Private Function GetTabular(ByVal ctrlChild As Control) As CTRL_TabularBookCapture
        ' Walks up the parent chain recursively until it reaches a parent whose exact type is
        ' CTRL_TabularBookCapture. Reaching a control with no parent returns Nothing.
        Try
            If ctrlChild IsNot Nothing AndAlso ctrlChild.Parent IsNot Nothing Then
                If ctrlChild.Parent.GetType() Is GetType(CTRL_TabularBookCapture) Then
                    Return DirectCast(ctrlChild.Parent, CTRL_TabularBookCapture)
                End If
                Return GetTabular(ctrlChild.Parent)
            End If
            Return Nothing
        Catch ex As Exception
            Throw New Exception(String.Format(Funciones.ErrorNotFoundTabular, ex.Message))
        End Try
    End Function

    ''' <summary>
    ''' Obtiene los Valores de los Campos de tipo Libro Principal para ser almacenados en las tablas relacionadas. 
    ''' </summary>
    ''' <returns>List(Of ParentKeyFieldValue)</returns>
    Private Function GetDocumentRelationFields() As List(Of ParentKeyFieldValue)
        ' Collects each parent field named by any page's relations once, comparing names
        ' case-insensitively and keeping the first spelling, with its current value from master
        ' header row 0. Example: page A maps to Id, and page B to Id and Cliente, giving two
        ' entries. New objects are made on every call, so changing them leaves the snapshot
        ' untouched.
        Try
            Dim FieldsRelatedInformation As New List(Of ParentKeyFieldValue)

            ' Se realiza el recorrido por cada uno de las paginas de detalles se coloca el valor del campo llave del libro principal en los campos de enlace.
            For Each page As CLS_IntegratorPage_Info In IntegratorConfig.Pages
                ' Analizar todos los Campos Relacionados.
                If page.FieldsRelations IsNot Nothing AndAlso page.FieldsRelations.Count > 0 Then
                    For Each derel As CLS_IntegratorPage_Info.CLS_FieldRelation_Info In page.FieldsRelations
                        If Not String.IsNullOrWhiteSpace(derel.ParentFieldName) AndAlso FieldsRelatedInformation.Find(Function(fr) Not String.IsNullOrWhiteSpace(fr.FieldName) AndAlso fr.FieldName.Equals(derel.ParentFieldName, StringComparison.OrdinalIgnoreCase)) Is Nothing Then
                            ' With no header row, ElementAtOrDefault gives Nothing and indexing it
                            ' throws. A parent name missing from the table also throws. Both are
                            ' rethrown wrapped.
                            Dim FieldValue As Object = Me.BookCapture.BookDoc.dtEnc.AsEnumerable.ElementAtOrDefault(0)(derel.ParentFieldName)
                            FieldsRelatedInformation.Add(New ParentKeyFieldValue With {.FieldName = derel.ParentFieldName, .FieldValue = FieldValue})
                        End If
                    Next
                End If
            Next

            Return FieldsRelatedInformation
        Catch ex As Exception
            Throw New Exception(String.Format(Funciones.ErrorGettingRelationFields, ex.Message))
        End Try
    End Function

    ''' <summary>
    ''' Actualiza los campos relacionados de todas las paginas.
    ''' </summary>
    Private Sub UpdateRelationPages()
        ' Re-stamps every loaded page. UpdateRelationPage skips pages that have no editor.
        Try
            If Me.PagesList IsNot Nothing AndAlso Me.PagesList.Count > 0 Then
                For Each page As IntegratorPage In Me.PagesList
                    Me.UpdateRelationPage(page)
                Next
            End If
        Catch ex As Exception
            Throw New Exception(String.Format(Funciones.ErrorMessage, ex.Message))
        End Try
    End Sub

    ''' <summary>
    ''' Actualiza los campos relacionados de la pagina con los valores del libro principal.
    ''' </summary>
    ''' <param name="page">Pagina a actualizar.</param>
    Private Sub UpdateRelationPage(ByVal page As IntegratorPage)
        Try
            ' Unloaded pages are left alone. The relation values are re-read from the master on
            ' every call, and the type test is exact.
            If page Is Nothing OrElse page.Editor Is Nothing Then
                Exit Sub
            End If
            Dim TypeKind As Type = page.Editor.GetType
            Dim FieldsCollection As List(Of ParentKeyFieldValue) = Me.GetDocumentRelationFields()
            If TypeKind Is GetType(CTRL_BookCapture) Then
                Dim BookCaptureCtrl As CTRL_BookCapture = TryCast(page.Editor, CTRL_BookCapture)
                Me.SaveRelationalPages(BookCaptureCtrl, page.IntegratorPageInfo, FieldsCollection)
            ElseIf TypeKind Is GetType(CTRL_TabularBookCapture) Then
                Dim TabularCtrl As CTRL_TabularBookCapture = TryCast(page.Editor, CTRL_TabularBookCapture)
                Me.SaveRelationalPages(TabularCtrl, page.IntegratorPageInfo, FieldsCollection)
            End If
        Catch ex As Exception
            Throw New Exception(String.Format(Funciones.ErrorMessage, ex.Message))
        End Try
    End Sub

    ''' <summary>
    ''' Coloca los valores de los campos relacionados en el documento de la pagina de captura.
    ''' </summary>
    Private Sub SaveRelationalPages(ByRef BookCaptureCtrl As CTRL_BookCapture, ByVal PageInfo As CLS_IntegratorPage_Info, ByVal FieldsCollection As List(Of ParentKeyFieldValue))
        Try
            ' Any missing piece makes this a no-op. For each relation whose parent is found in the
            ' collection, case-insensitively, header row 0 of the page receives the parent's
            ' value. Relations with no matching parent are left untouched.
            If BookCaptureCtrl Is Nothing OrElse BookCaptureCtrl.BookDoc Is Nothing OrElse PageInfo Is Nothing OrElse FieldsCollection Is Nothing Then
                Exit Sub
            End If
            If BookCaptureCtrl.BookDoc.dtEnc.Rows.Count > 0 Then
                For Each FieldRel As CLS_IntegratorPage_Info.CLS_FieldRelation_Info In PageInfo.FieldsRelations
                    Dim KeyField As ParentKeyFieldValue = FieldsCollection.Find(Function(fc) Not String.IsNullOrWhiteSpace(fc.FieldName) AndAlso fc.FieldName.Equals(FieldRel.ParentFieldName, StringComparison.OrdinalIgnoreCase))
                    If KeyField IsNot Nothing Then
                        If BookCaptureCtrl.BookDoc.dtEnc.Rows.Count > 0 Then
                            Dim CurrentValue As Object = BookCaptureCtrl.BookDoc.dtEnc.AsEnumerable.ElementAtOrDefault(0)(FieldRel.FieldName)
                            If Not Object.Equals(KeyField.FieldValue, CurrentValue) Then
                                BookCaptureCtrl.BookDoc.dtEnc.AsEnumerable.ElementAtOrDefault(0)(FieldRel.FieldName) = KeyField.FieldValue
                            End If
                        End If
                    End If
                Next
            End If
        Catch ex As Exception
            Throw New Exception(String.Format(Funciones.ErrorMessage, ex.Message))
        End Try
    End Sub

    ''' <summary>
    ''' Coloca los valores de los campos relacionados en los registros de la captura tabular.
    ''' </summary>
    Private Sub SaveRelationalPages(ByRef TabularCtrl As CTRL_TabularBookCapture, ByVal PageInfo As CLS_IntegratorPage_Info, ByVal FieldsCollection As List(Of ParentKeyFieldValue))
        Try
            ' Same stamping as the capture overload, applied to every current row of the grid's
            ' DataTable. Deleted rows are excluded.
            If TabularCtrl Is Nothing OrElse TabularCtrl.GridControl1.DataSource Is Nothing OrElse PageInfo Is Nothing OrElse FieldsCollection Is Nothing Then
                Exit Sub
            End If
            If TabularCtrl IsNot Nothing Then
                Dim Rows As DataRow() = CType(TabularCtrl.GridControl1.DataSource, DataTable).Select(String.Empty, String.Empty, DataViewRowState.CurrentRows)
                For Each Row As DataRow In Rows
                    For Each FieldRel As CLS_IntegratorPage_Info.CLS_FieldRelation_Info In PageInfo.FieldsRelations
                        Dim KeyField As ParentKeyFieldValue = FieldsCollection.Find(Function(fc) Not String.IsNullOrWhiteSpace(fc.FieldName) AndAlso fc.FieldName.Equals(FieldRel.ParentFieldName, StringComparison.OrdinalIgnoreCase))
                        If KeyField IsNot Nothing Then
                            Dim CurrentValue As Object = Row(FieldRel.FieldName)
                            If Not Object.Equals(KeyField.FieldValue, CurrentValue) Then
                                Row(FieldRel.FieldName) = KeyField.FieldValue
                            End If
                        End If
                    Next
                Next
            End If
        Catch ex As Exception
            Throw New Exception(String.Format(Funciones.ErrorMessage, ex.Message))
        End Try
    End Sub

    ''' <summary>
    ''' Bloquea los editores de los campos relacionados en la pagina de captura.
    ''' </summary>
    Private Sub UpdatePageCtrl(ByRef BookCaptureCtrl As CTRL_BookCapture, ByVal PageInfo As CLS_IntegratorPage_Info)
        Try
            ' The target fields of the relations on a capture page are made read-only and removed
            ' from the tab order, because their values are written from the master. Only controls
            ' placed directly in HeaderPanel are searched.
            If BookCaptureCtrl Is Nothing OrElse BookCaptureCtrl.objDocumentUI Is Nothing OrElse BookCaptureCtrl.objDocumentUI.HeaderPanel Is Nothing OrElse PageInfo Is Nothing Then
                Exit Sub
            End If
            For Each HeaderCtrl As Control In BookCaptureCtrl.objDocumentUI.HeaderPanel.Controls
                Dim FieldCtrl As CTRL_BASE = TryCast(HeaderCtrl, CTRL_BASE)
                If FieldCtrl IsNot Nothing Then
                    If FieldCtrl.Field IsNot Nothing AndAlso PageInfo.FieldsRelations.Find(Function(fr) Not String.IsNullOrWhiteSpace(fr.FieldName) AndAlso fr.FieldName.Equals(FieldCtrl.Field.FieldName, StringComparison.OrdinalIgnoreCase)) IsNot Nothing Then
                        FieldCtrl.Editor.Properties.ReadOnly = True
                        FieldCtrl.Editor.TabStop = False
                    End If
                End If
            Next
        Catch ex As Exception
            Throw New Exception("Ha ocurrido un error al actualizar los controles de la página de captura.")
        End Try
    End Sub

    ''' <summary>
    ''' Bloquea los editores de los campos relacionados en la captura tabular.
    ''' </summary>
    Private Sub UpdatePageCtrl(ByRef TabularCtrl As CTRL_TabularBookCapture, ByVal PageInfo As CLS_IntegratorPage_Info)
        Try
            If TabularCtrl Is Nothing OrElse PageInfo Is Nothing Then
                Exit Sub
            End If
            For Each FieldRel As CLS_IntegratorPage_Info.CLS_FieldRelation_Info In PageInfo.FieldsRelations
                ' For each relation, the header control whose field name matches
                ' case-insensitively is locked the same way. Relations without a matching control
                ' are skipped.
                Dim FieldCtrl As CTRL_BASE = CType(TabularCtrl.CaptureHeader.HeaderControls.Controls.Find(Function(ctrl) TypeOf ctrl Is CTRL_BASE AndAlso TryCast(ctrl, CTRL_BASE).Field.FieldName.Equals(FieldRel.FieldName, StringComparison.OrdinalIgnoreCase)), CTRL_BASE)
                If FieldCtrl IsNot Nothing Then
                    FieldCtrl.Editor.Properties.ReadOnly = True
                    FieldCtrl.Editor.TabStop = False
                End If
            Next
        Catch ex As Exception
            Throw New Exception(String.Format(Funciones.ErrorMessage, ex.Message))
        End Try
    End Sub

    ''' <summary>
    ''' Busca el control del campo indicado dentro del control contenedor.
    ''' </summary>
    ''' <param name="ParentCtrl">Control contenedor.</param>
    ''' <param name="FieldName">Nombre del campo a buscar.</param>
    Private Function FindFieldControl(ByVal ParentCtrl As Control, ByVal FieldName As String) As CTRL_BASE
        Try
            Dim FoundCtrl As CTRL_BASE = Nothing
            ' Depth-first search. A CTRL_BASE is matched by exact, case-sensitive field name, and
            ' its own children are not searched; any other control is searched recursively. The
            ' first match ends the walk. An empty name or a control without children gives
            ' Nothing.
            If ParentCtrl IsNot Nothing AndAlso ParentCtrl.Controls IsNot Nothing AndAlso ParentCtrl.Controls.Count > 0 AndAlso Not String.IsNullOrWhiteSpace(FieldName) Then
                For Each ChildCtrl As Control In ParentCtrl.Controls
                    Dim FieldCtrl As CTRL_BASE = TryCast(ChildCtrl, CTRL_BASE)
                    If FieldCtrl IsNot Nothing Then
                        If FieldCtrl.Field IsNot Nothing AndAlso Not String.IsNullOrWhiteSpace(FieldCtrl.Field.FieldName) AndAlso FieldCtrl.Field.FieldName.Equals(FieldName) Then
                            FoundCtrl = FieldCtrl
                        End If
                    Else
                        FoundCtrl = Me.FindFieldControl(ChildCtrl, FieldName)
                    End If
                    If FoundCtrl IsNot Nothing Then
                        Exit For
                    End If
                Next
            End If
            Return FoundCtrl
        Catch ex As Exception
            Throw New Exception(String.Format(Funciones.ErrorMessage, ex.Message))
        End Try
    End Function

    ''' <summary>
    ''' Obtiene el valor del campo del libro principal.
    ''' </summary>
    ''' <param name="FieldName">Nombre del campo.</param>
    Private Function GetParentValue(ByVal FieldName As String) As String
        Try
            ' Reads master header row 0 as text. DBNull yields an empty string, which
            ' LoadTabularBookCapturePage treats as no default. A missing row or an unknown field
            ' throws, and the error is rethrown wrapped.
            Return Me.BookCapture.BookDoc.dtEnc.AsEnumerable.ElementAtOrDefault(0)(FieldName).ToString
        Catch ex As Exception
            Throw New Exception(String.Format(Funciones.ErrorMessage, ex.Message))
        End Try
    End Function

    ''' <summary>
    ''' Agrega el evento de salida a los editores de los campos del libro principal que se usan en las relaciones.
    ''' </summary>
    Private Sub AddParentFieldsHandlers()
        Try
            ' Hooks Leave on the editors of master fields found in the snapshot, so edits to
            ' linking fields reach loaded pages at once through ParentField_Leave. Only direct
            ' children of HeaderPanel are visited, and an editor that is not a Control is skipped.
            If Me.BookFieldsCollection IsNot Nothing AndAlso Me.BookFieldsCollection.Count > 0 Then
                For Each HeaderCtrl As Control In Me.BookCapture.objDocumentUI.HeaderPanel.Controls
                    Dim FieldCtrl As CTRL_BASE = TryCast(HeaderCtrl, CTRL_BASE)
                    If FieldCtrl IsNot Nothing Then
                        If FieldCtrl.Field IsNot Nothing AndAlso Me.BookFieldsCollection.Exists(Function(bf) bf.FieldName = FieldCtrl.Field.FieldName) Then
                            Dim EditorCtrl As Control = TryCast(FieldCtrl.Editor, Control)
                            If EditorCtrl IsNot Nothing Then
                                AddHandler EditorCtrl.Leave, AddressOf ParentField_Leave
                            End If
                        End If
                    End If
                Next
            End If
        Catch ex As Exception
            Throw New Exception(String.Format(Funciones.ErrorMessage, ex.Message))
        End Try
    End Sub

    ''' <summary>
    ''' Crea el grupo de pestañas para las paginas de detalle.
    ''' </summary>
    Private Sub AddEmptyTabbedDetailsGroup()

        ' Lazily creates one tabbed group in the master layout. The details group and every page
        ' share it, and later calls reuse it.
        If TabbedEmptyGroup Is Nothing Then
            TabbedEmptyGroup = Me.BookCapture.LayoutControl1.AddTabbedGroup()
            TabbedEmptyGroup.Name = "TabbedEmptyGroup"
            TabbedEmptyGroup.Padding = New Padding(0)

            TabbedEmptyGroup.AppearanceTabPage.HeaderActive.FontStyleDelta = FontStyle.Bold

        End If


    End Sub

    ''' <summary>
    ''' Mueve el grupo de detalles del documento al grupo de pestañas.
    ''' </summary>
    Private Sub Add_MainTabbedControl()
        ' When the master has a details group, it is removed from the layout and re-added as a tab
        ' beside the configured pages. Without one, the pages form the tab group alone.
        If BookCapture.DetailsControlGroup IsNot Nothing Then
            Me.AddEmptyTabbedDetailsGroup()
            Me.BookCapture.LayoutControl1.Remove(BookCapture.DetailsControlGroup)
            Me.TabbedEmptyGroup.AddTabPage(BookCapture.DetailsControlGroup)
        End If
    End Sub

    ''' <summary>
    ''' Crear un Layout Group Modo Pagina para agregar los controles adicionales.
    ''' </summary>
    ''' <param name="pageInfo">Definicion de la pagina.</param>
    ''' <returns>IntegratorPage</returns>
    Private Function CreatePageToAddRegistries(ByVal pageInfo As CLS_IntegratorPage_Info) As IntegratorPage
        ' Uses the same naming as LoadPages, with the "_GroupItem" suffix, but sets no page info,
        ' icon or Shown handler, so such a page never builds an editor.
        Dim itemTabbedPage As New IntegratorPage
        With itemTabbedPage
            .Padding = New Padding(0)
            .Name = Funciones.RemoveSpecialCharacters(pageInfo.Name) & "_GroupItem"
            .Text = pageInfo.Name
            .AllowCustomizeChildren = False
        End With

        Return itemTabbedPage
    End Function

    ''' <summary>
    ''' Crear un Item para el Control.
    ''' </summary>
    ''' <param name="CurrentControl">Control Actual peronalizado para agregar en el layout.</param>
    ''' <param name="CTRLName">Nombre del control a agregar.</param>
    ''' <returns></returns>
    Private Function CreateLayoutItem(ByVal CurrentControl As Control, ByVal CTRLName As String, ByVal toolTip As String, ByVal ShowText As Boolean) As LayoutControlItem
        ' An unnamed control gets a sanitized name plus "_ctrl", and the item gets the sanitized
        ' name plus "_item". A restored layout matches items by these names.
        If CurrentControl IsNot Nothing AndAlso String.IsNullOrWhiteSpace(CurrentControl.Name) Then
            CurrentControl.Name = Funciones.RemoveSpecialCharacters(CTRLName) & "_ctrl"
        End If
        Dim ctlItem As New LayoutControlItem With {.Control = CurrentControl}
        ctlItem.Padding = New Padding(0)
        ctlItem.Name = Funciones.RemoveSpecialCharacters(CTRLName) & "_item"
        ctlItem.CustomizationFormText = Funciones.RemoveSpecialCharacters(CTRLName)
        ctlItem.Text = Funciones.RemoveSpecialCharacters(CTRLName)
        ctlItem.TextVisible = ShowText
        Return ctlItem
    End Function


    ''' <summary>
    ''' Crear un Label para agregar al panel que se utiliza de relleno durante la carga.
    ''' </summary>
    ''' <param name="OriginName">Nombre del Control.</param>
    ''' <param name="Caption">Caption del label a mostrar.</param>
    ''' <returns>DevExpress.XtraEditors.LabelControl</returns>
    Private Function CreateLabel(ByVal OriginName As String, ByVal Caption As String, ByVal CTRLToFill As Control) As LabelControl
        ' Sized once to the target at creation and not docked. It is the placeholder that
        ' IPage_Shown clears when the editor arrives.
        Dim lbl As New LabelControl
        With lbl
            .Name = Funciones.RemoveSpecialCharacters(OriginName) & "_Label"
            .Text = Caption
            .AutoSizeMode = LabelAutoSizeMode.None
            .Size = CTRLToFill.Size
            With .Appearance
                .FontSizeDelta = 12
                .ForeColor = Color.LightGray
                .Options.UseFont = True
                .Options.UseForeColor = True
                .Options.UseTextOptions = True
                .TextOptions.HAlignment = HorzAlignment.Center
                .TextOptions.VAlignment = VertAlignment.Center

            End With
        End With
        Return lbl
    End Function

    ''' <summary>
    ''' Crear una Item para mostrar en Layout.
    ''' </summary>
    ''' <param name="OriginName">Nombre del Control.</param>
    ''' <param name="Caption">Caption para el Label.</param>
    ''' <returns></returns>
    Private Function CreateLayoutItemOfLabel(ByVal OriginName As String, ByVal Caption As String) As LayoutControlItem
        ' The label fills a plain panel, and the panel, not the label, becomes the control of the
        ' layout item.
        Dim PanelInfo As New Panel
        ' Crear el Label para Mostrar
        Dim lbl As New LabelControl
        With lbl
            .Name = Funciones.RemoveSpecialCharacters(OriginName) & "_Label"
            .Text = Caption
            .Dock = DockStyle.Fill
            .AutoSizeMode = LabelAutoSizeMode.None
            With .Appearance
                .FontSizeDelta = 12
                .ForeColor = Color.LightGray
                .Options.UseFont = True
                .Options.UseForeColor = True
                .Options.UseTextOptions = True
                .TextOptions.HAlignment = HorzAlignment.Center
            End With
        End With

        ' Agregar el control al panel
        PanelInfo.Controls.Add(lbl)

        ' Crear el Layout
        Return CreateLayoutItem(PanelInfo, OriginName, String.Empty, False)
    End Function


    ''' <summary>
    ''' Agrega los paneles de pagina de detalle al Layout para que se muestren correctamente.
    ''' </summary>
    Private Sub ShowEmptyPages()
        ' After a layout restore, pages the saved layout did not include are put back. If the
        ' restored layout lacks the tab group, the group is re-added first.
        If Me.TabbedEmptyGroup IsNot Nothing AndAlso Me.PagesList IsNot Nothing AndAlso Me.PagesList.Count > 0 Then
            ' Agregar la pagina de controles
            If Me.BookCapture.LayoutControl1.Items.FindByName(Me.TabbedEmptyGroup.Name) Is Nothing Then
                Me.BookCapture.LayoutControl1.AddTabbedGroup(Me.TabbedEmptyGroup)
            End If

            Dim PageIndex As Integer = 0
            ' The selected tab is saved here and restored after the inserts.
            Dim CurrentlySelectedPage As LayoutGroup = Me.TabbedEmptyGroup.SelectedTabPage

            For Each page As IntegratorPage In Me.PagesList
                Try
                    If page.IntegratorPageInfo IsNot Nothing Then
                        Dim searchItems2 As List(Of BaseLayoutItem) = Me.BookCapture.LayoutControl1.Items.Where(Function(lItem) lItem.Equals(page)).ToList
                        If searchItems2 Is Nothing OrElse searchItems2.Count <= 0 Then
                            ' The position is the page's index in PagesList, clamped to the
                            ' current tab count. Example: with 2 tabs present and the page at
                            ' index 4 missing, it is inserted at position 2.
                            Me.TabbedEmptyGroup.InsertTabPage(Math.Max(0, Math.Min(Me.TabbedEmptyGroup.TabPages.Count, PageIndex)), page)
                        End If
                    End If
                Catch
                    ' Do nothing just omit the exception.
                Finally
                    ' Counted in the Finally, so every page keeps its own index even when one
                    ' fails and is skipped.
                    PageIndex += 1
                End Try
            Next
            Me.TabbedEmptyGroup.SelectedTabPage = CurrentlySelectedPage
        End If
    End Sub

    ''' <summary>
    ''' Clears the layout control.
    ''' </summary>
    ''' <param name="layoutControl1">The layout control1.</param>
    ''' <returns>
    ''' the number of items removed
    ''' </returns>
    Private Shared Function ClearLayoutControl(ByVal layoutControl1 As LayoutControl) As Integer
        ' Collects first and removes afterwards, because removing items while enumerating Items
        ' would change the collection being walked. Only groups and tabbed groups for which
        ' IsEmptyPage returns False are taken, that is those holding no bound control and no
        ' configured page.
        Dim CurrentItems As New List(Of BaseLayoutItem)()
        For Each item As BaseLayoutItem In layoutControl1.Items.Where(Function(bs) bs.IsGroup OrElse bs.GetType() Is GetType(TabbedControlGroup))
            If Not IsEmptyPage(item) Then
                CurrentItems.Add(item)
            End If
        Next

        For Each itm As BaseLayoutItem In CurrentItems
            If itm.IsGroup Then
                Dim tmpGroup As LayoutControlGroup = TryCast(itm, LayoutControlGroup)
                If DirectCast(tmpGroup, LayoutGroup).IsInTabbedGroup Then
                    ' A group that lives as a tab is detached from its tabbed group before it is
                    ' removed from the layout.
                    DirectCast(tmpGroup, LayoutGroup).ParentTabbedGroup.RemoveTabPage(DirectCast(itm, LayoutGroup))
                End If
            End If

            layoutControl1.Remove(itm)
        Next
        ' Return the number of items removed
        Return CurrentItems.Count()
    End Function

    ''' <summary>
    ''' Determines whether [is empty page] [the specified base layout items].
    ''' </summary>
    ''' <param name="item">The base layout items.</param>
    ''' <returns></returns>
    Private Shared Function IsEmptyPage(ByVal item As BaseLayoutItem) As Boolean
        ' Returns True as soon as any descendant is a LayoutControlItem with a control or an
        ' IntegratorPage with page info, so True means the item holds content. Types match
        ' exactly: an IntegratorPage only reaches its own case, and any other type returns False.
        ' Example: a group holding only an item with no control gives False and is removed.
        Select Case item.[GetType]()
            Case GetType(TabbedControlGroup)
                Dim tabbedGroup As TabbedControlGroup = TryCast(item, TabbedControlGroup)
                For Each childItem As LayoutControlGroup In tabbedGroup.TabPages
                    If IsEmptyPage(childItem) Then
                        Return True
                    End If
                Next
                Exit Select
            Case GetType(LayoutControlGroup)
                Dim layoutGrp As LayoutControlGroup = TryCast(item, LayoutControlGroup)
                For Each childItem As BaseLayoutItem In layoutGrp.Items
                    If IsEmptyPage(childItem) Then
                        Return True
                    End If
                Next
                Exit Select
            Case GetType(LayoutControlItem)
                If TryCast(item, LayoutControlItem).Control IsNot Nothing Then
                    Return True
                End If
                Exit Select
            Case GetType(IntegratorPage)
                Dim myPage As IntegratorPage = TryCast(item, IntegratorPage)
                If myPage IsNot Nothing AndAlso myPage.IntegratorPageInfo IsNot Nothing Then
                    Return True
                End If
                Exit Select
        End Select

        Return False
    End Function

    ''' <summary>
    ''' Restaura el layout del documento principal y agrega las paginas de detalle.
    ''' </summary>
    Private Sub LoadDocumentLayout()
        Try
            ' Restores the master's saved layout, keyed by form name, layout name and integrator
            ' key. It then puts back pages the layout lacks and strips groups left without
            ' content. BeginUpdate and EndUpdate make all three one refresh. Errors are only
            ' shown, so loading continues with whatever layout results.
            Me.BookCapture.LayoutControl1.BeginUpdate()
            CLS_ControlsLayouts.RestoreLayout(Me.ParentForm.Name, Me.BookCapture.LayoutControl1.Name, Me.IntegratorKey, Me.BookCapture.LayoutControl1)
            Me.ShowEmptyPages()
            ClearLayoutControl(Me.BookCapture.LayoutControl1)
        Catch ex As Exception
            MessageBox.Show(String.Format(Funciones.ErrorMessage, ex.Message), Forms.CLS_Menu.TituloMensajes, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            Me.BookCapture.LayoutControl1.EndUpdate()
        End Try
    End Sub
#End Region

#End Region

#Region "Nested Types"
    ''' <summary>
    ''' Pagina del integrador con su editor.
    ''' </summary>
    Public Class IntegratorPage
        Inherits DevExpress.XtraLayout.LayoutControlGroup

        ''' <summary>
        ''' Page definition, set when LoadPages creates the page.
        ''' </summary>
        Public Property IntegratorPageInfo As CLS_IntegratorPage_Info

        ''' <summary>
        ''' Built on first show. It is Nothing until then, and stays Nothing after a load that
        ''' returned no editor.
        ''' </summary>
        Public Property Editor As Control

        ''' <summary>
        ''' True only while IPage_Shown is building the editor.
        ''' </summary>
        Public Property LoadingEditor As Boolean

        ''' <summary>
        ''' Host panel created on first show; the editor is placed inside it.
        ''' </summary>
        Public Property PanelEditor As PanelControl
    End Class

    ''' <summary>
    ''' Valor de un campo llave del libro principal.
    ''' </summary>
    Public Class ParentKeyFieldValue
        ''' <summary>
        ''' Master field name as written in the relation definition.
        ''' </summary>
        Public Property FieldName As String

        ''' <summary>
        ''' Raw value from the master header row, which may be DBNull.
        ''' </summary>
        Public Property FieldValue As Object
    End Class
#End Region

End Class

End Namespace
