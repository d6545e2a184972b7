' Runs a wizard that lets a licensed user pick a library category, then a library, then a project
' from a license web service, and then imports that library into a new project. At load it fills
' the category list, checks the license and checks that credits remain. On each page commit it
' uses the previous page's selection to fetch the next list. Two lists are kept in the same order
' as the list boxes that show them, so a selected index doubles as a list index. Every commit
' handler and the import button clear bEnableEvents while they work and restore it in Finally.
Imports System.Windows.Forms
Imports LORVAVEX.MINETRA.Chk_Net.BusinessLayer._SmartCode_.Applications
Imports DevExpress.XtraEditors
Imports LORVAVEX.MINETRA.CoreFoundation.BusinessLayer

Public Class CC130010
  Inherits MinetraGeneralXtraForm

#Region " Globals "

  ''' <summary>
  ''' Filled once at load in the service's order; item N of listBoxCategoriasIndustriales is element
  ''' N here, which the description handler relies on.
  ''' </summary>
  Dim clasesCatBibliotecas As List(Of LicenseService.CLS_LibraryInfo)
  ''' <summary>
  ''' Stays Nothing until the wpnBibliotecas page commits, then becomes the DataSource of
  ''' listBoxProyectos, so its indices match that list box.
  ''' </summary>
  Dim clasesLibrerias As List(Of LicenseService.CLS_LibraryInfo)

  ''' <summary>
  ''' Created when wpnCrearProyectos commits; the import button uses it, so the import only works
  ''' after that page has committed.
  ''' </summary>
  Dim objProyecto As Global.LORVAVEX.MINETRA.Chk_Net.BusinessLayer.CLS_Project


#End Region

  Public Sub New()

    ' Llamada necesaria para el diseñador.
    InitializeComponent()

    ' Agregue cualquier inicialización después de la llamada a InitializeComponent().

  End Sub

#Region " Properties "
  ''' <summary>
  ''' Must be set by the caller before the form loads; Load rejects Nothing or an Id of zero or
  ''' less.
  ''' </summary>
  Private mLicInfo As CoreFoundation.CHK_NET.EntityObjects.CLS_LicenseInfo

  Public Property LicenseInfo() As CoreFoundation.CHK_NET.EntityObjects.CLS_LicenseInfo
    Get
      Return mLicInfo
    End Get
    Set(ByVal Value As CoreFoundation.CHK_NET.EntityObjects.CLS_LicenseInfo)
      Me.mLicInfo = Value
    End Set
  End Property

#End Region

#Region " Instance "

#Region " Events "

  Private Sub CC130007_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

    ' bStart is cleared at once, so the load body runs only the first time Load fires.
    If bStart Then

      bStart = False

      If bEnableEvents Then

        ' Cleared so that handlers which test bEnableEvents ignore events raised while loading;
        ' Finally sets it back even after an error.
        bEnableEvents = False

        Me.Cursor = Cursors.WaitCursor

        Me.StatusMinetraXtraStatusBar.FormName = Me.Name
        Me.StatusMinetraXtraStatusBar.UserName = String.Empty

        Try

          Me.SetProgramMessage("Cargar Categorías de Bibliotecas...")

          Dim conexWebService As New LicenseService.Service

          Me.clasesCatBibliotecas = conexWebService.ObtenCategoriasDeBibliotecas.ToList()
          With Me.listBoxCategoriasIndustriales

            For Each row As LicenseService.CLS_LibraryInfo In clasesCatBibliotecas
              .Items.Add(row.Name)
            Next

            ' Selecting index 0 raises SelectedIndexChanged, which shows the first category's
            ' description; on an empty list this throws, and the Catch below reports it, skipping
            ' the license checks.
            .SelectedIndex = 0

          End With

          Me.SetProgramMessage("Validar Información de Licencia...")

          ' Later pages pass LicenseInfo.Id and SerialKey to the service, so an invalid license
          ' stops the wizard here.
          If (Me.LicenseInfo Is Nothing OrElse Me.LicenseInfo.Id <= 0) Then

            Throw New Exception("El usuario no es válido para crear nuevos proyectos.")

          End If

          Me.SetProgramMessage("Validar que se puedan crear Nuevos Proyectos ...")
          ' Returns only True; when no credits remain it throws, and the message box below shows
          ' why.
          Me.ValidateNewProjects()

        Catch ex As Exception

          ' Errors are only reported; the form stays open on whatever was loaded.
          MessageBox.Show(String.Format("Error Inesperado: {0}, " _
                                        , ex.Message))

        Finally

          Me.SetProgramMessage(String.Empty)

          bEnableEvents = True

          Me.Cursor = Cursors.Default

        End Try

      End If

    End If

  End Sub

#End Region

#Region " Controles "

  Private Sub listBoxBiblioteca_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles listBoxCategoriasIndustriales.SelectedIndexChanged

    If Me.listBoxCategoriasIndustriales.SelectedIndex >= 0 Then

      ' The index is valid for clasesCatBibliotecas because the items were added from that list in
      ' order.
      Me.lblDescripcionCategoriasBibliotecas.Text = Me.clasesCatBibliotecas(Me.listBoxCategoriasIndustriales.SelectedIndex).Description

    End If

  End Sub

  Private Sub listBoxProyectos_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles listBoxProyectos.SelectedIndexChanged

    If Me.listBoxProyectos.SelectedIndex >= 0 Then

      Me.lblDescripcionProyectos.Text = Me.clasesLibrerias(Me.listBoxProyectos.SelectedIndex).Description

    End If

  End Sub

  ''' <summary>
  ''' Llena las librerias
  ''' </summary>
  ''' <param name="sender"></param>
  ''' <param name="e"></param>
  ''' <remarks></remarks>
  Private Sub WpnBibliotecas_PageCommit(ByVal sender As Object, ByVal e As System.EventArgs) Handles wpnBibliotecas.PageCommit

    If bEnableEvents Then

      bEnableEvents = False

      Me.Cursor = Cursors.WaitCursor

      Try

        Me.SetProgramMessage("Cargando Librerías ...")

        Dim conexWebService As New LicenseService.Service()

        ' The category id is the list position plus one: the third item, index 2, is sent as id 3.
        Dim catBibliotecaId As Integer = Me.listBoxCategoriasIndustriales.SelectedIndex + 1

        ' Replaces any list fetched on an earlier commit, so going back and changing the category
        ' refreshes the libraries.
        Me.clasesLibrerias = conexWebService.ObtenLicenciasBibliotecas(catBibliotecaId, Me.LicenseInfo.Id).ToList()

        With Me.listBoxProyectos

          .DataSource = Me.clasesLibrerias
          .DisplayMember = "Name"
          ' SelectedValue later yields the Codigo of the chosen library, which the project page
          ' reads.
          .ValueMember = "Codigo"
          ' Raises the selection handler so the first library's description shows; an empty result
          ' throws here and is reported.
          .SelectedIndex = 0

        End With

      Catch ex As Exception

        MessageBox.Show(String.Format("Error Inesperado, {0}, " _
                                      , ex.Message))

      Finally

        Me.SetProgramMessage(String.Empty)
        bEnableEvents = True

        Me.Cursor = Cursors.Default

      End Try
    End If

  End Sub

  Private Sub wpnProyectos_PageCommit(ByVal sender As Object, ByVal e As System.EventArgs) Handles wpnProyectos.PageCommit


    If bEnableEvents Then

      bEnableEvents = False

      Me.Cursor = Cursors.WaitCursor

      Try

        Me.SetProgramMessage("Conectando al servicio web...")

        ' Derived the same way as in the library page: position plus one.
        Dim libId As Integer = Me.listBoxCategoriasIndustriales.SelectedIndex + 1

        ' A Codigo of zero or less skips the lookup and leaves the grid with its previous rows.
        Dim licLibId As Integer = CInt(Me.listBoxProyectos.SelectedValue)

        If licLibId > 0 Then

          Dim svc As New LicenseService.Service

          Dim projs = svc.ObtenProyectosBibliotecas(libId, licLibId).ToList()

          grdLibrerias.DataSource = projs

          GridView3.BestFitColumns()

        End If

      Catch ex As Exception

        MessageBox.Show(String.Format("Error Inesperado: {0}, " _
                                      , ex.Message))

      Finally

        Me.SetProgramMessage(String.Empty)
        bEnableEvents = True

        Me.Cursor = Cursors.Default

      End Try

    End If

  End Sub

  Private Sub LayoutControl2_PageCommit(ByVal sender As Object, ByVal e As System.EventArgs) Handles wpnAseguramientoCalidad.PageCommit

    If bEnableEvents Then

      bEnableEvents = False

      Me.Cursor = Cursors.WaitCursor
      Try

        ' The user control needs the license before it suggests database names from the serial
        ' key.
        Me.CreateProjectXtraUserControl1.LicenseInfo = Me.LicenseInfo

        ' The focused row's GridColumn23 value becomes the proposed project name.
        Me.CreateProjectXtraUserControl1.ProjectNameTextEdit.Text = GridView3.GetFocusedRowCellValue(GridColumn23).ToString()

        Me.CreateProjectXtraUserControl1.SuggestDatabaseNames(LicenseInfo.SerialKey)

      Catch ex As Exception

        MessageBox.Show(String.Format("Error  {0}" _
                                      , ex.Message))

      Finally

        SetProgramMessage(String.Empty)

        bEnableEvents = True

        Me.Cursor = Cursors.Default

      End Try

    End If

  End Sub

#Region " Validations "

  ''' <summary>
  ''' Valida si hay un item seleccionado de listBoxCategoriasIndustriales
  ''' </summary>
  ''' <param name="sender"></param>
  ''' <param name="e"></param>
  ''' <remarks></remarks>
  Private Sub WpnCategoriaIndustrial_PageValidating(ByVal sender As Object, ByVal e As DevExpress.XtraWizard.WizardPageValidatingEventArgs) Handles wpnBibliotecas.PageValidating

    ' Blocks leaving the category page without a selection, so the position-plus-one id is never
    ' zero.
    If (Me.listBoxCategoriasIndustriales.SelectedIndex < 0) Then

      e.ErrorText = "Debe seleccionar una Categoría de Biblioteca"
      e.Valid = False

    Else

      e.ErrorText = String.Empty
      e.Valid = True

    End If

  End Sub
  ''' <summary>
  ''' Valida si hay un item seleccionado del listBoxProyectos
  ''' </summary>
  ''' <param name="sender"></param>
  ''' <param name="e"></param>
  ''' <remarks></remarks>
  Private Sub listBoxLibraries_PageValidating(ByVal sender As Object, ByVal e As DevExpress.XtraWizard.WizardPageValidatingEventArgs) Handles wpnProyectos.PageValidating

    ' Keeps SelectedValue from being empty when the project page commits.
    If (Me.listBoxProyectos.SelectedIndex < 0) Then

      e.ErrorText = "Debe seleccionar una Bilbioteca"
      e.Valid = False

    Else

      e.ErrorText = String.Empty
      e.Valid = True

    End If

  End Sub

  Private Sub WpnCreateProject_PageValidating(ByVal sender As Object, ByVal e As DevExpress.XtraWizard.WizardPageValidatingEventArgs) Handles wpnAseguramientoCalidad.PageValidating

    ' The name step reads the focused row, so a grid with no focused row cannot pass this page.
    If Me.GridView3.GetFocusedRow() Is Nothing Then

      e.ErrorText = "El Nombre del Proyecto no puede estar vacío."
      e.Valid = False

    Else

      e.ErrorText = String.Empty
      e.Valid = True

    End If

  End Sub

#End Region

  Private Sub LayoutControl2Page11(sender As System.Object, e As System.EventArgs) Handles wpnCrearProyectos.PageCommit

    If bEnableEvents Then

      bEnableEvents = False

      Me.Cursor = Cursors.WaitCursor

      Try

        ' Each commit builds a new project, discarding any earlier one and its progress rows.
        Me.objProyecto = New Global.LORVAVEX.MINETRA.Chk_Net.BusinessLayer.CLS_Project()

        ' The grid shows the project's progress table; the import button refreshes it after the
        ' table changes.
        Me.grdImportaBiblioteSeleccionada.DataSource = Me.objProyecto.ImportLibraryProgressTable

        Me.GridView1.BestFitColumns()

      Catch ex As Exception

        MessageBox.Show(String.Format("Error  {0}" _
                                                , ex.Message))

      Finally

        Me.SetProgramMessage(String.Empty)

        Me.bEnableEvents = True

        Me.Cursor = Cursors.Default

      End Try

    End If

  End Sub

  Private Sub CompletionWizardPage1_Validating(ByVal sender As Object, ByVal e As DevExpress.XtraWizard.WizardPageValidatingEventArgs) Handles wpnCrearProyectos.PageValidating
    Try

      Me.SetProgramMessage("")

      ' If the control's configuration is invalid, Valid is set to False and ErrorText is left as
      ' it was.
      If CreateProjectXtraUserControl1.ValidateActualConfiguration() Then

        ' ValidateNewProjects either returns True or throws, and a throw reaches the Catch, which
        ' turns its message into the page error.
        If (Me.ValidateNewProjects()) Then ' Valida que haya creditos para poder iniciar

          e.ErrorText = String.Empty
          e.Valid = True

        End If

      Else

        e.Valid = False

      End If

    Catch ex As Exception

      e.ErrorText = ex.Message
      e.Valid = False

    Finally

      Me.SetProgramMessage(String.Empty)

    End Try
  End Sub

  Private Sub QuestionWizardPage1_CommitPage(ByVal sender As Object, _
                                        ByVal e As System.EventArgs) Handles BtnImportarBibliotecas.Click

    If Me.bEnableEvents Then

      Me.bEnableEvents = False

      Me.Cursor = Cursors.WaitCursor

      Try

        ' The grid is refreshed and success is shown only when ImportLibrary returns True; a False
        ' result produces no message.
        If (Me.objProyecto.ImportLibrary(
                CreateProjectXtraUserControl1.GetProjectConfigurationObject(),
                CreateProjectXtraUserControl1.ImportLibraryCheckEdit.Checked)) Then

          ' Needed because the import updates the bound table in place, so the grid would not show
          ' the new rows by itself.
          Me.grdImportaBiblioteSeleccionada.RefreshDataSource()

          MessageBox.Show("La biblioteca fue importada exitosamente.", "Importar Biblioteca", MessageBoxButtons.OK, MessageBoxIcon.Information)

        End If

      Catch ex As Exception

        MessageBox.Show(String.Format("Error inesperado al importaro biblioteca {0} ." _
                                      , ex.Message))

      Finally

        Me.SetProgramMessage(String.Empty)
        Me.bEnableEvents = True
        Me.Cursor = Cursors.Default

      End Try

    End If

  End Sub

#End Region

#End Region

''' <summary>
''' Checks with the license service proxy that the serial key may still create projects; it returns
''' True or throws, never False, and is called at load and when validating the creation page.
''' </summary>
Private Function ValidateNewProjects() As Boolean
  Dim bRtn As Boolean = False

  If (New CoreFoundation.Chk_Net.BusinessLayer.CLS_LicenseServiceProxy().CanCreateNewProject(Me.LicenseInfo.SerialKey)) Then

    bRtn = True

  Else

    Throw New Exception("No existen suficientes creditos para generar nuevos proyectos.")

  End If

  Return bRtn
End Function

End Class
