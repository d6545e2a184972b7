' Hosts a product-versions screen that passes the current project and license proxy through to an
' embedded download control and refreshes the products tables on a background thread. On the first
' activation, and again on each bbiUpdate click, ConfigTablesProducts runs through bgwUpdateDB and
' reports progress as string step codes. bgw_UpdateDB_CallBack turns those codes into splash,
' reload and message actions. The shared bEnableEvents flag blocks re-entrant handlers while work
' is running, and the final step code "-2" sets it back. bbiPackages opens a separate products
' dialog for the same project.
Imports LORVAVEX.EVRERA.BusinessLayer
Imports LORVAVEX.EVRERA.Common
Imports DevExpress.XtraEditors
Namespace Forms
Public Class xCNC100014
    Private gridCheckMarksSelection As LORVAVEX.MINETRA.WinForms.Common.GridCheckBoxRowSelector
    ''' <summary>
    ''' Created on first activation, it relays each step report raised by FireEvent in
    ''' ConfigTablesProducts to bgw_UpdateDB_CallBack.
    ''' </summary>
    Private bgwUpdateDB As LORVAVEX.EVRERA.BackgroundTask.CLS_BackgroundCallBack
    ''' <summary>
    ''' It is built over this form during the first activation, shown on step "0", and hidden on
    ''' steps "-1" and "-2".
    ''' </summary>
    Private ctrlLoadingSplash As LORVAVEX.EVRERA.Controls.CTRL_LoadingSplash
    Private _Project As CoreFoundation.CHK_NET.EntityObjects.CLS_ProjectInfo

    ''' <summary>
    ''' Setting the project also pushes it to the embedded download control, so both hold the same
    ''' project after each assignment.
    ''' </summary>
    Public Property Project As CoreFoundation.CHK_NET.EntityObjects.CLS_ProjectInfo
        Get
            Return _Project
        End Get
        Set(value As CoreFoundation.CHK_NET.EntityObjects.CLS_ProjectInfo)
            _Project = value
            DownloadSatellitesXtraUserControl1.Project = value
        End Set
    End Property

    ''' <summary>
    ''' There is no backing field here, because the proxy lives only on the embedded download
    ''' control, which this property reads and writes directly.
    ''' </summary>
    Public Property LicenseServiceProxy() As CoreFoundation.Chk_Net.BusinessLayer.CLS_LicenseServiceProxy
        Get
            Return DownloadSatellitesXtraUserControl1.LicenseServiceProxy
        End Get
        Set(ByVal value As CoreFoundation.Chk_Net.BusinessLayer.CLS_LicenseServiceProxy)
            DownloadSatellitesXtraUserControl1.LicenseServiceProxy = value
        End Set
    End Property

#Region "Events"
    Private Sub xCNC100014_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        ' bStart limits this setup to the first activation, and later activations skip it.
        If bStart Then
            bStart = False
            If bEnableEvents Then
                bEnableEvents = False
                Me.Cursor = Cursors.WaitCursor
                Try

                    Me.Text = LORVAVEX.EVRERA.Common.ProjectInfo.GetApplicationName()

                    FormNameBarStaticItem.Caption = Me.Name
                    UserNameBarStaticItem.Caption = String.Empty

                    ' The handler is attached before RunMethod so that the worker's step reports
                    ' reach the callback.
                    Me.bgwUpdateDB = New LORVAVEX.EVRERA.BackgroundTask.CLS_BackgroundCallBack()
                    AddHandler bgwUpdateDB.GralCallBack, AddressOf bgw_UpdateDB_CallBack
                    Me.ctrlLoadingSplash = New LORVAVEX.EVRERA.Controls.CTRL_LoadingSplash(Me, LORVAVEX.EVRERA.Controls.CTRL_LoadingSplash.eLoadingType.Default, DevExpress.Utils.HorzAlignment.Default)
                    ' This call passes bInitial False, so the worker raises no step "0" and calls
                    ' UpdateVersionsTableProducts rather than UpdateTableProducts.
                    bgwUpdateDB.RunMethod(New System.Threading.Thread(Sub() ConfigTablesProducts(Me.Project, False)))

                    ' With a project whose ConfigurationName is X, the title becomes the
                    ' application name followed by " - < X >".
                    If Not Me.Project Is Nothing Then
                        Me.Text = String.Concat(Me.Text, String.Format(" - < {0} >", Project.ConfigurationName))
                    End If


                Catch ex As Exception
                    Dim sEx As String = String.Format(My.Resources.CnscntSDLrsps.sABCDE, ex.Message)
                    CLS_EventLog.WriteToEventLog(sEx, My.Resources.CnscntSDLrsps.sErrorTitle, EventLogEntryType.Error, My.Resources.CnscntSDLrsps.sErrorTitle)
                    MessageBox.Show(sEx)
                    Exit Sub
                Finally
                    ' Finally still runs after Exit Sub, so events are re-enabled and the cursor
                    ' is restored even after an error.
                    Me.SetProgramMessage(String.Empty)
                    bEnableEvents = True
                    Me.Cursor = Cursors.Default
                End Try
            End If
        End If
    End Sub

    ''' <summary>
    ''' This handler runs on bbiPackages clicks and opens the xProducts dialog modally over the host
    ''' form.
    ''' </summary>
    Private Sub bbiPackages_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles bbiPackages.ItemClick
        If bEnableEvents Then
            bEnableEvents = False
            Me.Cursor = Cursors.WaitCursor
            Try
                Using frm As New xProducts
                    frm.EstuderMainForm = Me.FindForm()
                    frm.Project = Me.Project
                    frm.ShowDialog(Me.FindForm)
                    ' This is a late-bound call on the owning form, and any failure from it is
                    ' swallowed by the empty Catch.
                    Dim objFrm As Object = Me.FindForm()
                    Try
                        objFrm.ShowInTaskbar()
                    Catch : End Try
                End Using
            Catch ex As Exception
                MessageBox.Show(String.Format(My.Resources.CNC100014.sErrorShowModules, ex.Message))
                Exit Sub
            Finally
                Me.SetProgramMessage(String.Empty)
                bEnableEvents = True
                Me.Cursor = Cursors.Default
            End Try
        End If
    End Sub

    Private Sub bbiUpdate_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles bbiUpdate.ItemClick

        If bEnableEvents Then
            ' bEnableEvents is not cleared here; with bInitial True the worker's step "0" clears
            ' it, and step "-2" later restores both it and the cursor.
            Me.Cursor = Cursors.WaitCursor
            Try
                bgwUpdateDB.RunMethod(New System.Threading.Thread(Sub() ConfigTablesProducts(Me.Project, True)))
            Catch ex As Exception
                MessageBox.Show(String.Format(My.Resources.CNC100014.sErrorShowModules, ex.Message))
                Exit Sub
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Progress is reported only through FireEvent: "0" shows the splash (bInitial only), "1" asks
    ''' for a data reload after a successful update, "-1" carries a message to display, and "-2" is
    ''' always raised last from Finally.
    ''' </summary>
    Private Sub ConfigTablesProducts(ByVal oProject As CoreFoundation.CHK_NET.EntityObjects.CLS_ProjectInfo, bInitial As Boolean)
        Try
            If bInitial Then bgwUpdateDB.FireEvent(New LORVAVEX.EVRERA.BackgroundTask.CLS_BackgroundResponseInfo With {.StepCustom = "0", .MssgGral = "Update Data Base", .MssgDet = "Wait a moment"})
            ' Both "-1" branches still end with "-2", so the callback hides the splash a second
            ' time and re-enables events.
            If Classes.CLS_ProductsProcess.IsConectedToInternet Then
                ' A project qualifies only with a non-empty LicenseSerial and an Id above zero, so
                ' for example a project with Id 0 yields the license-serial message.
                If Not oProject Is Nothing AndAlso Not String.IsNullOrEmpty(oProject.LicenseSerial) AndAlso oProject.Id > 0 Then
                    If bInitial Then
                        ' When either update returns False, no "1" is raised and the control is
                        ' not reloaded, but "-2" still closes the run.
                        If Classes.CLS_ProductsProcess.UpdateTableProducts(oProject) Then
                            bgwUpdateDB.FireEvent(New LORVAVEX.EVRERA.BackgroundTask.CLS_BackgroundResponseInfo With {.StepCustom = "1"})
                        End If
                    Else
                        If Classes.CLS_ProductsProcess.UpdateVersionsTableProducts(oProject) Then
                            bgwUpdateDB.FireEvent(New LORVAVEX.EVRERA.BackgroundTask.CLS_BackgroundResponseInfo With {.StepCustom = "1"})
                        End If
                    End If
                Else
                    bgwUpdateDB.FireEvent(New LORVAVEX.EVRERA.BackgroundTask.CLS_BackgroundResponseInfo With {.StepCustom = "-1", .MssgGral = "Please enter the license serial"})
                End If


            Else
                bgwUpdateDB.FireEvent(New LORVAVEX.EVRERA.BackgroundTask.CLS_BackgroundResponseInfo With {.StepCustom = "-1", .MssgGral = "Not internet connection"})
            End If
        Catch ex As Exception
            ' Runs with bInitial True show the exception text, while other runs show a generic
            ' retry message.
            If bInitial Then
                bgwUpdateDB.FireEvent(New LORVAVEX.EVRERA.BackgroundTask.CLS_BackgroundResponseInfo With {.StepCustom = "-1", .MssgGral = String.Format("Error:   {0}.", ex.Message)})
            Else
                bgwUpdateDB.FireEvent(New LORVAVEX.EVRERA.BackgroundTask.CLS_BackgroundResponseInfo With {.StepCustom = "-1", .MssgGral = "There was an error downloading the data. Please retry."})
            End If
        Finally
            bgwUpdateDB.FireEvent(New LORVAVEX.EVRERA.BackgroundTask.CLS_BackgroundResponseInfo With {.StepCustom = "-2"})
        End Try

    End Sub


    Private Sub bgw_UpdateDB_CallBack(sender As Object, e As LORVAVEX.EVRERA.BackgroundTask.CLS_BackgroundResponse)
        Try
            ' Codes are compared as strings, and any value other than the four listed is ignored.
            Select Case e.Response.StepCustom
                Case "0"
                    Me.bEnableEvents = False
                    ctrlLoadingSplash.Show(e.Response.MssgGral, e.Response.MssgDet)
                Case "1"
                    ' This reloads the embedded control after a successful table update, and the
                    ' splash stays up until "-2" arrives.
                    DownloadSatellitesXtraUserControl1.LoadData()
                Case "-1"
                    Me.bEnableEvents = True
                    ctrlLoadingSplash.Hide()
                    MessageBox.Show(e.Response.MssgGral, "Versions", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Case "-2"
                    bEnableEvents = True
                    Me.Cursor = Cursors.Default
                    ctrlLoadingSplash.Hide()
            End Select
        Catch ex As Exception
            MessageBox.Show(String.Format("Error:   {0}.", ex.Message))
        End Try
    End Sub

#End Region


End Class
End Namespace
