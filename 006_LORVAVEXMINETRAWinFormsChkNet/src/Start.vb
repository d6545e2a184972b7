Imports LORVAVEX.MINETRA.WinForms.Chk_Net.Forms

''' <summary>
''' The CHK_NET program's start: the licence dialog first; only once it returns an accepted licence
''' does the projects manager open, with that licence, the user and the licence service proxy. On
''' the first run (no corporate DbMinetra known for the licence) the setup wizard comes between.
''' </summary>
Module Start

    <STAThread()>
    Sub Main()
        Application.EnableVisualStyles()
        Using LicenseDialog As New xCNC140010() With {.UserLogin = Environment.UserName}
            If LicenseDialog.ShowDialog() = DialogResult.OK AndAlso LicenseDialog.LicenseInfo IsNot Nothing AndAlso SetUp(LicenseDialog.LicenseInfo, LicenseDialog.LicenseServiceProxy) Then
                Application.Run(New xCNC180010() With {.LicenseInfo = LicenseDialog.LicenseInfo, .UserLogin = Environment.UserName, .LicenseServiceProxy = LicenseDialog.LicenseServiceProxy})
            End If
        End Using
    End Sub

    ''' <summary>
    ''' True when the projects manager is to open: the corporate DbMinetra of the licence is known
    ''' (GLOBAL.CONFIG_CORP from its file or from DbMinetraWS), or the setup wizard made it and its
    ''' last page asks for the manager. The program's configuration (GLOBAL.CONFIG, from its file)
    ''' runs under the accepted licence.
    ''' </summary>
    Private Function SetUp(ByVal License As CoreFoundation.CHK_NET.EntityObjects.CLS_LicenseInfo, ByVal Proxy As CoreFoundation.Chk_Net.BusinessLayer.CLS_LicenseServiceProxy) As Boolean
        EVRERA.GLOBAL.CONFIG = New EVRERA.BusinessLayer.CLS_Config99(GlobalWinVariables.ClientName)
        EVRERA.GLOBAL.CONFIG.Read()
        EVRERA.GLOBAL.CONFIG.LicenseSerial = License.SerialKey
        If CoreFoundation.Corp.BusinessLayer.CLS_MinetraCorpWebService_BAL.HasConnectionDbMinetra() Then Return True
        Using Wizard As New xCNC300010() With {.LicenseInfo = License, .LicenseServiceProxy = Proxy}
            Return Wizard.ShowDialog() = DialogResult.OK AndAlso Wizard.OpenAdminProjects
        End Using
    End Function

End Module
