Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace LicenseService2012
    
    ''' <summary>
    ''' Client proxy for the licensing SOAP service. Each operation comes in three parts: a blocking
    ''' function that calls Invoke, two Async overloads that call InvokeAsync, and a private
    ''' callback that raises the matching Completed event. The sync function and both Async
    ''' overloads must stay in step, because they share the operation name, argument order and
    ''' argument count.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="ServiceSoap", [Namespace]:="http://tempuri.org/")>  _
    Public Class Service
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Backing store for the authentication header. Every operation in this class carries
        ''' SoapHeaderAttribute naming AuthSoapHdValue, so whatever this field holds when a call
        ''' starts goes out with that request.
        ''' </summary>
        Private AuthSoapHdValueField As AuthSoapHd
        
        ''' <summary>
        ''' The callback delegates for the operations below are created on the first Async call of
        ''' each operation and then reused. A Nothing value only means that operation has not been
        ''' called asynchronously yet.
        ''' </summary>
        Private HelloWorldOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Becomes a delegate to OnGetLicenseOwnerOperationCompleted on the first
        ''' GetLicenseOwnerAsync call. The blocking GetLicenseOwner never reads it.
        ''' </summary>
        Private GetLicenseOwnerOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Cached callback for CreateProjectAsync. It points at OnCreateProjectOperationCompleted,
        ''' which turns the finished call into a CreateProjectCompleted event.
        ''' </summary>
        Private CreateProjectOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Set by UpdateProjectVersionAsync and passed to every later InvokeAsync for that
        ''' operation, so all of its completions go through one callback.
        ''' </summary>
        Private UpdateProjectVersionOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Delegate for GetProjectsAsync. The callback it wraps raises GetProjectsCompleted, whose
        ''' result is a CLS_ProjectInfo array.
        ''' </summary>
        Private GetProjectsOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Filled in by GetLicenseAsync with the address of OnGetLicenseOperationCompleted, and
        ''' kept for the life of this proxy.
        ''' </summary>
        Private GetLicenseOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback slot for CanCreateNewProjectAsync. Each instance holds its own, so two proxies
        ''' never share completion routing.
        ''' </summary>
        Private CanCreateNewProjectOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Holds the VerifyLicenseExpiration completion delegate once the Async form has been used
        ''' on this instance. It stays Nothing if only the blocking call is used.
        ''' </summary>
        Private VerifyLicenseExpirationOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback for SaveSecurityInfoAsync. Its completions carry the Boolean answer to the
        ''' five-value request.
        ''' </summary>
        Private SaveSecurityInfoOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' The delegate reused by every RecoverSecurityCodeAsync call on this instance, whatever
        ''' LicenseId each call sends.
        ''' </summary>
        Private RecoverSecurityCodeOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Completion delegate for GetMinetraConnectionInfoAsync, the argument-free call that
        ''' returns CLS_ServerInfo.
        ''' </summary>
        Private GetMinetraConnectionInfoOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Set on the first GetDatabaseUseAsync call. It routes every later completion to
        ''' OnGetDatabaseUseOperationCompleted.
        ''' </summary>
        Private GetDatabaseUseOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Completion delegate for DeleteProjectAsync. Through it the Boolean result reaches
        ''' DeleteProjectCompleted handlers.
        ''' </summary>
        Private DeleteProjectOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback cache for GetProjectAsync, the lookup of a single project by Integer id.
        ''' </summary>
        Private GetProjectOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Routes GetProjectByCodeAsync completions. The two-string request itself is built in the
        ''' Async method, not here.
        ''' </summary>
        Private GetProjectByCodeOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Delegate for LoadBlacklistAsync, which sends an empty argument array.
        ''' </summary>
        Private LoadBlacklistOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Delegate for LoadBlacklistIndividualAsync. It is kept apart from the LoadBlacklist
        ''' delegate so that each operation raises its own event.
        ''' </summary>
        Private LoadBlacklistIndividualOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Completion delegate for ExistsRFCAsync. It stays Nothing until that method first runs.
        ''' </summary>
        Private ExistsRFCOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Completion delegate for ListasRFCAsync, whose event carries a String array.
        ''' </summary>
        Private ListasRFCOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Set by CreateDemoLicenseAsync to OnCreateDemoLicenseOperationCompleted, and reused on
        ''' every later call.
        ''' </summary>
        Private CreateDemoLicenseOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback for GetSatelliteSerialKeyAsync, whose arguments go out as ProgramCode and then
        ''' SerialKey.
        ''' </summary>
        Private GetSatelliteSerialKeyOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback for RegisterSatelliteAsync, the Decimal-id registration that returns a Long.
        ''' </summary>
        Private RegisterSatelliteOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback for UnregisterSatelliteAsync. It is shared by every call regardless of which
        ''' ProjectId was sent.
        ''' </summary>
        Private UnregisterSatelliteOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback for SatelliteSerialIsValidForRegisterAsync. Its String result reaches handlers
        ''' only through the event args.
        ''' </summary>
        Private SatelliteSerialIsValidForRegisterOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback for RegisterSatelliteSerialKeyAsync and its three-element argument array.
        ''' </summary>
        Private RegisterSatelliteSerialKeyOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback for GetProjectSerialKeyAsync, whose result is an array even though one id is
        ''' sent.
        ''' </summary>
        Private GetProjectSerialKeyOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback for GetTrainingSatellitesAsync, an argument-free call.
        ''' </summary>
        Private GetTrainingSatellitesOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback for CreateTrainingProjectAsync. It stays Nothing if only the blocking
        ''' CreateTrainingProject is used.
        ''' </summary>
        Private CreateTrainingProjectOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback for GetObtenerVersionAsync, whose result is a DataTable.
        ''' </summary>
        Private GetObtenerVersionOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback for GetVersionByLicenseAndProjectAsync, created on its first use.
        ''' </summary>
        Private GetVersionByLicenseAndProjectOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback for GetObtenerUrlDescargaAsync. It carries a String result back through the
        ''' event.
        ''' </summary>
        Private GetObtenerUrlDescargaOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback for GetFoliosLicenseAsync. It carries an Integer result back through the event.
        ''' </summary>
        Private GetFoliosLicenseOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback for SetFoliosLicenseAsync, the call that sends one CLS_FoliosControlInfo.
        ''' </summary>
        Private SetFoliosLicenseOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback for GetFoliosDescargadosAsync, whose two Integer ids go out in declaration
        ''' order.
        ''' </summary>
        Private GetFoliosDescargadosOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback for SaveInfoCambioCFDI33Async, the single-string request.
        ''' </summary>
        Private SaveInfoCambioCFDI33OperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback for GetTellMeProjectsAsync, whose result is a CLS_ProjectTellMeInfo array.
        ''' </summary>
        Private GetTellMeProjectsOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback for RegisterTellMeAsync. Like the other slots, it belongs to this instance
        ''' alone.
        ''' </summary>
        Private RegisterTellMeOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Records whether UseDefaultCredentials is a deliberate choice. The Url setter changes
        ''' credentials only while this is False, and nothing in this class sets it back to False
        ''' after construction.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        ''' <summary>
        ''' Me.Url below goes through the shadowing Url setter, so even the first assignment runs
        ''' the local-address test on both the old and new addresses. AuthSoapHdValue is still
        ''' Nothing when New returns.
        ''' </summary>
        Public Sub New()
            ' VB requires the base constructor call first, so SoapHttpClientProtocol is fully
            ' built before Url and UseDefaultCredentials are set below.
            MyBase.New
            ' The starting endpoint is read from application settings, so the service address can
            ' change through configuration without touching this class. A Url assigned later
            ' replaces it for this instance only.
            Me.Url = My.MySettings.Default.CHK_NETWinForms_v5_1_0_9_LicenseService2012_Service
            ' If the settings value is not a valid absolute URI, New Uri inside the helper throws,
            ' and the exception escapes from New.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                ' This runs the shadowing UseDefaultCredentials setter, which sets
                ' useDefaultCredentialsSetExplicitly to True. The statement after it must come
                ' second to clear that flag again; otherwise a later move to a non-local address
                ' would keep default credentials.
                Me.UseDefaultCredentials = true
                ' The constructor enabled credentials, not the caller, so the flag stays false. A
                ' later move to a non-local address may then undo the setting automatically.
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' For a non-local starting address, the flag is marked explicit so the Url setter
                ' never changes credentials for the life of this instance.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Assign the header before calling any operation. The property is read at send time, so a
        ''' change affects only requests started afterwards.
        ''' </summary>
        Public Property AuthSoapHdValue() As AuthSoapHd
            Get
                ' Returns the stored reference itself, so changes made to the returned AuthSoapHd
                ' show up in every request sent afterwards.
                Return Me.AuthSoapHdValueField
            End Get
            Set
                ' Stores the reference without copying it, so one AuthSoapHd given to two proxies
                ' is shared by both. No field of the header is checked here.
                Me.AuthSoapHdValueField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Shadows the base Url so that credentials can be adjusted when the endpoint moves. Code
        ''' holding a reference typed as the base class sets MyBase.Url directly and skips that
        ''' adjustment.
        ''' </summary>
        Public Overloads Property Url() As String
            Get
                ' Reads straight from the base, so this getter and a base-typed reference always
                ' agree on the current address.
                Return MyBase.Url
            End Get
            Set
                ' The old address is tested before MyBase.Url is replaced, because testing
                ' afterwards would compare the new value with itself. AndAlso stops at the first
                ' False, so the new value is parsed only when the first two conditions hold.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' Default credentials are dropped only when three things hold: the old address
                    ' passed the local test, nobody has set UseDefaultCredentials by hand, and the
                    ' new address fails the test. A value the caller set explicitly is never
                    ' overridden here.
                    MyBase.UseDefaultCredentials = false
                End If
                ' Runs in every case, after the credential check. The explicit flag is left as it
                ' was, and no branch here turns default credentials back on when moving to a local
                ' address.
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Shadows the base property so that every caller assignment is recorded in
        ''' useDefaultCredentialsSetExplicitly.
        ''' </summary>
        Public Overloads Property UseDefaultCredentials() As Boolean
            Get
                ' Returns the base value. The explicit flag has no effect on what is read.
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                ' Any assignment, even True or False matching the current value, marks the choice
                ' as explicit. From then on the Url setter leaves credentials alone.
                MyBase.UseDefaultCredentials = value
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        ''' <summary>
        ''' The Completed events are raised from the private callbacks. Each callback checks for
        ''' subscribers when the call finishes, so a handler added after the Async call started
        ''' still receives the result.
        ''' </summary>
        Public Event HelloWorldCompleted As HelloWorldCompletedEventHandler
        
        ''' <summary>
        ''' Carries the CLS_ClientInfo outcome of GetLicenseOwnerAsync. The blocking GetLicenseOwner
        ''' never raises it.
        ''' </summary>
        Public Event GetLicenseOwnerCompleted As GetLicenseOwnerCompletedEventHandler
        
        ''' <summary>
        ''' Raised for a CreateProjectAsync call that has a subscriber when it completes, whether it
        ''' succeeded, failed or was cancelled.
        ''' </summary>
        Public Event CreateProjectCompleted As CreateProjectCompletedEventHandler
        
        ''' <summary>
        ''' Delivers the Boolean outcome of UpdateProjectVersionAsync. Handlers attached only after
        ''' completion miss it.
        ''' </summary>
        Public Event UpdateProjectVersionCompleted As UpdateProjectVersionCompletedEventHandler
        
        ''' <summary>
        ''' Delivers the CLS_ProjectInfo array from GetProjectsAsync.
        ''' </summary>
        Public Event GetProjectsCompleted As GetProjectsCompletedEventHandler
        
        ''' <summary>
        ''' Delivers the CLS_LicenseInfo from GetLicenseAsync, or the error that stopped it.
        ''' </summary>
        Public Event GetLicenseCompleted As GetLicenseCompletedEventHandler
        
        ''' <summary>
        ''' Delivers the Boolean answer of CanCreateNewProjectAsync.
        ''' </summary>
        Public Event CanCreateNewProjectCompleted As CanCreateNewProjectCompletedEventHandler
        
        ''' <summary>
        ''' Delivers the String returned by VerifyLicenseExpirationAsync.
        ''' </summary>
        Public Event VerifyLicenseExpirationCompleted As VerifyLicenseExpirationCompletedEventHandler
        
        ''' <summary>
        ''' Raised after SaveSecurityInfoAsync completes. Its args are built from the same Results
        ''' array the blocking call reads.
        ''' </summary>
        Public Event SaveSecurityInfoCompleted As SaveSecurityInfoCompletedEventHandler
        
        ''' <summary>
        ''' Raised after RecoverSecurityCodeAsync completes.
        ''' </summary>
        Public Event RecoverSecurityCodeCompleted As RecoverSecurityCodeCompletedEventHandler
        
        ''' <summary>
        ''' Delivers the CLS_ServerInfo from GetMinetraConnectionInfoAsync.
        ''' </summary>
        Public Event GetMinetraConnectionInfoCompleted As GetMinetraConnectionInfoCompletedEventHandler
        
        ''' <summary>
        ''' Delivers the Integer from GetDatabaseUseAsync.
        ''' </summary>
        Public Event GetDatabaseUseCompleted As GetDatabaseUseCompletedEventHandler
        
        ''' <summary>
        ''' Delivers the Boolean from DeleteProjectAsync.
        ''' </summary>
        Public Event DeleteProjectCompleted As DeleteProjectCompletedEventHandler
        
        ''' <summary>
        ''' Delivers the CLS_ProjectInfo from GetProjectAsync.
        ''' </summary>
        Public Event GetProjectCompleted As GetProjectCompletedEventHandler
        
        ''' <summary>
        ''' Delivers the CLS_ProjectInfo from GetProjectByCodeAsync.
        ''' </summary>
        Public Event GetProjectByCodeCompleted As GetProjectByCodeCompletedEventHandler
        
        ''' <summary>
        ''' Delivers the Integer from LoadBlacklistAsync.
        ''' </summary>
        Public Event LoadBlacklistCompleted As LoadBlacklistCompletedEventHandler
        
        ''' <summary>
        ''' Delivers the Integer from LoadBlacklistIndividualAsync. It is a separate event from
        ''' LoadBlacklistCompleted even though both results are Integer.
        ''' </summary>
        Public Event LoadBlacklistIndividualCompleted As LoadBlacklistIndividualCompletedEventHandler
        
        ''' <summary>
        ''' Delivers the Integer from ExistsRFCAsync.
        ''' </summary>
        Public Event ExistsRFCCompleted As ExistsRFCCompletedEventHandler
        
        ''' <summary>
        ''' Delivers the String array from ListasRFCAsync.
        ''' </summary>
        Public Event ListasRFCCompleted As ListasRFCCompletedEventHandler
        
        ''' <summary>
        ''' Delivers the CLS_LicenseInfo produced by CreateDemoLicenseAsync.
        ''' </summary>
        Public Event CreateDemoLicenseCompleted As CreateDemoLicenseCompletedEventHandler
        
        ''' <summary>
        ''' Delivers the CLS_SatelliteSerialKeyInfo from GetSatelliteSerialKeyAsync.
        ''' </summary>
        Public Event GetSatelliteSerialKeyCompleted As GetSatelliteSerialKeyCompletedEventHandler
        
        ''' <summary>
        ''' Delivers the Long from RegisterSatelliteAsync.
        ''' </summary>
        Public Event RegisterSatelliteCompleted As RegisterSatelliteCompletedEventHandler
        
        ''' <summary>
        ''' Delivers the Boolean from UnregisterSatelliteAsync.
        ''' </summary>
        Public Event UnregisterSatelliteCompleted As UnregisterSatelliteCompletedEventHandler
        
        ''' <summary>
        ''' Delivers the String from SatelliteSerialIsValidForRegisterAsync.
        ''' </summary>
        Public Event SatelliteSerialIsValidForRegisterCompleted As SatelliteSerialIsValidForRegisterCompletedEventHandler
        
        ''' <summary>
        ''' Delivers the Boolean from RegisterSatelliteSerialKeyAsync.
        ''' </summary>
        Public Event RegisterSatelliteSerialKeyCompleted As RegisterSatelliteSerialKeyCompletedEventHandler
        
        ''' <summary>
        ''' Delivers the CLS_SatelliteSerialKeyInfo array from GetProjectSerialKeyAsync.
        ''' </summary>
        Public Event GetProjectSerialKeyCompleted As GetProjectSerialKeyCompletedEventHandler
        
        ''' <summary>
        ''' Delivers the CLS_SatelliteInfo array from GetTrainingSatellitesAsync.
        ''' </summary>
        Public Event GetTrainingSatellitesCompleted As GetTrainingSatellitesCompletedEventHandler
        
        ''' <summary>
        ''' Delivers the Integer from CreateTrainingProjectAsync.
        ''' </summary>
        Public Event CreateTrainingProjectCompleted As CreateTrainingProjectCompletedEventHandler
        
        ''' <summary>
        ''' Delivers the DataTable from GetObtenerVersionAsync.
        ''' </summary>
        Public Event GetObtenerVersionCompleted As GetObtenerVersionCompletedEventHandler
        
        ''' <summary>
        ''' Delivers the DataTable from GetVersionByLicenseAndProjectAsync.
        ''' </summary>
        Public Event GetVersionByLicenseAndProjectCompleted As GetVersionByLicenseAndProjectCompletedEventHandler
        
        ''' <summary>
        ''' Delivers the String from GetObtenerUrlDescargaAsync.
        ''' </summary>
        Public Event GetObtenerUrlDescargaCompleted As GetObtenerUrlDescargaCompletedEventHandler
        
        ''' <summary>
        ''' Delivers the Integer from GetFoliosLicenseAsync.
        ''' </summary>
        Public Event GetFoliosLicenseCompleted As GetFoliosLicenseCompletedEventHandler
        
        ''' <summary>
        ''' Delivers the String from SetFoliosLicenseAsync.
        ''' </summary>
        Public Event SetFoliosLicenseCompleted As SetFoliosLicenseCompletedEventHandler
        
        ''' <summary>
        ''' Delivers the DataTable from GetFoliosDescargadosAsync.
        ''' </summary>
        Public Event GetFoliosDescargadosCompleted As GetFoliosDescargadosCompletedEventHandler
        
        ''' <summary>
        ''' Delivers the Integer from SaveInfoCambioCFDI33Async.
        ''' </summary>
        Public Event SaveInfoCambioCFDI33Completed As SaveInfoCambioCFDI33CompletedEventHandler
        
        ''' <summary>
        ''' Delivers the CLS_ProjectTellMeInfo array from GetTellMeProjectsAsync.
        ''' </summary>
        Public Event GetTellMeProjectsCompleted As GetTellMeProjectsCompletedEventHandler
        
        ''' <summary>
        ''' Delivers the Long from RegisterTellMeAsync. It is the last event declared.
        ''' </summary>
        Public Event RegisterTellMeCompleted As RegisterTellMeCompletedEventHandler
        
        ''' <summary>
        ''' Every operation in the service follows this pattern. The SOAPAction string and the two
        ''' namespaces must match the server's binding, and Wrapped literal style turns each VB
        ''' parameter name into an XML element name. Renaming a parameter therefore changes the
        ''' message sent on the wire.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthSoapHdValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/HelloWorld", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function HelloWorld() As String
            ' Invoke finds the operation by this name on this class, so the string must equal the
            ' function name. New Object(-1) {} is an empty array: an upper bound of -1 means zero
            ' arguments. Invoke blocks the calling thread until the response arrives, and a SOAP
            ' fault from the server is thrown as SoapException.
            Dim results() As Object = Me.Invoke("HelloWorld", New Object(-1) {})
            ' results(0) holds the single return element.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Convenience overload that passes Nothing as userState. Use the other overload when
        ''' overlapping calls must be told apart in the handler, or cancelled one by one.
        ''' </summary>
        Public Overloads Sub HelloWorldAsync()
            ' Only forwards. A change to the request belongs in the overload below, so that both
            ' entry points send the same message.
            Me.HelloWorldAsync(Nothing)
        End Sub
        
        ''' <summary>
        ''' The argument array here must match the blocking HelloWorld exactly, since both name the
        ''' same server operation.
        ''' </summary>
        Public Overloads Sub HelloWorldAsync(ByVal userState As Object)
            ' The delegate is built only once, so repeated Async calls do not allocate a new
            ' callback each time.
            If (Me.HelloWorldOperationCompleted Is Nothing) Then
                ' AddressOf binds this instance, so the callback reaches the HelloWorldCompleted
                ' handlers of this proxy and of no other.
                Me.HelloWorldOperationCompleted = AddressOf Me.OnHelloWorldOperationCompleted
            End If
            ' InvokeAsync returns at once. When started on the Windows Forms UI thread, the
            ' callback runs back on that thread through the captured synchronization context.
            Me.InvokeAsync("HelloWorld", New Object(-1) {}, Me.HelloWorldOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Called when the request ends, whether it succeeded, failed or was cancelled. The Error
        ''' and Cancelled values are handed on to the event and not thrown here.
        ''' </summary>
        Private Sub OnHelloWorldOperationCompleted(ByVal arg As Object)
            ' HelloWorldCompletedEvent is the hidden field behind the event. When no handler is
            ' attached, the result is dropped without building event args.
            If (Not (Me.HelloWorldCompletedEvent) Is Nothing) Then
                ' InvokeAsync always passes InvokeCompletedEventArgs to the callback. The cast
                ' relies on that.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The whole Results array is handed to the args class, not results(0). Error,
                ' Cancelled and UserState pass through unchanged from the base class.
                RaiseEvent HelloWorldCompleted(Me, New HelloWorldCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes the license as an Integer id, not as a serial key string.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthSoapHdValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetLicenseOwner", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetLicenseOwner(ByVal LicenseId As Integer) As CLS_ClientInfo
            ' New Object(0) {LicenseId} holds one element. The upper bound is 0, so the length is
            ' 1.
            Dim results() As Object = Me.Invoke("GetLicenseOwner", New Object(0) {LicenseId})
            ' The response element is deserialized into CLS_ClientInfo.
            Return CType(results(0),CLS_ClientInfo)
        End Function
        
        ''' <summary>
        ''' Starts the same request as GetLicenseOwner without blocking. The owner record arrives
        ''' only through GetLicenseOwnerCompleted.
        ''' </summary>
        Public Overloads Sub GetLicenseOwnerAsync(ByVal LicenseId As Integer)
            ' With Nothing as userState, a handler cannot tell this call apart from other calls
            ' made through this convenience overload.
            Me.GetLicenseOwnerAsync(LicenseId, Nothing)
        End Sub
        
        ''' <summary>
        ''' The userState given here comes back unchanged in the event args, and it is also the key
        ''' CancelAsync uses.
        ''' </summary>
        Public Overloads Sub GetLicenseOwnerAsync(ByVal LicenseId As Integer, ByVal userState As Object)
            ' Checked on every call. After the first call the branch is skipped and the stored
            ' delegate is reused.
            If (Me.GetLicenseOwnerOperationCompleted Is Nothing) Then
                ' The delegate targets this proxy's own callback, which turns the generic
                ' completion into the typed GetLicenseOwnerCompleted event.
                Me.GetLicenseOwnerOperationCompleted = AddressOf Me.OnGetLicenseOwnerOperationCompleted
            End If
            ' Uses the same one-element array as the blocking form, with LicenseId boxed into
            ' Object. The name string must equal the blocking function's name, just as in the
            ' Invoke call.
            Me.InvokeAsync("GetLicenseOwner", New Object(0) {LicenseId}, Me.GetLicenseOwnerOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Receives the completion as Object because SendOrPostCallback takes a single Object
        ''' parameter.
        ''' </summary>
        Private Sub OnGetLicenseOwnerOperationCompleted(ByVal arg As Object)
            ' Reads the event's backing field. With no handler attached, the completion and any
            ' error it carries are dropped without notice.
            If (Not (Me.GetLicenseOwnerCompletedEvent) Is Nothing) Then
                ' If this cast ever failed, the exception would surface on the thread running the
                ' callback, not in GetLicenseOwnerAsync.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Handlers run synchronously inside RaiseEvent, so a slow handler delays the
                ' return of this callback.
                RaiseEvent GetLicenseOwnerCompleted(Me, New GetLicenseOwnerCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The whole CLS_ProjectInfo object is serialized as a single parameter element.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthSoapHdValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/CreateProject", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CreateProject(ByVal ProjectInfo As CLS_ProjectInfo) As Integer
            ' The Integer returned by the server is handed straight to the caller with no further
            ' check.
            Dim results() As Object = Me.Invoke("CreateProject", New Object(0) {ProjectInfo})
            ' The boxed result goes through VB's runtime conversion. If results(0) were Nothing,
            ' CType would yield 0 rather than throw.
            Return CType(results(0),Integer)
        End Function
        
        ''' <summary>
        ''' Forwards ProjectInfo unchanged, with Nothing as userState.
        ''' </summary>
        Public Overloads Sub CreateProjectAsync(ByVal ProjectInfo As CLS_ProjectInfo)
            Me.CreateProjectAsync(ProjectInfo, Nothing)
        End Sub
        
        ''' <summary>
        ''' A Nothing ProjectInfo is not rejected here. It goes into the argument array as is.
        ''' </summary>
        Public Overloads Sub CreateProjectAsync(ByVal ProjectInfo As CLS_ProjectInfo, ByVal userState As Object)
            If (Me.CreateProjectOperationCompleted Is Nothing) Then
                ' Created once. Every later CreateProjectAsync call reuses this delegate and
                ' relies on userState to tell calls apart.
                Me.CreateProjectOperationCompleted = AddressOf Me.OnCreateProjectOperationCompleted
            End If
            ' One element, ProjectInfo at index 0, matching the single parameter of CreateProject.
            Me.InvokeAsync("CreateProject", New Object(0) {ProjectInfo}, Me.CreateProjectOperationCompleted, userState)
        End Sub
        
        Private Sub OnCreateProjectOperationCompleted(ByVal arg As Object)
            ' Tested at completion time, so removing the last handler before the response arrives
            ' suppresses the event.
            If (Not (Me.CreateProjectCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The Integer result is reachable only through the args class. This callback never
                ' unpacks Results itself.
                RaiseEvent CreateProjectCompleted(Me, New CreateProjectCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Here SoapDocumentMethod is listed before SoapHeader. Attribute order has no effect, and
        ''' this call still sends the authentication header.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/UpdateProjectVersion", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("AuthSoapHdValue")>  _
        Public Function UpdateProjectVersion(ByVal ProjectId As Integer, ByVal ProductVersion As String) As Boolean
            ' Two arguments in declaration order, ProjectId then ProductVersion. The positions in
            ' the array must follow the parameter list of this function.
            Dim results() As Object = Me.Invoke("UpdateProjectVersion", New Object(1) {ProjectId, ProductVersion})
            ' Unboxes the Boolean. CType on Object goes through VB's runtime conversion rather
            ' than a plain type check.
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Passes both values on in the same order, followed by Nothing as userState.
        ''' </summary>
        Public Overloads Sub UpdateProjectVersionAsync(ByVal ProjectId As Integer, ByVal ProductVersion As String)
            Me.UpdateProjectVersionAsync(ProjectId, ProductVersion, Nothing)
        End Sub
        
        ''' <summary>
        ''' Must build the same ProjectId-then-ProductVersion array as the blocking call. A mismatch
        ''' would send different messages for one operation.
        ''' </summary>
        Public Overloads Sub UpdateProjectVersionAsync(ByVal ProjectId As Integer, ByVal ProductVersion As String, ByVal userState As Object)
            If (Me.UpdateProjectVersionOperationCompleted Is Nothing) Then
                Me.UpdateProjectVersionOperationCompleted = AddressOf Me.OnUpdateProjectVersionOperationCompleted
            End If
            ' New Object(1) has an upper bound of 1, so it holds two elements: index 0 is
            ' ProjectId and index 1 is ProductVersion.
            Me.InvokeAsync("UpdateProjectVersion", New Object(1) {ProjectId, ProductVersion}, Me.UpdateProjectVersionOperationCompleted, userState)
        End Sub
        
        Private Sub OnUpdateProjectVersionOperationCompleted(ByVal arg As Object)
            ' With no subscriber, the Boolean outcome and any error are discarded.
            If (Not (Me.UpdateProjectVersionCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The event is raised on whatever thread runs this callback, which is the one the
                ' synchronization context chose.
                RaiseEvent UpdateProjectVersionCompleted(Me, New UpdateProjectVersionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Looks up projects by the license serial key string.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthSoapHdValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetProjects", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetProjects(ByVal SerialKey As String) As CLS_ProjectInfo()
            ' SerialKey goes out as the only parameter element. If results(0) is Nothing, the cast
            ' that follows returns Nothing, so callers must handle both Nothing and an empty
            ' array.
            Dim results() As Object = Me.Invoke("GetProjects", New Object(0) {SerialKey})
            ' The cast is to an array of CLS_ProjectInfo. A response of any other type fails here
            ' with InvalidCastException.
            Return CType(results(0),CLS_ProjectInfo())
        End Function
        
        ''' <summary>
        ''' Forwards SerialKey, with Nothing as userState.
        ''' </summary>
        Public Overloads Sub GetProjectsAsync(ByVal SerialKey As String)
            Me.GetProjectsAsync(SerialKey, Nothing)
        End Sub
        
        ''' <summary>
        ''' Two GetProjectsAsync calls can be outstanding at once. They share one callback and
        ''' differ only by userState.
        ''' </summary>
        Public Overloads Sub GetProjectsAsync(ByVal SerialKey As String, ByVal userState As Object)
            If (Me.GetProjectsOperationCompleted Is Nothing) Then
                Me.GetProjectsOperationCompleted = AddressOf Me.OnGetProjectsOperationCompleted
            End If
            ' One element, SerialKey, in the same position as in the blocking GetProjects.
            Me.InvokeAsync("GetProjects", New Object(0) {SerialKey}, Me.GetProjectsOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetProjectsOperationCompleted(ByVal arg As Object)
            ' Skips building event args when nobody listens.
            If (Not (Me.GetProjectsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Hands on the raw Results array. Reading the project array out of it is left to
                ' the args class.
                RaiseEvent GetProjectsCompleted(Me, New GetProjectsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Returns the license record for a serial key.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetLicense", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("AuthSoapHdValue")>  _
        Public Function GetLicense(ByVal SerialKey As String) As CLS_LicenseInfo
            ' Results has one element for this operation. results(0) is read next, and a Nothing
            ' value comes back as Nothing rather than failing the cast.
            Dim results() As Object = Me.Invoke("GetLicense", New Object(0) {SerialKey})
            ' The result is deserialized into CLS_LicenseInfo. Nothing in this client checks its
            ' fields.
            Return CType(results(0),CLS_LicenseInfo)
        End Function
        
        ''' <summary>
        ''' Forwards to the full overload with Nothing as userState.
        ''' </summary>
        Public Overloads Sub GetLicenseAsync(ByVal SerialKey As String)
            Me.GetLicenseAsync(SerialKey, Nothing)
        End Sub
        
        ''' <summary>
        ''' Shares the SerialKey argument shape with GetProjects, GetTellMeProjects and
        ''' CanCreateNewProject, but has its own callback and event.
        ''' </summary>
        Public Overloads Sub GetLicenseAsync(ByVal SerialKey As String, ByVal userState As Object)
            If (Me.GetLicenseOperationCompleted Is Nothing) Then
                Me.GetLicenseOperationCompleted = AddressOf Me.OnGetLicenseOperationCompleted
            End If
            ' One-element array, the same as in the blocking GetLicense.
            Me.InvokeAsync("GetLicense", New Object(0) {SerialKey}, Me.GetLicenseOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetLicenseOperationCompleted(ByVal arg As Object)
            ' Without a handler, a failed GetLicenseAsync produces no visible signal.
            If (Not (Me.GetLicenseCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The CLS_LicenseInfo travels inside Results, untouched by this callback.
                RaiseEvent GetLicenseCompleted(Me, New GetLicenseCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' A Boolean answer for the given serial key. This client does not reserve anything between
        ''' this check and a later CreateProject call.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/CanCreateNewProject", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("AuthSoapHdValue")>  _
        Public Function CanCreateNewProject(ByVal SerialKey As String) As Boolean
            ' One SerialKey element. The Boolean comes back in results(0).
            Dim results() As Object = Me.Invoke("CanCreateNewProject", New Object(0) {SerialKey})
            ' A Nothing in results(0) would convert to False under VB's CType, which looks the
            ' same as a negative answer.
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Forwards with Nothing as userState.
        ''' </summary>
        Public Overloads Sub CanCreateNewProjectAsync(ByVal SerialKey As String)
            Me.CanCreateNewProjectAsync(SerialKey, Nothing)
        End Sub
        
        ''' <summary>
        ''' The delegate is created once for this operation, however many checks are started.
        ''' </summary>
        Public Overloads Sub CanCreateNewProjectAsync(ByVal SerialKey As String, ByVal userState As Object)
            If (Me.CanCreateNewProjectOperationCompleted Is Nothing) Then
                Me.CanCreateNewProjectOperationCompleted = AddressOf Me.OnCanCreateNewProjectOperationCompleted
            End If
            ' The same single-element array as the blocking call. The answer arrives later through
            ' CanCreateNewProjectCompleted.
            Me.InvokeAsync("CanCreateNewProject", New Object(0) {SerialKey}, Me.CanCreateNewProjectOperationCompleted, userState)
        End Sub
        
        Private Sub OnCanCreateNewProjectOperationCompleted(ByVal arg As Object)
            ' The check runs when the response arrives, not when the call starts.
            If (Not (Me.CanCreateNewProjectCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Passes the completion on. Error set on the args means the Boolean result must
                ' not be relied on.
                RaiseEvent CanCreateNewProjectCompleted(Me, New CanCreateNewProjectCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The expiry check comes back as a String. The meaning of the text is decided on the
        ''' server.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/VerifyLicenseExpiration", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("AuthSoapHdValue")>  _
        Public Function VerifyLicenseExpiration(ByVal SerialKey As String) As String
            ' One argument, SerialKey.
            Dim results() As Object = Me.Invoke("VerifyLicenseExpiration", New Object(0) {SerialKey})
            ' The text is returned without parsing. Any decision based on it happens in the
            ' caller.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Forwards SerialKey with Nothing as userState.
        ''' </summary>
        Public Overloads Sub VerifyLicenseExpirationAsync(ByVal SerialKey As String)
            Me.VerifyLicenseExpirationAsync(SerialKey, Nothing)
        End Sub
        
        ''' <summary>
        ''' Lazily creates the callback, then starts the request without waiting.
        ''' </summary>
        Public Overloads Sub VerifyLicenseExpirationAsync(ByVal SerialKey As String, ByVal userState As Object)
            If (Me.VerifyLicenseExpirationOperationCompleted Is Nothing) Then
                Me.VerifyLicenseExpirationOperationCompleted = AddressOf Me.OnVerifyLicenseExpirationOperationCompleted
            End If
            ' SerialKey is the sole element, exactly as in the blocking form.
            Me.InvokeAsync("VerifyLicenseExpiration", New Object(0) {SerialKey}, Me.VerifyLicenseExpirationOperationCompleted, userState)
        End Sub
        
        Private Sub OnVerifyLicenseExpirationOperationCompleted(ByVal arg As Object)
            ' Tests the backing field of VerifyLicenseExpirationCompleted.
            If (Not (Me.VerifyLicenseExpirationCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The String result, error and cancel flag all reach the handler in one args
                ' object.
                RaiseEvent VerifyLicenseExpirationCompleted(Me, New VerifyLicenseExpirationCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends five strings and integers in one request: license id, security code, email, secret
        ''' question and secret answer.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthSoapHdValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SaveSecurityInfo", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SaveSecurityInfo(ByVal LicenseId As Integer, ByVal SecurityCode As String, ByVal Email As String, ByVal SecretQuestion As String, ByVal SecretAnswer As String) As Boolean
            ' New Object(4) holds five elements. Keep this order exactly the same as the parameter
            ' list, because the values are matched to parameters by position.
            Dim results() As Object = Me.Invoke("SaveSecurityInfo", New Object(4) {LicenseId, SecurityCode, Email, SecretQuestion, SecretAnswer})
            ' Unboxes the Boolean answer. The five input values are not echoed back.
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' The forwarding call passes the five values in declaration order, so each keeps its
        ''' position.
        ''' </summary>
        Public Overloads Sub SaveSecurityInfoAsync(ByVal LicenseId As Integer, ByVal SecurityCode As String, ByVal Email As String, ByVal SecretQuestion As String, ByVal SecretAnswer As String)
            Me.SaveSecurityInfoAsync(LicenseId, SecurityCode, Email, SecretQuestion, SecretAnswer, Nothing)
        End Sub
        
        ''' <summary>
        ''' The userState parameter comes sixth and is not part of the request body.
        ''' </summary>
        Public Overloads Sub SaveSecurityInfoAsync(ByVal LicenseId As Integer, ByVal SecurityCode As String, ByVal Email As String, ByVal SecretQuestion As String, ByVal SecretAnswer As String, ByVal userState As Object)
            If (Me.SaveSecurityInfoOperationCompleted Is Nothing) Then
                Me.SaveSecurityInfoOperationCompleted = AddressOf Me.OnSaveSecurityInfoOperationCompleted
            End If
            ' Five elements at indices 0 to 4, in the same order as the blocking call's array. New
            ' Object(4) gives length 5.
            Me.InvokeAsync("SaveSecurityInfo", New Object(4) {LicenseId, SecurityCode, Email, SecretQuestion, SecretAnswer}, Me.SaveSecurityInfoOperationCompleted, userState)
        End Sub
        
        Private Sub OnSaveSecurityInfoOperationCompleted(ByVal arg As Object)
            ' Tests for subscribers once the response is back.
            If (Not (Me.SaveSecurityInfoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results is passed whole. This callback does not look at the Boolean.
                RaiseEvent SaveSecurityInfoCompleted(Me, New SaveSecurityInfoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes only the license id and returns a Boolean.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/RecoverSecurityCode", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("AuthSoapHdValue")>  _
        Public Function RecoverSecurityCode(ByVal LicenseId As Integer) As Boolean
            ' LicenseId is boxed into a one-element array and written as the operation's only
            ' parameter.
            Dim results() As Object = Me.Invoke("RecoverSecurityCode", New Object(0) {LicenseId})
            ' The Boolean outcome is converted through VB's CType, so a Nothing value would read
            ' as False.
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Forwards LicenseId with Nothing as userState.
        ''' </summary>
        Public Overloads Sub RecoverSecurityCodeAsync(ByVal LicenseId As Integer)
            Me.RecoverSecurityCodeAsync(LicenseId, Nothing)
        End Sub
        
        ''' <summary>
        ''' Shares the LicenseId-only request shape with GetLicenseOwner, but has its own callback.
        ''' </summary>
        Public Overloads Sub RecoverSecurityCodeAsync(ByVal LicenseId As Integer, ByVal userState As Object)
            If (Me.RecoverSecurityCodeOperationCompleted Is Nothing) Then
                Me.RecoverSecurityCodeOperationCompleted = AddressOf Me.OnRecoverSecurityCodeOperationCompleted
            End If
            ' One element, the same as in the blocking RecoverSecurityCode.
            Me.InvokeAsync("RecoverSecurityCode", New Object(0) {LicenseId}, Me.RecoverSecurityCodeOperationCompleted, userState)
        End Sub
        
        Private Sub OnRecoverSecurityCodeOperationCompleted(ByVal arg As Object)
            ' No subscriber means the completion is dropped.
            If (Not (Me.RecoverSecurityCodeCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raised with the same four pieces every callback in this class passes on.
                RaiseEvent RecoverSecurityCodeCompleted(Me, New RecoverSecurityCodeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes no arguments and returns CLS_ServerInfo. The authentication header is still sent.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetMinetraConnectionInfo", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("AuthSoapHdValue")>  _
        Public Function GetMinetraConnectionInfo() As CLS_ServerInfo
            ' An empty argument array, because the upper bound is -1.
            Dim results() As Object = Me.Invoke("GetMinetraConnectionInfo", New Object(-1) {})
            ' Cast to CLS_ServerInfo. A Nothing result stays Nothing, and any other type throws
            ' InvalidCastException.
            Return CType(results(0),CLS_ServerInfo)
        End Function
        
        ''' <summary>
        ''' The only overload with no request values. It passes Nothing as userState.
        ''' </summary>
        Public Overloads Sub GetMinetraConnectionInfoAsync()
            Me.GetMinetraConnectionInfoAsync(Nothing)
        End Sub
        
        ''' <summary>
        ''' The callback is created here on first use.
        ''' </summary>
        Public Overloads Sub GetMinetraConnectionInfoAsync(ByVal userState As Object)
            If (Me.GetMinetraConnectionInfoOperationCompleted Is Nothing) Then
                Me.GetMinetraConnectionInfoOperationCompleted = AddressOf Me.OnGetMinetraConnectionInfoOperationCompleted
            End If
            ' Zero arguments, as in the blocking form. Only the callback and userState are added.
            Me.InvokeAsync("GetMinetraConnectionInfo", New Object(-1) {}, Me.GetMinetraConnectionInfoOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetMinetraConnectionInfoOperationCompleted(ByVal arg As Object)
            ' The event's backing field is read at completion, not when the call starts.
            If (Not (Me.GetMinetraConnectionInfoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The CLS_ServerInfo stays inside Results for the args class to expose.
                RaiseEvent GetMinetraConnectionInfoCompleted(Me, New GetMinetraConnectionInfoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Returns an Integer for the given project id.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthSoapHdValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetDatabaseUse", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetDatabaseUse(ByVal ProjectId As Integer) As Integer
            ' ProjectId is boxed into a one-element array.
            Dim results() As Object = Me.Invoke("GetDatabaseUse", New Object(0) {ProjectId})
            ' Converted through VB's runtime conversion. A value beyond the Integer range would
            ' throw OverflowException here.
            Return CType(results(0),Integer)
        End Function
        
        ''' <summary>
        ''' Forwards ProjectId with Nothing as userState.
        ''' </summary>
        Public Overloads Sub GetDatabaseUseAsync(ByVal ProjectId As Integer)
            Me.GetDatabaseUseAsync(ProjectId, Nothing)
        End Sub
        
        ''' <summary>
        ''' Many GetDatabaseUseAsync calls may be in flight at once. They share this one callback.
        ''' </summary>
        Public Overloads Sub GetDatabaseUseAsync(ByVal ProjectId As Integer, ByVal userState As Object)
            If (Me.GetDatabaseUseOperationCompleted Is Nothing) Then
                Me.GetDatabaseUseOperationCompleted = AddressOf Me.OnGetDatabaseUseOperationCompleted
            End If
            ' One element, ProjectId, as in the blocking form.
            Me.InvokeAsync("GetDatabaseUse", New Object(0) {ProjectId}, Me.GetDatabaseUseOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetDatabaseUseOperationCompleted(ByVal arg As Object)
            ' Without a subscriber, the Integer result is lost.
            If (Not (Me.GetDatabaseUseCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState go to the args unchanged.
                RaiseEvent GetDatabaseUseCompleted(Me, New GetDatabaseUseCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Removes the project with this id on the server. The only feedback is the returned
        ''' Boolean.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/DeleteProject", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("AuthSoapHdValue")>  _
        Public Function DeleteProject(ByVal ProjectId As Integer) As Boolean
            ' One Integer argument, ProjectId.
            Dim results() As Object = Me.Invoke("DeleteProject", New Object(0) {ProjectId})
            ' The Boolean is the only outcome. No project data comes back.
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Forwards with Nothing as userState, so this delete cannot be singled out in the handler.
        ''' </summary>
        Public Overloads Sub DeleteProjectAsync(ByVal ProjectId As Integer)
            Me.DeleteProjectAsync(ProjectId, Nothing)
        End Sub
        
        ''' <summary>
        ''' Passing a distinct userState lets the caller match this delete to its completion.
        ''' </summary>
        Public Overloads Sub DeleteProjectAsync(ByVal ProjectId As Integer, ByVal userState As Object)
            If (Me.DeleteProjectOperationCompleted Is Nothing) Then
                Me.DeleteProjectOperationCompleted = AddressOf Me.OnDeleteProjectOperationCompleted
            End If
            ' Single ProjectId element, matching the blocking DeleteProject.
            Me.InvokeAsync("DeleteProject", New Object(0) {ProjectId}, Me.DeleteProjectOperationCompleted, userState)
        End Sub
        
        Private Sub OnDeleteProjectOperationCompleted(ByVal arg As Object)
            ' The check happens when the server has answered or the call has failed.
            If (Not (Me.DeleteProjectCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raised once for this completion.
                RaiseEvent DeleteProjectCompleted(Me, New DeleteProjectCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Fetches a single project by its numeric id.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthSoapHdValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetProject", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetProject(ByVal ProjectId As Integer) As CLS_ProjectInfo
            ' ProjectId is the only element. The response holds one CLS_ProjectInfo.
            Dim results() As Object = Me.Invoke("GetProject", New Object(0) {ProjectId})
            ' Class cast: Nothing passes through as Nothing, and a wrong type throws
            ' InvalidCastException.
            Return CType(results(0),CLS_ProjectInfo)
        End Function
        
        ''' <summary>
        ''' Forwards with Nothing as userState.
        ''' </summary>
        Public Overloads Sub GetProjectAsync(ByVal ProjectId As Integer)
            Me.GetProjectAsync(ProjectId, Nothing)
        End Sub
        
        ''' <summary>
        ''' Same Integer id request as GetDatabaseUse and DeleteProject, but with its own callback.
        ''' </summary>
        Public Overloads Sub GetProjectAsync(ByVal ProjectId As Integer, ByVal userState As Object)
            If (Me.GetProjectOperationCompleted Is Nothing) Then
                Me.GetProjectOperationCompleted = AddressOf Me.OnGetProjectOperationCompleted
            End If
            ' One-element array, the same as in the blocking call.
            Me.InvokeAsync("GetProject", New Object(0) {ProjectId}, Me.GetProjectOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetProjectOperationCompleted(ByVal arg As Object)
            ' Dropped without a subscriber.
            If (Not (Me.GetProjectCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The CLS_ProjectInfo reaches handlers through the args class.
                RaiseEvent GetProjectCompleted(Me, New GetProjectCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes two strings in this order: SerialKey, then ProjectCode.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthSoapHdValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetProjectByCode", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetProjectByCode(ByVal SerialKey As String, ByVal ProjectCode As String) As CLS_ProjectInfo
            ' The array order must be SerialKey first and ProjectCode second, following the
            ' parameter list.
            Dim results() As Object = Me.Invoke("GetProjectByCode", New Object(1) {SerialKey, ProjectCode})
            ' Cast to a single CLS_ProjectInfo. Nothing stays Nothing.
            Return CType(results(0),CLS_ProjectInfo)
        End Function
        
        ''' <summary>
        ''' Takes the two strings in the same order as the blocking form.
        ''' </summary>
        Public Overloads Sub GetProjectByCodeAsync(ByVal SerialKey As String, ByVal ProjectCode As String)
            ' Forwards SerialKey and then ProjectCode. Swapping the two would still compile, since
            ' both are String.
            Me.GetProjectByCodeAsync(SerialKey, ProjectCode, Nothing)
        End Sub
        
        ''' <summary>
        ''' userState comes third and does not go into the request body.
        ''' </summary>
        Public Overloads Sub GetProjectByCodeAsync(ByVal SerialKey As String, ByVal ProjectCode As String, ByVal userState As Object)
            If (Me.GetProjectByCodeOperationCompleted Is Nothing) Then
                Me.GetProjectByCodeOperationCompleted = AddressOf Me.OnGetProjectByCodeOperationCompleted
            End If
            ' New Object(1) holds two elements: SerialKey at index 0 and ProjectCode at index 1.
            Me.InvokeAsync("GetProjectByCode", New Object(1) {SerialKey, ProjectCode}, Me.GetProjectByCodeOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetProjectByCodeOperationCompleted(ByVal arg As Object)
            ' Checked on the completion path only.
            If (Not (Me.GetProjectByCodeCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The project, or the error, goes to handlers in one args object.
                RaiseEvent GetProjectByCodeCompleted(Me, New GetProjectByCodeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' No arguments and an Integer result.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthSoapHdValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/LoadBlacklist", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function LoadBlacklist() As Integer
            ' The upper bound of -1 gives a zero-length array, so no parameter elements are
            ' written.
            Dim results() As Object = Me.Invoke("LoadBlacklist", New Object(-1) {})
            ' Converted to Integer through VB's runtime conversion.
            Return CType(results(0),Integer)
        End Function
        
        ''' <summary>
        ''' Forwards with Nothing as userState.
        ''' </summary>
        Public Overloads Sub LoadBlacklistAsync()
            Me.LoadBlacklistAsync(Nothing)
        End Sub
        
        ''' <summary>
        ''' The delegate is created once and reused.
        ''' </summary>
        Public Overloads Sub LoadBlacklistAsync(ByVal userState As Object)
            If (Me.LoadBlacklistOperationCompleted Is Nothing) Then
                Me.LoadBlacklistOperationCompleted = AddressOf Me.OnLoadBlacklistOperationCompleted
            End If
            ' Empty argument array, the same as the blocking call.
            Me.InvokeAsync("LoadBlacklist", New Object(-1) {}, Me.LoadBlacklistOperationCompleted, userState)
        End Sub
        
        Private Sub OnLoadBlacklistOperationCompleted(ByVal arg As Object)
            ' No handler means no event.
            If (Not (Me.LoadBlacklistCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The Integer stays in Results for the args class.
                RaiseEvent LoadBlacklistCompleted(Me, New LoadBlacklistCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The attribute order differs from LoadBlacklist, but the request shape is the same: no
        ''' arguments and an Integer result.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/LoadBlacklistIndividual", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("AuthSoapHdValue")>  _
        Public Function LoadBlacklistIndividual() As Integer
            ' Zero-length array, the same request shape as LoadBlacklist, sent under a different
            ' operation name.
            Dim results() As Object = Me.Invoke("LoadBlacklistIndividual", New Object(-1) {})
            ' The Integer result is converted through CType.
            Return CType(results(0),Integer)
        End Function
        
        ''' <summary>
        ''' Forwards with Nothing as userState.
        ''' </summary>
        Public Overloads Sub LoadBlacklistIndividualAsync()
            Me.LoadBlacklistIndividualAsync(Nothing)
        End Sub
        
        ''' <summary>
        ''' Has its own callback, so LoadBlacklistCompleted handlers never see this result.
        ''' </summary>
        Public Overloads Sub LoadBlacklistIndividualAsync(ByVal userState As Object)
            If (Me.LoadBlacklistIndividualOperationCompleted Is Nothing) Then
                Me.LoadBlacklistIndividualOperationCompleted = AddressOf Me.OnLoadBlacklistIndividualOperationCompleted
            End If
            ' Empty array, matching the blocking form.
            Me.InvokeAsync("LoadBlacklistIndividual", New Object(-1) {}, Me.LoadBlacklistIndividualOperationCompleted, userState)
        End Sub
        
        Private Sub OnLoadBlacklistIndividualOperationCompleted(ByVal arg As Object)
            ' Checked at completion.
            If (Not (Me.LoadBlacklistIndividualCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raised with the completion data passed on unchanged.
                RaiseEvent LoadBlacklistIndividualCompleted(Me, New LoadBlacklistIndividualCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends one tax id string and receives an Integer.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/ExistsRFC", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("AuthSoapHdValue")>  _
        Public Function ExistsRFC(ByVal RFC As String) As Integer
            ' RFC is the only argument. Nothing in this client checks its format before sending.
            Dim results() As Object = Me.Invoke("ExistsRFC", New Object(0) {RFC})
            ' Converted to Integer. A Nothing result would become 0.
            Return CType(results(0),Integer)
        End Function
        
        ''' <summary>
        ''' Forwards RFC with Nothing as userState.
        ''' </summary>
        Public Overloads Sub ExistsRFCAsync(ByVal RFC As String)
            Me.ExistsRFCAsync(RFC, Nothing)
        End Sub
        
        ''' <summary>
        ''' RFC is not inspected on the Async path either.
        ''' </summary>
        Public Overloads Sub ExistsRFCAsync(ByVal RFC As String, ByVal userState As Object)
            If (Me.ExistsRFCOperationCompleted Is Nothing) Then
                Me.ExistsRFCOperationCompleted = AddressOf Me.OnExistsRFCOperationCompleted
            End If
            ' One element, RFC, the same as in the blocking ExistsRFC.
            Me.InvokeAsync("ExistsRFC", New Object(0) {RFC}, Me.ExistsRFCOperationCompleted, userState)
        End Sub
        
        Private Sub OnExistsRFCOperationCompleted(ByVal arg As Object)
            ' Skips the event when nobody listens.
            If (Not (Me.ExistsRFCCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The Integer result reaches handlers through the args class.
                RaiseEvent ExistsRFCCompleted(Me, New ExistsRFCCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends the same kind of RFC string as ExistsRFC, but receives a String array.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/ListasRFC", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("AuthSoapHdValue")>  _
        Public Function ListasRFC(ByVal RFC As String) As String()
            ' RFC is the only element. If results(0) is Nothing, the cast after this line returns
            ' Nothing rather than an empty array.
            Dim results() As Object = Me.Invoke("ListasRFC", New Object(0) {RFC})
            ' The cast is to String(). A non-array response fails here.
            Return CType(results(0),String())
        End Function
        
        ''' <summary>
        ''' Forwards RFC with Nothing as userState.
        ''' </summary>
        Public Overloads Sub ListasRFCAsync(ByVal RFC As String)
            Me.ListasRFCAsync(RFC, Nothing)
        End Sub
        
        ''' <summary>
        ''' Same RFC argument as ExistsRFCAsync, but a separate callback and event.
        ''' </summary>
        Public Overloads Sub ListasRFCAsync(ByVal RFC As String, ByVal userState As Object)
            If (Me.ListasRFCOperationCompleted Is Nothing) Then
                Me.ListasRFCOperationCompleted = AddressOf Me.OnListasRFCOperationCompleted
            End If
            ' One-element array, as in the blocking call.
            Me.InvokeAsync("ListasRFC", New Object(0) {RFC}, Me.ListasRFCOperationCompleted, userState)
        End Sub
        
        Private Sub OnListasRFCOperationCompleted(ByVal arg As Object)
            ' With no subscriber, the String array is discarded.
            If (Not (Me.ListasRFCCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The array stays inside Results for the args class.
                RaiseEvent ListasRFCCompleted(Me, New ListasRFCCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends a CLS_ClientInfo and receives a CLS_LicenseInfo.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthSoapHdValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/CreateDemoLicense", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CreateDemoLicense(ByVal ClientInfo As CLS_ClientInfo) As CLS_LicenseInfo
            ' One object argument, serialized as a single element.
            Dim results() As Object = Me.Invoke("CreateDemoLicense", New Object(0) {ClientInfo})
            ' Cast to CLS_LicenseInfo. A Nothing result stays Nothing.
            Return CType(results(0),CLS_LicenseInfo)
        End Function
        
        ''' <summary>
        ''' Forwards ClientInfo with Nothing as userState.
        ''' </summary>
        Public Overloads Sub CreateDemoLicenseAsync(ByVal ClientInfo As CLS_ClientInfo)
            Me.CreateDemoLicenseAsync(ClientInfo, Nothing)
        End Sub
        
        ''' <summary>
        ''' A Nothing ClientInfo is placed in the array unchecked.
        ''' </summary>
        Public Overloads Sub CreateDemoLicenseAsync(ByVal ClientInfo As CLS_ClientInfo, ByVal userState As Object)
            If (Me.CreateDemoLicenseOperationCompleted Is Nothing) Then
                Me.CreateDemoLicenseOperationCompleted = AddressOf Me.OnCreateDemoLicenseOperationCompleted
            End If
            ' The single ClientInfo element, as in the blocking form.
            Me.InvokeAsync("CreateDemoLicense", New Object(0) {ClientInfo}, Me.CreateDemoLicenseOperationCompleted, userState)
        End Sub
        
        Private Sub OnCreateDemoLicenseOperationCompleted(ByVal arg As Object)
            ' Checked when the response is in.
            If (Not (Me.CreateDemoLicenseCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The CLS_LicenseInfo or the error goes to handlers.
                RaiseEvent CreateDemoLicenseCompleted(Me, New CreateDemoLicenseCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Parameter order is ProgramCode first, then SerialKey. This is the reverse of
        ''' GetProjectByCode, where the serial key comes first.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthSoapHdValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetSatelliteSerialKey", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetSatelliteSerialKey(ByVal ProgramCode As String, ByVal SerialKey As String) As CLS_SatelliteSerialKeyInfo
            ' Keep ProgramCode at index 0 and SerialKey at index 1, matching the declaration.
            Dim results() As Object = Me.Invoke("GetSatelliteSerialKey", New Object(1) {ProgramCode, SerialKey})
            ' Cast to one CLS_SatelliteSerialKeyInfo. Nothing passes through as Nothing.
            Return CType(results(0),CLS_SatelliteSerialKeyInfo)
        End Function
        
        ''' <summary>
        ''' Parameter order is ProgramCode then SerialKey, the same as the blocking call.
        ''' </summary>
        Public Overloads Sub GetSatelliteSerialKeyAsync(ByVal ProgramCode As String, ByVal SerialKey As String)
            ' Forwards both strings in declaration order, followed by Nothing.
            Me.GetSatelliteSerialKeyAsync(ProgramCode, SerialKey, Nothing)
        End Sub
        
        ''' <summary>
        ''' userState is the third parameter and is not sent.
        ''' </summary>
        Public Overloads Sub GetSatelliteSerialKeyAsync(ByVal ProgramCode As String, ByVal SerialKey As String, ByVal userState As Object)
            If (Me.GetSatelliteSerialKeyOperationCompleted Is Nothing) Then
                Me.GetSatelliteSerialKeyOperationCompleted = AddressOf Me.OnGetSatelliteSerialKeyOperationCompleted
            End If
            ' Index 0 holds ProgramCode and index 1 holds SerialKey. This must agree with the
            ' blocking array.
            Me.InvokeAsync("GetSatelliteSerialKey", New Object(1) {ProgramCode, SerialKey}, Me.GetSatelliteSerialKeyOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetSatelliteSerialKeyOperationCompleted(ByVal arg As Object)
            ' Tested once the call ends.
            If (Not (Me.GetSatelliteSerialKeyCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results is passed whole to the args class.
                RaiseEvent GetSatelliteSerialKeyCompleted(Me, New GetSatelliteSerialKeyCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' ProjectId is Decimal here, while most other operations take Integer. The VB type
        ''' controls the XML schema type that is written, so it must stay Decimal to keep this
        ''' request shape.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthSoapHdValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/RegisterSatellite", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function RegisterSatellite(ByVal ProjectId As Decimal, ByVal ProgramCode As String) As Long
            ' ProjectId is boxed as Decimal inside the array. A fractional value such as 7.5D is
            ' sent as it is, since nothing here requires a whole number.
            Dim results() As Object = Me.Invoke("RegisterSatellite", New Object(1) {ProjectId, ProgramCode})
            ' The result is a Long.
            Return CType(results(0),Long)
        End Function
        
        ''' <summary>
        ''' An Integer variable widens to Decimal implicitly when passed here; for example, 42
        ''' becomes 42D with no loss.
        ''' </summary>
        Public Overloads Sub RegisterSatelliteAsync(ByVal ProjectId As Decimal, ByVal ProgramCode As String)
            Me.RegisterSatelliteAsync(ProjectId, ProgramCode, Nothing)
        End Sub
        
        ''' <summary>
        ''' userState comes third and is not part of the request.
        ''' </summary>
        Public Overloads Sub RegisterSatelliteAsync(ByVal ProjectId As Decimal, ByVal ProgramCode As String, ByVal userState As Object)
            If (Me.RegisterSatelliteOperationCompleted Is Nothing) Then
                Me.RegisterSatelliteOperationCompleted = AddressOf Me.OnRegisterSatelliteOperationCompleted
            End If
            ' Two elements, ProjectId as Decimal and then ProgramCode, the same as in the blocking
            ' call.
            Me.InvokeAsync("RegisterSatellite", New Object(1) {ProjectId, ProgramCode}, Me.RegisterSatelliteOperationCompleted, userState)
        End Sub
        
        Private Sub OnRegisterSatelliteOperationCompleted(ByVal arg As Object)
            ' Dropped without a subscriber.
            If (Not (Me.RegisterSatelliteCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The Long reaches handlers through the args class.
                RaiseEvent RegisterSatelliteCompleted(Me, New RegisterSatelliteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Uses the same Decimal ProjectId and ProgramCode pair as RegisterSatellite, and returns a
        ''' Boolean.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthSoapHdValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/UnregisterSatellite", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UnregisterSatellite(ByVal ProjectId As Decimal, ByVal ProgramCode As String) As Boolean
            ' Two arguments: ProjectId as Decimal, then ProgramCode.
            Dim results() As Object = Me.Invoke("UnregisterSatellite", New Object(1) {ProjectId, ProgramCode})
            ' The Boolean result is converted through VB's CType.
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Forwards both values with Nothing as userState.
        ''' </summary>
        Public Overloads Sub UnregisterSatelliteAsync(ByVal ProjectId As Decimal, ByVal ProgramCode As String)
            Me.UnregisterSatelliteAsync(ProjectId, ProgramCode, Nothing)
        End Sub
        
        ''' <summary>
        ''' Same Decimal-and-String request shape as RegisterSatelliteAsync, but with a separate
        ''' event.
        ''' </summary>
        Public Overloads Sub UnregisterSatelliteAsync(ByVal ProjectId As Decimal, ByVal ProgramCode As String, ByVal userState As Object)
            If (Me.UnregisterSatelliteOperationCompleted Is Nothing) Then
                Me.UnregisterSatelliteOperationCompleted = AddressOf Me.OnUnregisterSatelliteOperationCompleted
            End If
            ' New Object(1): ProjectId at index 0, ProgramCode at index 1.
            Me.InvokeAsync("UnregisterSatellite", New Object(1) {ProjectId, ProgramCode}, Me.UnregisterSatelliteOperationCompleted, userState)
        End Sub
        
        Private Sub OnUnregisterSatelliteOperationCompleted(ByVal arg As Object)
            ' Checked at completion.
            If (Not (Me.UnregisterSatelliteCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The Boolean and any error go to handlers together.
                RaiseEvent UnregisterSatelliteCompleted(Me, New UnregisterSatelliteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Checks a satellite serial key. Parameter order is ProgramCode, then SerialKey, and the
        ''' result is a String.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthSoapHdValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SatelliteSerialIsValidForRegister", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SatelliteSerialIsValidForRegister(ByVal ProgramCode As String, ByVal SerialKey As String) As String
            ' The order must match the declaration. Swapping the two strings would still compile.
            Dim results() As Object = Me.Invoke("SatelliteSerialIsValidForRegister", New Object(1) {ProgramCode, SerialKey})
            ' The String is returned unparsed. How its text is read is up to the caller.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' ProgramCode first and SerialKey second, the same order as GetSatelliteSerialKey.
        ''' </summary>
        Public Overloads Sub SatelliteSerialIsValidForRegisterAsync(ByVal ProgramCode As String, ByVal SerialKey As String)
            Me.SatelliteSerialIsValidForRegisterAsync(ProgramCode, SerialKey, Nothing)
        End Sub
        
        ''' <summary>
        ''' userState is extra and never serialized.
        ''' </summary>
        Public Overloads Sub SatelliteSerialIsValidForRegisterAsync(ByVal ProgramCode As String, ByVal SerialKey As String, ByVal userState As Object)
            If (Me.SatelliteSerialIsValidForRegisterOperationCompleted Is Nothing) Then
                Me.SatelliteSerialIsValidForRegisterOperationCompleted = AddressOf Me.OnSatelliteSerialIsValidForRegisterOperationCompleted
            End If
            ' Two String elements. Both methods must keep ProgramCode at index 0.
            Me.InvokeAsync("SatelliteSerialIsValidForRegister", New Object(1) {ProgramCode, SerialKey}, Me.SatelliteSerialIsValidForRegisterOperationCompleted, userState)
        End Sub
        
        Private Sub OnSatelliteSerialIsValidForRegisterOperationCompleted(ByVal arg As Object)
            ' No subscriber means no event.
            If (Not (Me.SatelliteSerialIsValidForRegisterCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The String result stays inside Results.
                RaiseEvent SatelliteSerialIsValidForRegisterCompleted(Me, New SatelliteSerialIsValidForRegisterCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' ProjectId is Integer here, unlike the Decimal used by RegisterSatellite. Passing a value
        ''' between the two needs a conversion.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthSoapHdValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/RegisterSatelliteSerialKey", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function RegisterSatelliteSerialKey(ByVal ProjectId As Integer, ByVal ProgramCode As String, ByVal SerialKey As String) As Boolean
            ' New Object(2) holds three elements: ProjectId, ProgramCode, SerialKey.
            Dim results() As Object = Me.Invoke("RegisterSatelliteSerialKey", New Object(2) {ProjectId, ProgramCode, SerialKey})
            ' Converted to Boolean through CType.
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' A Decimal id from RegisterSatellite needs CInt here, which rounds halves to even:
        ''' CInt(2.5D) is 2 and CInt(3.5D) is 4.
        ''' </summary>
        Public Overloads Sub RegisterSatelliteSerialKeyAsync(ByVal ProjectId As Integer, ByVal ProgramCode As String, ByVal SerialKey As String)
            Me.RegisterSatelliteSerialKeyAsync(ProjectId, ProgramCode, SerialKey, Nothing)
        End Sub
        
        ''' <summary>
        ''' userState is the fourth parameter and is not sent.
        ''' </summary>
        Public Overloads Sub RegisterSatelliteSerialKeyAsync(ByVal ProjectId As Integer, ByVal ProgramCode As String, ByVal SerialKey As String, ByVal userState As Object)
            If (Me.RegisterSatelliteSerialKeyOperationCompleted Is Nothing) Then
                Me.RegisterSatelliteSerialKeyOperationCompleted = AddressOf Me.OnRegisterSatelliteSerialKeyOperationCompleted
            End If
            ' New Object(2) has an upper bound of 2, so it holds three elements: ProjectId,
            ' ProgramCode, SerialKey.
            Me.InvokeAsync("RegisterSatelliteSerialKey", New Object(2) {ProjectId, ProgramCode, SerialKey}, Me.RegisterSatelliteSerialKeyOperationCompleted, userState)
        End Sub
        
        Private Sub OnRegisterSatelliteSerialKeyOperationCompleted(ByVal arg As Object)
            ' Tested when the call ends.
            If (Not (Me.RegisterSatelliteSerialKeyCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Passes the completion on unchanged.
                RaiseEvent RegisterSatelliteSerialKeyCompleted(Me, New RegisterSatelliteSerialKeyCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Despite the singular name, this returns an array of CLS_SatelliteSerialKeyInfo.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthSoapHdValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetProjectSerialKey", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetProjectSerialKey(ByVal ProjectId As Integer) As CLS_SatelliteSerialKeyInfo()
            ' ProjectId is the only element. A Nothing result comes back as Nothing, not as an
            ' empty array.
            Dim results() As Object = Me.Invoke("GetProjectSerialKey", New Object(0) {ProjectId})
            ' The cast is to the array type, not a single item.
            Return CType(results(0),CLS_SatelliteSerialKeyInfo())
        End Function
        
        ''' <summary>
        ''' Forwards with Nothing as userState.
        ''' </summary>
        Public Overloads Sub GetProjectSerialKeyAsync(ByVal ProjectId As Integer)
            Me.GetProjectSerialKeyAsync(ProjectId, Nothing)
        End Sub
        
        ''' <summary>
        ''' Created once, then reused.
        ''' </summary>
        Public Overloads Sub GetProjectSerialKeyAsync(ByVal ProjectId As Integer, ByVal userState As Object)
            If (Me.GetProjectSerialKeyOperationCompleted Is Nothing) Then
                Me.GetProjectSerialKeyOperationCompleted = AddressOf Me.OnGetProjectSerialKeyOperationCompleted
            End If
            ' One Integer element, as in the blocking call.
            Me.InvokeAsync("GetProjectSerialKey", New Object(0) {ProjectId}, Me.GetProjectSerialKeyOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetProjectSerialKeyOperationCompleted(ByVal arg As Object)
            ' Checked on completion.
            If (Not (Me.GetProjectSerialKeyCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The array stays inside Results for the args class.
                RaiseEvent GetProjectSerialKeyCompleted(Me, New GetProjectSerialKeyCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' No arguments, and the result is an array of CLS_SatelliteInfo.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthSoapHdValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetTrainingSatellites", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetTrainingSatellites() As CLS_SatelliteInfo()
            ' Zero-length array, so the request body holds only the operation element.
            Dim results() As Object = Me.Invoke("GetTrainingSatellites", New Object(-1) {})
            ' Cast to a CLS_SatelliteInfo array. Any other type throws InvalidCastException, and
            ' Nothing stays Nothing.
            Return CType(results(0),CLS_SatelliteInfo())
        End Function
        
        ''' <summary>
        ''' Forwards with Nothing as userState.
        ''' </summary>
        Public Overloads Sub GetTrainingSatellitesAsync()
            Me.GetTrainingSatellitesAsync(Nothing)
        End Sub
        
        ''' <summary>
        ''' The callback is created lazily here.
        ''' </summary>
        Public Overloads Sub GetTrainingSatellitesAsync(ByVal userState As Object)
            If (Me.GetTrainingSatellitesOperationCompleted Is Nothing) Then
                Me.GetTrainingSatellitesOperationCompleted = AddressOf Me.OnGetTrainingSatellitesOperationCompleted
            End If
            ' Empty array, matching the blocking form.
            Me.InvokeAsync("GetTrainingSatellites", New Object(-1) {}, Me.GetTrainingSatellitesOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetTrainingSatellitesOperationCompleted(ByVal arg As Object)
            ' No handler, no event.
            If (Not (Me.GetTrainingSatellitesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The array reaches handlers through the args class.
                RaiseEvent GetTrainingSatellitesCompleted(Me, New GetTrainingSatellitesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes TrainingProjectId as Integer, then SerialKey, and returns an Integer.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/CreateTrainingProject", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("AuthSoapHdValue")>  _
        Public Function CreateTrainingProject(ByVal TrainingProjectId As Integer, ByVal SerialKey As String) As Integer
            ' Two arguments in declaration order.
            Dim results() As Object = Me.Invoke("CreateTrainingProject", New Object(1) {TrainingProjectId, SerialKey})
            ' The Integer result goes through VB's runtime conversion. Nothing would become 0.
            Return CType(results(0),Integer)
        End Function
        
        ''' <summary>
        ''' TrainingProjectId first, SerialKey second.
        ''' </summary>
        Public Overloads Sub CreateTrainingProjectAsync(ByVal TrainingProjectId As Integer, ByVal SerialKey As String)
            Me.CreateTrainingProjectAsync(TrainingProjectId, SerialKey, Nothing)
        End Sub
        
        ''' <summary>
        ''' userState is the third parameter and is not sent.
        ''' </summary>
        Public Overloads Sub CreateTrainingProjectAsync(ByVal TrainingProjectId As Integer, ByVal SerialKey As String, ByVal userState As Object)
            If (Me.CreateTrainingProjectOperationCompleted Is Nothing) Then
                Me.CreateTrainingProjectOperationCompleted = AddressOf Me.OnCreateTrainingProjectOperationCompleted
            End If
            ' Two elements: index 0 holds TrainingProjectId and index 1 holds SerialKey.
            Me.InvokeAsync("CreateTrainingProject", New Object(1) {TrainingProjectId, SerialKey}, Me.CreateTrainingProjectOperationCompleted, userState)
        End Sub
        
        Private Sub OnCreateTrainingProjectOperationCompleted(ByVal arg As Object)
            ' Tested on completion.
            If (Not (Me.CreateTrainingProjectCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The Integer reaches handlers inside Results.
                RaiseEvent CreateTrainingProjectCompleted(Me, New CreateTrainingProjectCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' No arguments. The result is a DataTable, so its column names come from the server
        ''' response and not from a class here.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthSoapHdValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetObtenerVersion", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetObtenerVersion() As System.Data.DataTable
            ' results(0) must hold a DataTable. Another type throws InvalidCastException, while
            ' Nothing returns Nothing.
            Dim results() As Object = Me.Invoke("GetObtenerVersion", New Object(-1) {})
            ' The result is cast directly to DataTable.
            Return CType(results(0),System.Data.DataTable)
        End Function
        
        ''' <summary>
        ''' Forwards with Nothing as userState.
        ''' </summary>
        Public Overloads Sub GetObtenerVersionAsync()
            Me.GetObtenerVersionAsync(Nothing)
        End Sub
        
        ''' <summary>
        ''' The callback delegate is created on first use.
        ''' </summary>
        Public Overloads Sub GetObtenerVersionAsync(ByVal userState As Object)
            If (Me.GetObtenerVersionOperationCompleted Is Nothing) Then
                Me.GetObtenerVersionOperationCompleted = AddressOf Me.OnGetObtenerVersionOperationCompleted
            End If
            ' Empty array, the same as the blocking GetObtenerVersion.
            Me.InvokeAsync("GetObtenerVersion", New Object(-1) {}, Me.GetObtenerVersionOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetObtenerVersionOperationCompleted(ByVal arg As Object)
            ' Skipped without subscribers.
            If (Not (Me.GetObtenerVersionCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The DataTable stays in Results for the args class.
                RaiseEvent GetObtenerVersionCompleted(Me, New GetObtenerVersionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Both License and Project are strings here, even though other operations take numeric
        ''' ids.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthSoapHdValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetVersionByLicenseAndProject", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetVersionByLicenseAndProject(ByVal License As String, ByVal Project As String) As System.Data.DataTable
            ' Keep License at index 0 and Project at index 1.
            Dim results() As Object = Me.Invoke("GetVersionByLicenseAndProject", New Object(1) {License, Project})
            ' Cast to DataTable. Nothing passes through unchanged.
            Return CType(results(0),System.Data.DataTable)
        End Function
        
        ''' <summary>
        ''' License first and Project second, both as strings.
        ''' </summary>
        Public Overloads Sub GetVersionByLicenseAndProjectAsync(ByVal License As String, ByVal Project As String)
            Me.GetVersionByLicenseAndProjectAsync(License, Project, Nothing)
        End Sub
        
        ''' <summary>
        ''' userState comes third and is not serialized.
        ''' </summary>
        Public Overloads Sub GetVersionByLicenseAndProjectAsync(ByVal License As String, ByVal Project As String, ByVal userState As Object)
            If (Me.GetVersionByLicenseAndProjectOperationCompleted Is Nothing) Then
                Me.GetVersionByLicenseAndProjectOperationCompleted = AddressOf Me.OnGetVersionByLicenseAndProjectOperationCompleted
            End If
            ' New Object(1): License at index 0, Project at index 1. Swapping them would still
            ' compile.
            Me.InvokeAsync("GetVersionByLicenseAndProject", New Object(1) {License, Project}, Me.GetVersionByLicenseAndProjectOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetVersionByLicenseAndProjectOperationCompleted(ByVal arg As Object)
            ' Checked at completion time.
            If (Not (Me.GetVersionByLicenseAndProjectCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The DataTable or the error goes to handlers together.
                RaiseEvent GetVersionByLicenseAndProjectCompleted(Me, New GetVersionByLicenseAndProjectCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' One string argument, the requested version. The result is a String.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthSoapHdValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetObtenerUrlDescarga", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetObtenerUrlDescarga(ByVal Version_Solicitada As String) As String
            ' Version_Solicitada is the single argument.
            Dim results() As Object = Me.Invoke("GetObtenerUrlDescarga", New Object(0) {Version_Solicitada})
            ' The String is returned as received.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Forwards Version_Solicitada with Nothing as userState.
        ''' </summary>
        Public Overloads Sub GetObtenerUrlDescargaAsync(ByVal Version_Solicitada As String)
            Me.GetObtenerUrlDescargaAsync(Version_Solicitada, Nothing)
        End Sub
        
        ''' <summary>
        ''' Shares the callback across all calls of this operation.
        ''' </summary>
        Public Overloads Sub GetObtenerUrlDescargaAsync(ByVal Version_Solicitada As String, ByVal userState As Object)
            If (Me.GetObtenerUrlDescargaOperationCompleted Is Nothing) Then
                Me.GetObtenerUrlDescargaOperationCompleted = AddressOf Me.OnGetObtenerUrlDescargaOperationCompleted
            End If
            ' One element, the same as in the blocking call.
            Me.InvokeAsync("GetObtenerUrlDescarga", New Object(0) {Version_Solicitada}, Me.GetObtenerUrlDescargaOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetObtenerUrlDescargaOperationCompleted(ByVal arg As Object)
            ' No subscriber, no event.
            If (Not (Me.GetObtenerUrlDescargaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The String result reaches handlers through the args class.
                RaiseEvent GetObtenerUrlDescargaCompleted(Me, New GetObtenerUrlDescargaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes the license as a string and returns an Integer.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthSoapHdValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetFoliosLicense", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetFoliosLicense(ByVal License As String) As Integer
            ' One argument, License.
            Dim results() As Object = Me.Invoke("GetFoliosLicense", New Object(0) {License})
            ' Converted to Integer through CType.
            Return CType(results(0),Integer)
        End Function
        
        ''' <summary>
        ''' Forwards License with Nothing as userState.
        ''' </summary>
        Public Overloads Sub GetFoliosLicenseAsync(ByVal License As String)
            Me.GetFoliosLicenseAsync(License, Nothing)
        End Sub
        
        ''' <summary>
        ''' License is a String here, unlike the Integer IdLicencia used by GetFoliosDescargados.
        ''' </summary>
        Public Overloads Sub GetFoliosLicenseAsync(ByVal License As String, ByVal userState As Object)
            If (Me.GetFoliosLicenseOperationCompleted Is Nothing) Then
                Me.GetFoliosLicenseOperationCompleted = AddressOf Me.OnGetFoliosLicenseOperationCompleted
            End If
            ' One element, as in the blocking form.
            Me.InvokeAsync("GetFoliosLicense", New Object(0) {License}, Me.GetFoliosLicenseOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetFoliosLicenseOperationCompleted(ByVal arg As Object)
            ' Checked on completion.
            If (Not (Me.GetFoliosLicenseCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The Integer stays inside Results.
                RaiseEvent GetFoliosLicenseCompleted(Me, New GetFoliosLicenseCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends a single CLS_FoliosControlInfo and receives a String.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SetFoliosLicense", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("AuthSoapHdValue")>  _
        Public Function SetFoliosLicense(ByVal Movimiento As CLS_FoliosControlInfo) As String
            ' The whole movement object is serialized as one parameter element.
            Dim results() As Object = Me.Invoke("SetFoliosLicense", New Object(0) {Movimiento})
            ' The String reply is returned without interpretation.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Forwards Movimiento with Nothing as userState.
        ''' </summary>
        Public Overloads Sub SetFoliosLicenseAsync(ByVal Movimiento As CLS_FoliosControlInfo)
            Me.SetFoliosLicenseAsync(Movimiento, Nothing)
        End Sub
        
        ''' <summary>
        ''' A Nothing Movimiento is not rejected before sending.
        ''' </summary>
        Public Overloads Sub SetFoliosLicenseAsync(ByVal Movimiento As CLS_FoliosControlInfo, ByVal userState As Object)
            If (Me.SetFoliosLicenseOperationCompleted Is Nothing) Then
                Me.SetFoliosLicenseOperationCompleted = AddressOf Me.OnSetFoliosLicenseOperationCompleted
            End If
            ' The single object element, the same as in the blocking call.
            Me.InvokeAsync("SetFoliosLicense", New Object(0) {Movimiento}, Me.SetFoliosLicenseOperationCompleted, userState)
        End Sub
        
        Private Sub OnSetFoliosLicenseOperationCompleted(ByVal arg As Object)
            ' Tested at completion.
            If (Not (Me.SetFoliosLicenseCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The String or the error goes to handlers.
                RaiseEvent SetFoliosLicenseCompleted(Me, New SetFoliosLicenseCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Both ids are Integer. The result is a DataTable.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetFoliosDescargados", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("AuthSoapHdValue")>  _
        Public Function GetFoliosDescargados(ByVal IdLicencia As Integer, ByVal IdProyecto As Integer) As System.Data.DataTable
            ' IdLicencia comes first and IdProyecto second, following the declaration.
            Dim results() As Object = Me.Invoke("GetFoliosDescargados", New Object(1) {IdLicencia, IdProyecto})
            ' Cast to DataTable. Nothing stays Nothing.
            Return CType(results(0),System.Data.DataTable)
        End Function
        
        ''' <summary>
        ''' IdLicencia first and IdProyecto second. Both are Integer, so swapping them would compile
        ''' unnoticed.
        ''' </summary>
        Public Overloads Sub GetFoliosDescargadosAsync(ByVal IdLicencia As Integer, ByVal IdProyecto As Integer)
            Me.GetFoliosDescargadosAsync(IdLicencia, IdProyecto, Nothing)
        End Sub
        
        ''' <summary>
        ''' userState is third and is not sent.
        ''' </summary>
        Public Overloads Sub GetFoliosDescargadosAsync(ByVal IdLicencia As Integer, ByVal IdProyecto As Integer, ByVal userState As Object)
            If (Me.GetFoliosDescargadosOperationCompleted Is Nothing) Then
                Me.GetFoliosDescargadosOperationCompleted = AddressOf Me.OnGetFoliosDescargadosOperationCompleted
            End If
            ' New Object(1) holds two Integer elements in declaration order.
            Me.InvokeAsync("GetFoliosDescargados", New Object(1) {IdLicencia, IdProyecto}, Me.GetFoliosDescargadosOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetFoliosDescargadosOperationCompleted(ByVal arg As Object)
            ' No handler means the DataTable is dropped.
            If (Not (Me.GetFoliosDescargadosCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Passes the completion on unchanged.
                RaiseEvent GetFoliosDescargadosCompleted(Me, New GetFoliosDescargadosCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' All data travels in a single string, paramsString. This client does not build or check
        ''' its format.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SaveInfoCambioCFDI33", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("AuthSoapHdValue")>  _
        Public Function SaveInfoCambioCFDI33(ByVal paramsString As String) As Integer
            ' One string argument and an Integer result.
            Dim results() As Object = Me.Invoke("SaveInfoCambioCFDI33", New Object(0) {paramsString})
            ' The Integer result goes through VB's runtime conversion.
            Return CType(results(0),Integer)
        End Function
        
        ''' <summary>
        ''' Forwards paramsString with Nothing as userState.
        ''' </summary>
        Public Overloads Sub SaveInfoCambioCFDI33Async(ByVal paramsString As String)
            Me.SaveInfoCambioCFDI33Async(paramsString, Nothing)
        End Sub
        
        ''' <summary>
        ''' The callback is created on first use.
        ''' </summary>
        Public Overloads Sub SaveInfoCambioCFDI33Async(ByVal paramsString As String, ByVal userState As Object)
            If (Me.SaveInfoCambioCFDI33OperationCompleted Is Nothing) Then
                Me.SaveInfoCambioCFDI33OperationCompleted = AddressOf Me.OnSaveInfoCambioCFDI33OperationCompleted
            End If
            ' One String element, the same as in the blocking call.
            Me.InvokeAsync("SaveInfoCambioCFDI33", New Object(0) {paramsString}, Me.SaveInfoCambioCFDI33OperationCompleted, userState)
        End Sub
        
        Private Sub OnSaveInfoCambioCFDI33OperationCompleted(ByVal arg As Object)
            ' Checked when the call ends.
            If (Not (Me.SaveInfoCambioCFDI33CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The Integer reaches handlers inside Results.
                RaiseEvent SaveInfoCambioCFDI33Completed(Me, New SaveInfoCambioCFDI33CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Returns an array of CLS_ProjectTellMeInfo for a serial key.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthSoapHdValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetTellMeProjects", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetTellMeProjects(ByVal SerialKey As String) As CLS_ProjectTellMeInfo()
            ' SerialKey is the single element. If results(0) is Nothing, the following cast
            ' returns Nothing rather than an empty array.
            Dim results() As Object = Me.Invoke("GetTellMeProjects", New Object(0) {SerialKey})
            ' The cast is to the array type.
            Return CType(results(0),CLS_ProjectTellMeInfo())
        End Function
        
        ''' <summary>
        ''' Forwards with Nothing as userState.
        ''' </summary>
        Public Overloads Sub GetTellMeProjectsAsync(ByVal SerialKey As String)
            Me.GetTellMeProjectsAsync(SerialKey, Nothing)
        End Sub
        
        ''' <summary>
        ''' Same SerialKey request shape as GetProjectsAsync, but the result type and event differ.
        ''' </summary>
        Public Overloads Sub GetTellMeProjectsAsync(ByVal SerialKey As String, ByVal userState As Object)
            If (Me.GetTellMeProjectsOperationCompleted Is Nothing) Then
                Me.GetTellMeProjectsOperationCompleted = AddressOf Me.OnGetTellMeProjectsOperationCompleted
            End If
            ' One-element array, matching the blocking form.
            Me.InvokeAsync("GetTellMeProjects", New Object(0) {SerialKey}, Me.GetTellMeProjectsOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetTellMeProjectsOperationCompleted(ByVal arg As Object)
            ' Skipped without subscribers.
            If (Not (Me.GetTellMeProjectsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The array stays in Results for the args class.
                RaiseEvent GetTellMeProjectsCompleted(Me, New GetTellMeProjectsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' ProjectId is Decimal, the same as in the satellite registration calls. The result is a
        ''' Long.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/RegisterTellMe", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped),  _
         System.Web.Services.Protocols.SoapHeaderAttribute("AuthSoapHdValue")>  _
        Public Function RegisterTellMe(ByVal ProjectId As Decimal, ByVal URL As String) As Long
            ' Two arguments: ProjectId, then URL.
            Dim results() As Object = Me.Invoke("RegisterTellMe", New Object(1) {ProjectId, URL})
            ' Converted to Long through CType.
            Return CType(results(0),Long)
        End Function
        
        ''' <summary>
        ''' ProjectId as Decimal and then URL, the same order as the blocking call.
        ''' </summary>
        Public Overloads Sub RegisterTellMeAsync(ByVal ProjectId As Decimal, ByVal URL As String)
            Me.RegisterTellMeAsync(ProjectId, URL, Nothing)
        End Sub
        
        ''' <summary>
        ''' userState is third and is never serialized.
        ''' </summary>
        Public Overloads Sub RegisterTellMeAsync(ByVal ProjectId As Decimal, ByVal URL As String, ByVal userState As Object)
            If (Me.RegisterTellMeOperationCompleted Is Nothing) Then
                Me.RegisterTellMeOperationCompleted = AddressOf Me.OnRegisterTellMeOperationCompleted
            End If
            ' Two elements: index 0 holds the Decimal ProjectId and index 1 holds URL.
            Me.InvokeAsync("RegisterTellMe", New Object(1) {ProjectId, URL}, Me.RegisterTellMeOperationCompleted, userState)
        End Sub
        
        Private Sub OnRegisterTellMeOperationCompleted(ByVal arg As Object)
            ' Checked at completion.
            If (Not (Me.RegisterTellMeCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The Long or the error reaches handlers in one args object.
                RaiseEvent RegisterTellMeCompleted(Me, New RegisterTellMeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Cancels only the pending call that was started with this same userState object. The
        ''' convenience overloads pass Nothing as userState.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            ' After a cancel, the Completed event is still raised, with Cancelled set.
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' The only place an address is classified. The constructor and the Url setter both depend
        ''' on it, so changing this test changes both.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' Nothing is rejected here before it reaches New Uri, which would throw for a null
            ' argument.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                ' A missing address counts as non-local, so the Url setter never drops credentials
                ' when moving away from it, and the constructor marks the choice explicit.
                Return false
            End If
            ' A relative or malformed string throws UriFormatException at this point. This can
            ' surface from the constructor or from the Url setter.
            Dim wsUri As System.Uri = New System.Uri(url)
            ' Only port 1024 or higher can pass. For example, an address with port 8080 passes the
            ' port test, while a plain http address uses the default port 80 and always fails it.
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                ' True only when both the port test and the host comparison hold. AndAlso skips
                ' the host comparison once the port test has failed.
                Return true
            End If
            ' Any address that fails either test is treated as non-local.
            Return false
        End Function
    End Class
    
End Namespace
