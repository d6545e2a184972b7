' Stand-in for the WCF services (see Program.vb): reading the SOAP envelope that a WSHttpBinding
' client without message security (SOAP 1.2 with WS-Addressing) or a BasicHttpBinding client
' (SOAP 1.1) sends, and writing the reply that its DataContractSerializer reads.
Imports System.IO
Imports System.Net
Imports System.Text
Imports System.Xml

Namespace WebServicesStandIn

    ''' <summary>
    ''' Answers WCF clients: the namespace of the request envelope picks SOAP 1.2 or 1.1. The first
    ''' Body element goes to an ISoapService, and its result is wrapped in an XxxResponse element.
    ''' WS-Addressing Action and RelatesTo headers are written back only when the request carried an
    ''' Action. On each call, the three service classes read the XML files in their data folder
    ''' again. StatisticsStore also holds a lock while it reads and rewrites its files.
    ''' </summary>
    Public Module Wcf

        Public ReadOnly Soap12Ns As XNamespace = "http://www.w3.org/2003/05/soap-envelope"
        Public ReadOnly AddressingNs As XNamespace = "http://www.w3.org/2005/08/addressing"
        Public ReadOnly ArraysNs As XNamespace = "http://schemas.microsoft.com/2003/10/Serialization/Arrays"

        Public Sub Answer(ByVal context As HttpListenerContext, ByVal service As ISoapService)
            Dim request As XDocument
            Using reader As New StreamReader(context.Request.InputStream, Encoding.UTF8)
                request = XDocument.Load(reader)
            End Using
            Dim envNs As XNamespace = request.Root.Name.Namespace
            Dim header As XElement = request.Root.Element(envNs + "Header")
            Dim action As String = Nothing
            Dim messageId As String = Nothing
            If header IsNot Nothing Then
                action = CStr(header.Element(AddressingNs + "Action"))
                messageId = CStr(header.Element(AddressingNs + "MessageID"))
            End If
            ' The operation is picked by the local name of the first Body element, and the Action
            ' header is only echoed. This differs from WCF, which by default dispatches on the
            ' message's Action.
            Dim operation As XElement = request.Root.Element(envNs + "Body").Elements().First()
            Dim body As XElement
            Dim replyAction As String = If(action, "") & "Response"
            Dim status As Integer = 200
            Try
                body = New XElement(operation.Name.Namespace + (operation.Name.LocalName & "Response"), service.Invoke(operation))
            Catch ex As Exception
                ' Every exception's message goes into the fault text. This differs from WCF, which
                ' by default sends a generic fault message unless IncludeExceptionDetailInFaults
                ' is turned on.
                status = 500
                replyAction = "http://www.w3.org/2005/08/addressing/soap/fault"
                If envNs = Soap12Ns Then
                    body = New XElement(envNs + "Fault",
                        New XElement(envNs + "Code", New XElement(envNs + "Value", "s:Receiver")),
                        New XElement(envNs + "Reason", New XElement(envNs + "Text", New XAttribute(XNamespace.Xml + "lang", "en"), ex.Message)))
                Else
                    body = New XElement(envNs + "Fault", New XElement("faultcode", "s:Server"), New XElement("faultstring", ex.Message))
                End If
            End Try
            Dim replyHeader As New XElement(envNs + "Header")
            If action IsNot Nothing Then
                replyHeader.Add(New XElement(AddressingNs + "Action", New XAttribute(envNs + "mustUnderstand", "1"), replyAction))
                If messageId IsNot Nothing Then replyHeader.Add(New XElement(AddressingNs + "RelatesTo", messageId))
            End If
            Dim envelope As New XElement(envNs + "Envelope",
                New XAttribute(XNamespace.Xmlns + "s", envNs.NamespaceName),
                New XAttribute(XNamespace.Xmlns + "a", AddressingNs.NamespaceName),
                replyHeader, New XElement(envNs + "Body", body))
            Dim bytes As Byte()
            Using buffer As New MemoryStream()
                Using writer As XmlWriter = XmlWriter.Create(buffer, New XmlWriterSettings With {.Encoding = New UTF8Encoding(False)})
                    envelope.Save(writer)
                End Using
                bytes = buffer.ToArray()
            End Using
            context.Response.StatusCode = status
            context.Response.ContentType = If(envNs = Soap12Ns, "application/soap+xml; charset=utf-8", "text/xml; charset=utf-8")
            context.Response.ContentLength64 = bytes.Length
            context.Response.OutputStream.Write(bytes, 0, bytes.Length)
            context.Response.Close()
        End Sub

        ''' <summary>A data contract as the XxxResult element: members in this order (the serializer's).</summary>
        Public Function Contract(ByVal operation As XElement, ByVal contractNs As XNamespace, ByVal members As IEnumerable(Of KeyValuePair(Of String, String))) As XElement()
            Return Soap.ResultOf(operation, members.Select(Function(m) New XElement(contractNs + m.Key, m.Value)).ToList())
        End Function

    End Module

    ''' <summary>
    ''' StatisticalService: product checks (SubmitCheck, GetLastProductVerification) and activity-log
    ''' statistics (SaveStatistics), kept in Checks.xml and Statistics.xml of its data folder.
    ''' </summary>
    Public Class StatisticsStore
        Implements ISoapService

        Private ReadOnly folder As String
        Private ReadOnly gate As New Object()

        Public Sub New(ByVal folder As String)
            Me.folder = folder
            Directory.CreateDirectory(folder)
        End Sub

        Private Function Load(ByVal table As String) As XElement
            Dim file As String = Path.Combine(folder, table & ".xml")
            Return If(System.IO.File.Exists(file), XElement.Load(file), New XElement("rows"))
        End Function

        Public Function Invoke(ByVal op As XElement) As IEnumerable(Of XElement) Implements ISoapService.Invoke
            SyncLock gate
                Select Case op.Name.LocalName
                    Case "SubmitCheck"
                        Dim check As XElement = Soap.ParamElement(op, "check")
                        If check Is Nothing OrElse check.Attribute(Soap.XsiNs + "nil") IsNot Nothing Then Throw New ArgumentException("no check was sent")
                        Dim rows As XElement = Load("Checks")
                        Dim id As Integer = 1 + rows.Elements("row").Select(Function(r) CInt(r.Attribute("id"))).DefaultIfEmpty(0).Max()
                        rows.Add(New XElement("row", New XAttribute("id", id),
                                              check.Elements().Where(Function(e) e.Name.LocalName <> "Id").Select(Function(e) New XElement(e.Name.LocalName, e.Value))))
                        rows.Save(Path.Combine(folder, "Checks.xml"))
                        Return Soap.Result(op, id)
                    Case "GetLastProductVerification"
                        ' The latest check date of the product with this hash; Date.MinValue if none.
                        Dim product As String = Soap.Param(op, "product_name")
                        Dim hash As String = Soap.Param(op, "hash")
                        Dim last As Date = Load("Checks").Elements("row").
                            Where(Function(r) CStr(r.Element("Producto")) = product AndAlso CStr(r.Element("Hash")) = hash).
                            Select(Function(r) XmlConvert.ToDateTime(CStr(r.Element("FechaVerificacion")), XmlDateTimeSerializationMode.RoundtripKind)).
                            DefaultIfEmpty(Date.MinValue).Max()
                        Return Soap.Result(op, last)
                    Case "SaveStatistics"
                        Return Soap.ResultOf(op, SaveStatistics(Soap.Param(op, "datos")).Select(Function(i) New XElement(Wcf.ArraysNs + "int", i)).ToList())
                    Case Else
                        Throw New NotSupportedException("StatisticalService has no operation " & op.Name.LocalName)
                End Select
            End SyncLock
        End Function

        ''' <summary>
        ''' datos: base64 of the gzip of the column names "uname^...^license|" followed by rows of the
        ''' same columns. Stores each row; returns the ids of the rows it could not store.
        ''' </summary>
        Private Function SaveStatistics(ByVal datos As String) As List(Of Integer)
            Dim text As String
            Using input As New MemoryStream(Convert.FromBase64String(If(datos, "")))
                Using zip As New Compression.GZipStream(input, Compression.CompressionMode.Decompress)
                    Using reader As New StreamReader(zip, Encoding.UTF8)
                        text = reader.ReadToEnd()
                    End Using
                End Using
            End Using
            Dim records() As String = text.Split("|"c)
            Dim names() As String = records(0).Split("^"c)
            Dim rows As XElement = Load("Statistics")
            Dim failed As New List(Of Integer)
            Dim idIndex As Integer = Array.IndexOf(names, "idbita")
            For Each record In records.Skip(1).Where(Function(r) r <> "")
                Dim values() As String = record.Split("^"c)
                Dim id As Integer = 0
                If idIndex >= 0 AndAlso values.Length > idIndex Then Integer.TryParse(values(idIndex), id)
                If values.Length <> names.Length Then
                    failed.Add(id)
                    Continue For
                End If
                rows.Add(New XElement("row", names.Select(Function(n, i) New XElement(n, values(i)))))
            Next
            rows.Save(Path.Combine(folder, "Statistics.xml"))
            Return failed
        End Function

    End Class

    ''' <summary>
    ''' GuardataService: the hosted database's connection data (GetGuardataConnectionInfo), from
    ''' Connection.xml (&lt;ConnectionInfo Login Password Server/&gt;, values as the service keeps them)
    ''' in its data folder; none when the file is absent.
    ''' </summary>
    Public Class GuardataConnection
        Implements ISoapService

        Private ReadOnly folder As String

        Public Sub New(ByVal folder As String)
            Me.folder = folder
            Directory.CreateDirectory(folder)
        End Sub

        Public Function Invoke(ByVal op As XElement) As IEnumerable(Of XElement) Implements ISoapService.Invoke
            If op.Name.LocalName <> "GetGuardataConnectionInfo" Then Throw New NotSupportedException("GuardataService has no operation " & op.Name.LocalName)
            Dim file As String = Path.Combine(folder, "Connection.xml")
            If Not System.IO.File.Exists(file) Then Return New XElement() {}
            Dim info As XElement = XElement.Load(file)
            Return Wcf.Contract(op, "http://schemas.datacontract.org/2004/07/GuardataWcfService.EntityObjects",
                {New KeyValuePair(Of String, String)("Login", CStr(info.Attribute("Login"))),
                 New KeyValuePair(Of String, String)("Password", CStr(info.Attribute("Password"))),
                 New KeyValuePair(Of String, String)("Server", CStr(info.Attribute("Server")))})
        End Function

    End Class

    ''' <summary>
    ''' MinetraConfig: the mail settings of a code (GetEmail), from Emails.xml (&lt;Email Code License
    ''' Description Email Id Name Password Port SSL Server/&gt;; an empty License serves every
    ''' licence) in its data folder.
    ''' </summary>
    Public Class MailSettings
        Implements ISoapService

        Private ReadOnly folder As String

        Public Sub New(ByVal folder As String)
            Me.folder = folder
            Directory.CreateDirectory(folder)
        End Sub

        Public Function Invoke(ByVal op As XElement) As IEnumerable(Of XElement) Implements ISoapService.Invoke
            If op.Name.LocalName <> "GetEmail" Then Throw New NotSupportedException("MinetraConfig has no operation " & op.Name.LocalName)
            Dim file As String = Path.Combine(folder, "Emails.xml")
            If Not System.IO.File.Exists(file) Then Return New XElement() {}
            Dim code As String = Soap.Param(op, "code")
            Dim license As String = Soap.Param(op, "license")
            Dim mail As XElement = XElement.Load(file).Elements("Email").FirstOrDefault(
                Function(m) CStr(m.Attribute("Code")) = code AndAlso
                            (String.IsNullOrEmpty(CStr(m.Attribute("License"))) OrElse CStr(m.Attribute("License")) = license))
            If mail Is Nothing Then Return New XElement() {}
            Dim names() As String = {"Code", "Description", "Email", "Id", "Name", "Password", "Port", "SSL", "Server"}
            Dim defaults() As String = {"", "", "", "0", "", "", "0", "false", ""}
            Return Wcf.Contract(op, "http://schemas.datacontract.org/2004/07/MinetraConfigCore.EntityObjects",
                names.Select(Function(n, i) New KeyValuePair(Of String, String)(n, If(CStr(mail.Attribute(n)), defaults(i)))))
        End Function

    End Class

End Namespace
