' Stand-in for the EscribeXML report service (001 EscribeXmlClient): writes the DataSets it is sent
' as report XML files in its folder, writes them in pieces under a temporary name, joins the pieces
' into one report, checks that a report exists and deletes the pieces.
Imports System.IO
Imports System.Xml

Namespace WebServicesStandIn

    Public Class ReportXmlService
        Implements ISoapService

        Private ReadOnly folder As String
        Private ReadOnly gate As New Object()

        Public Sub New(ByVal folder As String)
            Me.folder = folder
            Directory.CreateDirectory(folder)
        End Sub

        Public Function Invoke(ByVal op As XElement) As IEnumerable(Of XElement) Implements ISoapService.Invoke
            SyncLock gate
                Select Case op.Name.LocalName
                    Case "EscribeXML"
                        ReadDataSet(op).WriteXml(ReportFile(Soap.Param(op, "Nombre")), XmlWriteMode.WriteSchema)
                        Return Soap.Result(op, True)
                    Case "EscribeXMLTemp"
                        ' One more piece of report Nombre under the temporary name Temp.
                        Dim temp As String = Clean(Soap.Param(op, "Temp"))
                        Dim count As Integer = Pieces(Soap.Param(op, "Nombre"), temp).Length
                        ReadDataSet(op).WriteXml(Path.Combine(folder, String.Format("{0}.{1}.{2:D6}.part", Clean(Soap.Param(op, "Nombre")), temp, count)), XmlWriteMode.WriteSchema)
                        Return Soap.Result(op, True)
                    Case "GetTemp"
                        ' A temporary name not yet used by report Nombre.
                        Dim temp As String
                        Do
                            temp = "T" & Guid.NewGuid().ToString("N").Substring(0, 12)
                        Loop While Pieces(Soap.Param(op, "Nombre"), temp).Length > 0
                        Return Soap.Result(op, temp)
                    Case "JuntaTrozosXML"
                        ' Merges the pieces of Nombre written under NombreArchTemp, in order, into
                        ' the report NombreOriginal.
                        Dim parts() As String = Pieces(Soap.Param(op, "Nombre"), Clean(Soap.Param(op, "NombreArchTemp")))
                        If parts.Length = 0 Then Return Soap.Result(op, False)
                        Dim joined As New DataSet()
                        For Each part In parts
                            Dim piece As New DataSet()
                            piece.ReadXml(part, XmlReadMode.ReadSchema)
                            joined.Merge(piece)
                        Next
                        joined.WriteXml(ReportFile(Soap.Param(op, "NombreOriginal")), XmlWriteMode.WriteSchema)
                        Return Soap.Result(op, True)
                    Case "ExisteRPT"
                        Return Soap.Result(op, File.Exists(ReportFile(Soap.Param(op, "Nombre"))))
                    Case "BorraXMLTemp"
                        Dim parts() As String = Pieces(Soap.Param(op, "Nombre"), Clean(Soap.Param(op, "Temp")))
                        For Each part In parts
                            File.Delete(part)
                        Next
                        Return Soap.Result(op, parts.Length > 0)
                    Case Else
                        Throw New NotSupportedException("EscribeXML has no operation " & op.Name.LocalName)
                End Select
            End SyncLock
        End Function

        ''' <summary>A name as a plain file name in the folder (no path, no directory change).</summary>
        Private Shared Function Clean(ByVal name As String) As String
            If String.IsNullOrWhiteSpace(name) Then Throw New ArgumentException("no name was sent")
            Dim plain As String = Path.GetFileName(name.Trim())
            If plain = "" OrElse plain = "." OrElse plain = ".." Then Throw New ArgumentException("not a file name: " & name)
            Return plain
        End Function

        Private Function ReportFile(ByVal name As String) As String
            Dim plain As String = Clean(name)
            If Not plain.EndsWith(".xml", StringComparison.OrdinalIgnoreCase) Then plain &= ".xml"
            Return Path.Combine(folder, plain)
        End Function

        Private Function Pieces(ByVal name As String, ByVal temp As String) As String()
            Dim found() As String = Directory.GetFiles(folder, Clean(name) & "." & temp & ".*.part")
            Array.Sort(found, StringComparer.Ordinal)
            Return found
        End Function

        ''' <summary>The DS parameter: the DataSet's schema and its diffgram, as XmlSerializer sends them.</summary>
        Private Shared Function ReadDataSet(ByVal op As XElement) As DataSet
            Dim ds As XElement = Soap.ParamElement(op, "DS")
            If ds Is Nothing Then Throw New ArgumentException("no DataSet was sent")
            Dim data As New DataSet()
            Dim schema As XElement = ds.Elements().FirstOrDefault(Function(e) e.Name.LocalName = "schema")
            If schema IsNot Nothing Then
                Using reader As XmlReader = schema.CreateReader()
                    data.ReadXmlSchema(reader)
                End Using
            End If
            Dim diffgram As XElement = ds.Elements().FirstOrDefault(Function(e) e.Name.LocalName = "diffgram")
            If diffgram IsNot Nothing Then
                Using reader As XmlReader = diffgram.CreateReader()
                    data.ReadXml(reader, XmlReadMode.DiffGram)
                End Using
            End If
            Return data
        End Function

    End Class

End Namespace
