Imports System.IO
Imports System.Net
Imports System.Text
Imports System.Xml

Namespace Components
    ''' <summary>
    ''' Calls of web services without a generated proxy.
    ''' </summary>
    Public Class CLS_WebService

        ''' <summary>
        ''' A SOAP 1.1 client of one .asmx address: Invoke posts one method call (with an optional
        ''' header) and gives back the method's result.
        ''' </summary>
        Public Class SOAP
            ''' <summary>
            ''' Serves twice: as the XML namespace of the method element, and as the prefix put
            ''' before a SOAPAction that is only a method name.
            ''' </summary>
            Public Const DefaultNamespace As String = "http://tempuri.org/"
            ''' <summary>
            ''' The SOAP 1.1 envelope namespace. The request writes it as the soap prefix, and the
            ''' answer is searched under that same prefix.
            ''' </summary>
            Private Const EnvelopeNamespace As String = "http://schemas.xmlsoap.org/soap/envelope/"

            ''' <summary>
            ''' The constructor sets this, and every Invoke reads it again, so changing it sends
            ''' later calls elsewhere.
            ''' </summary>
            Public Property Url As String

            Public Sub New(ByVal Url As String)
                Me.Url = Url
            End Sub

            ''' <summary>
            ''' MethodName names both the body element and the "&lt;MethodName&gt;Result" element
            ''' looked for in the answer. Params and HeaderParams become child elements in the
            ''' dictionary's own order. An empty HeaderName sends no soap:Header.
            ''' </summary>
            Public Class WsRequestInfo
                ''' <summary>The SOAPAction: a full URI, or the method name under http://tempuri.org/.</summary>
                Public Property SoapAction As String
                Public Property MethodName As String
                Public Property Params As Dictionary(Of String, String)
                Public Property HeaderName As String
                Public Property HeaderParams As Dictionary(Of String, String)
            End Class

            Public Class WsResponseExceptionInfo
                Public Property Status As String
                Public Property Message As String
            End Class

            Public Class WsResponseInfo
                ''' <summary>
                ''' The method's result: the result element's XML when it holds elements, else its
                ''' text.
                ''' </summary>
                Public Property ResponseString As String
                ''' <summary>Set when the call failed: the HTTP status and the fault or error text.</summary>
                Public Property ResponseExceptionInfo As WsResponseExceptionInfo
            End Class

            Public Function Invoke(ByVal Request As WsRequestInfo) As WsResponseInfo
                ' When SoapAction is Nothing, the method name stands in as the action.
                Dim Action As String = If(Request.SoapAction, Request.MethodName)
                Dim Ns As String = DefaultNamespace
                ' An action containing "://" gives the namespace as everything up to and including
                ' its last slash, so the method element's namespace matches the action. A bare
                ' name such as GetItems becomes the action DefaultNamespace followed by
                ' "GetItems".
                If Action.Contains("://") Then
                    Ns = Action.Substring(0, Action.LastIndexOf("/"c) + 1)
                Else
                    Action = Ns & Action
                End If

                Dim Body As New StringBuilder()
                Body.Append("<?xml version=""1.0"" encoding=""utf-8""?>")
                Body.AppendFormat("<soap:Envelope xmlns:xsi=""http://www.w3.org/2001/XMLSchema-instance"" xmlns:xsd=""http://www.w3.org/2001/XMLSchema"" xmlns:soap=""{0}"">", EnvelopeNamespace)
                If Not String.IsNullOrEmpty(Request.HeaderName) Then
                    ' The header element takes the same namespace as the method element.
                    Body.AppendFormat("<soap:Header><{0} xmlns=""{1}"">{2}</{0}></soap:Header>", Request.HeaderName, Ns, Elements(Request.HeaderParams))
                End If
                ' Parameter names go in as element names without escaping, so each key must be a
                ' valid XML name.
                Body.AppendFormat("<soap:Body><{0} xmlns=""{1}"">{2}</{0}></soap:Body></soap:Envelope>", Request.MethodName, Ns, Elements(Request.Params))

                Dim Http As HttpWebRequest = CType(WebRequest.Create(Url), HttpWebRequest)
                Http.Method = "POST"
                Http.ContentType = "text/xml; charset=utf-8"
                ' SOAP 1.1 expects the SOAPAction header value wrapped in double quotes.
                Http.Headers.Add("SOAPAction", """" & Action & """")
                Dim Data As Byte() = Encoding.UTF8.GetBytes(Body.ToString())
                ' The whole body is written, and the stream closed, before GetResponse asks for
                ' the answer.
                Using Stream As Stream = Http.GetRequestStream()
                    Stream.Write(Data, 0, Data.Length)
                End Using

                Dim Response As New WsResponseInfo()
                Dim Text As String
                Dim Status As String
                Try
                    Using Answer As HttpWebResponse = CType(Http.GetResponse(), HttpWebResponse)
                        Status = CInt(Answer.StatusCode).ToString()
                        Using Reader As New StreamReader(Answer.GetResponseStream())
                            Text = Reader.ReadToEnd()
                        End Using
                    End Using
                Catch ex As WebException When ex.Response IsNot Nothing
                    ' Only web errors that carry an HTTP response reach this point, such as a
                    ' fault sent with status 500. Errors with no response at all pass on to the
                    ' caller.
                    Dim Failed As HttpWebResponse = CType(ex.Response, HttpWebResponse)
                    Using Reader As New StreamReader(Failed.GetResponseStream())
                        Text = Reader.ReadToEnd()
                    End Using
                    ' The raw failed body is kept as ResponseString. A caller tells failure from
                    ' success by ResponseExceptionInfo being set.
                    Response.ResponseString = Text
                    Response.ResponseExceptionInfo = New WsResponseExceptionInfo() With {.Status = CInt(Failed.StatusCode).ToString(), .Message = FaultText(Text, ex.Message)}
                    Return Response
                End Try

                ' A successful answer that is not well-formed XML makes LoadXml throw out of
                ' Invoke.
                Dim Document As New XmlDocument()
                Document.LoadXml(Text)
                Dim Names As New XmlNamespaceManager(Document.NameTable)
                Names.AddNamespace("soap", EnvelopeNamespace)
                Dim Result As XmlNode = Nothing
                ' The first element inside soap:Body is taken as the response wrapper, whatever
                ' its name.
                Dim Method As XmlNode = Document.SelectSingleNode("/soap:Envelope/soap:Body/*[1]", Names)
                If Method IsNot Nothing Then
                    ' Matching is by local name only, ignoring namespace. If several children
                    ' match, the last one wins. For example, MethodName "GetItems" looks for a
                    ' child "GetItemsResult".
                    For Each Child As XmlNode In Method.ChildNodes
                        If Child.NodeType = XmlNodeType.Element AndAlso Child.LocalName = Request.MethodName & "Result" Then Result = Child
                    Next
                End If
                ' A missing result element gives an empty string, never Nothing.
                If Result Is Nothing Then
                    Response.ResponseString = String.Empty
                ElseIf Result.SelectSingleNode("*") IsNot Nothing Then
                    Response.ResponseString = Result.OuterXml
                Else
                    Response.ResponseString = Result.InnerText
                End If
                Return Response
            End Function

            ''' <summary>
            ''' Builds "&lt;key&gt;value&lt;/key&gt;" for each pair. A Nothing dictionary gives an
            ''' empty string, and a Nothing value gives an empty element. SecurityElement.Escape
            ''' turns &lt;, &gt;, &amp;, quotes and apostrophes into entities.
            ''' </summary>
            Private Shared Function Elements(ByVal Values As Dictionary(Of String, String)) As String
                Dim Result As New StringBuilder()
                If Values IsNot Nothing Then
                    For Each Pair As KeyValuePair(Of String, String) In Values
                        Result.AppendFormat("<{0}>{1}</{0}>", Pair.Key, System.Security.SecurityElement.Escape(If(Pair.Value, String.Empty)))
                    Next
                End If
                Return Result.ToString()
            End Function

            ''' <summary>
            ''' Returns the text of the first faultstring element at any depth, in any namespace.
            ''' When the body is not XML, or holds no faultstring, the fallback message is returned
            ''' instead.
            ''' </summary>
            Private Shared Function FaultText(ByVal Text As String, ByVal Fallback As String) As String
                Try
                    Dim Document As New XmlDocument()
                    Document.LoadXml(Text)
                    Dim Fault As XmlNode = Document.SelectSingleNode("//*[local-name()='faultstring']")
                    If Fault IsNot Nothing Then Return Fault.InnerText
                Catch
                End Try
                Return Fallback
            End Function
        End Class
    End Class
End Namespace
