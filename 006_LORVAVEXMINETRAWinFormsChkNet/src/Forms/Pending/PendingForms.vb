' Placeholders, not the forms: xCNC180010 opens xCNC230010 (create project), xCNC260010 (repair)
' and xCNC100014 (downloads), whose own files belong to parallel issues and are still out of the
' build. Each placeholder below is compiled only while that form's own .vb is out (see the
' "Pending" items in the .vbproj) and holds only the members xCNC180010 sets; it shows an empty
' window saying that the form is not in this build yet.
Imports LORVAVEX.MINETRA.WinForms.Common.Forms
Imports LORVAVEX.MINETRA.CoreFoundation.Chk_Net.BusinessLayer
Imports LORVAVEX.MINETRA.CoreFoundation.CHK_NET.EntityObjects

Namespace Forms
#If PENDING_XCNC230010 Then
Public Class xCNC230010
    Inherits PendingForm
    Public Property LicenseInfo As CLS_LicenseInfo
    Public Property LicenseServiceProxy As CLS_LicenseServiceProxy
End Class
#End If
#If PENDING_XCNC260010 Then
Public Class xCNC260010
    Inherits PendingForm
    Public Property LicenseInfo As CLS_LicenseInfo
    Public Property LicenseServiceProxy As CLS_LicenseServiceProxy
End Class
#End If
#If PENDING_XCNC100014 Then
Public Class xCNC100014
    Inherits PendingForm
    Public Property Project As CLS_ProjectInfo
    Public Property LicenseServiceProxy As CLS_LicenseServiceProxy
End Class
#End If

Public Class PendingForm
    Inherits eBookGeneralRibbonForm
    Public Sub New()
        ClientPanel.Controls.Add(New Label() With {.Dock = DockStyle.Fill, .Text = "This window is not in this build yet."})
    End Sub
End Class
End Namespace
