' Stand-in for the SOAP web services that the suite calls (licence services, DbMinetraWS,
' ProductsService, the EscribeXML report service, and the WCF services StatisticalService,
' GuardataService and MinetraConfig): one HttpListener on 127.0.0.1, one path per
' service. Arguments: [port (default 18080)] [data folder (default ./data next to the program)].
Imports System.IO
Imports System.Net
Imports System.Threading

Namespace WebServicesStandIn

    Public Module Program

        Public Function Main(ByVal args() As String) As Integer
            Dim port As Integer = 18080
            If args.Length > 0 Then port = Integer.Parse(args(0))
            Dim dataFolder As String = If(args.Length > 1, args(1), Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data"))
            Directory.CreateDirectory(dataFolder)

            Dim baseUrl As String = String.Format("http://127.0.0.1:{0}/", port)
            Dim services As New Dictionary(Of String, ISoapService)(StringComparer.OrdinalIgnoreCase)
            Dim refusing As New LicenseServiceRefusal()
            services("/MinetraLicenseService/Service.asmx") = refusing
            services("/LicenseService/Service.asmx") = refusing
            services("/LicenseService2012/Service.asmx") = refusing
            Dim dbMinetra As New DbMinetraStore(Path.Combine(dataFolder, "DbMinetraWS"))
            services("/DbMinetraWS/Service.asmx") = dbMinetra
            services("/CoreFoundation_DbMinetraWS_Comm/CoreFoundation_DbMinetraWS_Server.asmx") = dbMinetra
            Dim products As New ProductsCatalog(Path.Combine(dataFolder, "ProductsService"), baseUrl & "ProductsService/packages/")
            services("/ProductsService/Service.asmx") = products
            services("/WS_EscribeXML/Service1.asmx") = New ReportXmlService(Path.Combine(dataFolder, "Reports"))
            Dim wcfServices As New Dictionary(Of String, ISoapService)(StringComparer.OrdinalIgnoreCase)
            wcfServices("/StatisticalService/Service.svc") = New StatisticsStore(Path.Combine(dataFolder, "StatisticalService"))
            wcfServices("/GuardataService/Service.svc") = New GuardataConnection(Path.Combine(dataFolder, "GuardataService"))
            wcfServices("/MinetraConfig/Service.svc") = New MailSettings(Path.Combine(dataFolder, "MinetraConfig"))

            Dim listener As New HttpListener()
            listener.Prefixes.Add(baseUrl)
            listener.Start()
            Console.WriteLine("web-service stand-in listening on {0} (data: {1})", baseUrl, dataFolder)
            While True
                Dim context As HttpListenerContext = listener.GetContext()
                ThreadPool.QueueUserWorkItem(Sub() Handle(context, services, wcfServices, products))
            End While
            Return 0
        End Function

        Private Sub Handle(ByVal context As HttpListenerContext, ByVal services As Dictionary(Of String, ISoapService), ByVal wcfServices As Dictionary(Of String, ISoapService), ByVal products As ProductsCatalog)
            Try
                Dim path As String = context.Request.Url.AbsolutePath
                Dim service As ISoapService = Nothing
                If context.Request.HttpMethod = "POST" AndAlso services.TryGetValue(path, service) Then
                    Soap.Answer(context, service)
                ElseIf context.Request.HttpMethod = "POST" AndAlso wcfServices.TryGetValue(path, service) Then
                    Wcf.Answer(context, service)
                ElseIf context.Request.HttpMethod = "GET" AndAlso path.StartsWith("/ProductsService/packages/", StringComparison.OrdinalIgnoreCase) Then
                    products.SendPackage(context, Uri.UnescapeDataString(path.Substring("/ProductsService/packages/".Length)))
                Else
                    context.Response.StatusCode = 404
                    context.Response.Close()
                End If
            Catch ex As Exception
                Console.Error.WriteLine(ex)
                Try
                    context.Response.StatusCode = 500
                    context.Response.Close()
                Catch
                End Try
            End Try
        End Sub

    End Module

End Namespace
