' A ribbon form that edits one CLS_ButtonInfo through the embedded DefaultCtrl_ButtonConfig1
' control. On the first activation it hands the ProcessInfo object to that control. The exit
' button saves through the control and closes the form with DialogResult.OK when the save reports
' a positive count. The flags bStart and bEnableEvents coordinate the two handlers.
Imports LORVAVEX.MINETRA.CoreFoundation.eBOOK.EntityObjects.InternalBooks
Imports LORVAVEX.MINETRA.WinForms.eBook
Imports System.EventArgs

Imports DevExpress
Imports DevExpress.XtraBars
Imports DevExpress.Utils.Menu
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Views.Grid.ViewInfo
Imports DevExpress.Export
Imports DevExpress.Utils

Namespace eBook.Forms
Public Class ProcessInfoRibbonForm
    Inherits eBookGeneralRibbonForm

    ''' <summary>
    ''' Set this before the form is first activated: activation passes the reference to the control
    ''' only once, so a later assignment does not reach it.
    ''' </summary>
    Public Property ProcessInfo() As CLS_ButtonInfo

    ''' <summary>
    ''' Has no backing field of its own; reads and writes go straight to the embedded control.
    ''' </summary>
    Public Property ShowGeneralInfoGroup() As Boolean
        Get
            Return Me.DefaultCtrl_ButtonConfig1.ShowGeneralInfoGroup
        End Get
        Set(ByVal value As Boolean)
            Me.DefaultCtrl_ButtonConfig1.ShowGeneralInfoGroup = value
        End Set
    End Property

    Public Property EnableProgramName() As Boolean
        Get
            Return Me.DefaultCtrl_ButtonConfig1.laiProgramName.Enabled
        End Get
        Set(ByVal value As Boolean)
            Me.DefaultCtrl_ButtonConfig1.laiProgramName.Enabled = value
        End Set
    End Property

#Region " Form Events "

    Private Sub eBookGeneralInternal_Activated(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Activated
        ' Clearing bStart limits initialisation to the first activation; later refocusing skips
        ' it.
        If bStart Then
            bStart = False
            ' bEnableEvents blocks re-entry while work runs; the Finally restores it even after an
            ' exception.
            If bEnableEvents Then
                bEnableEvents = False
                Me.Cursor = Cursors.WaitCursor
                Me.Text = Resources2.StringResource1
                FormNameBarStaticItem.Caption = Me.Name
                Try
                    ' An empty object is substituted so the control never receives Nothing.
                    If ProcessInfo Is Nothing Then ProcessInfo = New CLS_ButtonInfo
                    Me.DefaultCtrl_ButtonConfig1.ProcessInfo = Me.ProcessInfo

                Catch ex As Exception
                    MessageBox.Show(String.Format(TextMessage.FORM_INITIALIZE_ERROR, ex.Message))
                Finally
                    Me.SetProgramMessage(String.Empty)
                    bEnableEvents = True
                    Me.Cursor = Cursors.Default
                End Try
            End If
        End If
    End Sub

#End Region

#Region " Button Clicks "

    Private Sub BarButtonItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles bBtnGeneralExit.ItemClick
        If bEnableEvents Then
            bEnableEvents = False
            Me.Cursor = Cursors.WaitCursor
            Try
                ' When Save returns zero or less, the form stays open and shows no message.
                If Me.DefaultCtrl_ButtonConfig1.Save > 0 Then
                    MessageBox.Show(TextMessage.SAVE_RECORD_SUCCESSFUL, String.Empty, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Me.DialogResult = DialogResult.OK
                    Me.Close()
                End If
            Catch ex As Exception
                MessageBox.Show(String.Format(TextMessage.PROCEDURE_ERROR, ex.Message))
            Finally
                Me.SetProgramMessage(String.Empty)
                bEnableEvents = True
                Me.Cursor = Cursors.Default
            End Try
        End If
    End Sub

#End Region

End Class
End Namespace
