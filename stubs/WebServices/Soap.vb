' Stand-in for the SOAP web services (see Program.vb): reading the SOAP 1.1 envelope that the
' generated proxies send and writing the reply elements that their XmlSerializer reads back.
Imports System.IO
Imports System.Net
Imports System.Text
Imports System.Xml

Namespace WebServicesStandIn

    ''' <summary>One service path: answers one operation element with the content of its reply.</summary>
    Public Interface ISoapService
        ''' <summary>
        ''' The child elements of the XxxResponse element (usually one XxxResult element, none for
        ''' Nothing); an exception becomes a SOAP fault.
        ''' </summary>
        Function Invoke(ByVal operation As XElement) As IEnumerable(Of XElement)
    End Interface

    Public Module Soap

        Public ReadOnly SoapNs As XNamespace = "http://schemas.xmlsoap.org/soap/envelope/"
        Public ReadOnly XsiNs As XNamespace = "http://www.w3.org/2001/XMLSchema-instance"

        Public Sub Answer(ByVal context As HttpListenerContext, ByVal service As ISoapService)
            Dim request As XDocument
            Using reader As New StreamReader(context.Request.InputStream, Encoding.UTF8)
                request = XDocument.Load(reader)
            End Using
            Dim operation As XElement = request.Root.Element(SoapNs + "Body").Elements().First()
            Dim ns As XNamespace = operation.Name.Namespace
            Dim reply As XElement
            Dim status As Integer = 200
            Try
                reply = New XElement(ns + (operation.Name.LocalName & "Response"), service.Invoke(operation))
            Catch ex As Exception
                status = 500
                reply = New XElement(SoapNs + "Fault",
                                     New XElement("faultcode", "soap:Server"),
                                     New XElement("faultstring", ex.Message))
            End Try
            Dim envelope As New XDocument(New XDeclaration("1.0", "utf-8", Nothing),
                New XElement(SoapNs + "Envelope",
                             New XAttribute(XNamespace.Xmlns + "soap", SoapNs.NamespaceName),
                             New XAttribute(XNamespace.Xmlns + "xsi", XsiNs.NamespaceName),
                             New XAttribute(XNamespace.Xmlns + "xsd", "http://www.w3.org/2001/XMLSchema"),
                             New XElement(SoapNs + "Body", reply)))
            Dim bytes As Byte()
            Using buffer As New MemoryStream()
                Using writer As XmlWriter = XmlWriter.Create(buffer, New XmlWriterSettings With {.Encoding = New UTF8Encoding(False)})
                    envelope.Save(writer)
                End Using
                bytes = buffer.ToArray()
            End Using
            context.Response.StatusCode = status
            context.Response.ContentType = "text/xml; charset=utf-8"
            context.Response.ContentLength64 = bytes.Length
            context.Response.OutputStream.Write(bytes, 0, bytes.Length)
            context.Response.Close()
        End Sub

        ''' <summary>The text of a parameter element, Nothing when it was not sent.</summary>
        Public Function Param(ByVal operation As XElement, ByVal name As String) As String
            Dim e As XElement = operation.Elements().FirstOrDefault(Function(x) x.Name.LocalName = name)
            If e Is Nothing OrElse e.Attribute(XsiNs + "nil") IsNot Nothing Then Return Nothing
            Return e.Value
        End Function

        Public Function ParamElement(ByVal operation As XElement, ByVal name As String) As XElement
            Return operation.Elements().FirstOrDefault(Function(x) x.Name.LocalName = name)
        End Function

        ''' <summary>The XxxResult element holding a simple value.</summary>
        Public Function Result(ByVal operation As XElement, ByVal value As Object) As XElement()
            Dim text As String
            If TypeOf value Is Boolean Then
                text = XmlConvert.ToString(CBool(value))
            ElseIf TypeOf value Is Date Then
                text = XmlConvert.ToString(CDate(value), XmlDateTimeSerializationMode.RoundtripKind)
            Else
                text = Convert.ToString(value, Globalization.CultureInfo.InvariantCulture)
            End If
            Return {New XElement(operation.Name.Namespace + (operation.Name.LocalName & "Result"), text)}
        End Function

        ''' <summary>The XxxResult element holding these child elements (an object or an array).</summary>
        Public Function ResultOf(ByVal operation As XElement, ByVal content As IEnumerable(Of XElement)) As XElement()
            Return {New XElement(operation.Name.Namespace + (operation.Name.LocalName & "Result"), content)}
        End Function

    End Module

End Namespace
