' Stand-in for the ProductsService web service: the catalogue of products, their versions,
' installation files and rules, read from catalog.xml in its data folder, and the versions' zip
' packages (packages/ in the same folder) served for download.
Imports System.IO
Imports System.Net
Imports System.Xml

Namespace WebServicesStandIn

    ''' <summary>
    ''' catalog.xml:
    ''' &lt;Catalogo&gt;&lt;Producto Nombre Descripcion EXE Automatico AplicarReglas Bloqueada ImageBase64&gt;
    '''   &lt;Version Numero Fecha Paquete Boletin URLBoletin&gt;&lt;Archivo Nombre Version/&gt;
    '''   &lt;Regla Operador Valor Accion Parametros/&gt;&lt;/Version&gt;&lt;/Producto&gt;&lt;/Catalogo&gt;
    ''' </summary>
    Public Class ProductsCatalog
        Implements ISoapService

        Private ReadOnly folder As String
        Private ReadOnly packagesUrl As String

        Public Sub New(ByVal folder As String, ByVal packagesUrl As String)
            Me.folder = folder
            Me.packagesUrl = packagesUrl
            Directory.CreateDirectory(Path.Combine(folder, "packages"))
        End Sub

        Private Function Catalogue() As XElement
            Dim file As String = Path.Combine(folder, "catalog.xml")
            If Not System.IO.File.Exists(file) Then Return New XElement("Catalogo")
            Return XElement.Load(file)
        End Function

        Public Function Invoke(ByVal op As XElement) As IEnumerable(Of XElement) Implements ISoapService.Invoke
            Dim ns As XNamespace = op.Name.Namespace
            Select Case op.Name.LocalName
                Case "HelloWorld"
                    Return Soap.Result(op, "Hello World")
                Case "GetProductos", "GetLastProducts"
                    ' Every product with its latest version.
                    Dim items As New List(Of XElement)
                    For Each product In Catalogue().Elements("Producto")
                        Dim last As XElement = Versions(product).LastOrDefault()
                        If last Is Nothing Then Continue For
                        items.Add(New XElement(ns + "CLS_ProductoInfo",
                            New XElement(ns + "Nombre", Attr(product, "Nombre")),
                            New XElement(ns + "Version", Attr(last, "Numero")),
                            New XElement(ns + "Descripcion", Attr(product, "Descripcion")),
                            New XElement(ns + "URL", PackageUrl(last)),
                            New XElement(ns + "Automatico", Flag(product, "Automatico")),
                            New XElement(ns + "AplicarReglas", Flag(product, "AplicarReglas")),
                            New XElement(ns + "EXE", Attr(product, "EXE")),
                            New XElement(ns + "ImageBase64", Attr(product, "ImageBase64")),
                            New XElement(ns + "Bloqueada", Flag(product, "Bloqueada"))))
                    Next
                    Return Soap.ResultOf(op, items)
                Case "GetInstalacion"
                    Dim product As XElement = FindProduct(Soap.Param(op, "Producto"))
                    Dim wanted As String = Soap.Param(op, "Version")
                    Dim version As XElement = Nothing
                    If product IsNot Nothing Then
                        version = Versions(product).FirstOrDefault(Function(v) Attr(v, "Numero") = wanted)
                    End If
                    If version Is Nothing Then Return New XElement() {}
                    Return Soap.ResultOf(op, {
                        New XElement(ns + "Producto", Attr(product, "Nombre")),
                        New XElement(ns + "Version", Attr(version, "Numero")),
                        New XElement(ns + "Fecha", DateOf(version)),
                        New XElement(ns + "URLDescarga", PackageUrl(version)),
                        New XElement(ns + "Boletin", Attr(version, "Boletin")),
                        New XElement(ns + "URLBoletin", Attr(version, "URLBoletin")),
                        New XElement(ns + "Archivos", version.Elements("Archivo").Select(Function(a) New XElement(ns + "CLS_ArchivoInfo",
                            New XElement(ns + "Nombre", Attr(a, "Nombre")),
                            New XElement(ns + "Version", Attr(a, "Version"))))),
                        New XElement(ns + "Reglas", version.Elements("Regla").Select(Function(r) New XElement(ns + "CLS_ReglaInfo",
                            New XElement(ns + "Operador", Attr(r, "Operador")),
                            New XElement(ns + "Valor", Attr(r, "Valor")),
                            New XElement(ns + "Accion", If(Attr(r, "Accion") = "", "0", Attr(r, "Accion"))),
                            New XElement(ns + "Parametros", Attr(r, "Parametros")))))})
                Case "GetHistorialVersiones"
                    ' The versions after OldVersion up to NewVersion, oldest first.
                    Dim product As XElement = FindProduct(Soap.Param(op, "Producto"))
                    Dim oldVersion As Version = ParseVersion(Soap.Param(op, "OldVersion"))
                    Dim newVersion As Version = ParseVersion(Soap.Param(op, "NewVersion"))
                    Dim items As New List(Of XElement)
                    If product IsNot Nothing Then
                        For Each v In Versions(product)
                            Dim number As Version = ParseVersion(Attr(v, "Numero"))
                            If number > oldVersion AndAlso number <= newVersion Then
                                items.Add(New XElement(ns + "CLS_VersionBoletinInfo",
                                    New XElement(ns + "Version", Attr(v, "Numero")),
                                    New XElement(ns + "Fecha", DateOf(v)),
                                    New XElement(ns + "Boletin", Attr(v, "Boletin")),
                                    New XElement(ns + "URLBoletin", Attr(v, "URLBoletin"))))
                            End If
                        Next
                    End If
                    Return Soap.ResultOf(op, items)
                Case Else
                    Throw New NotSupportedException("ProductsService has no operation " & op.Name.LocalName)
            End Select
        End Function

        ''' <summary>Sends packages/name, or 404.</summary>
        Public Sub SendPackage(ByVal context As HttpListenerContext, ByVal name As String)
            Dim file As String = Path.Combine(folder, "packages", Path.GetFileName(name))
            If Not System.IO.File.Exists(file) Then
                context.Response.StatusCode = 404
                context.Response.Close()
                Return
            End If
            Dim bytes As Byte() = System.IO.File.ReadAllBytes(file)
            context.Response.ContentType = "application/zip"
            context.Response.ContentLength64 = bytes.Length
            context.Response.OutputStream.Write(bytes, 0, bytes.Length)
            context.Response.Close()
        End Sub

        Private Function FindProduct(ByVal name As String) As XElement
            Return Catalogue().Elements("Producto").FirstOrDefault(Function(p) String.Equals(Attr(p, "Nombre"), name, StringComparison.OrdinalIgnoreCase))
        End Function

        Private Shared Function Versions(ByVal product As XElement) As IEnumerable(Of XElement)
            Return product.Elements("Version").OrderBy(Function(v) ParseVersion(Attr(v, "Numero")))
        End Function

        Private Function PackageUrl(ByVal version As XElement) As String
            Dim package As String = Attr(version, "Paquete")
            Return If(package = "", "", packagesUrl & Uri.EscapeDataString(package))
        End Function

        Private Shared Function Attr(ByVal e As XElement, ByVal name As String) As String
            Return If(CStr(e.Attribute(name)), "")
        End Function

        Private Shared Function Flag(ByVal e As XElement, ByVal name As String) As String
            Return If(String.Equals(Attr(e, name), "true", StringComparison.OrdinalIgnoreCase), "true", "false")
        End Function

        Private Shared Function DateOf(ByVal version As XElement) As String
            Dim value As Date = Date.MinValue
            Date.TryParse(Attr(version, "Fecha"), Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, value)
            Return XmlConvert.ToString(value, XmlDateTimeSerializationMode.Unspecified)
        End Function

        Private Shared Function ParseVersion(ByVal text As String) As Version
            Dim value As Version = Nothing
            If Not Version.TryParse(If(text, ""), value) Then value = New Version(0, 0)
            Return value
        End Function

    End Class

End Namespace
