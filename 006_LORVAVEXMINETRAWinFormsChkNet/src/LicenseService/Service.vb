' Wraps a remote SOAP service as a client class. Each remote operation has a blocking method that
' calls Invoke and casts the first result, and a pair of Async overloads that call InvokeAsync
' with a lazily cached callback. That callback turns the InvokeCompletedEventArgs into an
' operation-specific args object and raises the matching Completed event. The endpoint comes from
' an application setting at construction and can be changed later through Url. Url and
' UseDefaultCredentials are shadowed so that a client aimed at localhost on a port of 1024 or
' above gets default credentials automatically, and loses them when moved to another host unless a
' caller set them explicitly. Pending asynchronous calls are tracked by the base class, keyed by
' userState, and CancelAsync works on that tracking.
Option Strict Off
Option Explicit On

Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace LicenseService
    
    ''' <summary>
    ''' The binding attribute names the SOAP binding ServiceSoap, and its XML namespace string is
    ''' the same one every operation below uses for its action, request and response elements.
    ''' DebuggerStepThrough makes step-into in the debugger pass over these members.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="ServiceSoap", [Namespace]:="http://tempuri.org/"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class Service
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Holds one cached completion delegate per operation. Each starts as Nothing, is created
        ''' the first time that operation's Async overload runs, and is then reused for every later
        ''' call on this instance. All pending calls of one operation therefore share a delegate and
        ''' are told apart only by their userState.
        ''' </summary>
        Private HelloWorldOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetSerialTableOperationCompleted As System.Threading.SendOrPostCallback
        
        Private UpdateVerificationDataOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetClientTableForLicenseOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetProjectTableForSerialOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetProjectAllInfoTableOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetProjectDatabaseUsesOperationCompleted As System.Threading.SendOrPostCallback
        
        Private DeleteProjectOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CreateProjectOperationCompleted As System.Threading.SendOrPostCallback
        
        Private RegisterCFDIOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ExisteCFDIOperationCompleted As System.Threading.SendOrPostCallback
        
        Private TieneFoliosActivosOperationCompleted As System.Threading.SendOrPostCallback
        
        Private PuedeTibrarCFDIOperationCompleted As System.Threading.SendOrPostCallback
        
        Private RecuperaCFDIOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ObtenCategoriasDeBibliotecasOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ObtenLicenciasBibliotecasOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ObtenProyectosBibliotecasOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' False means the credentials choice was made automatically for a localhost endpoint and
        ''' the Url setter may undo it. True means a caller, or the constructor for a non-local
        ''' endpoint, has fixed the choice, so later URL changes leave UseDefaultCredentials alone.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        ''' <summary>
        ''' Points the client at the endpoint stored in the application settings and records whether
        ''' default credentials were chosen automatically.
        ''' </summary>
        Public Sub New()
            MyBase.New
            ' Goes through the shadowing Url setter below. Unless the base already holds a local
            ' URL, that setter only stores the value.
            Me.Url = My.MySettings.Default.CHK_NETWinForms_LicenseService_Service
            ' Example: a setting on host localhost with port 8080 counts as local (port 8080 is
            ' 1024 or above), so default credentials are switched on. The same host with no port
            ' uses port 80 and does not count as local. A relative or malformed value makes the
            ' Uri constructor inside the check throw, so construction fails here.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                Me.UseDefaultCredentials = true
                ' Assigning through the shadowing property on the line above sets the flag to
                ' True, so this line must come after it to mark the choice as automatic again.
                ' Swapping the two lines would keep default credentials on even after the client
                ' moves to another host.
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' A non-local endpoint fixes the flag at True, so the Url setter will never clear
                ' UseDefaultCredentials for this instance, whatever URL is assigned later.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Shadows the base Url so that moving the client from an automatically credentialed
        ''' localhost endpoint to another host also drops default credentials.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' All three tests must hold: the current URL is local, no caller has set
                ' credentials, and the new URL is not local. Example: with the base on localhost
                ' port 8080, the flag False, and a new value on another host,
                ' UseDefaultCredentials becomes False. If a caller had assigned
                ' UseDefaultCredentials first, the flag is True and the setting survives. Because
                ' AndAlso short-circuits, the new value is parsed only when the first two tests
                ' pass.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' Writes to MyBase directly rather than through the shadowing property, so the
                    ' flag stays False. Moving back to a localhost URL afterwards does not switch
                    ' default credentials on again, because only the constructor does that.
                    MyBase.UseDefaultCredentials = false
                End If
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Any assignment through this property, True or False, marks the credentials choice as the
        ''' caller's. From then on the Url setter leaves it unchanged.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        ''' <summary>
        ''' Each operation has one Completed event, raised from its On...OperationCompleted
        ''' callback. Each args object is built from the results, Error, Cancelled and UserState of
        ''' the finished call.
        ''' </summary>
        Public Event HelloWorldCompleted As HelloWorldCompletedEventHandler
        
        Public Event GetSerialTableCompleted As GetSerialTableCompletedEventHandler
        
        Public Event UpdateVerificationDataCompleted As UpdateVerificationDataCompletedEventHandler
        
        Public Event GetClientTableForLicenseCompleted As GetClientTableForLicenseCompletedEventHandler
        
        Public Event GetProjectTableForSerialCompleted As GetProjectTableForSerialCompletedEventHandler
        
        Public Event GetProjectAllInfoTableCompleted As GetProjectAllInfoTableCompletedEventHandler
        
        Public Event GetProjectDatabaseUsesCompleted As GetProjectDatabaseUsesCompletedEventHandler
        
        Public Event DeleteProjectCompleted As DeleteProjectCompletedEventHandler
        
        Public Event CreateProjectCompleted As CreateProjectCompletedEventHandler
        
        Public Event RegisterCFDICompleted As RegisterCFDICompletedEventHandler
        
        Public Event ExisteCFDICompleted As ExisteCFDICompletedEventHandler
        
        Public Event TieneFoliosActivosCompleted As TieneFoliosActivosCompletedEventHandler
        
        Public Event PuedeTibrarCFDICompleted As PuedeTibrarCFDICompletedEventHandler
        
        Public Event RecuperaCFDICompleted As RecuperaCFDICompletedEventHandler
        
        Public Event ObtenCategoriasDeBibliotecasCompleted As ObtenCategoriasDeBibliotecasCompletedEventHandler
        
        Public Event ObtenLicenciasBibliotecasCompleted As ObtenLicenciasBibliotecasCompletedEventHandler
        
        Public Event ObtenProyectosBibliotecasCompleted As ObtenProyectosBibliotecasCompletedEventHandler
        
        ''' <summary>
        ''' Uses document/literal wrapped style. The request is one element named after the
        ''' operation, with each parameter as a child element named after the parameter, and the
        ''' response is wrapped the same way. Renaming a parameter therefore changes the message on
        ''' the wire. The action string goes out as the SOAPAction header.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/HelloWorld", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function HelloWorld() As String
            ' Invoke finds this method's SOAP settings by the name passed as a string, so that
            ' string must match the method's own name. New Object(-1) {} is a zero-length array
            ' because the operation takes no arguments. The call blocks until the reply arrives,
            ' and an error reply from the service or a transport failure surfaces as an exception,
            ' not as a return value.
            Dim results() As Object = Me.Invoke("HelloWorld", New Object(-1) {})
            ' Invoke puts the return value first, followed by any out parameters, so the
            ' operation's result is element 0. A Nothing value stays Nothing after the cast to
            ' String.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Passes Nothing as userState. The Completed event then reports a Nothing UserState, so a
        ''' handler cannot tell two such concurrent calls apart.
        ''' </summary>
        Public Overloads Sub HelloWorldAsync()
            Me.HelloWorldAsync(Nothing)
        End Sub
        
        ''' <summary>
        ''' Starts the call and returns at once. The result arrives only through
        ''' HelloWorldCompleted.
        ''' </summary>
        Public Overloads Sub HelloWorldAsync(ByVal userState As Object)
            If (Me.HelloWorldOperationCompleted Is Nothing) Then
                Me.HelloWorldOperationCompleted = AddressOf Me.OnHelloWorldOperationCompleted
            End If
            ' InvokeAsync records userState as the key of the pending call, which CancelAsync
            ' later matches. The completion delegate is posted through the synchronization context
            ' captured here, so when the call starts on a WinForms UI thread, the Completed event
            ' is raised on that thread.
            Me.InvokeAsync("HelloWorld", New Object(-1) {}, Me.HelloWorldOperationCompleted, userState)
        End Sub
        
        Private Sub OnHelloWorldOperationCompleted(ByVal arg As Object)
            ' HelloWorldCompletedEvent is the hidden delegate field Visual Basic creates for the
            ' event. Testing it for Nothing skips building event args when no handler is attached.
            If (Not (Me.HelloWorldCompletedEvent) Is Nothing) Then
                ' InvokeAsync hands its callback an InvokeCompletedEventArgs, and this cast
                ' recovers it from the Object parameter.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Error and Cancelled are forwarded unchanged, so a failed or cancelled call still
                ' raises the event and handlers must check them before using the result. UserState
                ' is the object that was given to HelloWorldAsync.
                RaiseEvent HelloWorldCompleted(Me, New HelloWorldCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends SerialKey as the single child element of the request and expects a DataTable back,
        ''' which travels as XML schema plus row data.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetSerialTable", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetSerialTable(ByVal SerialKey As String) As System.Data.DataTable
            ' New Object(0) {SerialKey} is a one-element array (upper bound 0). In every
            ' operation, array elements are matched to parameters by position, so the array order
            ' must follow the method's parameter order.
            Dim results() As Object = Me.Invoke("GetSerialTable", New Object(0) {SerialKey})
            ' A Nothing reply stays Nothing after the cast, so callers must test the table before
            ' reading its rows.
            Return CType(results(0),System.Data.DataTable)
        End Function
        
        Public Overloads Sub GetSerialTableAsync(ByVal SerialKey As String)
            Me.GetSerialTableAsync(SerialKey, Nothing)
        End Sub
        
        ''' <summary>
        ''' The array here is written without an explicit bound. It still holds the same single
        ''' element as the blocking call's array.
        ''' </summary>
        Public Overloads Sub GetSerialTableAsync(ByVal SerialKey As String, ByVal userState As Object)
            If (Me.GetSerialTableOperationCompleted Is Nothing) Then
                Me.GetSerialTableOperationCompleted = AddressOf Me.OnGetSerialTableOperationCompleted
            End If
            Me.InvokeAsync("GetSerialTable", New Object() {SerialKey}, Me.GetSerialTableOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetSerialTableOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetSerialTableCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The handler runs once per finished call, whether it succeeded, failed or was
                ' cancelled, because nothing here filters on Error.
                RaiseEvent GetSerialTableCompleted(Me, New GetSerialTableCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes an Integer LicenseId, sent as an xs:int element, and returns a Boolean.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/UpdateVerificationData", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdateVerificationData(ByVal LicenseId As Integer) As Boolean
            Dim results() As Object = Me.Invoke("UpdateVerificationData", New Object(0) {LicenseId})
            ' Converting Nothing to Boolean gives False, so a reply with no value reads the same
            ' as a False answer.
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub UpdateVerificationDataAsync(ByVal LicenseId As Integer)
            Me.UpdateVerificationDataAsync(LicenseId, Nothing)
        End Sub
        
        Public Overloads Sub UpdateVerificationDataAsync(ByVal LicenseId As Integer, ByVal userState As Object)
            If (Me.UpdateVerificationDataOperationCompleted Is Nothing) Then
                Me.UpdateVerificationDataOperationCompleted = AddressOf Me.OnUpdateVerificationDataOperationCompleted
            End If
            ' LicenseId is a value type, so its value is boxed into the array now. Changing the
            ' caller's variable afterwards does not alter the request.
            Me.InvokeAsync("UpdateVerificationData", New Object() {LicenseId}, Me.UpdateVerificationDataOperationCompleted, userState)
        End Sub
        
        Private Sub OnUpdateVerificationDataOperationCompleted(ByVal arg As Object)
            If (Not (Me.UpdateVerificationDataCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent UpdateVerificationDataCompleted(Me, New UpdateVerificationDataCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes the same LicenseId key as UpdateVerificationData but returns a DataTable rather
        ''' than a flag.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetClientTableForLicense", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetClientTableForLicense(ByVal LicenseId As Integer) As System.Data.DataTable
            ' Runs on the calling thread. Called from a WinForms event handler, it freezes the UI
            ' for the whole round trip; the Async overloads below avoid this.
            Dim results() As Object = Me.Invoke("GetClientTableForLicense", New Object(0) {LicenseId})
            Return CType(results(0),System.Data.DataTable)
        End Function
        
        Public Overloads Sub GetClientTableForLicenseAsync(ByVal LicenseId As Integer)
            Me.GetClientTableForLicenseAsync(LicenseId, Nothing)
        End Sub
        
        Public Overloads Sub GetClientTableForLicenseAsync(ByVal LicenseId As Integer, ByVal userState As Object)
            If (Me.GetClientTableForLicenseOperationCompleted Is Nothing) Then
                Me.GetClientTableForLicenseOperationCompleted = AddressOf Me.OnGetClientTableForLicenseOperationCompleted
            End If
            ' Each call sends a fresh request. Nothing here queues or merges repeated calls for
            ' the same LicenseId.
            Me.InvokeAsync("GetClientTableForLicense", New Object() {LicenseId}, Me.GetClientTableForLicenseOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetClientTableForLicenseOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetClientTableForLicenseCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetClientTableForLicenseCompleted(Me, New GetClientTableForLicenseCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes the same kind of SerialKey string as GetSerialTable. Nothing here checks SerialKey
        ''' for Nothing or content before it is sent.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetProjectTableForSerial", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetProjectTableForSerial(ByVal SerialKey As String) As System.Data.DataTable
            Dim results() As Object = Me.Invoke("GetProjectTableForSerial", New Object(0) {SerialKey})
            Return CType(results(0),System.Data.DataTable)
        End Function
        
        Public Overloads Sub GetProjectTableForSerialAsync(ByVal SerialKey As String)
            Me.GetProjectTableForSerialAsync(SerialKey, Nothing)
        End Sub
        
        Public Overloads Sub GetProjectTableForSerialAsync(ByVal SerialKey As String, ByVal userState As Object)
            If (Me.GetProjectTableForSerialOperationCompleted Is Nothing) Then
                Me.GetProjectTableForSerialOperationCompleted = AddressOf Me.OnGetProjectTableForSerialOperationCompleted
            End If
            Me.InvokeAsync("GetProjectTableForSerial", New Object() {SerialKey}, Me.GetProjectTableForSerialOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetProjectTableForSerialOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetProjectTableForSerialCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' RaiseEvent reads the event field again and skips Nothing, so a handler removed
                ' between the check and this line is simply not called.
                RaiseEvent GetProjectTableForSerialCompleted(Me, New GetProjectTableForSerialCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes an Integer ProjectId and returns a DataTable for it.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetProjectAllInfoTable", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetProjectAllInfoTable(ByVal ProjectId As Integer) As System.Data.DataTable
            Dim results() As Object = Me.Invoke("GetProjectAllInfoTable", New Object(0) {ProjectId})
            Return CType(results(0),System.Data.DataTable)
        End Function
        
        Public Overloads Sub GetProjectAllInfoTableAsync(ByVal ProjectId As Integer)
            Me.GetProjectAllInfoTableAsync(ProjectId, Nothing)
        End Sub
        
        Public Overloads Sub GetProjectAllInfoTableAsync(ByVal ProjectId As Integer, ByVal userState As Object)
            If (Me.GetProjectAllInfoTableOperationCompleted Is Nothing) Then
                Me.GetProjectAllInfoTableOperationCompleted = AddressOf Me.OnGetProjectAllInfoTableOperationCompleted
            End If
            ' userState may be any object, for example the ProjectId boxed again, so that one
            ' handler can match each reply to its request.
            Me.InvokeAsync("GetProjectAllInfoTable", New Object() {ProjectId}, Me.GetProjectAllInfoTableOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetProjectAllInfoTableOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetProjectAllInfoTableCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetProjectAllInfoTableCompleted(Me, New GetProjectAllInfoTableCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same ProjectId input as GetProjectAllInfoTable, but the reply is a single Integer.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetProjectDatabaseUses", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetProjectDatabaseUses(ByVal ProjectId As Integer) As Integer
            Dim results() As Object = Me.Invoke("GetProjectDatabaseUses", New Object(0) {ProjectId})
            ' Converting Nothing to Integer gives 0, so a zero answer and a reply with no value
            ' look the same.
            Return CType(results(0),Integer)
        End Function
        
        Public Overloads Sub GetProjectDatabaseUsesAsync(ByVal ProjectId As Integer)
            Me.GetProjectDatabaseUsesAsync(ProjectId, Nothing)
        End Sub
        
        Public Overloads Sub GetProjectDatabaseUsesAsync(ByVal ProjectId As Integer, ByVal userState As Object)
            If (Me.GetProjectDatabaseUsesOperationCompleted Is Nothing) Then
                Me.GetProjectDatabaseUsesOperationCompleted = AddressOf Me.OnGetProjectDatabaseUsesOperationCompleted
            End If
            Me.InvokeAsync("GetProjectDatabaseUses", New Object() {ProjectId}, Me.GetProjectDatabaseUsesOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetProjectDatabaseUsesOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetProjectDatabaseUsesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetProjectDatabaseUsesCompleted(Me, New GetProjectDatabaseUsesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends the ProjectId once and returns the service's Boolean. A transport exception does
        ''' not show whether the service had already processed the request.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/DeleteProject", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function DeleteProject(ByVal ProjectId As Integer) As Boolean
            Dim results() As Object = Me.Invoke("DeleteProject", New Object(0) {ProjectId})
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub DeleteProjectAsync(ByVal ProjectId As Integer)
            Me.DeleteProjectAsync(ProjectId, Nothing)
        End Sub
        
        Public Overloads Sub DeleteProjectAsync(ByVal ProjectId As Integer, ByVal userState As Object)
            If (Me.DeleteProjectOperationCompleted Is Nothing) Then
                Me.DeleteProjectOperationCompleted = AddressOf Me.OnDeleteProjectOperationCompleted
            End If
            ' Cancelling this call through CancelAsync stops the wait for the reply, but the
            ' request may already have reached the service.
            Me.InvokeAsync("DeleteProject", New Object() {ProjectId}, Me.DeleteProjectOperationCompleted, userState)
        End Sub
        
        Private Sub OnDeleteProjectOperationCompleted(ByVal arg As Object)
            If (Not (Me.DeleteProjectCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent DeleteProjectCompleted(Me, New DeleteProjectCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends nine string arguments as nine child elements in declaration order and reads one
        ''' Integer back from results(0).
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/CreateProject", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CreateProject(ByVal SerialKey As String, ByVal ProjectName As String, ByVal ProjectCode As String, ByVal Server As String, ByVal UserName As String, ByVal Password As String, ByVal EbookDatabase As String, ByVal PasswordDatabase As String, ByVal EstuderDatabase As String) As Integer
            ' Values are matched to element names by position. Swapping two strings in this array
            ' would send each value under the other parameter's element name without any error.
            Dim results() As Object = Me.Invoke("CreateProject", New Object() {SerialKey, ProjectName, ProjectCode, Server, UserName, Password, EbookDatabase, PasswordDatabase, EstuderDatabase})
            Return CType(results(0),Integer)
        End Function
        
        Public Overloads Sub CreateProjectAsync(ByVal SerialKey As String, ByVal ProjectName As String, ByVal ProjectCode As String, ByVal Server As String, ByVal UserName As String, ByVal Password As String, ByVal EbookDatabase As String, ByVal PasswordDatabase As String, ByVal EstuderDatabase As String)
            ' Passes all nine values through unchanged, with Nothing as userState.
            Me.CreateProjectAsync(SerialKey, ProjectName, ProjectCode, Server, UserName, Password, EbookDatabase, PasswordDatabase, EstuderDatabase, Nothing)
        End Sub
        
        Public Overloads Sub CreateProjectAsync(ByVal SerialKey As String, ByVal ProjectName As String, ByVal ProjectCode As String, ByVal Server As String, ByVal UserName As String, ByVal Password As String, ByVal EbookDatabase As String, ByVal PasswordDatabase As String, ByVal EstuderDatabase As String, ByVal userState As Object)
            If (Me.CreateProjectOperationCompleted Is Nothing) Then
                Me.CreateProjectOperationCompleted = AddressOf Me.OnCreateProjectOperationCompleted
            End If
            ' Must list the same nine values in the same order as the blocking call.
            Me.InvokeAsync("CreateProject", New Object() {SerialKey, ProjectName, ProjectCode, Server, UserName, Password, EbookDatabase, PasswordDatabase, EstuderDatabase}, Me.CreateProjectOperationCompleted, userState)
        End Sub
        
        Private Sub OnCreateProjectOperationCompleted(ByVal arg As Object)
            If (Not (Me.CreateProjectCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent CreateProjectCompleted(Me, New CreateProjectCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends one CLS_CFDIInfo object. Its XML form comes from serializing that type, so that
        ''' type's public members decide the element layout inside the request.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/RegisterCFDI", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function RegisterCFDI(ByVal CFDIInfo As CLS_CFDIInfo) As Boolean
            ' The operation has no out parameters, so results holds only the Boolean reply.
            Dim results() As Object = Me.Invoke("RegisterCFDI", New Object() {CFDIInfo})
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub RegisterCFDIAsync(ByVal CFDIInfo As CLS_CFDIInfo)
            Me.RegisterCFDIAsync(CFDIInfo, Nothing)
        End Sub
        
        Public Overloads Sub RegisterCFDIAsync(ByVal CFDIInfo As CLS_CFDIInfo, ByVal userState As Object)
            If (Me.RegisterCFDIOperationCompleted Is Nothing) Then
                Me.RegisterCFDIOperationCompleted = AddressOf Me.OnRegisterCFDIOperationCompleted
            End If
            Me.InvokeAsync("RegisterCFDI", New Object() {CFDIInfo}, Me.RegisterCFDIOperationCompleted, userState)
        End Sub
        
        Private Sub OnRegisterCFDIOperationCompleted(ByVal arg As Object)
            If (Not (Me.RegisterCFDICompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent RegisterCFDICompleted(Me, New RegisterCFDICompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' EmisorRfc, Serie and Folio form the input shared by ExisteCFDI, TieneFoliosActivos,
        ''' PuedeTibrarCFDI and RecuperaCFDI. Folio is a Long and is sent as a 64-bit xs:long.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/ExisteCFDI", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ExisteCFDI(ByVal EmisorRfc As String, ByVal Serie As String, ByVal Folio As Long) As Boolean
            ' The three-element array follows the order EmisorRfc, Serie, Folio.
            Dim results() As Object = Me.Invoke("ExisteCFDI", New Object() {EmisorRfc, Serie, Folio})
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub ExisteCFDIAsync(ByVal EmisorRfc As String, ByVal Serie As String, ByVal Folio As Long)
            Me.ExisteCFDIAsync(EmisorRfc, Serie, Folio, Nothing)
        End Sub
        
        Public Overloads Sub ExisteCFDIAsync(ByVal EmisorRfc As String, ByVal Serie As String, ByVal Folio As Long, ByVal userState As Object)
            If (Me.ExisteCFDIOperationCompleted Is Nothing) Then
                Me.ExisteCFDIOperationCompleted = AddressOf Me.OnExisteCFDIOperationCompleted
            End If
            Me.InvokeAsync("ExisteCFDI", New Object() {EmisorRfc, Serie, Folio}, Me.ExisteCFDIOperationCompleted, userState)
        End Sub
        
        Private Sub OnExisteCFDIOperationCompleted(ByVal arg As Object)
            If (Not (Me.ExisteCFDICompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ExisteCFDICompleted(Me, New ExisteCFDICompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same three inputs and Boolean reply as ExisteCFDI. On the wire, only the action and
        ''' element names differ.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/TieneFoliosActivos", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function TieneFoliosActivos(ByVal EmisorRfc As String, ByVal Serie As String, ByVal Folio As Long) As Boolean
            Dim results() As Object = Me.Invoke("TieneFoliosActivos", New Object() {EmisorRfc, Serie, Folio})
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub TieneFoliosActivosAsync(ByVal EmisorRfc As String, ByVal Serie As String, ByVal Folio As Long)
            Me.TieneFoliosActivosAsync(EmisorRfc, Serie, Folio, Nothing)
        End Sub
        
        Public Overloads Sub TieneFoliosActivosAsync(ByVal EmisorRfc As String, ByVal Serie As String, ByVal Folio As Long, ByVal userState As Object)
            If (Me.TieneFoliosActivosOperationCompleted Is Nothing) Then
                Me.TieneFoliosActivosOperationCompleted = AddressOf Me.OnTieneFoliosActivosOperationCompleted
            End If
            ' Uses its own cached delegate and event, so its completions never reach
            ' ExisteCFDICompleted even though the arguments are identical.
            Me.InvokeAsync("TieneFoliosActivos", New Object() {EmisorRfc, Serie, Folio}, Me.TieneFoliosActivosOperationCompleted, userState)
        End Sub
        
        Private Sub OnTieneFoliosActivosOperationCompleted(ByVal arg As Object)
            If (Not (Me.TieneFoliosActivosCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent TieneFoliosActivosCompleted(Me, New TieneFoliosActivosCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Returns a String rather than a Boolean, so the reply can carry text. A Nothing reply
        ''' passes through as Nothing.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/PuedeTibrarCFDI", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function PuedeTibrarCFDI(ByVal EmisorRfc As String, ByVal Serie As String, ByVal Folio As Long) As String
            Dim results() As Object = Me.Invoke("PuedeTibrarCFDI", New Object() {EmisorRfc, Serie, Folio})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub PuedeTibrarCFDIAsync(ByVal EmisorRfc As String, ByVal Serie As String, ByVal Folio As Long)
            Me.PuedeTibrarCFDIAsync(EmisorRfc, Serie, Folio, Nothing)
        End Sub
        
        Public Overloads Sub PuedeTibrarCFDIAsync(ByVal EmisorRfc As String, ByVal Serie As String, ByVal Folio As Long, ByVal userState As Object)
            If (Me.PuedeTibrarCFDIOperationCompleted Is Nothing) Then
                Me.PuedeTibrarCFDIOperationCompleted = AddressOf Me.OnPuedeTibrarCFDIOperationCompleted
            End If
            Me.InvokeAsync("PuedeTibrarCFDI", New Object() {EmisorRfc, Serie, Folio}, Me.PuedeTibrarCFDIOperationCompleted, userState)
        End Sub
        
        Private Sub OnPuedeTibrarCFDIOperationCompleted(ByVal arg As Object)
            If (Not (Me.PuedeTibrarCFDICompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent PuedeTibrarCFDICompleted(Me, New PuedeTibrarCFDICompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Also returns a String for the same three inputs. Any XML escaping in the reply is
        ''' decoded during deserialization, so the caller receives plain text.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/RecuperaCFDI", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function RecuperaCFDI(ByVal EmisorRfc As String, ByVal Serie As String, ByVal Folio As Long) As String
            Dim results() As Object = Me.Invoke("RecuperaCFDI", New Object() {EmisorRfc, Serie, Folio})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub RecuperaCFDIAsync(ByVal EmisorRfc As String, ByVal Serie As String, ByVal Folio As Long)
            Me.RecuperaCFDIAsync(EmisorRfc, Serie, Folio, Nothing)
        End Sub
        
        Public Overloads Sub RecuperaCFDIAsync(ByVal EmisorRfc As String, ByVal Serie As String, ByVal Folio As Long, ByVal userState As Object)
            If (Me.RecuperaCFDIOperationCompleted Is Nothing) Then
                Me.RecuperaCFDIOperationCompleted = AddressOf Me.OnRecuperaCFDIOperationCompleted
            End If
            Me.InvokeAsync("RecuperaCFDI", New Object() {EmisorRfc, Serie, Folio}, Me.RecuperaCFDIOperationCompleted, userState)
        End Sub
        
        Private Sub OnRecuperaCFDIOperationCompleted(ByVal arg As Object)
            If (Not (Me.RecuperaCFDICompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent RecuperaCFDICompleted(Me, New RecuperaCFDICompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes no arguments and returns an array of CLS_LibraryInfo, one element per item in the
        ''' reply.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/ObtenCategoriasDeBibliotecas", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ObtenCategoriasDeBibliotecas() As CLS_LibraryInfo()
            Dim results() As Object = Me.Invoke("ObtenCategoriasDeBibliotecas", New Object(-1) {})
            ' The cast is to the array type itself. The serializer creates that array for each
            ' call, so it is not shared between calls.
            Return CType(results(0),CLS_LibraryInfo())
        End Function
        
        Public Overloads Sub ObtenCategoriasDeBibliotecasAsync()
            Me.ObtenCategoriasDeBibliotecasAsync(Nothing)
        End Sub
        
        Public Overloads Sub ObtenCategoriasDeBibliotecasAsync(ByVal userState As Object)
            If (Me.ObtenCategoriasDeBibliotecasOperationCompleted Is Nothing) Then
                Me.ObtenCategoriasDeBibliotecasOperationCompleted = AddressOf Me.OnObtenCategoriasDeBibliotecasOperationCompleted
            End If
            Me.InvokeAsync("ObtenCategoriasDeBibliotecas", New Object(-1) {}, Me.ObtenCategoriasDeBibliotecasOperationCompleted, userState)
        End Sub
        
        Private Sub OnObtenCategoriasDeBibliotecasOperationCompleted(ByVal arg As Object)
            If (Not (Me.ObtenCategoriasDeBibliotecasCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ObtenCategoriasDeBibliotecasCompleted(Me, New ObtenCategoriasDeBibliotecasCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' CategoryId comes first and LicenseId second, both in the array below and on the wire.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/ObtenLicenciasBibliotecas", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ObtenLicenciasBibliotecas(ByVal CategoryId As Integer, ByVal LicenseId As Integer) As CLS_LibraryInfo()
            Dim results() As Object = Me.Invoke("ObtenLicenciasBibliotecas", New Object() {CategoryId, LicenseId})
            Return CType(results(0),CLS_LibraryInfo())
        End Function
        
        Public Overloads Sub ObtenLicenciasBibliotecasAsync(ByVal CategoryId As Integer, ByVal LicenseId As Integer)
            Me.ObtenLicenciasBibliotecasAsync(CategoryId, LicenseId, Nothing)
        End Sub
        
        Public Overloads Sub ObtenLicenciasBibliotecasAsync(ByVal CategoryId As Integer, ByVal LicenseId As Integer, ByVal userState As Object)
            If (Me.ObtenLicenciasBibliotecasOperationCompleted Is Nothing) Then
                Me.ObtenLicenciasBibliotecasOperationCompleted = AddressOf Me.OnObtenLicenciasBibliotecasOperationCompleted
            End If
            Me.InvokeAsync("ObtenLicenciasBibliotecas", New Object() {CategoryId, LicenseId}, Me.ObtenLicenciasBibliotecasOperationCompleted, userState)
        End Sub
        
        Private Sub OnObtenLicenciasBibliotecasOperationCompleted(ByVal arg As Object)
            If (Not (Me.ObtenLicenciasBibliotecasCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ObtenLicenciasBibliotecasCompleted(Me, New ObtenLicenciasBibliotecasCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes the same CategoryId and LicenseId pair as ObtenLicenciasBibliotecas but returns
        ''' CLS_ProjectInfo elements.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/ObtenProyectosBibliotecas", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ObtenProyectosBibliotecas(ByVal CategoryId As Integer, ByVal LicenseId As Integer) As CLS_ProjectInfo()
            Dim results() As Object = Me.Invoke("ObtenProyectosBibliotecas", New Object() {CategoryId, LicenseId})
            Return CType(results(0),CLS_ProjectInfo())
        End Function
        
        Public Overloads Sub ObtenProyectosBibliotecasAsync(ByVal CategoryId As Integer, ByVal LicenseId As Integer)
            Me.ObtenProyectosBibliotecasAsync(CategoryId, LicenseId, Nothing)
        End Sub
        
        Public Overloads Sub ObtenProyectosBibliotecasAsync(ByVal CategoryId As Integer, ByVal LicenseId As Integer, ByVal userState As Object)
            If (Me.ObtenProyectosBibliotecasOperationCompleted Is Nothing) Then
                Me.ObtenProyectosBibliotecasOperationCompleted = AddressOf Me.OnObtenProyectosBibliotecasOperationCompleted
            End If
            Me.InvokeAsync("ObtenProyectosBibliotecas", New Object() {CategoryId, LicenseId}, Me.ObtenProyectosBibliotecasOperationCompleted, userState)
        End Sub
        
        Private Sub OnObtenProyectosBibliotecasOperationCompleted(ByVal arg As Object)
            If (Not (Me.ObtenProyectosBibliotecasCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' A new operation needs its own field, event, blocking method, two Async overloads
                ' and callback in this same shape, with one name string used in the attribute,
                ' Invoke and InvokeAsync.
                RaiseEvent ObtenProyectosBibliotecasCompleted(Me, New ObtenProyectosBibliotecasCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Public entry point to the base cancellation. The pending call started with an equal
        ''' userState is aborted, and its Completed event is raised with Cancelled set to True.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Decides whether a URL counts as local for the credentials logic. Nothing gives False;
        ''' otherwise the URL is parsed and counts as local only when its host is localhost,
        ''' compared without regard to case, and its port is 1024 or above.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' System.Uri throws for a relative or malformed string, so such a URL raises an
            ' exception here instead of returning False.
            Dim wsUri As System.Uri = New System.Uri(url)
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
End Namespace
