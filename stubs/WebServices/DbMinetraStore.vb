' Stand-in for the DbMinetraWS web service: a store of licences, DbMinetra connections, root users,
' projects and products, one XML file per table in its data folder. Each record keeps the elements
' the client sent (its CLS_* object) and goes back as it came.
Imports System.IO

Namespace WebServicesStandIn

    Public Class DbMinetraStore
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
                    Case "HelloWorld"
                        Return Soap.Result(op, "Hello World")
                    Case "SaveLicence"
                        Dim info As XElement = Soap.ParamElement(op, "LicenseInfo")
                        Return Soap.Result(op, Save("Licences", Field(info, "SerialKey"), info, "Id"))
                    Case "SaveDbMinetraConnection"
                        Return Soap.Result(op, Save("Connections", Soap.Param(op, "License"), Soap.ParamElement(op, "ConnectionInfo"), Nothing))
                    Case "GetDbMinetraConnection"
                        Dim serial As String = Soap.Param(op, "_strLicenseSerial")
                        If serial Is Nothing Then Return Found(op, Find("Connections", Soap.Param(op, "License")))
                        Return ConfigCorp(op, Find("Connections", serial))
                    Case "SaveRootUser"
                        Return Soap.Result(op, Save("RootUsers", Soap.Param(op, "License"), Soap.ParamElement(op, "SuperUserInfo"), "Id"))
                    Case "GetRootUser"
                        Return Found(op, Find("RootUsers", Soap.Param(op, "License")))
                    Case "SaveProject"
                        Dim info As XElement = Soap.ParamElement(op, "ProjectInfo")
                        Dim id As Integer = NextIdIfZero("Projects", info, "Id")
                        Return Soap.Result(op, Save("Projects", Key(Field(info, "LicenseSerial"), id), info, "Id"))
                    Case "GetProject"
                        Return Found(op, Find("Projects", Key(Soap.Param(op, "License"), Soap.Param(op, "ProjectId"))))
                    Case "GetProjects"
                        Return List(op, "Projects", Key(Soap.Param(op, "License"), ""), "CLS_ProjectInfo")
                    Case "SaveProduct"
                        Dim info As XElement = Soap.ParamElement(op, "SateliteInfo")
                        Return Soap.Result(op, Save("Products", Key(Soap.Param(op, "License"), Soap.Param(op, "ProjectId"), Field(info, "Name")), info, "Id"))
                    Case "GetProduct"
                        Return Found(op, Find("Products", Key(Soap.Param(op, "License"), Soap.Param(op, "ProjectId"), Soap.Param(op, "ProductName"))))
                    Case "GetProducts"
                        Return List(op, "Products", Key(Soap.Param(op, "License"), Soap.Param(op, "ProjectId"), ""), "CLS_ProductoSatelliteInfo")
                    Case "DeleteProduct"
                        Return Soap.Result(op, Delete("Products", Key(Soap.Param(op, "License"), Soap.Param(op, "ProjectId"), Soap.Param(op, "ProductName"))))
                    Case Else
                        Throw New NotSupportedException("DbMinetraWS has no operation " & op.Name.LocalName)
                End Select
            End SyncLock
        End Function

        Private Shared Function Key(ByVal ParamArray parts() As Object) As String
            Return String.Join("|", parts.Select(Function(p) Convert.ToString(p).Trim().ToUpperInvariant()))
        End Function

        Private Shared Function Field(ByVal info As XElement, ByVal name As String) As String
            If info Is Nothing Then Throw New ArgumentException("no record was sent")
            Dim e As XElement = info.Elements().FirstOrDefault(Function(x) x.Name.LocalName = name)
            Return If(e Is Nothing, String.Empty, e.Value)
        End Function

        Private Function TableFile(ByVal table As String) As String
            Return Path.Combine(folder, table & ".xml")
        End Function

        Private Function Load(ByVal table As String) As XElement
            Dim file As String = TableFile(table)
            If Not System.IO.File.Exists(file) Then Return New XElement("rows")
            Return XElement.Load(file)
        End Function

        ''' <summary>
        ''' A record without an id (element idName 0 or absent) gets the table's next id; the
        ''' record's id either way.
        ''' </summary>
        Private Function NextIdIfZero(ByVal table As String, ByVal info As XElement, ByVal idName As String) As Integer
            Dim id As Integer = 0
            Integer.TryParse(Field(info, idName), id)
            If id = 0 Then
                Dim rows As XElement = Load(table)
                id = 1 + rows.Elements("row").Select(Function(r) CInt(r.Attribute("id"))).DefaultIfEmpty(0).Max()
                Dim e As XElement = info.Elements().FirstOrDefault(Function(x) x.Name.LocalName = idName)
                If e Is Nothing Then
                    info.Add(New XElement(info.Name.Namespace + idName, id))
                Else
                    e.Value = id.ToString()
                End If
            End If
            Return id
        End Function

        ''' <summary>
        ''' Inserts or replaces the record under its key; returns its id (above 0).
        ''' </summary>
        Private Function Save(ByVal table As String, ByVal recordKey As String, ByVal info As XElement, ByVal idName As String) As Integer
            If info Is Nothing Then Throw New ArgumentException("no record was sent")
            If String.IsNullOrWhiteSpace(recordKey.Replace("|", "")) Then Throw New ArgumentException("the record has no key")
            Dim rows As XElement = Load(table)
            Dim row As XElement = rows.Elements("row").FirstOrDefault(Function(r) CStr(r.Attribute("key")) = recordKey)
            Dim id As Integer
            If row IsNot Nothing Then
                id = CInt(row.Attribute("id"))
                If idName IsNot Nothing Then
                    Dim sent As Integer = 0
                    Integer.TryParse(Field(info, idName), sent)
                    If sent = 0 Then info.Elements().First(Function(x) x.Name.LocalName = idName).Value = id.ToString()
                End If
                row.Remove()
            ElseIf idName IsNot Nothing Then
                id = NextIdIfZero(table, info, idName)
            Else
                id = 1 + rows.Elements("row").Select(Function(r) CInt(r.Attribute("id"))).DefaultIfEmpty(0).Max()
            End If
            rows.Add(New XElement("row", New XAttribute("key", recordKey), New XAttribute("id", id), info.Elements()))
            rows.Save(TableFile(table))
            Return id
        End Function

        Private Function Find(ByVal table As String, ByVal recordKey As String) As XElement
            Return Load(table).Elements("row").FirstOrDefault(Function(r) CStr(r.Attribute("key")) = recordKey)
        End Function

        Private Function Delete(ByVal table As String, ByVal recordKey As String) As Integer
            Dim rows As XElement = Load(table)
            Dim found As List(Of XElement) = rows.Elements("row").Where(Function(r) CStr(r.Attribute("key")) = recordKey).ToList()
            For Each row In found
                row.Remove()
            Next
            rows.Save(TableFile(table))
            Return found.Count
        End Function

        ''' <summary>The record as the XxxResult element, or no element (Nothing) when absent.</summary>
        Private Shared Function Found(ByVal op As XElement, ByVal row As XElement) As IEnumerable(Of XElement)
            If row Is Nothing Then Return New XElement() {}
            Return Soap.ResultOf(op, row.Elements())
        End Function

        ''' <summary>
        ''' The corporate service's form of the stored connection: a DataSet whose ConfigCorp table
        ''' holds the server, login and database of DbMinetra; no element when none is stored.
        ''' </summary>
        Private Shared Function ConfigCorp(ByVal op As XElement, ByVal row As XElement) As IEnumerable(Of XElement)
            If row Is Nothing Then Return New XElement() {}
            Dim ns As XNamespace = op.Name.Namespace
            Return Soap.ResultOf(op, {New XElement(ns + "ConfigCorp",
                                                   New XElement(ns + "DbMinetraServer", Field(row, "Server")),
                                                   New XElement(ns + "DbMinetraUser", Field(row, "UserName")),
                                                   New XElement(ns + "DbMinetraPassword", Field(row, "Password")),
                                                   New XElement(ns + "DbRalriRaBase", Field(row, "Database")))})
        End Function

        ''' <summary>Every record whose key starts with the prefix, as an array of typeName items.</summary>
        Private Function List(ByVal op As XElement, ByVal table As String, ByVal prefix As String, ByVal typeName As String) As IEnumerable(Of XElement)
            Dim items = Load(table).Elements("row").
                Where(Function(r) CStr(r.Attribute("key")).StartsWith(prefix, StringComparison.Ordinal)).
                Select(Function(r) New XElement(op.Name.Namespace + typeName, r.Elements()))
            Return Soap.ResultOf(op, items.ToList())
        End Function

    End Class

End Namespace
