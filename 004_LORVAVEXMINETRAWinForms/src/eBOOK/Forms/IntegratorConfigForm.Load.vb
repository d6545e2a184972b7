' Runs the one-time setup for the integrator configuration form when it loads, with the form's
' layout items, buttons and custom page, subset and process controls declared as event-bound
' fields. The load handler either creates a new configuration with the given Id or keeps the one
' already assigned. It then binds the controls while event handling is suspended, and reports any
' failure in a message box.
Imports DevExpress.XtraLayout
Imports DevExpress.XtraEditors
Imports LORVAVEX.MINETRA.WinForms.eBOOK.Controls
Imports LORVAVEX.MINETRA.CoreFoundation.eBOOK.EntityObjects.InternalBooks

Namespace eBOOK.Forms
Partial Public Class IntegratorConfigForm
    Inherits LORVAVEX.MINETRA.WinForms.eBookGeneralRibbonForm

    Friend WithEvents btnEditPage As SimpleButton

    Friend WithEvents btnAddPage As SimpleButton

    Friend WithEvents pagines As CTRL_IntegratorPages

    Friend WithEvents layItmModulos As LayoutControlGroup

    Friend WithEvents layMenu As LayoutControlItem

    Friend WithEvents layPagines As LayoutControlItem

    Friend WithEvents layCtrlFirst As LayoutControlItem

    Friend WithEvents layCtrlNext As LayoutControlItem

    Friend WithEvents layItmReset As EmptySpaceItem

    Friend WithEvents layEbSubset As LayoutControl

    Friend WithEvents GetSubsetControl As CTRL_IntegratorSubset

    Friend WithEvents layGrpSave As LayoutControlGroup

    Friend WithEvents layBtnSave As LayoutControlItem

    Friend WithEvents btnDeleteSubsetItem As SimpleButton

    Friend WithEvents btnEditSubsetItem As SimpleButton

    Friend WithEvents btnAddSubsetItem As SimpleButton

    Friend WithEvents layCtrlAdd As LayoutControlItem

    Friend WithEvents layCtrlDelete As LayoutControlItem

    Friend WithEvents layCtrlQuery As LayoutControlItem

    Friend WithEvents laySubsetSpace As EmptySpaceItem

    Friend WithEvents layEbProcesses As LayoutControl

    Friend WithEvents ctrlProcesses As CTRL_Processes

    Friend WithEvents layGrpProcesses As LayoutControlGroup

    Friend WithEvents layProcesses As LayoutControlItem

    Friend WithEvents btnAddProcess As SimpleButton

    Friend WithEvents btnDeleteProcess As SimpleButton

    Friend WithEvents btnEditProcess As SimpleButton

    Friend WithEvents layCtrlAddProcess As LayoutControlItem

    Friend WithEvents layCtrlDeleteProcess As LayoutControlItem

    Friend WithEvents layCtrlEditProcess As LayoutControlItem

    Friend WithEvents spnValue As SpinEdit

    Friend WithEvents laySpinValue As LayoutControlItem

    ''' <summary>
    ''' Used only when no configuration is assigned, as the Id of the new one, so it must be set
    ''' before the form loads to take effect.
    ''' </summary>
    Public Property idConfiguracion As Integer

    Private Sub OnFormLoad(sender As Object, e As EventArgs)

        If bStart Then

            ' Cleared before any other work, so the body runs at most once per form instance even
            ' if the handler is raised again.
            bStart = False

            If bEnableEvents Then

                ' Turned off while controls are filled so handlers checking bEnableEvents ignore
                ' the initial values; if it is already false, nothing below runs.
                bEnableEvents = False

                Me.Cursor = Cursors.WaitCursor
                Me.Text = Resources2.StringResource1
                Me.FormNameBarStaticItem.Caption = Me.Name

                Try

                    'Se crea o se carga la configuración.
                    If IntegratorConfigInfo Is Nothing Then
                        Me.IntegratorConfigInfo = New CLS_IntegratorConfig_Info
                        Me.IntegratorConfigInfo.Id = idConfiguracion
                    Else
                        ' An existing configuration was supplied, so the first-step panel is
                        ' locked against changes.
                        Me.pnlIntegratorConfig_Step1.Enabled = False
                    End If

                    Me.SetProgramMessage(StringTable.a(1296988807))

                    Me.BindControls()

                Catch ex As Exception
                    ' An error from creating or binding is shown with its message text instead of
                    ' being rethrown, and the form stays open.
                    MessageBox.Show(String.Format(StringTable.a(1296960620), ex.Message))
                Finally
                    ' Runs after success or failure, clearing the status message, re-enabling
                    ' events and restoring the cursor in both cases.
                    Me.SetProgramMessage(String.Empty)
                    bEnableEvents = True
                    Me.Cursor = Cursors.Default
                End Try

            End If

        End If

    End Sub

End Class
End Namespace
