Imports LORVAVEX.EVRERA
Imports LORVAVEX.MINETRA.CoreFoundation.DbMinetraWS
Imports LORVAVEX.EVRERA.BusinessLayer
Imports LORVAVEX.EVRERA.Components
Imports LORVAVEX.EVRERA.DataAccess.EntityObjects
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.IO

Namespace Corp.BusinessLayer
    ''' <summary>
    ''' Obtains the Minetra database connection settings from the corporate SOAP web service, keyed
    ''' by license serial, and stores them in the global corporate configuration.
    ''' </summary>
    Public Class CLS_MinetraCorpWebService_BAL

        Private ReadOnly endPointAddress As String = My.MySettings.Default.MinetraCorpWebService_Url
        ''' <summary>
        ''' Relies on endPointAddress being initialized first; instance field initializers run in
        ''' declaration order, so moving this line above it would build the client before the
        ''' address is set.
        ''' </summary>
        Private ReadOnly WsMinetraCorpWebService As New CLS_WebService.SOAP(Me.endPointAddress)
        ''' <summary>
        ''' Header credentials are encrypted once per instance and sent as the Username and Password
        ''' header values.
        ''' </summary>
        Private ReadOnly AuthHeaderUsername As String = CLS_AES.Encrypt("YOUR_WS_USERNAME")
        Private ReadOnly AuthHeaderPassword As String = CLS_AES.Encrypt("YOUR_WS_PASSWORD")

        ''' <summary>
        ''' Returns True without network access when a database name is already configured, either
        ''' in memory or after rereading the stored configuration. Otherwise it asks the web
        ''' service, copies server, user, password and database into the configuration, loads the
        ''' schema and saves, so later calls take the fast path; False only when the service returns
        ''' no settings, and service errors propagate.
        ''' </summary>
        Public Shared Function HasConnectionDbMinetra() As Boolean
            If [GLOBAL].CONFIG_CORP Is Nothing OrElse [GLOBAL].CONFIG_CORP.DbRalriRaBase.Trim = String.Empty Then
                ' Replaces whatever configuration object was there with a fresh one read from
                ' storage.
                [GLOBAL].CONFIG_CORP = New CLS_ConfigCorp(String.Empty)
                [GLOBAL].CONFIG_CORP.Read()
                If [GLOBAL].CONFIG_CORP IsNot Nothing Then
                    If [GLOBAL].CONFIG_CORP.DbRalriRaBase.Trim <> String.Empty Then
                        Return True
                    End If
                End If
                Dim ws As New CLS_MinetraCorpWebService_BAL
                Dim connection As CLS_SQLConnectionInfo = ws.GetDbMinetraConnection()
                If connection IsNot Nothing Then
                    [GLOBAL].CONFIG_CORP.DbMinetraServer = connection.Server
                    [GLOBAL].CONFIG_CORP.DbMinetraUser = connection.UserName
                    [GLOBAL].CONFIG_CORP.DbMinetraPassword = connection.Password
                    [GLOBAL].CONFIG_CORP.DbRalriRaBase = connection.Database
                    [GLOBAL].CONFIG_CORP.LoadXMLSchema()
                    [GLOBAL].CONFIG_CORP.Save()
                    Return True
                Else
                    Return False
                End If
            End If
            Return True
        End Function

        ''' <summary>
        ''' Parses the SOAP response text as a DataSet and takes the four connection values from the
        ''' first row of its ConfigCorp table; an empty response or a missing or empty table gives
        ''' Nothing.
        ''' </summary>
        Public Function GetDbMinetraConnection() As CLS_SQLConnectionInfo
            Try
                Dim licenseSerial As String = [GLOBAL].CONFIG.LicenseSerial
                Dim request As New CLS_WebService.SOAP.WsRequestInfo

                With request
                    .SoapAction = "GetDbMinetraConnection"
                    .MethodName = "GetDbMinetraConnection"
                    .Params = New Dictionary(Of String, String)
                    .Params.Add("_strLicenseSerial", licenseSerial)

                    .HeaderName = "AuthHeader"
                    .HeaderParams = New Dictionary(Of String, String)
                    .HeaderParams.Add("Username", Me.AuthHeaderUsername)
                    .HeaderParams.Add("Password", Me.AuthHeaderPassword)
                End With
                Dim response As CLS_WebService.SOAP.WsResponseInfo = Me.WsMinetraCorpWebService.Invoke(request)
                If response IsNot Nothing AndAlso Not String.IsNullOrWhiteSpace(response.ResponseString) Then
                    ' Error details are examined only when some response text came back; a blank
                    ' response yields Nothing.
                    If response.ResponseExceptionInfo IsNot Nothing Then
                        Throw New Exception(String.Format("Excepcion lada en la peticion. Status HTTP #{0}: {1}", response.ResponseExceptionInfo.Status, response.ResponseExceptionInfo.Message))
                    End If
                    Using dt As New DataSet
                        Using reader As New StringReader(response.ResponseString)
                            dt.ReadXml(reader)
                        End Using
                        If dt IsNot Nothing AndAlso dt.Tables.Contains("ConfigCorp") AndAlso dt.Tables("ConfigCorp").Rows.Count > 0 Then
                            Return New CLS_SQLConnectionInfo With { _
                                .Server = dt.Tables("ConfigCorp").Rows(0)("DbMinetraServer").ToString, _
                                .UserName = dt.Tables("ConfigCorp").Rows(0)("DbMinetraUser").ToString, _
                                .Password = dt.Tables("ConfigCorp").Rows(0)("DbMinetraPassword").ToString, _
                                .Database = dt.Tables("ConfigCorp").Rows(0)("DbRalriRaBase").ToString _
                            }
                        End If
                    End Using
                End If
                Return Nothing
            Catch ex As Exception
                ' All failures, including the HTTP one above, surface with this message and the
                ' original text appended.
                Throw New Exception(String.Format("No fue posible obtener la información de configuración de la conexión a la base de datos de Minetra.{0}", ex.Message))
            End Try
        End Function

    End Class
End Namespace
