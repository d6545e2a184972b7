' Wraps a SOAP web service as a client class, with each of its six remote operations offered three
' ways: a blocking call, a Begin/End pair, and an event-based Async call whose result arrives
' through a matching Completed event. Each style hands the operation name and an argument array to
' the base SoapHttpClientProtocol, which serializes the request. The blocking and End methods then
' take the first element of the returned array as the operation's Boolean or String result. The
' endpoint URL is read from application settings when an instance is built. A private flag links
' later URL changes to the UseDefaultCredentials setting. Credentials turned on automatically for
' a localhost endpoint are turned off again when the URL moves elsewhere, unless a caller chose
' them explicitly.
Option Strict On
Option Explicit On


''' <summary>
''' The binding name and namespace here, together with the action and namespaces on each method
''' attribute, must match what the service expects. If either side changes, requests stop matching
''' the server's operations.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.Web.Services.WebServiceBindingAttribute(Name:="ServicioEscribeXMLSoap", [Namespace]:="http://tempuri.org/WS_EscribeXML/Service1")>  _
Public NotInheritable Class EscribeXmlClient
    Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
    
    ''' <summary>
    ''' Each asynchronous operation has one cached completion callback. It is created on the first
    ''' call to its Async method and reused afterwards, so repeated calls don't build a new
    ''' delegate.
    ''' </summary>
    Private JuntaTrozosXMLOperationCompleted As System.Threading.SendOrPostCallback
    
    Private EscribeXMLOperationCompleted As System.Threading.SendOrPostCallback
    
    Private EscribeXMLTempOperationCompleted As System.Threading.SendOrPostCallback
    
    Private ExisteRPTOperationCompleted As System.Threading.SendOrPostCallback
    
    Private BorraXMLTempOperationCompleted As System.Threading.SendOrPostCallback
    
    Private GetTempOperationCompleted As System.Threading.SendOrPostCallback
    
    ''' <summary>
    ''' True once a caller has chosen credentials through SetUseDefaultCredentials, or when the
    ''' starting URL was not local. While it is false, SetServiceUrl may turn default credentials
    ''' off by itself.
    ''' </summary>
    Private useDefaultCredentialsSetExplicitly As Boolean
    
    Public Sub New()
        MyBase.New()
        ' The settings value goes through SetServiceUrl rather than straight into Url, so the
        ' local-endpoint check there runs for the starting address too.
        Me.SetServiceUrl(My.MySettings.GetInstance().ReportesX_WSxml_ServicioEscribeXML)
        ' A localhost endpoint on port 1024 or higher gets the current user's default credentials
        ' automatically.
        If (Me.IsLocalFileSystemWebService(Me.ReadServiceUrl()) = true) Then
            Me.SetUseDefaultCredentials(true)
            Me.useDefaultCredentialsSetExplicitly = false
        Else
            ' With a non-local starting URL the flag is set at once, so later URL changes never
            ' alter UseDefaultCredentials on their own.
            Me.useDefaultCredentialsSetExplicitly = true
        End If
    End Sub
    
    Public Function ReadServiceUrl() As String
        Return Me.Url
    End Function
    
    ''' <summary>
    ''' Default credentials are turned off only when three things hold: the current URL is local,
    ''' credentials were not set explicitly, and the new URL is not local. Example: an instance
    ''' built against localhost on port 8080 starts with credentials on, and moving it to a remote
    ''' host turns them off. An earlier SetUseDefaultCredentials(True) would keep them on.
    ''' </summary>
    Public Sub SetServiceUrl(ByVal value As String)
        If (((Me.IsLocalFileSystemWebService(Me.Url) = true)  _
                    AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                    AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
            Me.UseDefaultCredentials = false
        End If
        Me.Url = value
    End Sub
    
    Public Function ReadUseDefaultCredentials() As Boolean
        Return Me.UseDefaultCredentials
    End Function
    
    ''' <summary>
    ''' Setting the flag here stops any later SetServiceUrl call from overriding the caller's
    ''' choice.
    ''' </summary>
    Public Sub SetUseDefaultCredentials(ByVal value As Boolean)
        Me.UseDefaultCredentials = value
        Me.useDefaultCredentialsSetExplicitly = true
    End Sub
    
    ''' <summary>
    ''' Each Completed event fires only for calls made through the matching Async method; blocking
    ''' and Begin/End calls never raise it.
    ''' </summary>
    Public Event JuntaTrozosXMLCompleted As JuntaTrozosXMLCompletedEventHandler
    
    Public Event EscribeXMLCompleted As EscribeXMLCompletedEventHandler
    
    Public Event EscribeXMLTempCompleted As EscribeXMLTempCompletedEventHandler
    
    Public Event ExisteRPTCompleted As ExisteRPTCompletedEventHandler
    
    Public Event BorraXMLTempCompleted As BorraXMLTempCompletedEventHandler
    
    Public Event GetTempCompleted As GetTempCompletedEventHandler
    
    ''' <summary>
    ''' The Add and Remove methods attach and detach handlers on the corresponding Completed events.
    ''' A handler added twice is invoked twice.
    ''' </summary>
    Public Sub AddJuntaTrozosCompleted(ByVal handler As JuntaTrozosXMLCompletedEventHandler)
        AddHandler JuntaTrozosXMLCompleted, handler
    End Sub
    
    Public Sub RemoveJuntaTrozosCompleted(ByVal handler As JuntaTrozosXMLCompletedEventHandler)
        RemoveHandler JuntaTrozosXMLCompleted, handler
    End Sub
    
    Public Sub AddEscribeXmlCompleted(ByVal handler As EscribeXMLCompletedEventHandler)
        AddHandler EscribeXMLCompleted, handler
    End Sub
    
    Public Sub RemoveEscribeXmlCompleted(ByVal handler As EscribeXMLCompletedEventHandler)
        RemoveHandler EscribeXMLCompleted, handler
    End Sub
    
    Public Sub AddEscribeXmlTempCompleted(ByVal handler As EscribeXMLTempCompletedEventHandler)
        AddHandler EscribeXMLTempCompleted, handler
    End Sub
    
    Public Sub RemoveEscribeXmlTempCompleted(ByVal handler As EscribeXMLTempCompletedEventHandler)
        RemoveHandler EscribeXMLTempCompleted, handler
    End Sub
    
    Public Sub AddExisteRptCompleted(ByVal handler As ExisteRPTCompletedEventHandler)
        AddHandler ExisteRPTCompleted, handler
    End Sub
    
    Public Sub RemoveExisteRptCompleted(ByVal handler As ExisteRPTCompletedEventHandler)
        RemoveHandler ExisteRPTCompleted, handler
    End Sub
    
    Public Sub AddBorraXmlTempCompleted(ByVal handler As BorraXMLTempCompletedEventHandler)
        AddHandler BorraXMLTempCompleted, handler
    End Sub
    
    Public Sub RemoveBorraXmlTempCompleted(ByVal handler As BorraXMLTempCompletedEventHandler)
        RemoveHandler BorraXMLTempCompleted, handler
    End Sub
    
    Public Sub AddGetTempCompleted(ByVal handler As GetTempCompletedEventHandler)
        AddHandler GetTempCompleted, handler
    End Sub
    
    Public Sub RemoveGetTempCompleted(ByVal handler As GetTempCompletedEventHandler)
        RemoveHandler GetTempCompleted, handler
    End Sub
    
    ''' <summary>
    ''' Literal use with the Wrapped style places the arguments inside one element named after the
    ''' operation, with each argument as a child element named after its parameter. Renaming Nombre,
    ''' NombreOriginal or NombreArchTemp therefore changes the message that is sent.
    ''' </summary>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/WS_EscribeXML/Service1/JuntaTrozosXML", RequestNamespace:="http://tempuri.org/WS_EscribeXML/Service1", ResponseNamespace:="http://tempuri.org/WS_EscribeXML/Service1", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function JuntaTrozosXML(ByVal Nombre As String, ByVal NombreOriginal As String, ByVal NombreArchTemp As String) As Boolean
        ' Invoke blocks until the response arrives and returns the decoded values in order, with
        ' element 0 being the operation's return value. Option Strict forbids an implicit
        ' narrowing from Object, hence the CType. A SOAP fault surfaces as an exception rather
        ' than a result.
        Dim results() As Object = Me.Invoke("JuntaTrozosXML", New Object() {Nombre, NombreOriginal, NombreArchTemp})
        Return CType(results(0),Boolean)
    End Function
    
    ''' <summary>
    ''' Starts the same request without blocking. The returned IAsyncResult must be passed to
    ''' EndJuntaTrozosXML, which waits if the call is still running and rethrows any error it met.
    ''' </summary>
    Public Function BeginJuntaTrozosXML(ByVal Nombre As String, ByVal NombreOriginal As String, ByVal NombreArchTemp As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        Return Me.BeginInvoke("JuntaTrozosXML", New Object() {Nombre, NombreOriginal, NombreArchTemp}, callback, asyncState)
    End Function
    
    Public Function EndJuntaTrozosXML(ByVal asyncResult As System.IAsyncResult) As Boolean
        Dim results() As Object = Me.EndInvoke(asyncResult)
        Return CType(results(0),Boolean)
    End Function
    
    Public Overloads Sub JuntaTrozosXMLAsync(ByVal Nombre As String, ByVal NombreOriginal As String, ByVal NombreArchTemp As String)
        Me.JuntaTrozosXMLAsync(Nombre, NombreOriginal, NombreArchTemp, Nothing)
    End Sub
    
    ''' <summary>
    ''' InvokeAsync returns immediately. It later calls the cached delegate with
    ''' InvokeCompletedEventArgs on the synchronization context of the thread that started the call.
    ''' userState travels through unchanged, so callers can tell concurrent calls apart and cancel
    ''' one with CancelOperation.
    ''' </summary>
    Public Overloads Sub JuntaTrozosXMLAsync(ByVal Nombre As String, ByVal NombreOriginal As String, ByVal NombreArchTemp As String, ByVal userState As Object)
        If (Me.JuntaTrozosXMLOperationCompleted Is Nothing) Then
            Me.JuntaTrozosXMLOperationCompleted = AddressOf Me.OnJuntaTrozosXMLOperationCompleted
        End If
        Me.InvokeAsync("JuntaTrozosXML", New Object() {Nombre, NombreOriginal, NombreArchTemp}, Me.JuntaTrozosXMLOperationCompleted, userState)
    End Sub
    
    Private Sub OnJuntaTrozosXMLOperationCompleted(ByVal arg As Object)
        ' JuntaTrozosXMLCompletedEvent is the event's hidden backing field. When no handler is
        ' subscribed it is Nothing, and the result is dropped without building event arguments.
        If (Not (Me.JuntaTrozosXMLCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            ' The raw Results array, Error, Cancelled flag and userState are passed on unchanged
            ' for the argument class to interpret.
            RaiseEvent JuntaTrozosXMLCompleted(Me, New BoolCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    ''' <summary>
    ''' Follows the same pattern as JuntaTrozosXML, except that a DataSet argument is serialized
    ''' into XML inside the request body.
    ''' </summary>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/WS_EscribeXML/Service1/EscribeXML", RequestNamespace:="http://tempuri.org/WS_EscribeXML/Service1", ResponseNamespace:="http://tempuri.org/WS_EscribeXML/Service1", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function EscribeXML(ByVal DS As System.Data.DataSet, ByVal Nombre As String) As Boolean
        Dim results() As Object = Me.Invoke("EscribeXML", New Object() {DS, Nombre})
        Return CType(results(0),Boolean)
    End Function
    
    Public Function BeginEscribeXML(ByVal DS As System.Data.DataSet, ByVal Nombre As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        Return Me.BeginInvoke("EscribeXML", New Object() {DS, Nombre}, callback, asyncState)
    End Function
    
    Public Function EndEscribeXML(ByVal asyncResult As System.IAsyncResult) As Boolean
        Dim results() As Object = Me.EndInvoke(asyncResult)
        Return CType(results(0),Boolean)
    End Function
    
    Public Overloads Sub EscribeXMLAsync(ByVal DS As System.Data.DataSet, ByVal Nombre As String)
        Me.EscribeXMLAsync(DS, Nombre, Nothing)
    End Sub
    
    ''' <summary>
    ''' The shorter overload arrives here with userState set to Nothing.
    ''' </summary>
    Public Overloads Sub EscribeXMLAsync(ByVal DS As System.Data.DataSet, ByVal Nombre As String, ByVal userState As Object)
        If (Me.EscribeXMLOperationCompleted Is Nothing) Then
            Me.EscribeXMLOperationCompleted = AddressOf Me.OnEscribeXMLOperationCompleted
        End If
        Me.InvokeAsync("EscribeXML", New Object() {DS, Nombre}, Me.EscribeXMLOperationCompleted, userState)
    End Sub
    
    Private Sub OnEscribeXMLOperationCompleted(ByVal arg As Object)
        If (Not (Me.EscribeXMLCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            ' EscribeXMLCompletedEventArgs receives the same four values as every other completion
            ' handler in this class.
            RaiseEvent EscribeXMLCompleted(Me, New EscribeXMLCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    ''' <summary>
    ''' Sends the DataSet, Nombre and Temp in that order; the argument array order must follow the
    ''' parameter order of the remote operation.
    ''' </summary>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/WS_EscribeXML/Service1/EscribeXMLTemp", RequestNamespace:="http://tempuri.org/WS_EscribeXML/Service1", ResponseNamespace:="http://tempuri.org/WS_EscribeXML/Service1", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function EscribeXMLTemp(ByVal DS As System.Data.DataSet, ByVal Nombre As String, ByVal Temp As String) As Boolean
        Dim results() As Object = Me.Invoke("EscribeXMLTemp", New Object() {DS, Nombre, Temp})
        Return CType(results(0),Boolean)
    End Function
    
    Public Function BeginEscribeXMLTemp(ByVal DS As System.Data.DataSet, ByVal Nombre As String, ByVal Temp As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        Return Me.BeginInvoke("EscribeXMLTemp", New Object() {DS, Nombre, Temp}, callback, asyncState)
    End Function
    
    Public Function EndEscribeXMLTemp(ByVal asyncResult As System.IAsyncResult) As Boolean
        Dim results() As Object = Me.EndInvoke(asyncResult)
        Return CType(results(0),Boolean)
    End Function
    
    Public Overloads Sub EscribeXMLTempAsync(ByVal DS As System.Data.DataSet, ByVal Nombre As String, ByVal Temp As String)
        Me.EscribeXMLTempAsync(DS, Nombre, Temp, Nothing)
    End Sub
    
    Public Overloads Sub EscribeXMLTempAsync(ByVal DS As System.Data.DataSet, ByVal Nombre As String, ByVal Temp As String, ByVal userState As Object)
        If (Me.EscribeXMLTempOperationCompleted Is Nothing) Then
            Me.EscribeXMLTempOperationCompleted = AddressOf Me.OnEscribeXMLTempOperationCompleted
        End If
        ' Shares the lazily cached delegate pattern, so only the first EscribeXMLTempAsync call
        ' assigns EscribeXMLTempOperationCompleted.
        Me.InvokeAsync("EscribeXMLTemp", New Object() {DS, Nombre, Temp}, Me.EscribeXMLTempOperationCompleted, userState)
    End Sub
    
    Private Sub OnEscribeXMLTempOperationCompleted(ByVal arg As Object)
        If (Not (Me.EscribeXMLTempCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            RaiseEvent EscribeXMLTempCompleted(Me, New EscribeXMLTempCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    ''' <summary>
    ''' Takes a single argument and returns a Boolean read from element 0 of the response.
    ''' </summary>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/WS_EscribeXML/Service1/ExisteRPT", RequestNamespace:="http://tempuri.org/WS_EscribeXML/Service1", ResponseNamespace:="http://tempuri.org/WS_EscribeXML/Service1", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function ExisteRPT(ByVal Nombre As String) As Boolean
        Dim results() As Object = Me.Invoke("ExisteRPT", New Object() {Nombre})
        Return CType(results(0),Boolean)
    End Function
    
    Public Function BeginExisteRPT(ByVal Nombre As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        Return Me.BeginInvoke("ExisteRPT", New Object() {Nombre}, callback, asyncState)
    End Function
    
    Public Function EndExisteRPT(ByVal asyncResult As System.IAsyncResult) As Boolean
        Dim results() As Object = Me.EndInvoke(asyncResult)
        Return CType(results(0),Boolean)
    End Function
    
    Public Overloads Sub ExisteRPTAsync(ByVal Nombre As String)
        Me.ExisteRPTAsync(Nombre, Nothing)
    End Sub
    
    Public Overloads Sub ExisteRPTAsync(ByVal Nombre As String, ByVal userState As Object)
        If (Me.ExisteRPTOperationCompleted Is Nothing) Then
            Me.ExisteRPTOperationCompleted = AddressOf Me.OnExisteRPTOperationCompleted
        End If
        ' The completion for this call is reported through ExisteRPTCompleted, and only if a
        ' handler is attached when it finishes.
        Me.InvokeAsync("ExisteRPT", New Object() {Nombre}, Me.ExisteRPTOperationCompleted, userState)
    End Sub
    
    Private Sub OnExisteRPTOperationCompleted(ByVal arg As Object)
        If (Not (Me.ExisteRPTCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            RaiseEvent ExisteRPTCompleted(Me, New ExisteRPTCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    ''' <summary>
    ''' Sends Nombre and Temp and returns the Boolean the service reports.
    ''' </summary>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/WS_EscribeXML/Service1/BorraXMLTemp", RequestNamespace:="http://tempuri.org/WS_EscribeXML/Service1", ResponseNamespace:="http://tempuri.org/WS_EscribeXML/Service1", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function BorraXMLTemp(ByVal Nombre As String, ByVal Temp As String) As Boolean
        Dim results() As Object = Me.Invoke("BorraXMLTemp", New Object() {Nombre, Temp})
        Return CType(results(0),Boolean)
    End Function
    
    Public Function BeginBorraXMLTemp(ByVal Nombre As String, ByVal Temp As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        Return Me.BeginInvoke("BorraXMLTemp", New Object() {Nombre, Temp}, callback, asyncState)
    End Function
    
    Public Function EndBorraXMLTemp(ByVal asyncResult As System.IAsyncResult) As Boolean
        Dim results() As Object = Me.EndInvoke(asyncResult)
        Return CType(results(0),Boolean)
    End Function
    
    Public Overloads Sub BorraXMLTempAsync(ByVal Nombre As String, ByVal Temp As String)
        Me.BorraXMLTempAsync(Nombre, Temp, Nothing)
    End Sub
    
    Public Overloads Sub BorraXMLTempAsync(ByVal Nombre As String, ByVal Temp As String, ByVal userState As Object)
        If (Me.BorraXMLTempOperationCompleted Is Nothing) Then
            Me.BorraXMLTempOperationCompleted = AddressOf Me.OnBorraXMLTempOperationCompleted
        End If
        ' As with the other Async methods, errors are not thrown here; they arrive in the Error
        ' property of the completion arguments.
        Me.InvokeAsync("BorraXMLTemp", New Object() {Nombre, Temp}, Me.BorraXMLTempOperationCompleted, userState)
    End Sub
    
    Private Sub OnBorraXMLTempOperationCompleted(ByVal arg As Object)
        If (Not (Me.BorraXMLTempCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            RaiseEvent BorraXMLTempCompleted(Me, New BorraXMLTempCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    ''' <summary>
    ''' Unlike the other operations, GetTemp returns a String. CType leaves a Nothing result as
    ''' Nothing rather than throwing.
    ''' </summary>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/WS_EscribeXML/Service1/GetTemp", RequestNamespace:="http://tempuri.org/WS_EscribeXML/Service1", ResponseNamespace:="http://tempuri.org/WS_EscribeXML/Service1", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function GetTemp(ByVal Nombre As String) As String
        Dim results() As Object = Me.Invoke("GetTemp", New Object() {Nombre})
        Return CType(results(0),String)
    End Function
    
    Public Function BeginGetTemp(ByVal Nombre As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        Return Me.BeginInvoke("GetTemp", New Object() {Nombre}, callback, asyncState)
    End Function
    
    ''' <summary>
    ''' EndGetTemp applies the same String conversion to element 0 of the array from EndInvoke.
    ''' </summary>
    Public Function EndGetTemp(ByVal asyncResult As System.IAsyncResult) As String
        Dim results() As Object = Me.EndInvoke(asyncResult)
        Return CType(results(0),String)
    End Function
    
    Public Overloads Sub GetTempAsync(ByVal Nombre As String)
        Me.GetTempAsync(Nombre, Nothing)
    End Sub
    
    Public Overloads Sub GetTempAsync(ByVal Nombre As String, ByVal userState As Object)
        If (Me.GetTempOperationCompleted Is Nothing) Then
            Me.GetTempOperationCompleted = AddressOf Me.OnGetTempOperationCompleted
        End If
        Me.InvokeAsync("GetTemp", New Object() {Nombre}, Me.GetTempOperationCompleted, userState)
    End Sub
    
    Private Sub OnGetTempOperationCompleted(ByVal arg As Object)
        If (Not (Me.GetTempCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            ' The String result is wrapped in StringCompletedEventArgs and handed to the
            ' GetTempCompleted handlers.
            RaiseEvent GetTempCompleted(Me, New StringCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    ''' <summary>
    ''' Cancels the pending Async call that was started with the same userState object, and its
    ''' Completed event is then raised with Cancelled set. Calls made through Begin/End are not
    ''' affected.
    ''' </summary>
    Public Sub CancelOperation(ByVal userState As Object)
        Me.CancelAsync(userState)
    End Sub
    
    ''' <summary>
    ''' Returns true only for a host named localhost on port 1024 or higher.
    ''' </summary>
    Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
        ' A missing URL counts as not local, so no Uri is built from it.
        If ((url Is Nothing)  _
                    OrElse (url Is String.Empty)) Then
            Return false
        End If
        ' A relative or malformed address makes the Uri constructor throw UriFormatException. When
        ' this runs from SetServiceUrl, that happens before Url is changed.
        Dim wsUri As System.Uri = New System.Uri(url)
        ' The host is compared as text ignoring case, so LOCALHOST on port 8080 counts as local.
        ' Port 80, or a numeric loopback address on any port, does not.
        If ((wsUri.Port >= 1024)  _
                    AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
            Return true
        End If
        Return false
    End Function
End Class
