' Pushes values still being edited in the configuration form's bound editors into their data
' sources, so uncommitted input is saved before the data is used.
Namespace eBOOK.Forms
    Partial Class IntegratorConfigForm
        Inherits eBookGeneralRibbonForm

        Private Sub CommitBindings()
            Try
                ' Null or blank tree input becomes an empty string before committing, so the
                ' source receives empty text rather than null or whitespace.
                If treStructureCodeRows_Step1.EditValue Is Nothing OrElse String.IsNullOrWhiteSpace(treStructureCodeRows_Step1.EditValue.ToString()) Then treStructureCodeRows_Step1.EditValue = String.Empty
                ' Each call ends the current edit on the binding manager behind a control's
                ' EditValue binding; a control without that binding raises an exception.
                txtTreeDesc_Step1.DataBindings.Item("EditValue").BindingManagerBase.EndCurrentEdit()
                txtCtrlGroupLevel_Step3.DataBindings.Item("EditValue").BindingManagerBase.EndCurrentEdit()
                luCodeDocuments.DataBindings.Item("EditValue").BindingManagerBase.EndCurrentEdit()
                btnAssignTree_Step1.DataBindings.Item("EditValue").BindingManagerBase.EndCurrentEdit()
                treStructureCodeRows_Step1.DataBindings.Item("EditValue").BindingManagerBase.EndCurrentEdit()
                btnAddTree_Step1.DataBindings.Item("EditValue").BindingManagerBase.EndCurrentEdit()
                txtTreeName_Step1.DataBindings.Item("EditValue").BindingManagerBase.EndCurrentEdit()
                cboTree_Step2.DataBindings.Item("EditValue").BindingManagerBase.EndCurrentEdit()
                ctrlRowLimit.DataBindings.Item("EditValue").BindingManagerBase.EndCurrentEdit()
            Catch ex As Exception
                ' The first failure skips the remaining commits, shows the exception text, and is
                ' not rethrown.
                MessageBox.Show(String.Format("Ha ocurrido un error al actualizar la información {0}", ex.Message))
            End Try
        End Sub
    End Class
End Namespace
