' Provides a user control where a satellite serial key is typed, checked against the license
' service proxy and then registered. Each text change checks the key length; at the right length
' the key is sent to the service, which sets IsValid and raises SerialKeyValidated on success. The
' host may supply the proxy before Load; otherwise Load creates one. RegisterSerialKey relies on
' IsValid from that earlier check and needs a positive project id.
Imports LORVAVEX.MINETRA.Core
Imports LORVAVEX.MINETRA.Logic
Imports DevExpress.XtraEditors.Mask
Imports System.Windows.Forms

Namespace Controls
Public Class ValidateSatelliteSerialKeyXtraUserControl

   Public Event SerialKeyValidated(ByVal sender As Object, ByVal e As EventArgs)
   Public Property ProgramCode As String
   ''' <summary>
   ''' Set only by the text-change check; RegisterSerialKey will not register unless it is True.
   ''' </summary>
   Public Property IsValid As Boolean
   Public Property LicenseServiceProxy As CoreFoundation.Chk_Net.BusinessLayer.CLS_LicenseServiceProxy
   Public Property ProductUrl As String
   Public Property SerialKey As String
      Get
         Return txt_Key.Text
      End Get
      Set(value As String)
         ' Skips the assignment when the text box does not exist yet. Changing the text can raise
         ' TextChanged, which may start validation.
         If txt_Key IsNot Nothing Then
            txt_Key.Text = value
         End If
      End Set
   End Property

   Public Property ExpirationDate As Date

   Private Sub ValidateSatelliteSerialKeyUC_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
      ' Hides the instructions link when there is no URL, because the click handler passes
      ' ProductUrl straight to Process.Start.
      If String.IsNullOrEmpty(ProductUrl) Then
         Ln_Instructions.Visible = False
      End If

      If LicenseServiceProxy Is Nothing Then
         LicenseServiceProxy = New CoreFoundation.Chk_Net.BusinessLayer.CLS_LicenseServiceProxy()
         LicenseServiceProxy.LicenseServiceActive()
      End If
   End Sub

   Private Sub txt_Key_TextChanged(sender As System.Object, e As System.EventArgs) Handles txt_Key.TextChanged
      Try

         ' The service is called only at exactly 19 characters. Length is measured before Trim, so
         ' a 19-character entry ending in a space is sent as 18 characters.
         If txt_Key.Text.Length = 19 Then
            Me.FindForm().Cursor = Cursors.WaitCursor

            SetProgramMessage("Validating your serial number, please wait.")
            Dim validationError = LicenseServiceProxy.SatelliteSerialIsValidForRegister(ProgramCode, txt_Key.Text.Trim())
            ' An empty returned string means the key is accepted; any other text is shown as the
            ' error beside the box.
            If String.IsNullOrEmpty(validationError) Then
               IsValid = True
               pic_Error.Visible = True
               RaiseEvent SerialKeyValidated(Me, New EventArgs())
            Else
               ShowValidationError(validationError)
            End If
         Else
            ' Any other length clears the error and marks the key invalid.
            ShowValidationError(String.Empty)
            IsValid = False
            pic_Error.Visible = False
         End If

      Catch ex As Exception
         MessageBox.Show(ex.Message)
      Finally
         Me.Cursor = Cursors.Default
      End Try
   End Sub

   Private Sub ProductUrl_LinkClicked(sender As System.Object, e As System.EventArgs) Handles Ln_Instructions.Click
      Try
         Me.Cursor = Cursors.WaitCursor
         SetProgramMessage("Processing, please wait.")
         Process.Start(ProductUrl)
      Catch ex As Exception
         MessageBox.Show(ex.Message)
      Finally
         SetProgramMessage(String.Empty)
         Cursor = Cursors.Default
      End Try
   End Sub

   Private Sub SetProgramMessage(message As String)
      ' Messages are dropped when the host form is not this type.
      Dim parentForm As eBookGeneralRibbonForm = TryCast(Me.FindForm(), eBookGeneralRibbonForm)
      If parentForm IsNot Nothing Then
         parentForm.SetProgramMessage(message)
      End If
   End Sub

   Private Sub ShowValidationError(errorMessage As String)
      ' An empty message clears the error icon.
      validationProvider.SetError(txt_Key, errorMessage)
   End Sub

   Public Function RegisterSerialKey(ProjectId As Integer) As Boolean
      Try
         If Me.IsValid Then
            ' A zero or negative id throws, the catch below shows the message, and the function
            ' returns False.
            If ProjectId <= 0 Then
               Throw New Exception("The system cannot find any open project, we cant register your serial at the moment")
            Else
               SetProgramMessage("Registering your serial number and product, please wait.")
               ' The key is recorded locally only after the service confirms it; a False result
               ' falls through and the function returns False.
               If LicenseServiceProxy.RegisterSatelliteSerialKey(ProjectId, ProgramCode, txt_Key.Text) Then
                  Dim bal = New CoreFoundation.Chk_Net.BusinessLayer.CLS_SatelliteBAL()
                  bal.RegisterSatelliteSerialKey(ProgramCode, txt_Key.Text.Trim())
                  Return True
               End If
            End If
         Else
            ' This branch also returns False.
            MessageBox.Show("The serial number is not valid or there is a problem with the network connection, check again later.")
            txt_Key.Focus()
         End If
      Catch ex As Exception
         MessageBox.Show(ex.Message)
      Finally
         SetProgramMessage(String.Empty)
         Cursor = Cursors.Default
      End Try
   End Function

End Class
End Namespace
