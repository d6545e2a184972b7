Option Strict Off
Option Explicit On

Imports System.Configuration
Imports LORVAVEX.MINETRA.CoreFoundation.CHK_NET.EntityObjects
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects.InternalBooks

Namespace Chk_Net.BusinessLayer

    ''' <summary>
    ''' The one way the programs reach the licence service: it builds the SOAP proxy of the active
    ''' service (License and Satellite: MinetraLicenseService; CNCLic: MinetraMxLicenseService),
    ''' sets its AuthSoapHd header and web proxy, and turns the service's types into the CHK_NET
    ''' entities. Errors of the service reach the caller as exceptions.
    ''' </summary>
    Public Class CLS_LicenseServiceProxy

        Public Enum eActiveService
            License = 0
            Satellite = 1
            CNCLic = 2
        End Enum

        Public Property ActiveService As eActiveService = eActiveService.License

        ''' <summary>
        ''' Web proxy for the calls; Nothing uses the system default.
        ''' </summary>
        Public Property Proxy As System.Net.WebProxy

        Public Sub New()
        End Sub

        ''' <summary>
        ''' The SOAP proxy of the active service with the header credentials (appSettings
        ''' WebServiceAuthUser / WebServiceAuthPassword) and the web proxy set.
        ''' </summary>
        Private Function CreateService() As System.Web.Services.Protocols.SoapHttpClientProtocol
            Dim user As String = If(ConfigurationManager.AppSettings("WebServiceAuthUser"), String.Empty)
            Dim password As String = If(ConfigurationManager.AppSettings("WebServiceAuthPassword"), String.Empty)
            Dim service As System.Web.Services.Protocols.SoapHttpClientProtocol
            If Me.ActiveService = eActiveService.CNCLic Then
                Dim mx As New MinetraMxLicenseService.Service
                mx.AuthSoapHdValue = New MinetraMxLicenseService.AuthSoapHd With {.UserName = user, .Password = password}
                service = mx
            Else
                Dim lic As New MinetraLicenseService.Service
                lic.AuthSoapHdValue = New MinetraLicenseService.AuthSoapHd With {.UserName = user, .Password = password}
                service = lic
            End If
            If Me.Proxy IsNot Nothing Then
                service.Proxy = Me.Proxy
            End If
            Return service
        End Function

        ''' <summary>
        ''' Checks that the active service answers and returns which one it is. Throws when the
        ''' service cannot be reached.
        ''' </summary>
        Public Function LicenseServiceActive() As eActiveService
            Dim service As Object = Me.CreateService()
            Using CType(service, IDisposable)
                service.HelloWorld()
            End Using
            Return Me.ActiveService
        End Function

        ''' <summary>
        ''' The licence of a serial key, or Nothing when the service knows none.
        ''' </summary>
        Public Function GetLicense(ByVal SerialKey As String) As CLS_LicenseInfo
            Dim service As Object = Me.CreateService()
            Using CType(service, IDisposable)
                Dim result As Object = service.GetLicense(SerialKey)
                If result Is Nothing Then Return Nothing
                Return New CLS_LicenseInfo With {
                    .Id = result.Id,
                    .SerialKey = If(result.SerialKey, String.Empty),
                    .ClientId = result.ClientId,
                    .CreationDate = result.CreationDate,
                    .ExpirationDate = result.ExpirationDate,
                    .MaximumProjects = result.MaximumProjects,
                    .MaximumUsers = result.MaximumUsers,
                    .Status = CType(CInt(result.Status), CLS_LicenseInfo.eStatus),
                    .VerificationDate = result.VerificationDate,
                    .LicenseType = CType(CInt(result.LicenseType), CLS_LicenseInfo.eType),
                    .LicenseKey = If(result.LicenseKey, String.Empty),
                    .Initial = result.HasNeverBeenUsed,
                    .SecurityCode = If(result.SecurityCode, String.Empty),
                    .Email = If(result.Email, String.Empty),
                    .SecretQuestion = If(result.SecretQuestion, String.Empty),
                    .SecretAnswer = If(result.SecretAnswer, String.Empty),
                    .IsLibrary = result.IsLibrary,
                    .LibraryName = If(result.LibraryName, String.Empty),
                    .Comment = If(result.Comment, String.Empty),
                    .IsMaster = result.IsMaster,
                    .ClientType = CType(CInt(result.ClientType), CLS_ClientInfo.eClientType)}
            End Using
        End Function

        ''' <summary>
        ''' True only for a licence that the service gave (a serial key), that is active, and whose
        ''' expiration date has not passed (a definitive licence may carry no date). Otherwise it
        ''' throws with the reason, which the licence dialog shows.
        ''' </summary>
        Public Function ValidateLicense(ByVal LicenseInfo As CLS_LicenseInfo) As Boolean
            If LicenseInfo Is Nothing OrElse String.IsNullOrWhiteSpace(LicenseInfo.SerialKey) Then
                Throw New Exception("Licença Invalida.")
            End If
            If LicenseInfo.Status <> CLS_LicenseInfo.eStatus.Active Then
                Throw New Exception("A Licença expirou.")
            End If
            Dim noDate As Boolean = Date.Compare(LicenseInfo.ExpirationDate, Date.MinValue) = 0
            If (noDate AndAlso LicenseInfo.LicenseType <> CLS_LicenseInfo.eType.Definitive) OrElse
               (Not noDate AndAlso LicenseInfo.ExpirationDate.Date < Date.Now.Date) Then
                Throw New Exception("A Licença expirou.")
            End If
            Return True
        End Function

        ''' <summary>
        ''' The service's text about the licence's expiry; "DISABLED" in it marks the licence off.
        ''' </summary>
        Public Function VerifyLicenseExpiration(ByVal SerialKey As String) As String
            Dim service As Object = Me.CreateService()
            Using CType(service, IDisposable)
                Return service.VerifyLicenseExpiration(SerialKey)
            End Using
        End Function

        ''' <summary>
        ''' An add-on's serial key has no expiry operation of its own: its serial-key record tells
        ''' it. "DISABLED" when the service knows no such key, the key is inactive or has expired.
        ''' </summary>
        Public Function VerifyLicenseExpiration(ByVal ProgramCode As String, ByVal SerialKey As String) As String
            Dim info As CLS_SatelliteSerialKeyInfo = Me.GetSatelliteSerialKey(ProgramCode, SerialKey)
            If info Is Nothing OrElse Not info.IsActive OrElse info.ExpirationDate.Date < Date.Now.Date Then
                Return "DISABLED"
            End If
            Return String.Empty
        End Function

        ''' <summary>
        ''' Tells the service the product version the project runs; True when it took it.
        ''' </summary>
        Public Function UpdateProjectVersion(ByVal ProjectId As Integer, ByVal ProductVersion As String) As Boolean
            Dim service As Object = Me.CreateService()
            Using CType(service, IDisposable)
                Return service.UpdateProjectVersion(ProjectId, ProductVersion)
            End Using
        End Function

        ''' <summary>
        ''' Saves the data-access security code of a licence (with its e-mail and secret question
        ''' and answer); the service's answer.
        ''' </summary>
        Public Function SaveSecurityInfo(ByVal LicenseId As Integer, ByVal SecurityCode As String, ByVal Email As String, ByVal SecretQuestion As String, ByVal SecretAnswer As String) As Boolean
            Dim service As Object = Me.CreateService()
            Using CType(service, IDisposable)
                Return service.SaveSecurityInfo(LicenseId, SecurityCode, Email, SecretQuestion, SecretAnswer)
            End Using
        End Function

        Public Function GetSatelliteSerialKey(ByVal ProgramCode As String, ByVal SerialKey As String) As CLS_SatelliteSerialKeyInfo
            Dim service As Object = Me.CreateService()
            Using CType(service, IDisposable)
                Dim result As Object = service.GetSatelliteSerialKey(ProgramCode, SerialKey)
                If result Is Nothing Then Return Nothing
                Return New CLS_SatelliteSerialKeyInfo With {
                    .ProgramCode = result.ProgramCode,
                    .SerialKey = result.SerialKey,
                    .CreationDate = result.CreationDate,
                    .IsActive = result.IsActive,
                    .ExpirationDate = result.ExpirationDate,
                    .SaleCode = result.SaleCode,
                    .SaleQuantity = result.SaleQuantity}
            End Using
        End Function

        Public Function CanCreateNewProject(ByVal SerialKey As String) As Boolean
            Dim service As Object = Me.CreateService()
            Using CType(service, IDisposable)
                Return service.CanCreateNewProject(SerialKey)
            End Using
        End Function

        ''' <summary>
        ''' The projects of a licence; an empty list when it has none.
        ''' </summary>
        Public Function GetProjects(ByVal SerialKey As String) As List(Of CLS_ProjectInfo)
            Dim list As New List(Of CLS_ProjectInfo)
            Dim service As Object = Me.CreateService()
            Using CType(service, IDisposable)
                Dim result As Object = service.GetProjects(SerialKey)
                If result IsNot Nothing Then
                    For Each item As Object In result
                        list.Add(ToProjectInfo(item))
                    Next
                End If
            End Using
            Return list
        End Function

        ''' <summary>
        ''' Registers a new project under its licence; the id the service gave it, 0 when it refused.
        ''' </summary>
        Public Function CreateProject(ByVal ProjectInfo As CLS_ProjectInfo) As Integer
            Dim service As Object = Me.CreateService()
            Using CType(service, IDisposable)
                Dim item As Object = Activator.CreateInstance(service.GetType().GetMethod("CreateProject").GetParameters()(0).ParameterType)
                item.Id = ProjectInfo.Id
                item.ClientId = ProjectInfo.ClientId
                item.PasswordServer = ProjectInfo.PasswordServer
                item.EstuderServer = ProjectInfo.EstuderServer
                item.EbookServer = ProjectInfo.EbookServer
                item.PasswordDatabase = ProjectInfo.PasswordDatabase
                item.EstuderDatabsase = ProjectInfo.EstuderDatabase
                item.EbookDatabase = ProjectInfo.EbookDatabase
                item.PasswordUser = ProjectInfo.PasswordUser
                item.EstuderUser = ProjectInfo.EstuderUser
                item.EbookUser = ProjectInfo.EbookUser
                item.PasswordPassword = ProjectInfo.PasswordPassword
                item.EstuderPassword = ProjectInfo.EstuderPassword
                item.EbookPassword = ProjectInfo.EbookPassword
                item.ConfigurationName = ProjectInfo.ConfigurationName
                item.CreationDate = ProjectInfo.CreationDate
                item.LicenseId = ProjectInfo.IdSerial
                item.Comment = ProjectInfo.Comment
                item.ProjectCode = ProjectInfo.ProjectKey
                item.LibraryCategory = ProjectInfo.LibraryCategory
                item.LibraryPrice = ProjectInfo.LibraryPrice
                item.LibraryName = ProjectInfo.LibraryName
                item.ProductVersion = ProjectInfo.Exe_Version
                item.LicenseObjectId = ProjectInfo.LicenseObjectId
                item.SerialKey = ProjectInfo.LicenseSerial
                Return service.CreateProject(item)
            End Using
        End Function

        Public Function GetProject(ByVal ProjectId As Integer) As CLS_ProjectInfo
            Dim service As Object = Me.CreateService()
            Using CType(service, IDisposable)
                Return ToProjectInfo(service.GetProject(ProjectId))
            End Using
        End Function

        Public Function DeleteProject(ByVal ProjectInfo As CLS_ProjectInfo) As Boolean
            Dim service As Object = Me.CreateService()
            Using CType(service, IDisposable)
                Return service.DeleteProject(ProjectInfo.Id)
            End Using
        End Function

        ''' <summary>
        ''' The default database server for new projects, or Nothing when the service gives none.
        ''' </summary>
        Public Function GetMinetraConnectionInfo() As CLS_DatabaseConnectionInfo
            Dim service As Object = Me.CreateService()
            Using CType(service, IDisposable)
                Dim result As Object = service.GetMinetraConnectionInfo()
                If result Is Nothing Then Return Nothing
                Return New CLS_DatabaseConnectionInfo With {
                    .Server = If(result.Server, String.Empty),
                    .UserName = If(result.UserName, String.Empty),
                    .Password = If(result.Password, String.Empty)}
            End Using
        End Function

        Public Function RegisterSatellite(ByVal ProjectId As Decimal, ByVal ProgramCode As String) As Long
            Dim service As Object = Me.CreateService()
            Using CType(service, IDisposable)
                Return service.RegisterSatellite(ProjectId, ProgramCode)
            End Using
        End Function

        ''' <summary>Removes an add-on from the project's record in the service; True when it took it.</summary>
        Public Function UnregisterSatellite(ByVal ProjectId As Decimal, ByVal ProgramCode As String) As Boolean
            Dim service As Object = Me.CreateService()
            Using CType(service, IDisposable)
                Return service.UnregisterSatellite(ProjectId, ProgramCode)
            End Using
        End Function

        Public Function RegisterSatelliteSerialKey(ByVal ProjectId As Integer, ByVal ProgramCode As String, ByVal SerialKey As String) As Boolean
            Dim service As Object = Me.CreateService()
            Using CType(service, IDisposable)
                Return service.RegisterSatelliteSerialKey(ProjectId, ProgramCode, SerialKey)
            End Using
        End Function

        ''' <summary>
        ''' Empty or Nothing when the key may be registered; otherwise the reason it may not.
        ''' </summary>
        Public Function SatelliteSerialIsValidForRegister(ByVal ProgramCode As String, ByVal SerialKey As String) As String
            Dim service As Object = Me.CreateService()
            Using CType(service, IDisposable)
                Return service.SatelliteSerialIsValidForRegister(ProgramCode, SerialKey)
            End Using
        End Function

        Private Shared Function ToProjectInfo(ByVal item As Object) As CLS_ProjectInfo
            If item Is Nothing Then Return Nothing
            Return New CLS_ProjectInfo With {
                .Id = item.Id,
                .ClientId = item.ClientId,
                .PasswordServer = If(item.PasswordServer, String.Empty),
                .EstuderServer = If(item.EstuderServer, String.Empty),
                .EbookServer = If(item.EbookServer, String.Empty),
                .PasswordDatabase = If(item.PasswordDatabase, String.Empty),
                .EstuderDatabase = If(item.EstuderDatabsase, String.Empty),
                .EbookDatabase = If(item.EbookDatabase, String.Empty),
                .PasswordUser = If(item.PasswordUser, String.Empty),
                .EstuderUser = If(item.EstuderUser, String.Empty),
                .EbookUser = If(item.EbookUser, String.Empty),
                .PasswordPassword = If(item.PasswordPassword, String.Empty),
                .EstuderPassword = If(item.EstuderPassword, String.Empty),
                .EbookPassword = If(item.EbookPassword, String.Empty),
                .ConfigurationName = If(item.ConfigurationName, String.Empty),
                .CreationDate = item.CreationDate,
                .Comment = If(item.Comment, String.Empty),
                .ProjectKey = If(item.ProjectCode, String.Empty),
                .ProjectCode = If(item.ProjectCode, String.Empty),
                .LibraryCategory = item.LibraryCategory,
                .LibraryPrice = item.LibraryPrice,
                .LibraryName = If(item.LibraryName, String.Empty),
                .Exe_Version = item.ProductVersion,
                .LicenseObjectId = If(item.LicenseObjectId, String.Empty),
                .LicenseSerial = If(item.SerialKey, String.Empty)}
        End Function

    End Class

End Namespace
