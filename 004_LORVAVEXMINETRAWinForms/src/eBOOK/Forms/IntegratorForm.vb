' Hosts a CtrlIntegratorCapture editor in a ribbon form. On the first activation it checks
' permissions, copies IntegratorId, IntegratorKey and SelectedId into the control and loads it,
' then reads back the id and key the control holds. Ribbon buttons save the capture, save or reset
' stored layouts, and open the notes editor. Layouts are stored by form name, control or page name
' and IntegratorKey, so saveLayout and the reset handler walk the same set: the notes layout, the
' data layout and each page editor's layout. The activation, save and layout handlers clear
' bEnableEvents while they work, so clicks arriving meanwhile are skipped, and restore it in
' Finally.
Imports LORVAVEX.MINETRA.CoreFoundation.Estuder
Imports LORVAVEX.MINETRA.CoreFoundation.Estuder.EntityObjects
Imports LORVAVEX.MINETRA.CoreFoundation.eBOOK.BusinessLayer.InternalBooks
Imports LORVAVEX.MINETRA.CoreFoundation.eBOOK.EntityObjects.InternalBooks
Imports LORVAVEX.EVRERA.Classes
Imports LORVAVEX.MINETRA.WinForms.Common.Classes
Imports LORVAVEX.MINETRA.WinForms.eBOOK.Controls
Imports DevExpress.XtraBars
Imports LORVAVEX.MINETRA.CoreFoundation.eBook
Imports DevExpress.XtraNavBar
Imports DevExpress.XtraLayout

Namespace eBOOK.Forms
Public Class IntegratorForm
    Inherits eBookGeneralRibbonForm

    Private clsIntegratorConfig As New CLS_IntegratorConfig_BAL()
    Private clsIntegratorPage As New CLS_IntegratorPage_BAL()
    Private infIntegratorConfig As New CLS_IntegratorConfig_Info()
    Private lisSpecialEvents As List(Of BookSpecialEventInfo)
    ''' <summary>
    ''' Raised only after a save click, and only when the form's DialogResult is OK once Save
    ''' returns; a save that leaves DialogResult unchanged raises nothing.
    ''' </summary>
    Public Event AfterEditFormSaved(ByVal e As System.EventArgs)
    ''' <summary>
    ''' Set by the caller before the form is first activated, then overwritten with the control's
    ''' values by LoadData; IntegratorKey is part of every stored layout key.
    ''' </summary>
    Public Property IntegratorId As Integer
    Public Property IntegratorKey As String
    ''' <summary>
    ''' Chooses the permission rule in VerifyPermissions: zero or less needs
    ''' Can_Add_Rows_And_Columns, above zero needs Can_Edit_Cells.
    ''' </summary>
    Public Property SelectedId As Integer
    Public Property SelectedRow As DataRow

#Region "Form Stuff"

    ''' <summary>
    ''' Errors here are only shown to the user, not rethrown, so the form still opens.
    ''' </summary>
    Private Sub IntegratorForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            Me.FormNameBarStaticItem.Caption = Me.Name
        Catch ex As Exception
            MessageBox.Show(String.Format(My.TextResources.PromptMessage036, ex.Message), My.TextResources.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    Private Sub IntegratorForm_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' bStart limits setup to the first activation; switching back to the form later reloads
        ' nothing.
        If bStart Then
            bStart = False

            If bEnableEvents Then
                bEnableEvents = False
                Try
                    Me.RibbonPageGroup2.Visible = ModFunciones.DesignMode
                    ' Permissions run before LoadData inside the same Try, so an exception from
                    ' VerifyPermissions also skips loading and is reported with PromptMessage094.
                    Me.VerifyPermissions()
                    Me.LoadData()
                Catch ex As Exception
                    MessageBox.Show(String.Format(My.TextResources.PromptMessage094, ex.Message), My.TextResources.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Finally
                    bEnableEvents = True
                End Try
            End If
        End If
    End Sub

    Private Sub FormSaveBarButtonItem_ItemClick(sender As Object, e As ItemClickEventArgs) Handles bar_Revision_Merge.ItemClick
        If bEnableEvents Then
            bEnableEvents = False
            Try
                ' Any exception from Save skips the event and is shown with PromptMessage095.
                Me.CtrlIntegratorCapture.Save()
                If Me.DialogResult = DialogResult.OK Then
                    RaiseEvent AfterEditFormSaved(New EventArgs)
                End If
            Catch ex As Exception
                MessageBox.Show(String.Format(My.TextResources.PromptMessage095, ex.Message), My.TextResources.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Finally
                bEnableEvents = True
            End Try
        End If
    End Sub

    Private Sub FormSaveLayoutBarButtonItem_ItemClick(sender As Object, e As ItemClickEventArgs) Handles bar_ViewNotes.ItemClick
        If bEnableEvents Then
            bEnableEvents = False
            Try
                ' Layouts are written only after the user answers Yes.
                If MessageBox.Show(My.TextResources.PromptMessage111, My.TextResources.ApplicationName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes Then
                    Me.saveLayout()
                End If
            Catch ex As Exception
                MessageBox.Show(String.Format(My.TextResources.PromptMessage058, ex.Message), My.TextResources.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Finally
                bEnableEvents = True
            End Try
        End If
    End Sub

    Private Sub IntegratorForm_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' On close, layouts are saved without asking, except in design mode.
        If Not ModFunciones.DesignMode Then
            Me.saveLayout()
        End If
    End Sub

#End Region

#Region "Public Stuff"

    ''' <summary>
    ''' The control must receive the ribbon and identity values before its own LoadData, because the
    ''' values are assigned first and its LoadData is called after them.
    ''' </summary>
    Private Sub LoadData()
        Me.CtrlIntegratorCapture.ParentRibbonControl = Me.RibbonControl
        Me.CtrlIntegratorCapture.IntegratorId = Me.IntegratorId
        Me.CtrlIntegratorCapture.IntegratorKey = Me.IntegratorKey
        Me.CtrlIntegratorCapture.SelectedId = Me.SelectedId
        Me.CtrlIntegratorCapture.LoadData()
        ' Copied back after loading so that saveLayout and the reset handler key layouts by the id
        ' and key the control holds once loaded.
        Me.IntegratorId = Me.CtrlIntegratorCapture.IntegratorId
        Me.IntegratorKey = Me.CtrlIntegratorCapture.IntegratorKey
    End Sub

    Sub VerifyPermissions()
        Try
            ' Permissions are fetched only when the control has none yet, for the global user and
            ' the control's OptionKey.
            If Me.CtrlIntegratorCapture.Permissions Is Nothing Then
                Me.CtrlIntegratorCapture.Permissions = CLS_PERMISOS.GetGlobalPermissions(My.TextResources.GlobalUser, Me.CtrlIntegratorCapture.OptionKey)
            End If

            ' A user with Must_Sign never gets the save button enabled here. Example: SelectedId 0
            ' with only Can_Edit_Cells leaves the button as it was, while SelectedId 5 with the
            ' same permission enables it. This method only ever enables the button and never
            ' disables it.
            If Not Me.CtrlIntegratorCapture.Permissions.HasPermission(CLS_OptionPermissionsInfo.eOptionPermission.Must_Sign) Then
                If (Me.SelectedId <= 0 AndAlso Me.CtrlIntegratorCapture.Permissions.HasPermission(CLS_OptionPermissionsInfo.eOptionPermission.Can_Add_Rows_And_Columns)) OrElse
                   (Me.SelectedId > 0 AndAlso Me.CtrlIntegratorCapture.Permissions.HasPermission(CLS_OptionPermissionsInfo.eOptionPermission.Can_Edit_Cells)) Then
                    Me.bar_Revision_Merge.Enabled = True
                    Me.bar_Revision_Merge.Visibility = BarItemVisibility.Always
                End If
            End If

            ' The group is hidden when none of its links has an item whose visibility is Always or
            ' OnlyInRuntime, so an empty group does not show on the ribbon.
            Dim mList = Me.RibbonPageGroup1.ItemLinks.Where(Function(ByVal obj) Not obj.Item Is Nothing AndAlso (obj.Item.Visibility = BarItemVisibility.Always OrElse obj.Item.Visibility = BarItemVisibility.OnlyInRuntime)).ToList()
            If mList Is Nothing OrElse mList.Count <= 0 Then
                Me.RibbonPageGroup1.Visible = False
            End If
        Catch ex As Exception
            ' The original exception survives only as message text inside ExceptionMessage220; the
            ' Activated handler then shows it.
            Throw New Exception(String.Format(My.TextResources.ExceptionMessage220, ex.Message))
        End Try
    End Sub

    ''' <summary>
    ''' Writes the notes layout under its control name, the data layout under FieldValue492, and
    ''' each page under its page name, all keyed by form name and IntegratorKey.
    ''' </summary>
    Public Sub saveLayout()
        CLS_ControlsLayouts.SaveLayout(Me.Name, Me.CtrlIntegratorCapture.CtrlEditorNotas.LayoutControl.Name, Me.IntegratorKey, Me.CtrlIntegratorCapture.CtrlEditorNotas.LayoutControl)
        CLS_ControlsLayouts.SaveLayout(Me.Name, My.TextResources.FieldValue492, Me.IntegratorKey, Me.CtrlIntegratorCapture.uLayoutControl)
        If Me.CtrlIntegratorCapture.PagesList IsNot Nothing Then
            If Me.CtrlIntegratorCapture.PagesList.Count > 0 Then
                For Each lVisadoPag As CTRL_IntegratorCapture.IntegratorPage In Me.CtrlIntegratorCapture.PagesList
                    If lVisadoPag.Editor IsNot Nothing Then
                        ' A page editor is tried as both types; the tabular editor's layout comes
                        ' from its inner CtrlBookCapture. Editors of any other type are skipped.
                        Dim lCtrlByC As CTRL_BookCapture = TryCast(lVisadoPag.Editor, CTRL_BookCapture)
                        If lCtrlByC IsNot Nothing Then
                            CLS_ControlsLayouts.SaveLayout(Me.Name, lVisadoPag.Name, Me.IntegratorKey, lCtrlByC.LayoutControl)
                        End If
                        Dim lCtrlTab As CTRL_TabularBookCapture = TryCast(lVisadoPag.Editor, CTRL_TabularBookCapture)
                        If lCtrlTab IsNot Nothing Then
                            CLS_ControlsLayouts.SaveLayout(Me.Name, lVisadoPag.Name, Me.IntegratorKey, lCtrlTab.CtrlBookCapture.LayoutControl)
                        End If
                    End If
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Identifies this form to the base class as an Integrator element.
    ''' </summary>
    Protected Overrides Function SetElementType() As CLS_OptionTypeInfo.eMinetraElement
        Return CLS_OptionTypeInfo.eMinetraElement.Integrator
    End Function

#End Region

#Region "Integrator Stuff"

    ''' <summary>
    ''' Runs when bar_ApprovementDetail is clicked. After a Yes answer it deletes the stored layouts
    ''' under the same keys saveLayout uses and restores each control's default layout.
    ''' </summary>
    Private Sub bar_Revision_Merge_ItemClick(sender As Object, e As ItemClickEventArgs) Handles bar_ApprovementDetail.ItemClick
        If bEnableEvents Then
            bEnableEvents = False
            Try
                If MessageBox.Show(My.TextResources.PromptMessage114, My.TextResources.ApplicationName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes Then
                    Try
                        ' Only the notes layout control is suspended; Finally ends its update even
                        ' when a reset throws, and the outer Catch then reports the error.
                        Me.CtrlIntegratorCapture.CtrlEditorNotas.LayoutControl.SuspendLayout()
                        Me.CtrlIntegratorCapture.CtrlEditorNotas.LayoutControl.BeginUpdate()

                        Dim pFormName As String = Me.Name
                        Dim pControlName As String = Me.CtrlIntegratorCapture.CtrlEditorNotas.LayoutControl.Name
                        Dim pIntegratorKey As String = Me.IntegratorKey
                        CLS_ControlsLayouts.ResetLayout(pFormName, pControlName, pIntegratorKey)

                        Dim pEventosEspeciales As String = Me.Name
                        Dim pControlNameDatos As String = My.TextResources.FieldValue492
                        Dim pIntegratorKey2 As String = Me.IntegratorKey
                        CLS_ControlsLayouts.ResetLayout(pEventosEspeciales, pControlNameDatos, pIntegratorKey2)

                        Me.CtrlIntegratorCapture.CtrlEditorNotas.LayoutControl.RestoreDefaultLayout()
                        Me.CtrlIntegratorCapture.uLayoutControl.RestoreDefaultLayout()

                        If Me.CtrlIntegratorCapture.PagesList IsNot Nothing Then
                            If Me.CtrlIntegratorCapture.PagesList.Count > 0 Then
                                For Each lVisadoPag As CTRL_IntegratorCapture.IntegratorPage In Me.CtrlIntegratorCapture.PagesList
                                    ' The stored page layout is reset even when the editor is
                                    ' neither known type and so has no default restored.
                                    CLS_ControlsLayouts.ResetLayout(Me.Name, lVisadoPag.Name, Me.IntegratorKey)
                                    Dim lCtrlByC As CTRL_BookCapture = TryCast(lVisadoPag.Editor, CTRL_BookCapture)
                                    If lCtrlByC IsNot Nothing Then
                                        lCtrlByC.LayoutControl.RestoreDefaultLayout()
                                    End If
                                    Dim lCtrlTab As CTRL_TabularBookCapture = TryCast(lVisadoPag.Editor, CTRL_TabularBookCapture)
                                    If lCtrlTab IsNot Nothing Then
                                        lCtrlTab.CtrlBookCapture.LayoutControl.RestoreDefaultLayout()
                                    End If
                                Next
                            End If
                        End If
                    Finally
                        Me.CtrlIntegratorCapture.CtrlEditorNotas.LayoutControl.EndUpdate()
                        Me.CtrlIntegratorCapture.CtrlEditorNotas.LayoutControl.ResumeLayout(True)
                    End Try
                End If
            Catch ex As Exception
                MessageBox.Show(String.Format(My.TextResources.PromptMessage058, ex.Message), My.TextResources.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Finally
                bEnableEvents = True
            End Try
        End If
    End Sub

    Private Sub bar_ViewNotes_ItemClick(sender As Object, e As ItemClickEventArgs) Handles bar_Steps.ItemClick
        ' Guards against a missing capture control or notes editor; this handler does not touch
        ' bEnableEvents.
        If Me.CtrlIntegratorCapture IsNot Nothing AndAlso Not Me.CtrlIntegratorCapture.CtrlEditorNotas Is Nothing Then
            Me.CtrlIntegratorCapture.CtrlEditorNotas.Notas()
        End If
    End Sub

#End Region

End Class
End Namespace
