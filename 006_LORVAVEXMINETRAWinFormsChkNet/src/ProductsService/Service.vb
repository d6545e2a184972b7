' Wraps a remote SOAP service as a client proxy, with a blocking method and a pair of Async
' overloads for each remote operation. The blocking method calls Invoke and casts the first
' result. The Async overloads go through InvokeAsync to a private completion handler, which raises
' the matching Completed event with typed arguments. Every operation attaches the object held in
' AuthSoapHdValue as a SOAP header, so set that property before calling. The endpoint comes from
' an application setting at construction. Url and UseDefaultCredentials share a private flag so
' that default credentials switched on for a localhost endpoint are switched off again when the
' address moves elsewhere, unless the caller chose them.
Option Strict Off
Option Explicit On

Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace ProductsService
    
    ''' <summary>
    ''' Ties the class to the ServiceSoap binding, against which the SOAP actions and namespaces in
    ''' the method attributes below are resolved; DebuggerStepThrough makes the debugger step over
    ''' these members.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="ServiceSoap", [Namespace]:="http://tempuri.org/")>  _
    Public Class Service
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Backing store for AuthSoapHdValue; the SoapHeader attribute on each web method names
        ''' that property, so the object held here at call time is what goes into the request
        ''' header.
        ''' </summary>
        Private AuthSoapHdField As AuthSoapHd
        
        ''' <summary>
        ''' Completion delegates like this one start as Nothing and are created on the first Async
        ''' call of their operation, then reused; each is bound to this instance so its handler
        ''' raises this instance's event.
        ''' </summary>
        Private HelloWorldOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetProductosOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetLastProductsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetInstalacionOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetHistorialVersionesOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' False only while default credentials were turned on implicitly for a local address;
        ''' while it is false, the Url setter may turn them off again when the address leaves
        ''' localhost.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        '''<remarks/>
        Public Sub New()
            MyBase.New
            ' Assigned through the shadowed Url property, so its credential rule runs for this
            ' first address as well.
            Me.Url = Global.LORVAVEX.MINETRA.WinForms.Chk_Net.My.MySettings.Default.CHK_NETWinForms_v5_1_ProductsService_Service
            ' A localhost address on port 1024 or above gets the current user's default
            ' credentials without being asked for them.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                Me.UseDefaultCredentials = true
                ' Must follow the line above, because the shadowed UseDefaultCredentials setter
                ' has just set the flag to True; resetting it records that the credentials were
                ' implied by the address, not chosen.
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' Any other address counts as explicit, so the Url setter will never change
                ' credentials for this instance.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        Public Property AuthSoapHdValue() As AuthSoapHd
            Get
                Return Me.AuthSoapHdField
            End Get
            Set
                Me.AuthSoapHdField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Shadows the base Url so that changing the address can undo credentials that only a local
        ''' address implied.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' Example: built with localhost:8080 and never told about credentials, then
                ' pointed at a remote host, the proxy turns default credentials off. If the caller
                ' had set UseDefaultCredentials itself, or the new address were also localhost on
                ' a high port, they would be kept.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' Writes MyBase directly so the flag stays False; the shadowed setter would
                    ' mark the credentials as explicit.
                    MyBase.UseDefaultCredentials = false
                End If
                ' Stored after the check, because the check has to see the old address in
                ' MyBase.Url.
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Every assignment, even of the current value, marks the credentials as the caller's
        ''' choice and stops the Url setter from resetting them.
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
        
        '''<remarks/>
        Public Event HelloWorldCompleted As HelloWorldCompletedEventHandler
        
        '''<remarks/>
        Public Event GetProductosCompleted As GetProductosCompletedEventHandler
        
        '''<remarks/>
        Public Event GetLastProductsCompleted As GetLastProductsCompletedEventHandler
        
        '''<remarks/>
        Public Event GetInstalacionCompleted As GetInstalacionCompletedEventHandler
        
        '''<remarks/>
        Public Event GetHistorialVersionesCompleted As GetHistorialVersionesCompletedEventHandler
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthSoapHdValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/HelloWorld", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function HelloWorld() As String
            ' Blocks until the response arrives; the empty array matches an operation with no
            ' parameters, and results(0) holds the single deserialized return value.
            Dim results() As Object = Me.Invoke("HelloWorld", New Object(-1) {})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub HelloWorldAsync()
            Me.HelloWorldAsync(Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub HelloWorldAsync(ByVal userState As Object)
            ' Built once and cached, so repeated Async calls share one delegate.
            If (Me.HelloWorldOperationCompleted Is Nothing) Then
                Me.HelloWorldOperationCompleted = AddressOf Me.OnHelloWorldOperationCompleted
            End If
            ' Returns at once; when the call ends, the base class calls the cached delegate with
            ' InvokeCompletedEventArgs carrying the results, error, cancellation state and this
            ' userState, which also selects the call for CancelAsync.
            Me.InvokeAsync("HelloWorld", New Object(-1) {}, Me.HelloWorldOperationCompleted, userState)
        End Sub
        
        Private Sub OnHelloWorldOperationCompleted(ByVal arg As Object)
            ' HelloWorldCompletedEvent is the backing field Visual Basic creates for the event; it
            ' is Nothing while no handler is attached, and then the completion is dropped.
            If (Not (Me.HelloWorldCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, error, cancellation and user state pass through unchanged into the
                ' typed event arguments.
                RaiseEvent HelloWorldCompleted(Me, New HelloWorldCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthSoapHdValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetProductos", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetProductos(ByVal licencia As String, ByVal proyecto As Integer) As CLS_ProductoInfo()
            ' Array order must follow the operation's parameter order, licencia then proyecto,
            ' because the values are serialized by position into the wrapped request element.
            Dim results() As Object = Me.Invoke("GetProductos", New Object() {licencia, proyecto})
            Return CType(results(0),CLS_ProductoInfo())
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetProductosAsync(ByVal licencia As String, ByVal proyecto As Integer)
            Me.GetProductosAsync(licencia, proyecto, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetProductosAsync(ByVal licencia As String, ByVal proyecto As Integer, ByVal userState As Object)
            If (Me.GetProductosOperationCompleted Is Nothing) Then
                Me.GetProductosOperationCompleted = AddressOf Me.OnGetProductosOperationCompleted
            End If
            ' Same argument order as the blocking call; the completion handler below turns the
            ' base arguments into GetProductosCompletedEventArgs.
            Me.InvokeAsync("GetProductos", New Object() {licencia, proyecto}, Me.GetProductosOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetProductosOperationCompleted(ByVal arg As Object)
            ' Skips raising when no handler is attached, as in the other completion handlers.
            If (Not (Me.GetProductosCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetProductosCompleted(Me, New GetProductosCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthSoapHdValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetLastProducts", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetLastProducts(ByVal licencia As String, ByVal proyecto As Integer) As CLS_ProductoInfo()
            ' Same request shape and return type as GetProductos, but sent as its own SOAP action.
            Dim results() As Object = Me.Invoke("GetLastProducts", New Object() {licencia, proyecto})
            Return CType(results(0),CLS_ProductoInfo())
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetLastProductsAsync(ByVal licencia As String, ByVal proyecto As Integer)
            Me.GetLastProductsAsync(licencia, proyecto, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetLastProductsAsync(ByVal licencia As String, ByVal proyecto As Integer, ByVal userState As Object)
            If (Me.GetLastProductsOperationCompleted Is Nothing) Then
                Me.GetLastProductsOperationCompleted = AddressOf Me.OnGetLastProductsOperationCompleted
            End If
            ' Has its own cached delegate and event, separate from GetProductos, so handlers for
            ' one never see the other's results.
            Me.InvokeAsync("GetLastProducts", New Object() {licencia, proyecto}, Me.GetLastProductsOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetLastProductsOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetLastProductsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetLastProductsCompleted(Me, New GetLastProductsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthSoapHdValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetInstalacion", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetInstalacion(ByVal Producto As String, ByVal Version As String) As CLS_InstalacionInfo
            ' Unlike the product calls, this returns one object, not an array, so results(0) is
            ' cast to a single CLS_InstalacionInfo.
            Dim results() As Object = Me.Invoke("GetInstalacion", New Object() {Producto, Version})
            Return CType(results(0),CLS_InstalacionInfo)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetInstalacionAsync(ByVal Producto As String, ByVal Version As String)
            Me.GetInstalacionAsync(Producto, Version, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetInstalacionAsync(ByVal Producto As String, ByVal Version As String, ByVal userState As Object)
            If (Me.GetInstalacionOperationCompleted Is Nothing) Then
                Me.GetInstalacionOperationCompleted = AddressOf Me.OnGetInstalacionOperationCompleted
            End If
            ' Producto and Version go in the same order as in the blocking call.
            Me.InvokeAsync("GetInstalacion", New Object() {Producto, Version}, Me.GetInstalacionOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetInstalacionOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetInstalacionCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetInstalacionCompleted(Me, New GetInstalacionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AuthSoapHdValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetHistorialVersiones", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetHistorialVersiones(ByVal Producto As String, ByVal OldVersion As String, ByVal NewVersion As String) As CLS_VersionBoletinInfo()
            ' Sends three strings in the order Producto, OldVersion, NewVersion; swapping the two
            ' versions would still serialize, because both are strings.
            Dim results() As Object = Me.Invoke("GetHistorialVersiones", New Object() {Producto, OldVersion, NewVersion})
            Return CType(results(0),CLS_VersionBoletinInfo())
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetHistorialVersionesAsync(ByVal Producto As String, ByVal OldVersion As String, ByVal NewVersion As String)
            Me.GetHistorialVersionesAsync(Producto, OldVersion, NewVersion, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetHistorialVersionesAsync(ByVal Producto As String, ByVal OldVersion As String, ByVal NewVersion As String, ByVal userState As Object)
            If (Me.GetHistorialVersionesOperationCompleted Is Nothing) Then
                Me.GetHistorialVersionesOperationCompleted = AddressOf Me.OnGetHistorialVersionesOperationCompleted
            End If
            ' Parameter order must match the blocking call above.
            Me.InvokeAsync("GetHistorialVersiones", New Object() {Producto, OldVersion, NewVersion}, Me.GetHistorialVersionesOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetHistorialVersionesOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetHistorialVersionesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetHistorialVersionesCompleted(Me, New GetHistorialVersionesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            ' Cancels only the pending call started with this same userState object; its
            ' completion handler then runs with Cancelled set.
            MyBase.CancelAsync(userState)
        End Sub
        
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                ' A missing address counts as non-local, which keeps the constructor and the Url
                ' setter from testing an unset base address.
                Return false
            End If
            ' A relative or malformed address makes the Uri constructor throw instead of returning
            ' False.
            Dim wsUri As System.Uri = New System.Uri(url)
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localhost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
End Namespace
