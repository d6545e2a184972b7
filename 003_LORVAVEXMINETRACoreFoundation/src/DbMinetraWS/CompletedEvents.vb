Option Strict Off
Option Explicit On

' Completion delegates and event-argument classes of this generated proxy that the given
' parts lack (standard wsdl.exe shape: Result reads the reply's first value).

Namespace DbMinetraWS

    ''' <summary>
    ''' Each delegate here fixes the signature of one operation's completion handler: sender is the
    ''' object raising the event, and e is that operation's own CompletedEventArgs type. A handler
    ''' written for one operation therefore cannot be attached to another operation's event.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")>  _
    Public Delegate Sub HelloWorldCompletedEventHandler(ByVal sender As Object, ByVal e As HelloWorldCompletedEventArgs)

    ''' <summary>
    ''' The attribute only tags the delegate for tools and has no effect at run time.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")>  _
    Public Delegate Sub SaveLicenceCompletedEventHandler(ByVal sender As Object, ByVal e As SaveLicenceCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")>  _
    Public Delegate Sub SaveDbMinetraConnectionCompletedEventHandler(ByVal sender As Object, ByVal e As SaveDbMinetraConnectionCompletedEventArgs)

    ''' <summary>
    ''' The Save and Get operations on the same record (connection, root user, project, product)
    ''' still get separate delegates, because their event-argument types differ.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")>  _
    Public Delegate Sub GetDbMinetraConnectionCompletedEventHandler(ByVal sender As Object, ByVal e As GetDbMinetraConnectionCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")>  _
    Public Delegate Sub SaveRootUserCompletedEventHandler(ByVal sender As Object, ByVal e As SaveRootUserCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")>  _
    Public Delegate Sub GetRootUserCompletedEventHandler(ByVal sender As Object, ByVal e As GetRootUserCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")>  _
    Public Delegate Sub SaveProjectCompletedEventHandler(ByVal sender As Object, ByVal e As SaveProjectCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")>  _
    Public Delegate Sub GetProjectCompletedEventHandler(ByVal sender As Object, ByVal e As GetProjectCompletedEventArgs)

    ''' <summary>
    ''' The plural GetProjects and GetProducts have delegates distinct from GetProject and
    ''' GetProduct, since their event arguments are separate types.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")>  _
    Public Delegate Sub GetProjectsCompletedEventHandler(ByVal sender As Object, ByVal e As GetProjectsCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")>  _
    Public Delegate Sub SaveProductCompletedEventHandler(ByVal sender As Object, ByVal e As SaveProductCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")>  _
    Public Delegate Sub GetProductCompletedEventHandler(ByVal sender As Object, ByVal e As GetProductCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")>  _
    Public Delegate Sub GetProductsCompletedEventHandler(ByVal sender As Object, ByVal e As GetProductsCompletedEventArgs)

    ''' <summary>
    ''' DeleteProduct's completion arrives the same way, through its own argument type, so callers
    ''' inspect e as they do for every other operation.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")>  _
    Public Delegate Sub DeleteProductCompletedEventHandler(ByVal sender As Object, ByVal e As DeleteProductCompletedEventArgs)

End Namespace
