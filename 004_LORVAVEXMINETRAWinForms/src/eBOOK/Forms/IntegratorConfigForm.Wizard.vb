' Runs a DevExpress wizard that creates or edits one integrator configuration held in
' IntegratorConfigInfo. BindControls binds the step editors to that object and fills the book and
' schedule lookups. Changing the book reloads the view lookup for that book. Each forward page
' move validates the inputs, commits the bindings and saves the header, then stores the returned
' Id. The subset, page and process handlers each pass the same object, or its Id, to their child
' controls, so those children work on the saved record.
Imports DevExpress.XtraWizard
Imports LORVAVEX.MINETRA.CoreFoundation.eBOOK.EntityObjects
Imports LORVAVEX.MINETRA.CoreFoundation.eBOOK.EntityObjects.InternalBooks
Imports LORVAVEX.MINETRA.CoreFoundation.eBOOK.BusinessLayer
Imports LORVAVEX.MINETRA.CoreFoundation.eBOOK.BusinessLayer.InternalBooks

Namespace eBOOK.Forms
Partial Public Class IntegratorConfigForm
    Inherits eBookGeneralRibbonForm

    Friend WithEvents StringResources As DevExpress.XtraLayout.LayoutControlItem

#Region "Properties"

    ''' <summary>
    ''' The record that every step edits. BindControls binds nothing while it is Nothing, so it must
    ''' be set before binding runs.
    ''' </summary>
    Public Property IntegratorConfigInfo As CLS_IntegratorConfig_Info

#End Region

#Region "Private methods"

    ''' <summary>
    ''' Each editor is bound to a named property of IntegratorConfigInfo, so user edits flow back
    ''' into that object. Lookups are filled after the bindings are added. Any failure is reported
    ''' as a load error rather than thrown.
    ''' </summary>
    Private Sub BindControls()
        Try
            If IntegratorConfigInfo IsNot Nothing Then

                'Data Bindings
                Me.treStructureCodeRows_Step1.DataBindings.Add("EditValue", Me.IntegratorConfigInfo, "Key")
                Me.txtTreeDesc_Step1.DataBindings.Add("EditValue", Me.IntegratorConfigInfo, "Description")
                Me.txtTreeName_Step1.DataBindings.Add("EditValue", Me.IntegratorConfigInfo, "Name")
                Me.luCodeDocuments.DataBindings.Add("EditValue", Me.IntegratorConfigInfo, "ViewKey")
                Me.txtCtrlGroupLevel_Step3.DataBindings.Add("EditValue", Me.IntegratorConfigInfo, "BookName")
                Me.btnAssignTree_Step1.DataBindings.Add("EditValue", Me.IntegratorConfigInfo, "UseSchedule")
                Me.cboTree_Step2.DataBindings.Add("EditValue", Me.IntegratorConfigInfo, "ScheduleKey")
                Me.btnAddTree_Step1.DataBindings.Add("EditValue", Me.IntegratorConfigInfo, "ShowEmailButton")
                Me.ctrlRowLimit.DataBindings.Add("EditValue", Me.IntegratorConfigInfo, "RefreshDataTime")

                'Fill combo with books
                Dim tbBooks As DataTable = New CLS_Book().GetSimpleHelpTable()
                With txtCtrlGroupLevel_Step3.Properties
                    ' Display and value use the same column 1, so EditValue is that column's text,
                    ' and that value is what GetBook receives when the book changes.
                    .DisplayMember = tbBooks.Columns(1).ColumnName
                    .ValueMember = tbBooks.Columns(1).ColumnName
                    .DataSource = tbBooks
                End With

                'Fill combo with schedule configs
                Dim tbSchedConfigs As DataTable = New CLS_ScheduleConfigBAL().GetSimpleHelpTable()
                ' Schedules store column 1 as ScheduleKey but show column 2, unlike the book
                ' lookup, which uses one column for both.
                With cboTree_Step2.Properties
                    .ValueMember = tbSchedConfigs.Columns(1).ColumnName
                    .DisplayMember = tbSchedConfigs.Columns(2).ColumnName
                    .DataSource = tbSchedConfigs
                End With

                ' For an existing record (Id > 0) the box is checked when SummaryTypeNum is false.
                ' For a new record (Id 0 or less) it is always checked.
                btnEditTree_Step1.Checked = If(IntegratorConfigInfo.Id > 0,
                    If(IntegratorConfigInfo.SummaryTypeNum, False, True), True)

            End If

        Catch ex As Exception
            ' Only the exception message is shown; the form stays open with whatever bindings were
            ' added before the failure.
            MessageBox.Show(String.Format(My.Resources.UIMessages.ErrorLoadingInfo, ex.Message))
        End Try
    End Sub

    ''' <summary>
    ''' Checks the key, description and book in that order, and focuses the first blank one. A value
    ''' of Nothing, "" or "   " all count as blank. Returns False on the first problem or on any
    ''' exception, so the page move is blocked.
    ''' </summary>
    Private Function ValidateInputs() As Boolean

        Try

            If treStructureCodeRows_Step1.EditValue Is Nothing OrElse
                String.IsNullOrWhiteSpace(treStructureCodeRows_Step1.EditValue.ToString()) Then

                MessageBox.Show(My.Resources.UIMessages.RequiredFields,
                    My.Resources.UIMessages.Warning, MessageBoxButtons.OK, MessageBoxIcon.Information)
                treStructureCodeRows_Step1.Focus()
                Return False

            End If

            If txtTreeDesc_Step1.EditValue Is Nothing OrElse
                String.IsNullOrWhiteSpace(txtTreeDesc_Step1.EditValue.ToString()) Then

                MessageBox.Show(My.Resources.UIMessages.RequiredFields,
                    My.Resources.UIMessages.Warning, MessageBoxButtons.OK, MessageBoxIcon.Information)
                txtTreeDesc_Step1.Focus()
                Return False

            End If

            If txtCtrlGroupLevel_Step3.EditValue Is Nothing OrElse
                String.IsNullOrWhiteSpace(txtCtrlGroupLevel_Step3.EditValue.ToString()) Then

                MessageBox.Show(My.Resources.UIMessages.RequiredFields,
                    My.Resources.UIMessages.Warning, MessageBoxButtons.OK, MessageBoxIcon.Information)
                txtCtrlGroupLevel_Step3.Focus()
                Return False

            End If

            ' The duplicate-key lookup runs only for new records. Once a save has set Id, later
            ' forward moves skip it, so the record's own key is not reported as a clash.
            If IntegratorConfigInfo.Id <= 0 AndAlso
                New CLS_IntegratorConfig_BAL().IntegratorExists(treStructureCodeRows_Step1.EditValue.ToString()) Then

                MessageBox.Show(String.Format(My.Resources.UIMessages.IntegratorExists,
                    treStructureCodeRows_Step1.EditValue.ToString().Trim()), My.Resources.UIMessages.Warning, MessageBoxButtons.OK, MessageBoxIcon.Information)
                treStructureCodeRows_Step1.Focus()
                Return False

            End If

            Return True

        Catch ex As Exception
            MessageBox.Show(String.Format(My.Resources.UIMessages.ErrorSavingInfo, ex.Message))
            Return False
        End Try

    End Function

#End Region

#Region "Wizard events"

    Private Sub LoadSubsetData(sender As Object, e As EventArgs)

        GetSubsetControl().IntegratorConfigInfo = IntegratorConfigInfo
        GetSubsetControl().CargarDatos()

    End Sub

    ''' <summary>
    ''' Backward moves are never validated or saved.
    ''' </summary>
    Private Sub OnWizardPageValidating(sender As Object, e As WizardPageValidatingEventArgs)

        If e.Direction = Direction.Forward Then

            Try

                Cursor = Cursors.WaitCursor
                SetProgramMessage(My.Resources.UIMessages.SavingInfo)

                'Validate data
                e.Valid = ValidateInputs()
                ' Exit Sub inside Try still runs Finally, so the status message and cursor are
                ' reset.
                If e.Valid = False Then Exit Sub

                SetProgramMessage(My.Resources.UIMessages.SavingInfo)
                ' Bindings are committed before Save, which reads its values from
                ' IntegratorConfigInfo.
                CommitBindings()
                SetProgramMessage(My.Resources.UIMessages.SavingIntegratorInfo)

                'Save header
                Dim bal As New CLS_IntegratorConfig_BAL

                ' Keeping the returned Id makes later steps and saves refer to the stored record;
                ' for example, a new record going from 0 to a positive Id turns off the duplicate
                ' check.
                IntegratorConfigInfo.Id = bal.Save(IntegratorConfigInfo)

            Catch ex As Exception
                ' Marking the page invalid keeps the wizard on the current page after a failed
                ' save.
                e.Valid = False
                MessageBox.Show(String.Format(My.Resources.UIMessages.ErrorSavingInfo, ex.Message))
            Finally
                SetProgramMessage(String.Empty)
                Cursor = Cursors.Default
            End Try

        End If

    End Sub

#End Region

#Region "Form events"

    Private Sub OnClearButtonPressed(sender As Object, e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs)

        Try

            ' Only the button of kind Right clears; other buttons on the editor fall through
            ' untouched.
            If e.Button.Kind = DevExpress.XtraEditors.Controls.ButtonPredefines.Right Then
                luCodeDocuments.ClosePopup()
                ' Clearing to an empty string rather than Nothing matches NormalizeChangingValue,
                ' which turns incoming values into strings.
                luCodeDocuments.EditValue = String.Empty
                e.Button.Visible = False
            End If

        Catch ex As Exception
            MessageBox.Show(String.Format(My.Resources.UIMessages.ErrorCleaningSearch, ex.Message),
                My.Resources.UIMessages.Exclamation, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try

    End Sub

    Private Sub UpdateClearButtonVisibility(sender As Object, e As EventArgs)

        Try

            ' Button 1 is shown only for a non-blank value; for example, "" or Nothing hides it,
            ' and "V1" shows it.
            luCodeDocuments.Properties.Buttons(1).Visible = luCodeDocuments.EditValue IsNot Nothing AndAlso
                                                            Not String.IsNullOrWhiteSpace(luCodeDocuments.EditValue.ToString())

        Catch ex As Exception
            MessageBox.Show(String.Format(My.Resources.UIMessages.ErrorChangingEditValueButtons, ex.Message),
                My.Resources.UIMessages.Exclamation, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try

    End Sub

    ''' <summary>
    ''' Converts every incoming edit value to a string, with Nothing becoming "". For example, 5
    ''' becomes "5", which keeps the ToString checks elsewhere consistent.
    ''' </summary>
    Private Sub NormalizeChangingValue(sender As Object, e As DevExpress.XtraEditors.Controls.ChangingEventArgs)
        Try

            If e.NewValue Is Nothing Then
                e.NewValue = String.Empty
            Else
                e.NewValue = e.NewValue.ToString()
            End If

        Catch ex As Exception
            MessageBox.Show(String.Format(My.Resources.UIMessages.ErrorChangingEditValueButtons, ex.Message),
                My.Resources.UIMessages.Exclamation, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    ''' <summary>
    ''' The new book text, the column-1 value, is looked up with GetBook, and its Id selects the
    ''' views offered. A blank book disables the view lookup instead of loading anything.
    ''' </summary>
    Private Sub OnBookEditValueChanging(sender As Object, e As DevExpress.XtraEditors.Controls.ChangingEventArgs)

        Try

            SetProgramMessage(My.Resources.UIMessages.LoadingInfo)

            If e.NewValue IsNot Nothing AndAlso
                Not String.IsNullOrWhiteSpace(e.NewValue.ToString()) Then

                'Fill combo with views
                Dim dtChecksTemp As DataTable = CLS_View.GetSimpleHelpTable(
                    CType(New CLS_Book().GetBook(CStr(e.NewValue)), CLS_BookInfo).Id)
                With luCodeDocuments.Properties
                    .DataSource = dtChecksTemp
                    .DisplayMember = dtChecksTemp.Columns(1).ColumnName
                    .ValueMember = dtChecksTemp.Columns(1).ColumnName

                    ' When a book was already chosen, the previous ViewKey came from the old
                    ' book's views, so it is cleared and its clear button hidden. A first value
                    ' (OldValue Nothing) keeps the bound ViewKey.
                    If e.OldValue IsNot Nothing Then
                        luCodeDocuments.Properties.Buttons(1).Visible = False
                        IntegratorConfigInfo.ViewKey = Nothing
                    End If

                End With
                luCodeDocuments.Enabled = True
            Else
                luCodeDocuments.Enabled = False
            End If

        Catch ex As Exception
            MessageBox.Show(String.Format(My.Resources.UIMessages.ErrorChangingComboItems, ex.Message))
        Finally
            SetProgramMessage(String.Empty)
        End Try

    End Sub

    ''' <summary>
    ''' Allows control keys such as Backspace plus letters and digits. Anything else, for example a
    ''' space or "-", is marked Handled and never reaches the editor.
    ''' </summary>
    Private Sub RestrictKeyPress(sender As Object, e As KeyPressEventArgs)
        If Char.IsControl(e.KeyChar) Then
        ElseIf Char.IsLetterOrDigit(e.KeyChar) Then
        Else
            e.Handled = True
        End If
    End Sub

#Region "Detail Buttons"

    ''' <summary>
    ''' Each subset handler first hands over the current record, so the control sees the Id set by
    ''' the latest save.
    ''' </summary>
    Private Sub AddSubsetItem(sender As Object, e As EventArgs)
        GetSubsetControl().IntegratorConfigInfo = IntegratorConfigInfo
        GetSubsetControl().Agregar()
    End Sub

    Private Sub DeleteSubsetItem(sender As Object, e As EventArgs)
        GetSubsetControl().IntegratorConfigInfo = IntegratorConfigInfo
        GetSubsetControl().Borrar()
    End Sub

    Private Sub EditSubsetItem(sender As Object, e As EventArgs)
        GetSubsetControl().IntegratorConfigInfo = IntegratorConfigInfo
        GetSubsetControl().Editar()
    End Sub

#End Region

    ''' <summary>
    ''' The pages control gets the current record before each action, for the same reason as the
    ''' subset handlers.
    ''' </summary>
    Private Sub LoadPagesData(sender As Object, e As EventArgs)
        CtrlIntegratorPages1.IntegratorConfigInfo = IntegratorConfigInfo
        CtrlIntegratorPages1.CargarDatos()
    End Sub

    Private Sub AddPage(sender As Object, e As EventArgs)
        CtrlIntegratorPages1.IntegratorConfigInfo = IntegratorConfigInfo
        CtrlIntegratorPages1.Agregar()
    End Sub

    Private Sub DeletePage(sender As Object, e As EventArgs)
        CtrlIntegratorPages1.IntegratorConfigInfo = IntegratorConfigInfo
        CtrlIntegratorPages1.Borrar()
    End Sub

    Private Sub EditPage(sender As Object, e As EventArgs)
        CtrlIntegratorPages1.IntegratorConfigInfo = IntegratorConfigInfo
        CtrlIntegratorPages1.Editar()
    End Sub

#Region "Processes"

    Private Sub ShowProcessesPanel(sender As Object, e As EventArgs)
        Try
#Region "Objects Buttons"

            ' Processes are keyed by the IntegratorConfiguration program name, an empty section
            ' and this record's Id. The panel therefore lists only processes for the saved
            ' configuration.
            Dim NewProcessInfo As New CLS_ButtonInfo()
            With NewProcessInfo
                .ProgramName = CLS_ButtonInfo.eProgramName.IntegratorConfiguration.ToString()
                .ProgramSectionName = String.Empty
                .IdConfiguracion = IntegratorConfigInfo.Id
            End With
            ctrlProcessInfo10.ProcessInfo = NewProcessInfo
            ctrlProcessInfo10.ShowGeneralInfoGroup = True
            ctrlProcessInfo10.bStart = True
            ' ProcessInfo and the flags are all set before LoadData, which runs last.
            ctrlProcessInfo10.LoadData()

#End Region
        Catch ex As Exception
            MessageBox.Show(String.Format(My.Resources.UIMessages.ErrorEditingGrid, ex.Message),
                My.Resources.UIMessages.Exclamation, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    ''' <summary>
    ''' The process actions act on whatever ctrlProcessInfo10 last loaded in ShowProcessesPanel.
    ''' </summary>
    Private Sub AddProcess(sender As Object, e As EventArgs)
        ctrlProcessInfo10.Add(False)
    End Sub

    Private Sub DeleteProcess(sender As Object, e As EventArgs)
        ctrlProcessInfo10.Delete()
    End Sub

    Private Sub EditProcess(sender As Object, e As EventArgs)
        ctrlProcessInfo10.Edit(False)
    End Sub

#End Region

#End Region

End Class
End Namespace
