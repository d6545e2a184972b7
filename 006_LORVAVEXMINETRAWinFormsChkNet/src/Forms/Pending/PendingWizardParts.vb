' Placeholders, not the classes: the create-project wizard (xCNC230010) and CreateProjectXtraUserControl
' use the satellite catalogue control, the satellite key dialog (xCNC250010) and the products table
' update, whose own files belong to a parallel issue and are still out of the build. Each placeholder
' below is compiled only while that class's own .vb is out (see the "PendingWizardParts" target in
' the .vbproj) and holds only the members the wizard calls; it does no work and says so.
Imports LORVAVEX.MINETRA.CoreFoundation.Chk_Net.BusinessLayer
Imports LORVAVEX.MINETRA.CoreFoundation.CHK_NET.EntityObjects

#If PENDING_DOWNLOADSATELLITES Then
Namespace Controls
Public Class DownloadSatellitesXtraUserControl
    Inherits DevExpress.XtraEditors.XtraUserControl
    Public Property Project As CLS_ProjectInfo
    Public Property LicenseServiceProxy As CLS_LicenseServiceProxy
    Public Sub New()
        Controls.Add(New Label() With {.Dock = DockStyle.Fill, .Text = "The satellite catalogue is not in this build yet."})
    End Sub
    Public Sub LoadData()
    End Sub
    Public Sub GetActualAssemblies()
    End Sub
    Public Sub GetActualSerialKeys()
    End Sub
End Class
End Namespace
#End If

#If PENDING_XCNC250010 Then
Namespace Forms
Public Class xCNC250010
    Inherits Form
    Public Property LicenseServiceProxy As CLS_LicenseServiceProxy
    Public Property SerialKey As String
    Public ReadOnly Property ValidateSatelliteSerialKeyXtraUserControl1 As New PendingSatelliteSerialKey()
    Public Sub New()
        Text = "xCNC250010"
        Controls.Add(New Label() With {.Dock = DockStyle.Fill, .Text = "The satellite key dialog is not in this build yet."})
    End Sub
    Public Class PendingSatelliteSerialKey
        Public ReadOnly Property IsValid As Boolean = False
    End Class
End Class
End Namespace
#End If

#If PENDING_PRODUCTSPROCESS Then
Namespace Classes
Public Class CLS_ProductsProcess
    ''' <summary>The products table is not updated here: False.</summary>
    Public Shared Function UpdateTableProducts(ByVal Project As CLS_ProjectInfo) As Boolean
        Return False
    End Function
End Class
End Namespace
#End If
