Option Strict Off
Option Explicit On

' Completion delegates and event-argument classes of this generated proxy that the given
' parts lack (standard wsdl.exe shape: Result reads the reply's first value).

Namespace LicenseService

    ''' <summary>
    ''' Each delegate fixes the signature a handler needs to receive one operation's asynchronous
    ''' completion. The sender is the proxy, typed as Object, and the second parameter's type is
    ''' named after the operation.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")>  _
    Public Delegate Sub HelloWorldCompletedEventHandler(ByVal sender As Object, ByVal e As HelloWorldCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")>  _
    Public Delegate Sub GetSerialTableCompletedEventHandler(ByVal sender As Object, ByVal e As GetSerialTableCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")>  _
    Public Delegate Sub UpdateVerificationDataCompletedEventHandler(ByVal sender As Object, ByVal e As UpdateVerificationDataCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")>  _
    Public Delegate Sub GetClientTableForLicenseCompletedEventHandler(ByVal sender As Object, ByVal e As GetClientTableForLicenseCompletedEventArgs)

    ''' <summary>
    ''' The three project-table operations each get their own handler type, because delegates with
    ''' different parameter types cannot stand in for one another.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")>  _
    Public Delegate Sub GetProjectTableForSerialCompletedEventHandler(ByVal sender As Object, ByVal e As GetProjectTableForSerialCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")>  _
    Public Delegate Sub GetProjectAllInfoTableCompletedEventHandler(ByVal sender As Object, ByVal e As GetProjectAllInfoTableCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")>  _
    Public Delegate Sub GetProjectDatabaseUsesCompletedEventHandler(ByVal sender As Object, ByVal e As GetProjectDatabaseUsesCompletedEventArgs)

    ''' <summary>
    ''' The sender parameter is Object, so a handler shared by several proxy instances must cast
    ''' sender to learn which one finished.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")>  _
    Public Delegate Sub DeleteProjectCompletedEventHandler(ByVal sender As Object, ByVal e As DeleteProjectCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")>  _
    Public Delegate Sub CreateProjectCompletedEventHandler(ByVal sender As Object, ByVal e As CreateProjectCompletedEventArgs)

    ''' <summary>
    ''' These CFDI delegates are Public, so forms in other assemblies can declare handler methods of
    ''' these types.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")>  _
    Public Delegate Sub RegisterCFDICompletedEventHandler(ByVal sender As Object, ByVal e As RegisterCFDICompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")>  _
    Public Delegate Sub ExisteCFDICompletedEventHandler(ByVal sender As Object, ByVal e As ExisteCFDICompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")>  _
    Public Delegate Sub TieneFoliosActivosCompletedEventHandler(ByVal sender As Object, ByVal e As TieneFoliosActivosCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")>  _
    Public Delegate Sub PuedeTibrarCFDICompletedEventHandler(ByVal sender As Object, ByVal e As PuedeTibrarCFDICompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")>  _
    Public Delegate Sub RecuperaCFDICompletedEventHandler(ByVal sender As Object, ByVal e As RecuperaCFDICompletedEventArgs)

    ''' <summary>
    ''' With AddHandler, Visual Basic relaxed delegate conversion also accepts a handler whose
    ''' second parameter is EventArgs or Object. Handles clauses and explicit delegate construction
    ''' still need these exact signatures.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")>  _
    Public Delegate Sub ObtenCategoriasDeBibliotecasCompletedEventHandler(ByVal sender As Object, ByVal e As ObtenCategoriasDeBibliotecasCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")>  _
    Public Delegate Sub ObtenLicenciasBibliotecasCompletedEventHandler(ByVal sender As Object, ByVal e As ObtenLicenciasBibliotecasCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0")>  _
    Public Delegate Sub ObtenProyectosBibliotecasCompletedEventHandler(ByVal sender As Object, ByVal e As ObtenProyectosBibliotecasCompletedEventArgs)

End Namespace
