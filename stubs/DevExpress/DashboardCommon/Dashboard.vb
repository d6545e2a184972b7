' Stand-in for DevExpress.DashboardCommon (the DevExpress WinForms suite is not served here): a
' dashboard that holds its SQL data sources and reads and writes them as dashboard XML. The parts of
' the XML it does not know (items, layout) are kept as they were read.
Imports System.Data.SqlClient
Imports DevExpress.DataAccess.ConnectionParameters
Imports DevExpress.DataAccess.Sql

Namespace DevExpress.DashboardCommon
    Public Class DashboardDataSource
        Public Property Name As String = ""
        Public Property ComponentName As String = ""
    End Class

    Public Class DashboardSqlDataSource
        Inherits DashboardDataSource

        Public Sub New()
            Me.New("", New MsSqlConnectionParameters())
        End Sub

        Public Sub New(ByVal name As String, ByVal connectionParameters As DataConnectionParametersBase)
            Me.Name = name
            Connection = New SqlDataConnection(name, connectionParameters)
        End Sub

        Public ReadOnly Property Connection As SqlDataConnection
        Public ReadOnly Property Queries As New List(Of SqlQuery)
        Public ReadOnly Property Result As New DataSet()
        Public Property LastError As String = ""

        Public Property ConnectionParameters As DataConnectionParametersBase
            Get
                Return Connection.ConnectionParameters
            End Get
            Set(value As DataConnectionParametersBase)
                Connection.ConnectionParameters = value
            End Set
        End Property

        ''' <summary>Runs every query and keeps each result as a table named after the query.</summary>
        Public Sub Fill()
            Result.Tables.Clear()
            ' Always opens a SqlClient connection, so it only fills from SQL Server, unlike the
            ' DevExpress DashboardSqlDataSource, which fills from any provider its connection
            ' parameters name.
            Using cn As New SqlConnection(Connection.ConnectionParameters.GetConnectionString())
                cn.Open()
                For Each q In Queries
                    Using cmd = q.CreateCommand(cn), da As New SqlDataAdapter(cmd)
                        Dim t As New DataTable(If(q.Name <> "", q.Name, "Query" & Result.Tables.Count))
                        da.Fill(t)
                        Result.Tables.Add(t)
                    End Using
                Next
            End Using
        End Sub
    End Class

    Public Class DataSourceCollection
        Inherits System.Collections.ObjectModel.Collection(Of DashboardDataSource)

        Public Event CollectionChanged As EventHandler

        Protected Overrides Sub InsertItem(index As Integer, item As DashboardDataSource)
            If item.ComponentName = "" Then item.ComponentName = "dashboardSqlDataSource" & (Count + 1)
            MyBase.InsertItem(index, item)
            RaiseEvent CollectionChanged(Me, EventArgs.Empty)
        End Sub

        Protected Overrides Sub RemoveItem(index As Integer)
            MyBase.RemoveItem(index)
            RaiseEvent CollectionChanged(Me, EventArgs.Empty)
        End Sub

        Protected Overrides Sub ClearItems()
            MyBase.ClearItems()
            RaiseEvent CollectionChanged(Me, EventArgs.Empty)
        End Sub
    End Class

    Public Class DashboardTitle
        Public Property Text As String = "Dashboard"
    End Class

    Public Class Dashboard
        Implements IDisposable

        Private Const RootName As String = "DevExpress.DashboardCommon.Dashboard"
        Private _otherParts As New List(Of XElement)

        Public ReadOnly Property DataSources As New DataSourceCollection()
        Public ReadOnly Property Title As New DashboardTitle()

        Public Sub SaveToXml(ByVal stream As IO.Stream)
            ToXml().Save(stream)
        End Sub

        Public Sub SaveToXml(ByVal path As String)
            ToXml().Save(path)
        End Sub

        ''' <summary>Raised when LoadFromXml has read a dashboard: a designer showing it fills its data.</summary>
        Friend Event Loaded As EventHandler

        Public Sub LoadFromXml(ByVal stream As IO.Stream)
            FromXml(XDocument.Load(stream))
            RaiseEvent Loaded(Me, EventArgs.Empty)
        End Sub

        Public Sub LoadFromXml(ByVal path As String)
            FromXml(XDocument.Load(path))
            RaiseEvent Loaded(Me, EventArgs.Empty)
        End Sub

        Public Function ToXml() As XDocument
            Dim root As New XElement(RootName, New XElement("Title", New XAttribute("Text", Title.Text)))
            Dim sources As New XElement("DataSources")
            For Each ds In DataSources.OfType(Of DashboardSqlDataSource)()
                Dim e As New XElement("DashboardSqlDataSource", New XAttribute("Name", ds.Name), New XAttribute("ComponentName", ds.ComponentName))
                Dim ms = TryCast(ds.ConnectionParameters, MsSqlConnectionParameters)
                ' Always writes the provider key MSSqlServer, and writes Parameters only for
                ' MsSqlConnectionParameters, unlike DevExpress, which saves the provider and
                ' parameters of whatever connection the data source holds.
                Dim cn As New XElement("Connection", New XAttribute("Name", ds.Connection.Name), New XAttribute("ProviderKey", "MSSqlServer"))
                If ms IsNot Nothing Then
                    Dim ps As New XElement("Parameters",
                        New XElement("Parameter", New XAttribute("Name", "server"), New XAttribute("Value", ms.ServerName)),
                        New XElement("Parameter", New XAttribute("Name", "database"), New XAttribute("Value", ms.DatabaseName)),
                        New XElement("Parameter", New XAttribute("Name", "useIntegratedSecurity"), New XAttribute("Value", ms.AuthorizationType = MsSqlAuthorizationType.Windows)))
                    If ms.UserName <> "" Then ps.Add(New XElement("Parameter", New XAttribute("Name", "userid"), New XAttribute("Value", ms.UserName)))
                    If ms.Password <> "" Then ps.Add(New XElement("Parameter", New XAttribute("Name", "password"), New XAttribute("Value", ms.Password)))
                    cn.Add(ps)
                End If
                e.Add(cn)
                For Each q In ds.Queries
                    Dim qe As New XElement("Query", New XAttribute("Type", q.GetType().Name), New XAttribute("Name", q.Name))
                    For Each p In q.Parameters
                        qe.Add(New XElement("Parameter", New XAttribute("Name", p.Name), New XAttribute("ParameterName", p.Name),
                                            New XAttribute("Type", "DevExpress.DataAccess.Expression"), New XAttribute("ValueType", If(p.Type, GetType(String)).FullName),
                                            EncodeValue(p.Value)))
                    Next
                    If TypeOf q Is StoredProcQuery Then qe.Add(New XElement("ProcName", DirectCast(q, StoredProcQuery).StoredProcName))
                    If TypeOf q Is CustomSqlQuery Then qe.Add(New XElement("Sql", DirectCast(q, CustomSqlQuery).Sql))
                    e.Add(qe)
                Next
                sources.Add(e)
            Next
            root.Add(sources)
            For Each part In _otherParts
                root.Add(New XElement(part))
            Next
            Return New XDocument(root)
        End Function

        Private Sub FromXml(ByVal doc As XDocument)
            Dim root = doc.Root
            ' This stub only accepts a root named after the full class name; DevExpress saves
            ' dashboards with a root element named Dashboard, so its files are refused here.
            If root Is Nothing OrElse root.Name.LocalName <> RootName Then Throw New InvalidOperationException("The stream holds no dashboard.")
            DataSources.Clear()
            Dim t = root.Element("Title")
            Title.Text = If(t Is Nothing, "Dashboard", CStr(t.Attribute("Text")))
            ' Only Title and DataSources are read; every other element is copied back unchanged by
            ' ToXml, whereas the DevExpress Dashboard builds its items, layout and parameters from
            ' them.
            _otherParts = root.Elements().Where(Function(e) e.Name.LocalName <> "Title" AndAlso e.Name.LocalName <> "DataSources").ToList()
            Dim sources = root.Element("DataSources")
            If sources Is Nothing Then Return
            For Each e In sources.Elements("DashboardSqlDataSource")
                ' Every data source read back gets SQL Server parameters, whatever provider the
                ' XML names, unlike the DevExpress loader.
                Dim ms As New MsSqlConnectionParameters()
                Dim cn = e.Element("Connection")
                If cn IsNot Nothing AndAlso cn.Element("Parameters") IsNot Nothing Then
                    For Each p In cn.Element("Parameters").Elements("Parameter")
                        Dim v = CStr(p.Attribute("Value"))
                        Select Case CStr(p.Attribute("Name")).ToLowerInvariant()
                            Case "server" : ms.ServerName = v
                            Case "database" : ms.DatabaseName = v
                            Case "userid" : ms.UserName = v
                            Case "password" : ms.Password = v
                            Case "useintegratedsecurity" : ms.AuthorizationType = If(String.Equals(v, "true", StringComparison.OrdinalIgnoreCase), MsSqlAuthorizationType.Windows, MsSqlAuthorizationType.SqlServer)
                        End Select
                    Next
                End If
                Dim ds As New DashboardSqlDataSource(CStr(e.Attribute("Name")), ms) With {.ComponentName = If(CStr(e.Attribute("ComponentName")), "")}
                If cn IsNot Nothing AndAlso cn.Attribute("Name") IsNot Nothing Then ds.Connection.Name = CStr(cn.Attribute("Name"))
                For Each qe In e.Elements("Query")
                    Dim q As SqlQuery
                    If qe.Element("Sql") IsNot Nothing Then
                        q = New CustomSqlQuery() With {.Sql = qe.Element("Sql").Value}
                    Else
                        q = New StoredProcQuery() With {.StoredProcName = If(qe.Element("ProcName")?.Value, "")}
                    End If
                    q.Name = If(CStr(qe.Attribute("Name")), "")
                    For Each pe In qe.Elements("Parameter")
                        Dim type = System.Type.GetType(If(CStr(pe.Attribute("ValueType")), "System.String"), False)
                        q.Parameters.Add(New QueryParameter(If(CStr(pe.Attribute("ParameterName")), CStr(pe.Attribute("Name"))), If(type, GetType(String)), DecodeValue(pe.Value, type)))
                    Next
                    ds.Queries.Add(q)
                Next
                DataSources.Add(ds)
            Next
        End Sub

        ''' <summary>A value as dashboard XML keeps it: a Double as the Base64 of its bytes, a date as
        ''' ticks, anything else as invariant text.</summary>
        Private Shared Function EncodeValue(ByVal value As Object) As String
            If value Is Nothing OrElse IsDBNull(value) Then Return ""
            If TypeOf value Is Double Then Return Convert.ToBase64String(BitConverter.GetBytes(CDbl(value)))
            If TypeOf value Is Date Then Return (CDate(value) - Date.MinValue).Ticks.ToString(Globalization.CultureInfo.InvariantCulture)
            Return Convert.ToString(value, Globalization.CultureInfo.InvariantCulture)
        End Function

        Private Shared Function DecodeValue(ByVal text As String, ByVal type As Type) As Object
            If type Is Nothing OrElse text = "" Then Return text
            If type Is GetType(Double) Then Return BitConverter.ToDouble(Convert.FromBase64String(text), 0)
            If type Is GetType(Date) Then Return Date.MinValue.AddTicks(Long.Parse(text, Globalization.CultureInfo.InvariantCulture))
            Return Convert.ChangeType(text, type, Globalization.CultureInfo.InvariantCulture)
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            DataSources.Clear()
        End Sub
    End Class

    Public Class DashboardConfigureDataConnectionEventArgs
        Inherits EventArgs

        Public Sub New(ByVal dataSourceName As String, ByVal connectionName As String, ByVal connectionParameters As DataConnectionParametersBase)
            Me.DataSourceName = dataSourceName
            Me.ConnectionName = connectionName
            Me.ConnectionParameters = connectionParameters
        End Sub

        Public ReadOnly Property DataSourceName As String
        Public ReadOnly Property ConnectionName As String
        Public Property ConnectionParameters As DataConnectionParametersBase
    End Class

    Public Delegate Sub DashboardConfigureDataConnectionEventHandler(ByVal sender As Object, ByVal e As DashboardConfigureDataConnectionEventArgs)
End Namespace
