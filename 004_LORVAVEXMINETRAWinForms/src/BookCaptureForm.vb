''' <summary>
''' Hosts a book capture control inside a ribbon form and wires the two together in both directions.
''' The caller sets BookId, ViewId and DocumentNumber, and the first activation pushes them into the
''' control and calls its LoadData. Each ribbon button click is forwarded to the matching method of
''' the control. The control raises events in return: the form maps them through SeleccionarBoton to
''' show, hide, enable or disable ribbon buttons, or shows their text as the program message.
''' Exceptions in the load, activation and control-event handlers are caught and reported in a
''' message box rather than propagated.
''' </summary>
Public Class BookCaptureForm
	Inherits eBookGeneralRibbonForm

#Region "Miembros Públicos"
	''' <summary>
	''' Identificador del Libro
	''' </summary>
	Public Property BookId() As Integer

	''' <summary>
	''' Identificador de la Plantilla del libro a utilizar.
	''' </summary>
	Public Property ViewId() As Integer

	''' <summary>
	''' Número del documento que se va a desplegar
	''' </summary>
	Public Property DocumentNumber() As Integer

#End Region
#Region "Constructor"
	Public Sub New()
        InitializeComponent()
	End Sub
#End Region

#Region "Eventos"

	''' <summary>
	''' Load only sets the status bar caption to the form's Name; the book data itself is loaded
	''' later, on the first Activated event.
	''' </summary>
	Private Sub BookCaptureForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		Try
			Me.FormNameBarStaticItem.Caption = Me.Name
		Catch Ex As Exception
			MessageBox.Show(String.Format("Ha ocurrido una excepción al cargar el formulario: '{0}'", Ex.Message), "", MessageBoxButtons.OK, MessageBoxIcon.Information)
		End Try
	End Sub
	''' <summary>
	''' Runs on every activation, but the bStart guard limits the data load to the first time bStart
	''' is found true.
	''' </summary>
	Private Sub eBookGeneralDocumentForm_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
		If bStart Then
			' The flag is cleared before LoadData runs, so if loading throws, later activations do
			' not retry it; the error is only reported once.
			bStart = False
			Try
				With BookCapture
					' BookId, ViewId and DocumentNumber must be set before the form is first
					' activated. For example, BookId 5, ViewId 2 and DocumentNumber 10 become the
					' control's BookId 5, TemplateId 2 and DocumentNumber 10 before LoadData is
					' called.
					.BookId = BookId
					.TemplateId = ViewId
					.DocumentNumber = DocumentNumber
					.LoadData()
				End With
			Catch Ex As Exception
				MessageBox.Show(String.Format("Ha ocurrido una excepción al cargar la Captura de Libro de Datos: '{0}'", Ex.Message), "", MessageBoxButtons.OK, MessageBoxIcon.Information)
			End Try
		End If
	End Sub

#End Region
#Region "Capture Book Control Events"
	''' <summary>
	''' Relays the text sent by the capture control to the form's own SetProgramMessage, so status
	''' messages from the control appear in the hosting form.
	''' </summary>
	Private Sub BookCapture_OnSetProgramMessage(ByVal sender As Object, ByVal e As String) Handles BookCapture.OnSetProgramMessage
		Try
			Me.SetProgramMessage(e)
		Catch Ex As Exception
			MessageBox.Show(String.Format("Ha ocurrido una excepción al establecer el texto del control de captura: '{0}'", Ex.Message), "", MessageBoxButtons.OK, MessageBoxIcon.Information)
		End Try
	End Sub
	Private Sub BookCapture_OnButtonVisibilityChange(ByVal sender As Object, ByVal e As LORVAVEX.MINETRA.WinForms.eBOOK.CTRL_BookCapture.ButtonStatusEventArgs) Handles BookCapture.OnButtonVisibilityChange
		Try
			' A button value without a mapping yields Nothing and the event is silently ignored.
			' Visible True maps to BarItemVisibility.Always and False to Never, so the button
			' either always shows or is hidden.
			Dim bc As DevExpress.XtraBars.BarButtonItem = SeleccionarBoton(e.Button)
			If Not IsNothing(bc) Then bc.Visibility = If(e.Visible, DevExpress.XtraBars.BarItemVisibility.Always, DevExpress.XtraBars.BarItemVisibility.Never)
		Catch Ex As Exception
			MessageBox.Show(String.Format("Ha ocurrido una excepción al cambiar la visibilidad de un botón en la barra de capture de libro: '{0}'", Ex.Message), "", MessageBoxButtons.OK, MessageBoxIcon.Information)
		End Try
	End Sub
	Private Sub BookCapture_OnButtonEnabledChange(ByVal sender As Object, ByVal e As LORVAVEX.MINETRA.WinForms.eBOOK.CTRL_BookCapture.ButtonStatusEventArgs) Handles BookCapture.OnButtonEnabledChange
		Try
			' Same lookup as the visibility handler; only the Enabled state of the mapped ribbon
			' button changes.
			Dim bc As DevExpress.XtraBars.BarButtonItem = SeleccionarBoton(e.Button)
			If Not IsNothing(bc) Then bc.Enabled = e.Enabled
		Catch Ex As Exception
			MessageBox.Show(String.Format("Ha ocurrido una excepción al cambiar si está activado o desactivado un botón en la barra de capture de libro: '{0}'", Ex.Message), "", MessageBoxButtons.OK, MessageBoxIcon.Information)
		End Try
	End Sub
	Private Sub BookCaptureForm_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
		' Every KeyDown the form receives is handed to the control's HotKey, which decides what a
		' key does. Unlike the event handlers above, this one has no exception handling, so errors
		' thrown by HotKey reach the caller.
		Me.BookCapture.HotKey(e)
	End Sub

#End Region
	''' <summary>
	''' Each ribbon click handler from here on calls exactly one capture control method. None of
	''' them wraps the call in Try, so any exception from the control propagates out of the click
	''' event.
	''' </summary>
	Private Sub NewDocumentBarButtonItem_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles NewDocumentButton.ItemClick
		Me.BookCapture.NuevoDocumento()
	End Sub
	Private Sub AdvancedSearchBarButtonItem_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles AdvancedSearchButton.ItemClick
		Me.BookCapture.BusquedaAvanzada()
	End Sub
	''' <summary>
	''' Saving and confirming are two steps: GuardarDocumento runs first, then the control's
	''' SavedDocument flag decides whether to confirm.
	''' </summary>
	Private Sub SaveDocumentBarButtonItem_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles SaveDocumentButton.ItemClick
		Me.BookCapture.GuardarDocumento()
		' The confirmation shows SavedDocumentNumber read from the control after the save, not the
		' form's DocumentNumber, so it reflects the number the control reports.
		If Me.BookCapture.SavedDocument Then
			MessageBox.Show(String.Format("Se guardó el documento '{0}'", Me.BookCapture.SavedDocumentNumber), "", MessageBoxButtons.OK, MessageBoxIcon.Information)
		End If
	End Sub
	Private Sub DeleteDocumentBarButtonItem_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles DeleteDocumentButton.ItemClick
		Me.BookCapture.BorrarDocumento()
	End Sub
	Private Sub ImportDocumentBarButtonItem_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles ImportDocumentButton.ItemClick
		Me.BookCapture.ImportarDocumento()
	End Sub
	Private Sub ExportDocumentBarButtonItem_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles ExportDocumentButton.ItemClick
		Me.BookCapture.ExportarDocumento()
	End Sub
	Private Sub RegistersNavigationBarButtonItem_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles NavigateRecordsButton.ItemClick
		Me.BookCapture.NavegarRegistros()
	End Sub
	Private Sub DetailsExportExcelBarButtonItem_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles ExportDetailsExcelButton.ItemClick
		Me.BookCapture.ExportarDetallesAExcel()
	End Sub
	Private Sub DetailsImportExcelBarButtonItem_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles ImportDetailsExcelButton.ItemClick
		Me.BookCapture.ImportarDetallesDesdeExcel()
	End Sub
	Private Sub NoteBarButtonItem_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles NotesButton.ItemClick
		Me.BookCapture.Notas()
	End Sub
	Private Sub ReportsBarButtonItem_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles ReportsButton.ItemClick
		Me.BookCapture.Reportes()
	End Sub
	Private Sub BookButtonsOptionalProcessBarButtonItem_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles OptionalProcessButton.ItemClick
		Me.BookCapture.ProcesoOpcional()
	End Sub
	Private Sub BookButtonsTasksBarButtonItem_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles TaskListButton.ItemClick
		Me.BookCapture.ListaDeTareas()
	End Sub
	Private Sub BookButtonsFormulasBarButtonItem_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles ConsultFormulasButton.ItemClick
		Me.BookCapture.ConsultarFormulas()
	End Sub
	Private Sub BookButtonsKeyHelpBarButtonItem_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles KeysHelpButton.ItemClick
		Me.BookCapture.AyudaDeTeclas()
	End Sub
	''' <summary>
	''' Signing is forwarded like the other actions; whatever it reports back comes through the
	''' control's events, not through this handler.
	''' </summary>
	Private Sub BookLogicalSignBarButtonItem_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles SignDocumentButton.ItemClick
		Me.BookCapture.FirmarDocumento()
	End Sub
#Region "Métodos Privados"
	''' <summary>
	''' Translates the button value carried in ButtonStatusEventArgs into the ribbon button that
	''' represents it, with one case per button (sixteen here). Any other value returns Nothing,
	''' which both button event handlers check before changing anything. A new button value must get
	''' a case here, or its visibility and enabled changes will have no effect.
	''' </summary>
	Private Function SeleccionarBoton(ByVal a_eButton As LORVAVEX.MINETRA.WinForms.eBOOK.CTRL_BookCapture.ButtonStatusEventArgs.eButton) As DevExpress.XtraBars.BarButtonItem
		Select Case a_eButton
			Case LORVAVEX.MINETRA.WinForms.eBOOK.CTRL_BookCapture.ButtonStatusEventArgs.eButton.NUEVO_DOCUMENTO : Return Me.NewDocumentButton
			Case LORVAVEX.MINETRA.WinForms.eBOOK.CTRL_BookCapture.ButtonStatusEventArgs.eButton.GUARDAR_DOCUMENTO : Return Me.SaveDocumentButton
			Case LORVAVEX.MINETRA.WinForms.eBOOK.CTRL_BookCapture.ButtonStatusEventArgs.eButton.BORRAR_DOCUMENTO : Return Me.DeleteDocumentButton
			Case LORVAVEX.MINETRA.WinForms.eBOOK.CTRL_BookCapture.ButtonStatusEventArgs.eButton.BUSQUEDA_AVANZADA : Return Me.AdvancedSearchButton
			Case LORVAVEX.MINETRA.WinForms.eBOOK.CTRL_BookCapture.ButtonStatusEventArgs.eButton.IMPORTAR_DOCUMENTO : Return Me.ImportDocumentButton
			Case LORVAVEX.MINETRA.WinForms.eBOOK.CTRL_BookCapture.ButtonStatusEventArgs.eButton.EXPORTAR_DOCUMENTO : Return Me.ExportDocumentButton
			Case LORVAVEX.MINETRA.WinForms.eBOOK.CTRL_BookCapture.ButtonStatusEventArgs.eButton.NAVEGAR_RESGISTROS : Return Me.NavigateRecordsButton
			Case LORVAVEX.MINETRA.WinForms.eBOOK.CTRL_BookCapture.ButtonStatusEventArgs.eButton.EXPORTAR_DETALLES_EXCEL : Return Me.ExportDetailsExcelButton
			Case LORVAVEX.MINETRA.WinForms.eBOOK.CTRL_BookCapture.ButtonStatusEventArgs.eButton.IMPORTAR_DETALLES_EXCEL : Return Me.ImportDetailsExcelButton
			Case LORVAVEX.MINETRA.WinForms.eBOOK.CTRL_BookCapture.ButtonStatusEventArgs.eButton.NOTAS : Return Me.NotesButton
			Case LORVAVEX.MINETRA.WinForms.eBOOK.CTRL_BookCapture.ButtonStatusEventArgs.eButton.REPORTES : Return Me.ReportsButton
			Case LORVAVEX.MINETRA.WinForms.eBOOK.CTRL_BookCapture.ButtonStatusEventArgs.eButton.PROCESO_OPCIONAL : Return Me.OptionalProcessButton
			Case LORVAVEX.MINETRA.WinForms.eBOOK.CTRL_BookCapture.ButtonStatusEventArgs.eButton.LISTA_TAREAS : Return Me.TaskListButton
			Case LORVAVEX.MINETRA.WinForms.eBOOK.CTRL_BookCapture.ButtonStatusEventArgs.eButton.CONSULTAR_FORMULAS : Return Me.ConsultFormulasButton
			Case LORVAVEX.MINETRA.WinForms.eBOOK.CTRL_BookCapture.ButtonStatusEventArgs.eButton.AYUDA_TECLAS : Return Me.KeysHelpButton
			Case LORVAVEX.MINETRA.WinForms.eBOOK.CTRL_BookCapture.ButtonStatusEventArgs.eButton.FIRMAR_DOCUMENTO : Return Me.SignDocumentButton
			Case Else : Return Nothing
		End Select
	End Function
#End Region

End Class
