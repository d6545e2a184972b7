' Gives the application a typed SOAP client for one remote web service over HTTP, covering a
' greeting call plus save, get and delete calls for a licence, a database connection record, a
' root user, projects and products. Each remote operation follows one pattern: a blocking function
' packs its arguments into an object array in parameter order, hands them to the base Invoke by
' method name, and casts the first result. Two Async subs start the same call without blocking,
' and a private completion handler turns the base class's InvokeCompletedEventArgs into a typed
' Completed event. Every operation sends the AuthHeaderValue property as a SOAP header, so callers
' set it before calling. The Url and UseDefaultCredentials properties share a flag, so default
' credentials switched on automatically for a localhost endpoint are switched off again when the
' endpoint moves elsewhere, unless the caller chose them explicitly.
Option Strict Off
Option Explicit On


Namespace DbMinetraWS
    
    ''' <summary>
    ''' Client proxy for the SOAP binding named ServiceSoap. DebuggerStepThrough makes the debugger
    ''' step over its members. All network work, serialization and threading are done by the
    ''' SoapHttpClientProtocol base class. This class only supplies the operation names, argument
    ''' arrays, result casts and events.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="ServiceSoap", [Namespace]:="http://tempuri.org/")>  _
    Public Class Service
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Backing store for AuthHeaderValue. Each request reads the header from the property when
        ''' it is built, so replacing the object changes what later calls on this instance send.
        ''' </summary>
        Private AuthHeaderValueField As AuthHeader
        
        ''' <summary>
        ''' One cached completion delegate per operation follows. Each starts as Nothing and is
        ''' created on the first Async call for its operation. After that it is reused, so repeated
        ''' Async calls do not build a new delegate each time.
        ''' </summary>
        Private HelloWorldOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SaveLicenceOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SaveDbMinetraConnectionOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetDbMinetraConnectionOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SaveRootUserOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetRootUserOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SaveProjectOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetProjectOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetProjectsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SaveProductOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetProductOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetProductsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private DeleteProductOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' True once UseDefaultCredentials counts as settled: either the caller assigned it, or the
        ''' URL at construction was not local. While it is False, the Url setter may turn default
        ''' credentials off when the endpoint moves from localhost to a non-local address. Only the
        ''' constructor ever sets it to False.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        ''' <summary>
        ''' Reads the endpoint from the application settings, then picks the credentials mode from
        ''' that endpoint. Nothing here touches AuthHeaderValue, so it stays Nothing until the
        ''' caller sets it.
        ''' </summary>
        Public Sub New()
            MyBase.New
            ' This assignment runs through the Shadows Url setter below, not straight into the
            ' base property. The flag is still False at this point, so whether the setter acts
            ' depends only on whether the base URL already counted as local.
            Me.Url = Global.LORVAVEX.MINETRA.CoreFoundation.My.MySettings.Default.PrivoRia_v5_1_0_35_DbMinetraWS_Service
            ' For example, a settings URL on host localhost at port 8080 is local, so default
            ' credentials are switched on automatically. The same host on the default port 80, or
            ' any other host, is not local.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                ' This goes through the shadowed UseDefaultCredentials setter, which also sets the
                ' flag to True.
                Me.UseDefaultCredentials = true
                ' Must come after the assignment above, whose setter has just set the flag to
                ' True. Resetting it marks the credentials as automatic rather than chosen, so a
                ' later move to a non-local URL can undo them.
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' A non-local starting URL settles the credentials choice at once. Because the
                ' flag never returns to False after construction, the Url setter will never change
                ' UseDefaultCredentials on this instance.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' The SOAP header sent with each call. The SoapHeader attribute on every web method names
        ''' this property by string, and the base class finds it by that name while building a
        ''' request. The property name and those strings must stay in step.
        ''' </summary>
        Public Property AuthHeaderValue() As AuthHeader
            Get
                Return Me.AuthHeaderValueField
            End Get
            Set
                Me.AuthHeaderValueField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Shadows the base Url so that changing the endpoint can also drop credentials that were
        ''' turned on automatically.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' All three conditions must hold: the old URL is local, the caller never assigned
                ' UseDefaultCredentials, and the new URL is not local. Moving from localhost port
                ' 8080 to a remote host turns default credentials off. Moving between two
                ' localhost ports of 1024 or higher leaves them on. AndAlso short-circuits, so the
                ' new value is parsed only when the first two conditions hold.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' Writes the base property directly so the flag stays False. Going through the
                    ' shadowed setter would wrongly record the change as the caller's explicit
                    ' choice.
                    MyBase.UseDefaultCredentials = false
                End If
                ' The URL is stored only after the check, because the check needs both the old and
                ' the new value. If parsing the new value throws inside the check, this line is
                ' never reached and the old URL stays.
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Shadows the base property so that any explicit assignment, True or False, records that
        ''' the caller made the choice.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                ' From here on, the Url setter no longer changes credentials by itself for this
                ' instance.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        ''' <summary>
        ''' Each Completed event fires at most once per finished Async call of the matching
        ''' operation. Its args carry the raw results, any error, the cancelled flag and the
        ''' caller's userState. When nothing is subscribed, the outcome of the call is dropped.
        ''' </summary>
        Public Event HelloWorldCompleted As HelloWorldCompletedEventHandler
        
        Public Event SaveLicenceCompleted As SaveLicenceCompletedEventHandler
        
        Public Event SaveDbMinetraConnectionCompleted As SaveDbMinetraConnectionCompletedEventHandler
        
        Public Event GetDbMinetraConnectionCompleted As GetDbMinetraConnectionCompletedEventHandler
        
        Public Event SaveRootUserCompleted As SaveRootUserCompletedEventHandler
        
        Public Event GetRootUserCompleted As GetRootUserCompletedEventHandler
        
        Public Event SaveProjectCompleted As SaveProjectCompletedEventHandler
        
        Public Event GetProjectCompleted As GetProjectCompletedEventHandler
        
        Public Event GetProjectsCompleted As GetProjectsCompletedEventHandler
        
        Public Event SaveProductCompleted As SaveProductCompletedEventHandler
        
        Public Event GetProductCompleted As GetProductCompletedEventHandler
        
        Public Event GetProductsCompleted As GetProductsCompletedEventHandler
        
        Public Event DeleteProductCompleted As DeleteProductCompletedEventHandler
        
        ''' <summary>
        ''' The attributes set the SOAP action, the request and response namespaces, literal
        ''' encoding and wrapped parameters, and they attach the AuthHeaderValue header. Every web
        ''' method below repeats these settings with its own action name.
        ''' </summary>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/HelloWorld", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function HelloWorld() As String
            ' New Object(-1) {} is an empty array because the operation takes no parameters. The
            ' name string must match this function's name, because the base class uses it to find
            ' the method and read its attributes.
            Dim results() As Object = Me.Invoke("HelloWorld", New Object(-1) {})
            ' Invoke blocks until the response arrives and throws on a SOAP fault or transport
            ' error. On success, results(0) holds the single return value.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Starts the call without blocking and with no userState.
        ''' </summary>
        Public Overloads Sub HelloWorldAsync()
            Me.HelloWorldAsync(Nothing)
        End Sub
        
        ''' <summary>
        ''' userState is handed back in the event args and is the key CancelAsync uses to stop this
        ''' particular call.
        ''' </summary>
        Public Overloads Sub HelloWorldAsync(ByVal userState As Object)
            If (Me.HelloWorldOperationCompleted Is Nothing) Then
                Me.HelloWorldOperationCompleted = AddressOf Me.OnHelloWorldOperationCompleted
            End If
            ' InvokeAsync returns at once. When the call ends, the base class calls the cached
            ' delegate with an InvokeCompletedEventArgs.
            Me.InvokeAsync("HelloWorld", New Object(-1) {}, Me.HelloWorldOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Reached through the SendOrPostCallback passed to InvokeAsync. Its test reads the hidden
        ''' HelloWorldCompletedEvent field that VB creates for the event, so no handler means no
        ''' event args are built.
        ''' </summary>
        Private Sub OnHelloWorldOperationCompleted(ByVal arg As Object)
            If (Not (Me.HelloWorldCompletedEvent) Is Nothing) Then
                ' The cast relies on InvokeAsync always handing its callback an
                ' InvokeCompletedEventArgs.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results is passed as the raw object array. The typed event args class decides
                ' how the return value is read from it.
                RaiseEvent HelloWorldCompleted(Me, New HelloWorldCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SaveLicence", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SaveLicence(ByVal LicenseInfo As CLS_LicenseInfo) As Integer
            ' New Object(0) {…} is a one-element array whose upper bound is 0. Later methods use
            ' the New Object() {…} form, which builds the same kind of array.
            Dim results() As Object = Me.Invoke("SaveLicence", New Object(0) {LicenseInfo})
            ' The service's integer reply is returned unchanged. What the number means is decided
            ' by the server.
            Return CType(results(0),Integer)
        End Function
        
        Public Overloads Sub SaveLicenceAsync(ByVal LicenseInfo As CLS_LicenseInfo)
            Me.SaveLicenceAsync(LicenseInfo, Nothing)
        End Sub
        
        ''' <summary>
        ''' Same flow as the other Async pairs: cache the delegate once, then start the call with
        ''' the caller's state.
        ''' </summary>
        Public Overloads Sub SaveLicenceAsync(ByVal LicenseInfo As CLS_LicenseInfo, ByVal userState As Object)
            If (Me.SaveLicenceOperationCompleted Is Nothing) Then
                Me.SaveLicenceOperationCompleted = AddressOf Me.OnSaveLicenceOperationCompleted
            End If
            ' Arguments are passed in the same order as in the blocking call, because the base
            ' class matches them to this class's SaveLicence parameters by position.
            Me.InvokeAsync("SaveLicence", New Object() {LicenseInfo}, Me.SaveLicenceOperationCompleted, userState)
        End Sub
        
        Private Sub OnSaveLicenceOperationCompleted(ByVal arg As Object)
            If (Not (Me.SaveLicenceCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raised only when at least one handler is subscribed to SaveLicenceCompleted.
                RaiseEvent SaveLicenceCompleted(Me, New SaveLicenceCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SaveDbMinetraConnection", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SaveDbMinetraConnection(ByVal License As String, ByVal LicenseId As Integer, ByVal ConnectionInfo As CLS_SQLConnectionInfo) As Integer
            ' The array order must follow the parameter order License, LicenseId, ConnectionInfo.
            ' Swapping two entries would send each value under another parameter's element.
            Dim results() As Object = Me.Invoke("SaveDbMinetraConnection", New Object() {License, LicenseId, ConnectionInfo})
            ' The integer reply is passed back as is.
            Return CType(results(0),Integer)
        End Function
        
        Public Overloads Sub SaveDbMinetraConnectionAsync(ByVal License As String, ByVal LicenseId As Integer, ByVal ConnectionInfo As CLS_SQLConnectionInfo)
            Me.SaveDbMinetraConnectionAsync(License, LicenseId, ConnectionInfo, Nothing)
        End Sub
        
        ''' <summary>
        ''' The argument array is rebuilt here in the same order as the blocking call, because the
        ''' two paths do not share code.
        ''' </summary>
        Public Overloads Sub SaveDbMinetraConnectionAsync(ByVal License As String, ByVal LicenseId As Integer, ByVal ConnectionInfo As CLS_SQLConnectionInfo, ByVal userState As Object)
            If (Me.SaveDbMinetraConnectionOperationCompleted Is Nothing) Then
                Me.SaveDbMinetraConnectionOperationCompleted = AddressOf Me.OnSaveDbMinetraConnectionOperationCompleted
            End If
            ' Uses the operation name SaveDbMinetraConnection, so the base class reads the same
            ' attributes as the blocking call.
            Me.InvokeAsync("SaveDbMinetraConnection", New Object() {License, LicenseId, ConnectionInfo}, Me.SaveDbMinetraConnectionOperationCompleted, userState)
        End Sub
        
        Private Sub OnSaveDbMinetraConnectionOperationCompleted(ByVal arg As Object)
            If (Not (Me.SaveDbMinetraConnectionCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The event args wrap the untyped results; Error is set instead when the call
                ' failed.
                RaiseEvent SaveDbMinetraConnectionCompleted(Me, New SaveDbMinetraConnectionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetDbMinetraConnection", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetDbMinetraConnection(ByVal License As String) As CLS_SQLConnectionInfo
            ' Only the License string is sent for this lookup.
            Dim results() As Object = Me.Invoke("GetDbMinetraConnection", New Object() {License})
            ' CType to a class type passes Nothing through, so callers must allow for a Nothing
            ' result when the reply carries no value.
            Return CType(results(0),CLS_SQLConnectionInfo)
        End Function
        
        Public Overloads Sub GetDbMinetraConnectionAsync(ByVal License As String)
            Me.GetDbMinetraConnectionAsync(License, Nothing)
        End Sub
        
        Public Overloads Sub GetDbMinetraConnectionAsync(ByVal License As String, ByVal userState As Object)
            If (Me.GetDbMinetraConnectionOperationCompleted Is Nothing) Then
                Me.GetDbMinetraConnectionOperationCompleted = AddressOf Me.OnGetDbMinetraConnectionOperationCompleted
            End If
            ' The cached delegate is shared by every GetDbMinetraConnection call on this instance.
            ' Concurrent calls are told apart only by their userState.
            Me.InvokeAsync("GetDbMinetraConnection", New Object() {License}, Me.GetDbMinetraConnectionOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetDbMinetraConnectionOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetDbMinetraConnectionCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetDbMinetraConnectionCompleted(Me, New GetDbMinetraConnectionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SaveRootUser", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SaveRootUser(ByVal License As String, ByVal SuperUserInfo As CLS_SuperUserInfo) As Integer
            ' License and the user object travel as separate parameters, in that order.
            Dim results() As Object = Me.Invoke("SaveRootUser", New Object() {License, SuperUserInfo})
            Return CType(results(0),Integer)
        End Function
        
        Public Overloads Sub SaveRootUserAsync(ByVal License As String, ByVal SuperUserInfo As CLS_SuperUserInfo)
            Me.SaveRootUserAsync(License, SuperUserInfo, Nothing)
        End Sub
        
        Public Overloads Sub SaveRootUserAsync(ByVal License As String, ByVal SuperUserInfo As CLS_SuperUserInfo, ByVal userState As Object)
            If (Me.SaveRootUserOperationCompleted Is Nothing) Then
                Me.SaveRootUserOperationCompleted = AddressOf Me.OnSaveRootUserOperationCompleted
            End If
            ' Argument order matches SaveRootUser.
            Me.InvokeAsync("SaveRootUser", New Object() {License, SuperUserInfo}, Me.SaveRootUserOperationCompleted, userState)
        End Sub
        
        Private Sub OnSaveRootUserOperationCompleted(ByVal arg As Object)
            If (Not (Me.SaveRootUserCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SaveRootUserCompleted(Me, New SaveRootUserCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetRootUser", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetRootUser(ByVal License As String) As CLS_SuperUserInfo
            ' Fetches by License alone, like GetDbMinetraConnection.
            Dim results() As Object = Me.Invoke("GetRootUser", New Object() {License})
            ' As with the other class-typed results, a Nothing in results(0) comes back as
            ' Nothing.
            Return CType(results(0),CLS_SuperUserInfo)
        End Function
        
        Public Overloads Sub GetRootUserAsync(ByVal License As String)
            Me.GetRootUserAsync(License, Nothing)
        End Sub
        
        Public Overloads Sub GetRootUserAsync(ByVal License As String, ByVal userState As Object)
            If (Me.GetRootUserOperationCompleted Is Nothing) Then
                Me.GetRootUserOperationCompleted = AddressOf Me.OnGetRootUserOperationCompleted
            End If
            ' Starts GetRootUser without blocking; the result arrives through
            ' GetRootUserCompleted.
            Me.InvokeAsync("GetRootUser", New Object() {License}, Me.GetRootUserOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetRootUserOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetRootUserCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetRootUserCompleted(Me, New GetRootUserCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SaveProject", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SaveProject(ByVal ProjectInfo As CLS_ProjectInfo) As Integer
            ' Like SaveLicence, this call sends only the object and no separate License parameter.
            Dim results() As Object = Me.Invoke("SaveProject", New Object() {ProjectInfo})
            Return CType(results(0),Integer)
        End Function
        
        Public Overloads Sub SaveProjectAsync(ByVal ProjectInfo As CLS_ProjectInfo)
            Me.SaveProjectAsync(ProjectInfo, Nothing)
        End Sub
        
        Public Overloads Sub SaveProjectAsync(ByVal ProjectInfo As CLS_ProjectInfo, ByVal userState As Object)
            If (Me.SaveProjectOperationCompleted Is Nothing) Then
                Me.SaveProjectOperationCompleted = AddressOf Me.OnSaveProjectOperationCompleted
            End If
            ' A single-element array carries the project object.
            Me.InvokeAsync("SaveProject", New Object() {ProjectInfo}, Me.SaveProjectOperationCompleted, userState)
        End Sub
        
        Private Sub OnSaveProjectOperationCompleted(ByVal arg As Object)
            If (Not (Me.SaveProjectCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SaveProjectCompleted(Me, New SaveProjectCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetProject", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetProject(ByVal License As String, ByVal ProjectId As Integer) As CLS_ProjectInfo
            ' ProjectId is boxed into the Object array next to License, in parameter order.
            Dim results() As Object = Me.Invoke("GetProject", New Object() {License, ProjectId})
            Return CType(results(0),CLS_ProjectInfo)
        End Function
        
        Public Overloads Sub GetProjectAsync(ByVal License As String, ByVal ProjectId As Integer)
            Me.GetProjectAsync(License, ProjectId, Nothing)
        End Sub
        
        Public Overloads Sub GetProjectAsync(ByVal License As String, ByVal ProjectId As Integer, ByVal userState As Object)
            If (Me.GetProjectOperationCompleted Is Nothing) Then
                Me.GetProjectOperationCompleted = AddressOf Me.OnGetProjectOperationCompleted
            End If
            ' Argument order matches GetProject.
            Me.InvokeAsync("GetProject", New Object() {License, ProjectId}, Me.GetProjectOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetProjectOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetProjectCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetProjectCompleted(Me, New GetProjectCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetProjects", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetProjects(ByVal License As String) As CLS_ProjectInfo()
            ' Only License is sent; the reply is a list of projects.
            Dim results() As Object = Me.Invoke("GetProjects", New Object() {License})
            ' The array is cast directly. Because CType passes Nothing through, check for Nothing
            ' before looping over the result.
            Return CType(results(0),CLS_ProjectInfo())
        End Function
        
        Public Overloads Sub GetProjectsAsync(ByVal License As String)
            Me.GetProjectsAsync(License, Nothing)
        End Sub
        
        Public Overloads Sub GetProjectsAsync(ByVal License As String, ByVal userState As Object)
            If (Me.GetProjectsOperationCompleted Is Nothing) Then
                Me.GetProjectsOperationCompleted = AddressOf Me.OnGetProjectsOperationCompleted
            End If
            ' Starts GetProjects without blocking; its handler receives the untyped array in
            ' Results.
            Me.InvokeAsync("GetProjects", New Object() {License}, Me.GetProjectsOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetProjectsOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetProjectsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetProjectsCompleted(Me, New GetProjectsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SaveProduct", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SaveProduct(ByVal License As String, ByVal ProjectId As Integer, ByVal SateliteInfo As CLS_ProductoSatelliteInfo) As Integer
            ' The three values go in parameter order: License, ProjectId, then the product object.
            Dim results() As Object = Me.Invoke("SaveProduct", New Object() {License, ProjectId, SateliteInfo})
            Return CType(results(0),Integer)
        End Function
        
        Public Overloads Sub SaveProductAsync(ByVal License As String, ByVal ProjectId As Integer, ByVal SateliteInfo As CLS_ProductoSatelliteInfo)
            Me.SaveProductAsync(License, ProjectId, SateliteInfo, Nothing)
        End Sub
        
        Public Overloads Sub SaveProductAsync(ByVal License As String, ByVal ProjectId As Integer, ByVal SateliteInfo As CLS_ProductoSatelliteInfo, ByVal userState As Object)
            If (Me.SaveProductOperationCompleted Is Nothing) Then
                Me.SaveProductOperationCompleted = AddressOf Me.OnSaveProductOperationCompleted
            End If
            ' Argument order matches SaveProduct.
            Me.InvokeAsync("SaveProduct", New Object() {License, ProjectId, SateliteInfo}, Me.SaveProductOperationCompleted, userState)
        End Sub
        
        Private Sub OnSaveProductOperationCompleted(ByVal arg As Object)
            If (Not (Me.SaveProductCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SaveProductCompleted(Me, New SaveProductCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetProduct", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetProduct(ByVal License As String, ByVal ProjectId As Integer, ByVal ProductName As String) As CLS_ProductoSatelliteInfo
            ' The three values are sent as the wrapped request's child elements, in this order.
            Dim results() As Object = Me.Invoke("GetProduct", New Object() {License, ProjectId, ProductName})
            ' A Nothing in results(0) is returned as Nothing.
            Return CType(results(0),CLS_ProductoSatelliteInfo)
        End Function
        
        Public Overloads Sub GetProductAsync(ByVal License As String, ByVal ProjectId As Integer, ByVal ProductName As String)
            Me.GetProductAsync(License, ProjectId, ProductName, Nothing)
        End Sub
        
        Public Overloads Sub GetProductAsync(ByVal License As String, ByVal ProjectId As Integer, ByVal ProductName As String, ByVal userState As Object)
            If (Me.GetProductOperationCompleted Is Nothing) Then
                Me.GetProductOperationCompleted = AddressOf Me.OnGetProductOperationCompleted
            End If
            ' Argument order matches GetProduct.
            Me.InvokeAsync("GetProduct", New Object() {License, ProjectId, ProductName}, Me.GetProductOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetProductOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetProductCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetProductCompleted(Me, New GetProductCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetProducts", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetProducts(ByVal License As String, ByVal ProjectId As Integer) As CLS_ProductoSatelliteInfo()
            ' License and ProjectId are sent; the reply is an array of products.
            Dim results() As Object = Me.Invoke("GetProducts", New Object() {License, ProjectId})
            ' As with GetProjects, check the array for Nothing before looping over it.
            Return CType(results(0),CLS_ProductoSatelliteInfo())
        End Function
        
        Public Overloads Sub GetProductsAsync(ByVal License As String, ByVal ProjectId As Integer)
            Me.GetProductsAsync(License, ProjectId, Nothing)
        End Sub
        
        Public Overloads Sub GetProductsAsync(ByVal License As String, ByVal ProjectId As Integer, ByVal userState As Object)
            If (Me.GetProductsOperationCompleted Is Nothing) Then
                Me.GetProductsOperationCompleted = AddressOf Me.OnGetProductsOperationCompleted
            End If
            ' Argument order matches GetProducts.
            Me.InvokeAsync("GetProducts", New Object() {License, ProjectId}, Me.GetProductsOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetProductsOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetProductsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetProductsCompleted(Me, New GetProductsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthHeaderValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/DeleteProduct", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function DeleteProduct(ByVal License As String, ByVal ProjectId As Integer, ByVal ProductName As String) As Integer
            ' Takes the same argument list as GetProduct, but the reply is an integer whose
            ' meaning is set by the server.
            Dim results() As Object = Me.Invoke("DeleteProduct", New Object() {License, ProjectId, ProductName})
            Return CType(results(0),Integer)
        End Function
        
        Public Overloads Sub DeleteProductAsync(ByVal License As String, ByVal ProjectId As Integer, ByVal ProductName As String)
            Me.DeleteProductAsync(License, ProjectId, ProductName, Nothing)
        End Sub
        
        Public Overloads Sub DeleteProductAsync(ByVal License As String, ByVal ProjectId As Integer, ByVal ProductName As String, ByVal userState As Object)
            If (Me.DeleteProductOperationCompleted Is Nothing) Then
                Me.DeleteProductOperationCompleted = AddressOf Me.OnDeleteProductOperationCompleted
            End If
            ' Argument order matches DeleteProduct.
            Me.InvokeAsync("DeleteProduct", New Object() {License, ProjectId, ProductName}, Me.DeleteProductOperationCompleted, userState)
        End Sub
        
        Private Sub OnDeleteProductOperationCompleted(ByVal arg As Object)
            If (Not (Me.DeleteProductCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raised only when DeleteProductCompleted has at least one handler.
                RaiseEvent DeleteProductCompleted(Me, New DeleteProductCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Forwards to the base class, which cancels the pending async call started with this same
        ''' userState object. That call's Completed event then reports Cancelled.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Decides whether a URL points at a service on this machine. That means the host text is
        ''' localhost in any letter case and the port is 1024 or higher.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' Nothing, and the String.Empty reference, count as not local without building a Uri.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' Throws UriFormatException for a relative or malformed string. The exception
            ' propagates to the constructor or the Url setter.
            Dim wsUri As System.Uri = New System.Uri(url)
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            ' Any other host, or a port below 1024, ends up here.
            Return false
        End Function
    End Class
    
End Namespace
