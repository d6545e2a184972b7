' Turns a menu option key into the window it opens: configuration screens, eBook books, customer,
' quote and report forms, and a shared entry point for editing a client record. PerformOption
' normalizes the option key and calls one private Show method per recognized key. Each Show method
' builds its form and decides how to display it from ParentForm. With no parent the form opens as
' a blocking dialog; otherwise it becomes an MDI child and the call returns at once. Several keys
' reuse BookForm and differ only in the book name passed to CLS_Book.GetId, while any exception is
' caught locally and shown as a message.
Imports DevExpress.XtraEditors
Imports LORVAVEX.MINETRA.CoreFoundation.eBOOK.BusinessLayer
Imports LORVAVEX.MINETRA.WinForms.CRM.Forms
Imports LORVAVEX.MINETRA.WinForms.eBook
Imports LORVAVEX.MINETRA.WinForms.eBook.Forms
Imports LORVAVEX.EVRERA.GLOBAL

Namespace CRM
    Public Class MenuOptions
        Inherits Common.BaseMenuOptions

        ''' <summary>
        ''' Matching is done on m_OptionKeys after Trim and ToUpper, so " clientes " and "Clientes"
        ''' both reach ShowClientes. Because of this, every case label has to be written in upper
        ''' case to be reachable. A key that matches no label falls to Case Else and shows a notice
        ''' instead of throwing.
        ''' </summary>
        Public Overrides Sub PerformOption()

            Select Case m_OptionKeys.Trim.ToUpper

                Case "CONFOPCIONESCRM"
                    ShowOptionesCRM()
                Case "PARAMETROSCRM"
                    ' With an empty ParameterList the id passed is 0. Otherwise the first
                    ' parameter goes through CInt, so ("7") becomes ShowParametrosCRM(7). A value
                    ' that cannot convert throws here, before ShowParametrosCRM's own Try is
                    ' entered.
                    ShowParametrosCRM(If(ParameterList.Count = 0, 0, CInt(ParameterList(0))))
                Case "CONFIGURACIONGENERAL"
                    ShowConfigGeneral()
                Case "DETALLEGENERAL"
                    ShowDetalleGeneral()
                Case "MANUALESCRM"
                    ShowManualesCrm()
                Case "TDRCRM"
                    ShowTipoDocumentoRequerimiento()

                Case "CONFIGEBCR"
                    ShowConfiguracionEBCRHelper()

                Case "ESTRUCTURAPLIEGOS"
                    ShowEstructuraPliegos()
                Case "ENTREGABLES"
                    ShowListadoEntregablesProyecto()
                Case "PROPUESTAS"
                    ShowPropuestas()
                Case "COTIZACIONES"
                    ShowCotizaciones()
                Case "CONVENIOSMICRO"
                    ShowConveniosMicro()

                Case "API"
                    ShowPortalIntegrador()
                Case "ASESSORIAS"
                    ShowAsessorias()

                Case "NUEVAVERSIONCRM"
                    CreateNewVersion()
                Case "CONFIGCRMUSUARIO"
                    ShowConfigCRMByUser()
                Case "CLIENTES"
                    ShowClientes()
                Case "OFERTAS"
                    ShowOfertas()
                Case "SEGUIMIENTO"
                    ShowSeguimiento()
                Case "TAREASUSUARIO"
                    ShowTasksByUser()
                Case "REPORTES"
                    ShowReportes()
                Case "LISTADOREPORTES"
                    ShowListadoReportes()
                Case "DETALLEREPORTES"
                    ShowDetalleReportes()

                Case Else
                    ' Unrecognized keys end here without opening anything.
                    MessageBox.Show("Opción de menú no disponible.")

            End Select

        End Sub

        ''' <summary>
        ''' Opens CompanyForm using the display rule shared by all Show methods. If ParentForm is
        ''' Nothing, ShowDialog blocks until the user closes the form. If a parent exists, the form
        ''' is attached as an MDI child and Show returns immediately, leaving the form open.
        ''' </summary>
        Private Sub ShowOptionesCRM()
            Try
                Dim Frm As Form = New CompanyForm()
                If ParentForm Is Nothing Then
                    Frm.ShowDialog()
                Else
                    ' MdiParent must be set before Show so the form opens inside the parent's
                    ' client area. WinForms throws ArgumentException if ParentForm is not an MDI
                    ' container, and the Catch below reports it.
                    Frm.MdiParent = ParentForm
                    Frm.Show()
                End If
                ' Clearing the variable only drops this local reference. In the MDI branch the
                ' form remains open and owned by its parent.
                Frm = Nothing
            Catch ex As Exception
                ' NameOf puts the form's type name into the message, so the text follows a rename
                ' of the class.
                MessageBox.Show($"Error al cargar {NameOf(CompanyForm)}.  Detalle: {ex.Message}")
            End Try
        End Sub

        ''' <summary>
        ''' Arg is whatever PerformOption derived from ParameterList, 0 when no parameter was
        ''' supplied.
        ''' </summary>
        Private Sub ShowParametrosCRM(Arg As Integer)
            Try
                Dim Frm = New IntegratorConfigForm()
                ' The id is set on the form before it is shown, so it is already
                ' in place when the form loads.
                Frm.idConfiguracion = Arg
                If ParentForm Is Nothing Then
                    Frm.ShowDialog()
                Else
                    Frm.MdiParent = ParentForm
                    Frm.Show()
                End If
                Frm = Nothing
            Catch ex As Exception
                MessageBox.Show($"Error al cargar {NameOf(IntegratorConfigForm)}.  Detalle: {ex.Message}")
            End Try
        End Sub

        Private Sub ShowConfigGeneral()
            Try
                Dim Frm = New BookViewForm()
                ' Forcing Normal before showing makes the form open neither minimized nor
                ' maximized, whatever state its designer settings give it.
                Frm.WindowState = FormWindowState.Normal
                If ParentForm Is Nothing Then
                    Frm.ShowDialog()
                Else
                    Frm.MdiParent = ParentForm
                    Frm.Show()
                End If
                Frm = Nothing
            Catch ex As Exception
                MessageBox.Show($"Error al cargar {NameOf(BookViewForm)}.  Detalle: {ex.Message}")
            End Try
        End Sub

        ''' <summary>
        ''' Opens ContactForm without touching WindowState, so the form opens in the state it
        ''' defines itself.
        ''' </summary>
        Private Sub ShowManualesCrm()
            Try
                Dim Frm = New ContactForm()
                If ParentForm Is Nothing Then
                    Frm.ShowDialog()
                Else
                    Frm.MdiParent = ParentForm
                    Frm.Show()
                End If
                Frm = Nothing
            Catch ex As Exception
                MessageBox.Show($"Error al cargar {NameOf(ContactForm)}.  Detalle: {ex.Message}")
            End Try
        End Sub

        ''' <summary>
        ''' Opens the generic BookForm on the book registered under the name "DetalleGeneral". The
        ''' id comes from a new CLS_Book instance and is assigned exactly as returned. The per-user
        ''' helpers further down test their id for &gt; 0 before opening the form.
        ''' </summary>
        Private Sub ShowDetalleGeneral()
            Try
                Dim Frm = New BookForm()
                Frm.BookId = New CLS_Book().GetId("DetalleGeneral")
                Frm.WindowState = FormWindowState.Normal
                If ParentForm Is Nothing Then
                    Frm.ShowDialog()
                Else
                    Frm.MdiParent = ParentForm
                    Frm.Show()
                End If
                Frm = Nothing
            Catch ex As Exception
                MessageBox.Show($"Error al cargar {NameOf(BookForm)}.  Detalle: {ex.Message}")
            End Try
        End Sub

        ''' <summary>
        ''' Opens ProposalForm in normal window state, following the same dialog-or-MDI rule as the
        ''' other forms.
        ''' </summary>
        Private Sub ShowTipoDocumentoRequerimiento()
            Try
                Dim Frm = New ProposalForm()
                Frm.WindowState = FormWindowState.Normal
                If ParentForm Is Nothing Then
                    Frm.ShowDialog()
                Else
                    Frm.MdiParent = ParentForm
                    Frm.Show()
                End If
                Frm = Nothing
            Catch ex As Exception
                MessageBox.Show($"Error al cargar {NameOf(ProposalForm)}.  Detalle: {ex.Message}")
            End Try
        End Sub

        ''' <summary>
        ''' Same BookForm pattern as ShowDetalleGeneral, with the book looked up by the name
        ''' "ConfiguracionEBCRHelper".
        ''' </summary>
        Private Sub ShowConfiguracionEBCRHelper()
            Try
                Dim Frm = New BookForm()
                Frm.BookId = New CLS_Book().GetId("ConfiguracionEBCRHelper")
                Frm.WindowState = FormWindowState.Normal
                If ParentForm Is Nothing Then
                    Frm.ShowDialog()
                Else
                    Frm.MdiParent = ParentForm
                    Frm.Show()
                End If
                Frm = Nothing
            Catch ex As Exception
                MessageBox.Show($"Error al cargar en Configuración EBCR.  Detalle: {ex.Message}")
            End Try
        End Sub

        ''' <summary>
        ''' Same BookForm pattern, but the book is found by the code "CP160000" rather than a
        ''' descriptive name.
        ''' </summary>
        Private Sub ShowListadoEntregablesProyecto()
            Try
                Dim Frm = New BookForm()
                Frm.BookId = New CLS_Book().GetId("CP160000")
                Frm.WindowState = FormWindowState.Normal
                If ParentForm Is Nothing Then
                    Frm.ShowDialog()
                Else
                    Frm.MdiParent = ParentForm
                    Frm.Show()
                End If
                Frm = Nothing
            Catch ex As Exception
                MessageBox.Show($"Error al cargar {NameOf(ActivityForm)}.  Detalle: {ex.Message}")
            End Try
        End Sub

        ''' <summary>
        ''' Opens ActivityForm in normal window state.
        ''' </summary>
        Private Sub ShowPropuestas()
            Try
                Dim Frm = New ActivityForm()
                Frm.WindowState = FormWindowState.Normal
                If ParentForm Is Nothing Then
                    Frm.ShowDialog()
                Else
                    Frm.MdiParent = ParentForm
                    Frm.Show()
                End If
                Frm = Nothing
            Catch ex As Exception
                MessageBox.Show($"Error al cargar {NameOf(ActivityForm)}.  Detalle: {ex.Message}")
            End Try
        End Sub

        ''' <summary>
        ''' Opens TaskForm in normal window state.
        ''' </summary>
        Private Sub ShowCotizaciones()
            Try
                Dim Frm = New TaskForm()
                Frm.WindowState = FormWindowState.Normal
                If ParentForm Is Nothing Then
                    Frm.ShowDialog()
                Else
                    Frm.MdiParent = ParentForm
                    Frm.Show()
                End If
                Frm = Nothing
            Catch ex As Exception
                MessageBox.Show($"Error al cargar {NameOf(ActivityForm)}.  Detalle: {ex.Message}")
            End Try
        End Sub

        ''' <summary>
        ''' Same BookForm pattern, with the book looked up by the name "EstructuraPliegos".
        ''' </summary>
        Private Sub ShowEstructuraPliegos()

            Try
                Dim Frm = New BookForm()
                Frm.BookId = New CLS_Book().GetId("EstructuraPliegos")
                Frm.WindowState = FormWindowState.Normal
                If ParentForm Is Nothing Then
                    Frm.ShowDialog()
                Else
                    Frm.MdiParent = ParentForm
                    Frm.Show()
                End If
                Frm = Nothing
            Catch ex As Exception
                MessageBox.Show($"Error al cargar Estructura de Pliegos.  Detalle: {ex.Message}")
            End Try

        End Sub

        ''' <summary>
        ''' Same BookForm pattern, looking up the book named "ConveniosMicroregionales_v1"; the name
        ''' includes its suffix exactly as it must be registered.
        ''' </summary>
        Private Sub ShowConveniosMicro()
            Try
                Dim Frm = New BookForm()
                Frm.BookId = New CLS_Book().GetId("ConveniosMicroregionales_v1")
                Frm.WindowState = FormWindowState.Normal
                If ParentForm Is Nothing Then
                    Frm.ShowDialog()
                Else
                    Frm.MdiParent = ParentForm
                    Frm.Show()
                End If
                Frm = Nothing
            Catch ex As Exception
                MessageBox.Show($"Error al cargar estructura de Convenios Micro.  Detalle: {ex.Message}")
            End Try
        End Sub

        ''' <summary>
        ''' Opens CampaignForm in normal window state.
        ''' </summary>
        Private Sub ShowPortalIntegrador()
            Try
                Dim Frm = New CampaignForm()
                Frm.WindowState = FormWindowState.Normal
                If ParentForm Is Nothing Then
                    Frm.ShowDialog()
                Else
                    Frm.MdiParent = ParentForm
                    Frm.Show()
                End If
                Frm = Nothing
            Catch ex As Exception
                MessageBox.Show($"Error al cargar estructura y funcionalidad de CONFIGURACIÓN.  Detalle: {ex.Message}")
            End Try
        End Sub

        ''' <summary>
        ''' Rebuilds the CRM book structure after the user confirms. All work runs on the calling UI
        ''' thread inside ExecuteAssemblyBookStructure, and the progress window stays visible while
        ''' it runs. Any exception, including one from the rebuild, goes to the Catch and skips the
        ''' success message.
        ''' </summary>
        Private Sub CreateNewVersion()
            Try
                ' Any answer other than Yes leaves the method without creating CLS_CRM or changing
                ' anything.
                If MessageBox.Show("Está seguro/a que desea crear una nueva versión de los documentos del CRM?", "Confirmación requerida", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                    Dim cls As New CoreFoundation.CRM.BusinessLayer.CLS_CRM
                    ' The progress window is bound to the table that cls fills while it works. It
                    ' is typed as Control, so only Show, Hide and Dispose are used on it.
                    Using Frm As Control = New xFrmProgress(cls.ProgressTable)
                    Frm.Show()
                    ' This call blocks until the rebuild finishes. If it throws, the Using block
                    ' still disposes the progress window before the Catch runs.
                    cls.ExecuteAssemblyBookStructure()
                    ' The success box is modal, so the progress window stays on screen behind it
                    ' until the user dismisses it.
                    MessageBox.Show("La nueva versión de documentos y registros del CRM ha sido creada satisfactoriamente.", "La transacción se completó", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    ' The window is hidden once the user acknowledges the message, and End Using
                    ' then disposes it.
                    Frm.Hide()
                    End Using
                End If
            Catch ex As Exception
                MessageBox.Show($"Error al crear una nueva versión del CRM.  Detalle: {ex.Message}")
            End Try


        End Sub

        ''' <summary>
        ''' Instance property that starts at 3. Inside the shared PerformClientEditForm the
        ''' parameter of the same name hides it.
        ''' </summary>
        Public Property ClientId As Integer = 3

        ''' <summary>
        ''' Opens OpportunityForm without setting WindowState, following the usual dialog-or-MDI
        ''' rule.
        ''' </summary>
        Private Sub ShowAsessorias()
            Try
                Dim Frm = New OpportunityForm()
                If ParentForm Is Nothing Then
                    Frm.ShowDialog()
                Else
                    Frm.MdiParent = ParentForm
                    Frm.Show()
                End If
                Frm = Nothing
            Catch ex As Exception
                MessageBox.Show($"Error al cargar {NameOf(CompanyForm)}.  Detalle: {ex.Message}")
            End Try
        End Sub

        ''' <summary>
        ''' Opens the per-user CRM configuration book on a single record. It first loads the general
        ''' configuration entity, whose Id becomes the document number. If the book named
        ''' "ConfiguracionCrmUsuariosHelper" resolves to 0 or less, nothing opens and the user is
        ''' told to create the book.
        ''' </summary>
        Private Sub ShowConfigCRMByUser()
            Try
                Dim cls As CoreFoundation.CRM.EntityObjects.CLS_GeneralConfigInfo = CoreFoundation.CRM.BusinessLayer.CLS_GeneralConfigBAL.GetEntityObject

                Dim BookId = New CLS_Book().GetId("ConfiguracionCrmUsuariosHelper")
                If BookId > 0 Then
                    Dim Frm = New BookForm()
                    Frm.BookId = BookId
                    Frm.WindowState = FormWindowState.Normal
                    ' If GetEntityObject returns Nothing, reading cls.Id throws, and the Catch
                    ' shows the configuration error message.
                    Frm.DocumentNumber = cls.Id
                    ' Limits the BookForm to the document given by DocumentNumber.
                    Frm.OnlyOneDocument = True
                    If ParentForm Is Nothing Then
                        ' Only the modal branch can observe the dialog result. When the result is
                        ' OK, the configuration entity is fetched again. In the MDI branch Show
                        ' returns before any editing happens, so no refetch occurs there.
                        If Frm.ShowDialog = DialogResult.OK Then
                            cls = CoreFoundation.CRM.BusinessLayer.CLS_GeneralConfigBAL.GetEntityObject
                        End If
                    Else
                        Frm.MdiParent = ParentForm
                        Frm.Show()
                    End If
                    Frm = Nothing
                Else
                    MessageBox.Show("Se debe crear el libro eBook para visualizar la información personalizada por Usuario.")
                End If
            Catch ex As Exception
                MessageBox.Show($"Error al cargar configuración del CRM por usuario.  Detalle: {ex.Message}")
            End Try
        End Sub

        ''' <summary>
        ''' Opens CustomerForm in normal window state.
        ''' </summary>
        Private Sub ShowClientes()
            Try
                Dim Frm = New CustomerForm()
                Frm.WindowState = FormWindowState.Normal
                If ParentForm Is Nothing Then
                    Frm.ShowDialog()
                Else
                    Frm.MdiParent = ParentForm
                    Frm.Show()
                End If
                Frm = Nothing
            Catch ex As Exception
                MessageBox.Show($"Error al cargar {NameOf(CustomerForm)}.  Detalle: {ex.Message}")
            End Try
        End Sub

        ''' <summary>
        ''' Opens QuoteForm in normal window state.
        ''' </summary>
        Private Sub ShowOfertas()
            Try
                Dim Frm = New QuoteForm()
                Frm.WindowState = FormWindowState.Normal
                If ParentForm Is Nothing Then
                    Frm.ShowDialog()
                Else
                    Frm.MdiParent = ParentForm
                    Frm.Show()
                End If
                Frm = Nothing
            Catch ex As Exception
                MessageBox.Show($"Error al cargar {NameOf(QuoteForm)}.  Detalle: {ex.Message}")
            End Try
        End Sub

        Private Sub ShowSeguimiento()
        End Sub

        ''' <summary>
        ''' Works like ShowConfigCRMByUser, with three differences. The configuration entity comes
        ''' from the Front business layer instead of the CRM one. The book is looked up by the name
        ''' "TareasCrmUsuariosHelper". The dialog result is not inspected.
        ''' </summary>
        Private Sub ShowTasksByUser()
            Try
                Dim cls As CoreFoundation.Front.EntityObjects.CLS_GeneralConfigInfo = CoreFoundation.Front.BusinessLayer.CLS_GeneralConfigBAL.GetEntityObject

                Dim BookId = New CLS_Book().GetId("TareasCrmUsuariosHelper")
                ' A non-positive id means the book was not found, so the user is asked to create
                ' it instead of opening an empty form.
                If BookId > 0 Then
                    Dim Frm = New BookForm()
                    Frm.BookId = BookId
                    Frm.WindowState = FormWindowState.Normal
                    Frm.DocumentNumber = cls.Id
                    Frm.OnlyOneDocument = True
                    If ParentForm Is Nothing Then
                        Frm.ShowDialog()
                    Else
                        Frm.MdiParent = ParentForm
                        Frm.Show()
                    End If
                    Frm = Nothing
                Else
                    MessageBox.Show("Se debe crear el libro eBook para visualizar la información personalizada por Usuario.")
                End If
            Catch ex As Exception
                MessageBox.Show($"Error al cargar {NameOf(BookForm)}.  Detalle: {ex.Message}")
            End Try

        End Sub

        ''' <summary>
        ''' Opens ReportForm in normal window state.
        ''' </summary>
        Private Sub ShowReportes()
            Try
                Dim Frm = New ReportForm()
                Frm.WindowState = FormWindowState.Normal
                If ParentForm Is Nothing Then
                    Frm.ShowDialog()
                Else
                    Frm.MdiParent = ParentForm
                    Frm.Show()
                End If
                Frm = Nothing
            Catch ex As Exception
                MessageBox.Show($"Error al cargar {NameOf(ReportForm)}.  Detalle: {ex.Message}")
            End Try
        End Sub

        ''' <summary>
        ''' Opens ReportListForm in normal window state.
        ''' </summary>
        Private Sub ShowListadoReportes()
            Try
                Dim Frm = New ReportListForm()
                Frm.WindowState = FormWindowState.Normal
                If ParentForm Is Nothing Then
                    Frm.ShowDialog()
                Else
                    Frm.MdiParent = ParentForm
                    Frm.Show()
                End If
                Frm = Nothing
            Catch ex As Exception
                MessageBox.Show($"Error al cargar {NameOf(ReportListForm)}.  Detalle: {ex.Message}")
            End Try
        End Sub

        ''' <summary>
        ''' Opens ReportDetailForm in normal window state.
        ''' </summary>
        Private Sub ShowDetalleReportes()
            Try
                Dim Frm = New ReportDetailForm()
                Frm.WindowState = FormWindowState.Normal
                If ParentForm Is Nothing Then
                    Frm.ShowDialog()
                Else
                    Frm.MdiParent = ParentForm
                    Frm.Show()
                End If
                Frm = Nothing
            Catch ex As Exception
                MessageBox.Show($"Error al cargar {NameOf(ReportDetailForm)}.  Detalle: {ex.Message}")
            End Try
        End Sub

        ''' <summary>
        ''' Convenience overload that passes Nothing as the search control. The edit form is then
        ''' opened without any lookup tables handed to it.
        ''' </summary>
        Public Shared Function PerformClientEditForm(ClientId As Long) As DialogResult
            Return PerformClientEditForm(ClientId, Nothing)
        End Function

        ''' <summary>
        ''' Chooses the client editing window from the configured license code and returns the
        ''' dialog's result to the caller. ClientSummaryForm, ClientEditForm and ClientEditDialog
        ''' are each created in a Using block and shown modally. The form is therefore disposed as
        ''' soon as ShowDialog returns, while its result is still passed back.
        ''' </summary>
        Public Shared Function PerformClientEditForm(ClientId As Long, SearchControl As CompanySearchXtraUserControl) As DialogResult
            Try
                ' The code is trimmed and upper-cased before matching. If CONFIG.LicenseCode is
                ' Nothing, Trim throws and the Catch reports the error.
                Dim LicenseCode = EVRERA.GLOBAL.CONFIG.LicenseCode.Trim.ToUpper
                Select Case LicenseCode
                    Case "57960"
                        ' This branch passes only ClientId and never reads SearchControl's tables.
                        Using frm As New ClientSummaryForm
                            With frm
                                .ClientId = ClientId
                                Return .ShowDialog
                            End With
                        End Using
                    ' This branch and Case 21121 set up ClientEditForm in exactly the same way.
                    Case 178, 328
                        Using frm As New ClientEditForm
                            With frm
                                .ClientId = ClientId
                                If SearchControl IsNot Nothing Then
                                    ' The search control's six lookup tables are assigned to the
                                    ' form so it can use the data the search screen already holds.
                                    ' When SearchControl is Nothing these properties keep whatever
                                    ' the form sets on its own.
                                    .dtCoreBusiness = SearchControl.dtCoreBusiness
                                    .dtExecutives = SearchControl.dtExecutives
                                    .dtCountry = SearchControl.dtCountry
                                    .dtState = SearchControl.dtState
                                    .dtMarketSegment = SearchControl.dtMarketSegment
                                    .dtStatus = SearchControl.dtStatus
                                End If
                                Return .ShowDialog
                            End With
                        End Using
                    Case 21121
                        Using frm As New ClientEditForm
                            With frm
                                .ClientId = ClientId
                                If SearchControl IsNot Nothing Then
                                    .dtCoreBusiness = SearchControl.dtCoreBusiness
                                    .dtExecutives = SearchControl.dtExecutives
                                    .dtCountry = SearchControl.dtCountry
                                    .dtState = SearchControl.dtState
                                    .dtMarketSegment = SearchControl.dtMarketSegment
                                    .dtStatus = SearchControl.dtStatus
                                End If
                                Return .ShowDialog
                            End With
                        End Using
                    Case Else
                        ' Any code not matched above uses ClientEditDialog, fed the same way as
                        ' ClientEditForm.
                        Using frm As New ClientEditDialog
                            With frm
                                .ClientId = ClientId
                                If SearchControl IsNot Nothing Then
                                    .dtCoreBusiness = SearchControl.dtCoreBusiness
                                    .dtExecutives = SearchControl.dtExecutives
                                    .dtCountry = SearchControl.dtCountry
                                    .dtState = SearchControl.dtState
                                    .dtMarketSegment = SearchControl.dtMarketSegment
                                    .dtStatus = SearchControl.dtStatus
                                End If
                                Return .ShowDialog
                            End With
                        End Using
                End Select
            Catch ex As Exception
                MessageBox.Show(String.Format("Error al cargar edición del registro de Clientes/Contratistas.  Detalle: {0}", ex.Message))
            End Try

            ' Reached only after the Catch, because every branch returns from inside its Using.
            ' Nothing converts to DialogResult 0, which is DialogResult.None, so callers see None
            ' when loading failed.
            Return Nothing
        End Function

    End Class

End Namespace
