Imports System.Net
Imports LORVAVEX.MINETRA.CoreFoundation.Chk_Net.BusinessLayer
Imports LORVAVEX.MINETRA.CoreFoundation.CHK_NET.EntityObjects
Imports DbWs = LORVAVEX.MINETRA.CoreFoundation.DbMinetraWS
Imports Products = LORVAVEX.MINETRA.WinForms.Chk_Net.ProductsService
Imports Statistical = LORVAVEX.MINETRA.CoreFoundation.StatisticalService

''' <summary>
''' The service clients against the web-service stand-in (stubs/WebServices on 127.0.0.1:18080,
''' started by test.sh with a copy of its sample data).
''' </summary>
Public Class ServicesTests

    ''' <summary>
    ''' The tests expect the web service's sample data to hold no usable licence for this key, so
    ''' every licence call below refuses it.
    ''' </summary>
    Private Const SerialKey As String = "TEST-AAAA-BBBB-CCCC"

    <Fact>
    Public Sub LicenseServiceProxy_RefusesAsItsCallersSeeIt()
        Dim proxy As New CLS_LicenseServiceProxy()
        ' LicenseServiceActive is expected to name the licence service as the active one.
        Assert.Equal(CLS_LicenseServiceProxy.eActiveService.License, proxy.LicenseServiceActive())
        ' The licence dialog: no licence for the key.
        Assert.Null(proxy.GetLicense(SerialKey))
        ' The project manager: no project quota.
        Assert.False(proxy.CanCreateNewProject(SerialKey))
        ' The background check: "DISABLED" marks the local licence off.
        Assert.Contains("DISABLED", proxy.VerifyLicenseExpiration(SerialKey).ToUpper())
        ' Add-on checks and serial registration.
        Assert.Equal("DISABLED", proxy.VerifyLicenseExpiration("Welcome", SerialKey))
        ' A non-empty answer is expected for this serial, and registering it returns False.
        Assert.False(String.IsNullOrEmpty(proxy.SatelliteSerialIsValidForRegister("Welcome", SerialKey)))
        Assert.False(proxy.RegisterSatelliteSerialKey(1, "Welcome", SerialKey))
        Assert.Empty(proxy.GetProjects(SerialKey))
    End Sub

    <Fact>
    Public Sub ValidateLicense_RefusesMissingInactiveAndExpiredLicences()
        Dim proxy As New CLS_LicenseServiceProxy()
        ' Each case is a Function lambda because ValidateLicense returns a value. ThrowsAny
        ' accepts any exception type.
        Assert.ThrowsAny(Of Exception)(Function() proxy.ValidateLicense(Nothing))
        ' Status Expired is refused even with an expiration date a year ahead.
        Assert.ThrowsAny(Of Exception)(Function() proxy.ValidateLicense(New CLS_LicenseInfo With {.SerialKey = SerialKey, .Status = CLS_LicenseInfo.eStatus.Expired, .ExpirationDate = Date.Now.AddYears(1)}))
        ' An expiration date already past is refused even though the status is left at its
        ' default.
        Assert.ThrowsAny(Of Exception)(Function() proxy.ValidateLicense(New CLS_LicenseInfo With {.SerialKey = SerialKey, .ExpirationDate = Date.Now.AddDays(-1)}))
        ' A Demo licence type is refused.
        Assert.ThrowsAny(Of Exception)(Function() proxy.ValidateLicense(New CLS_LicenseInfo With {.SerialKey = SerialKey, .LicenseType = CLS_LicenseInfo.eType.Demo}))
        ' Only a licence whose expiration date is still ahead, with the other fields at their
        ' defaults, passes.
        Assert.True(proxy.ValidateLicense(New CLS_LicenseInfo With {.SerialKey = SerialKey, .ExpirationDate = Date.Now.AddDays(1)}))
    End Sub

    <Fact>
    Public Sub DbMinetraWS_SavesAndReadsBackALicenceAndItsConnection()
        ' A new serial per run keeps this licence apart from any saved earlier.
        Dim serial As String = "DBWS-" & Guid.NewGuid().ToString("N").Substring(0, 8)
        Using service As New DbWs.Service()
            Dim id As Integer = service.SaveLicence(New DbWs.CLS_LicenseInfo With {.SerialKey = serial, .MaximumProjects = 3})
            Assert.True(id > 0)
            ' Saved again, the same licence keeps its id.
            Assert.Equal(id, service.SaveLicence(New DbWs.CLS_LicenseInfo With {.SerialKey = serial, .MaximumProjects = 5}))

            ' Before SaveDbMinetraConnection runs, there is no connection for the serial.
            Assert.Null(service.GetDbMinetraConnection(serial))
            ' The server is given in SQL Server's "host,port" form and is read back unchanged.
            Assert.True(service.SaveDbMinetraConnection(serial, id, New DbWs.CLS_SQLConnectionInfo With {.Server = "127.0.0.1,14330", .UserName = "sa", .Password = "pw", .Database = "RalriRaBase"}) > 0)
            Dim connection As DbWs.CLS_SQLConnectionInfo = service.GetDbMinetraConnection(serial)
            Assert.Equal("127.0.0.1,14330", connection.Server)
            Assert.Equal("RalriRaBase", connection.Database)
        End Using
    End Sub

    <Fact>
    Public Sub ProductsService_GivesTheProductsAndAnInstallationsFiles()
        Using service As New Products.Service()
            ' The authentication header is set once on the client and sent with each call below.
            service.AuthSoapHdValue = New Products.AuthSoapHd With {.UserName = "user", .Password = "password"}
            Dim list As Products.CLS_ProductoInfo() = service.GetProductos(SerialKey, 1)
            ' Single() also fails if Welcome is listed more than once.
            Dim welcome As Products.CLS_ProductoInfo = list.Single(Function(p) p.Nombre = "Welcome")
            Assert.Equal("1.1.0.0", welcome.Version)

            Dim installation As Products.CLS_InstalacionInfo = service.GetInstalacion("Welcome", "1.1.0.0")
            ' File names are compared in the order the installation lists them.
            Assert.Equal({"Welcome.exe", "Welcome.Resources.dll"}, installation.Archivos.Select(Function(a) a.Nombre).ToArray())
            Assert.Equal(2, installation.Reglas.Length)
            Using client As New WebClient()
                ' The package is fetched from the URL the service returns. Its first two bytes,
                ' "PK", start a ZIP archive.
                Dim package As Byte() = client.DownloadData(installation.URLDescarga)
                Assert.Equal(AscW("P"c), CInt(package(0)))
                Assert.Equal(AscW("K"c), CInt(package(1)))
            End Using
            ' An unknown version gives Nothing rather than an exception.
            Assert.Null(service.GetInstalacion("Welcome", "9.9.9"))
        End Using
    End Sub

    <Fact>
    Public Sub EscribeXmlClient_WritesADataSetAsReportXml_ThenFindsIt()
        ' A fresh report name, so ExisteRPT is False before the write.
        Dim name As String = "rpt" & Guid.NewGuid().ToString("N").Substring(0, 8)
        Dim data As New DataSet("Reporte")
        Dim table As DataTable = data.Tables.Add("Fila")
        table.Columns.Add("Nombre", GetType(String))
        table.Rows.Add("uno")
        Using client As New EscribeXmlClient()
            Assert.False(client.ExisteRPT(name))
            Assert.True(client.EscribeXML(data, name))
            Assert.True(client.ExisteRPT(name))
        End Using
    End Sub

    <Fact>
    Public Sub StatisticalService_KeepsAProductCheck_AndGivesItsLastVerification()
        ' Mono's WCF client has no WS message security, so the binding sends without it.
        Dim product As String = "prod" & Guid.NewGuid().ToString("N").Substring(0, 8)
        ' The endpoint is given in code rather than taken from configuration.
        Dim address As New ServiceModel.EndpointAddress("http://127.0.0.1:18080/StatisticalService/Service.svc")
        Using client As New Statistical.ServiceClient(New ServiceModel.WSHttpBinding(ServiceModel.SecurityMode.None), address)
            ' A product with no check yet gives Date.MinValue.
            Assert.Equal(Date.MinValue, client.GetLastProductVerification(product, "h1"))
            ' A fixed timestamp, compared for exact equality after the round trip.
            Dim checkedAt As New Date(2026, 5, 4, 3, 2, 1)
            Assert.True(client.SubmitCheck(New Statistical.CLS_ProductCheck_Info With {.Producto = product, .Hash = "h1", .FechaVerificacion = checkedAt}) > 0)
            Assert.Equal(checkedAt, client.GetLastProductVerification(product, "h1"))
            ' Verification is kept per product and hash, so h2 has none even though h1 does.
            Assert.Equal(Date.MinValue, client.GetLastProductVerification(product, "h2"))
        End Using
    End Sub

End Class
