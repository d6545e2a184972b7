Imports LORVAVEX.MINETRA.WinForms.Chk_Net.Forms

''' <summary>
''' The CHK_NET program's start: the licence dialog first; only once it returns an accepted licence
''' does the projects manager open, with that licence, the user and the licence service proxy.
''' </summary>
Module Start

    <STAThread()>
    Sub Main()
        Application.EnableVisualStyles()
        Using LicenseDialog As New xCNC140010() With {.UserLogin = Environment.UserName}
            If LicenseDialog.ShowDialog() = DialogResult.OK AndAlso LicenseDialog.LicenseInfo IsNot Nothing Then
                Application.Run(New xCNC180010() With {.LicenseInfo = LicenseDialog.LicenseInfo, .UserLogin = Environment.UserName, .LicenseServiceProxy = LicenseDialog.LicenseServiceProxy})
            End If
        End Using
    End Sub

End Module
