Option Strict Off
Option Explicit On

' Completion delegates and event-argument classes of this generated proxy that the given
' parts lack (standard wsdl.exe shape: Result reads the reply's first value).

Namespace ProductsService

    ''' <summary>
    ''' Every handler of the proxy's asynchronous completion events must match one of these
    ''' signatures: the sending proxy plus the typed arguments of that one operation. The
    ''' GeneratedCodeAttribute only tags the delegate for tools and changes nothing at run time.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")>  _
    Public Delegate Sub HelloWorldCompletedEventHandler(ByVal sender As Object, ByVal e As HelloWorldCompletedEventArgs)

    ''' <summary>
    ''' Handlers receive GetProductosCompletedEventArgs, so code wired to another operation's event
    ''' will not compile against this delegate.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")>  _
    Public Delegate Sub GetProductosCompletedEventHandler(ByVal sender As Object, ByVal e As GetProductosCompletedEventArgs)

    ''' <summary>
    ''' Pairs with GetLastProductsCompletedEventArgs; the argument type fixes what Result returns.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")>  _
    Public Delegate Sub GetLastProductsCompletedEventHandler(ByVal sender As Object, ByVal e As GetLastProductsCompletedEventArgs)

    ''' <summary>
    ''' Pairs with GetInstalacionCompletedEventArgs.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")>  _
    Public Delegate Sub GetInstalacionCompletedEventHandler(ByVal sender As Object, ByVal e As GetInstalacionCompletedEventArgs)

    ''' <summary>
    ''' Pairs with GetHistorialVersionesCompletedEventArgs; the name must stay as the proxy's event
    ''' declaration refers to it.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")>  _
    Public Delegate Sub GetHistorialVersionesCompletedEventHandler(ByVal sender As Object, ByVal e As GetHistorialVersionesCompletedEventArgs)

End Namespace
