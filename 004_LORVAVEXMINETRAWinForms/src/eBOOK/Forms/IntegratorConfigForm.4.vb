Namespace eBOOK.Forms
    Partial Class IntegratorConfigForm
        Inherits eBookGeneralRibbonForm

        Private Sub CommitBindings()
            Try
                ' Null or blank author text becomes an empty string, so its commit below saves
                ' empty text rather than null; this must run before that commit.
                If txtPREPARADO_POR.EditValue Is Nothing OrElse String.IsNullOrWhiteSpace(txtPREPARADO_POR.EditValue.ToString()) Then txtPREPARADO_POR.EditValue = String.Empty
                ' A failing commit skips the rest, leaving later editors uncommitted.
                txtREVISADO_POR.DataBindings.Item("EditValue").BindingManagerBase.EndCurrentEdit()
                lkpAPROBADO_POR.DataBindings.Item("EditValue").BindingManagerBase.EndCurrentEdit()
                btiEMITIDO_PARA_INFORMACION.DataBindings.Item("EditValue").BindingManagerBase.EndCurrentEdit()
                btxTIPO_DOCUMENTO.DataBindings.Item("EditValue").BindingManagerBase.EndCurrentEdit()
                txtPREPARADO_POR.DataBindings.Item("EditValue").BindingManagerBase.EndCurrentEdit()
                btiEMITIDO_PARA_REVISION.DataBindings.Item("EditValue").BindingManagerBase.EndCurrentEdit()
                txtDOCUMENTAL_ESPECIALISTA.DataBindings.Item("EditValue").BindingManagerBase.EndCurrentEdit()
                lkpREVISION_DOCUMENTAL.DataBindings.Item("EditValue").BindingManagerBase.EndCurrentEdit()
                txtCOMENTARIOS.DataBindings.Item("EditValue").BindingManagerBase.EndCurrentEdit()
            Catch ex As Exception
                ' The error is only shown; the caller is not told the save failed.
                MessageBox.Show(String.Format("Ha ocurrido un error al actualizar la información {0}", ex.Message))
            End Try
        End Sub
    End Class
End Namespace
