Imports System.Data.SqlClient
Imports LORVAVEX.EVRERA.DataAccess
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects.DefaultBooks

Namespace DefaultBooks

    ''' <summary>
    ''' The records of a default book kept as CLS_ClientInfo (clients, workers) in the book's
    ''' header table: one document per record, NUM_DOC its Id, the other columns named by the
    ''' book's template (TemplateColumns) or else by the record's FieldName class. The header table
    ''' gets the record's columns it lacks on first use.
    ''' </summary>
    Public MustInherit Class CLS_DefaultBookDAL

        Protected MustOverride ReadOnly Property BookName As String

        ''' <summary>The template's fields that hold a record's values under another name (property name, field).</summary>
        Protected Overridable ReadOnly Property TemplateColumns As New Dictionary(Of String, String)

        Public Sub New()
            If LORVAVEX.EVRERA.GLOBAL.CONFIG IsNot Nothing Then ConnectionString = LORVAVEX.EVRERA.GLOBAL.CONFIG.SystemConnectionString
        End Sub

        Public Property ConnectionString As String

        ''' <summary>The record table of the book, with the record's columns.</summary>
        Friend Function Map() As CLS_EntityTable(Of CLS_ClientInfo)
            Dim book As CLS_BookInfo = New CLS_Conf_Bloq(ConnectionString).GetBook(BookName)
            If book Is Nothing Then Throw New Exception(String.Format("El libro '{0}' no está registrado.", BookName))
            Dim m As CLS_EntityTable(Of CLS_ClientInfo) = Table(CLS_Conf_Bloq.HeaderTableOf(book))
            m.EnsureColumns(ConnectionString)
            Return m
        End Function

        Private Function Table(ByVal Name As String) As CLS_EntityTable(Of CLS_ClientInfo)
            Dim m As New CLS_EntityTable(Of CLS_ClientInfo)(Name)
            For Each c In TemplateColumns
                m.Renamed.Add(c.Key, c.Value)
            Next
            Return m
        End Function

        ''' <summary>The column (the book's field) that holds the record's property PropertyName.</summary>
        Public Function ColumnOf(ByVal PropertyName As String) As String
            Return Table(String.Empty).Column(PropertyName)
        End Function

        Friend Function Col(ByVal PropertyName As String) As String
            Return "[" & ColumnOf(PropertyName) & "]"
        End Function

        Protected Function GetRecord(ByVal Id As Long) As CLS_ClientInfo
            Return Map().GetByKey(ConnectionString, CInt(Id))
        End Function

        Public Function Insert(ByVal Record As CLS_ClientInfo) As Integer
            Record.Id = Map().Insert(ConnectionString, Record)
            Return Record.Id
        End Function

        Public Function Update(ByVal Record As CLS_ClientInfo) As Integer
            Return Map().Update(ConnectionString, Record)
        End Function

        Public Function FindBy(ByVal Record As CLS_ClientInfo) As List(Of CLS_ClientInfo)
            Return Map().FindBy(ConnectionString, Record)
        End Function

        ''' <summary>Id, key and names of every record.</summary>
        Public Function GetSimpleHelpTable() As DataTable
            Dim m = Map()
            Return SqlHelper.ExecuteDatatable(String.Format("SELECT {0} AS Id, {1} AS Clave, {2} AS RazonSocial, {3} AS NombreComercial, {4} AS RFC FROM [{5}] ORDER BY {1}",
                                              Col("Id"), Col("Clave"), Col("RazonSocial"), Col("NombreComercial"), Col("RFC"), m.TableName), ConnectionString)
        End Function

        ''' <summary>The records whose key starts with Clave.</summary>
        Public Function GetClientsByClave(ByVal Clave As String) As DataTable
            Dim m = Map()
            Return m.Table(ConnectionString, Col("Clave") & " LIKE @c", New SqlParameter("@c", If(Clave, String.Empty) & "%"))
        End Function

        ''' <summary>
        ''' The records that meet every filter given: texts as a beginning (names, RFC, key,
        ''' phone), ids when above 0. A filter left empty or 0 takes no part.
        ''' </summary>
        Public Function GetSimpleSearchTable(ByVal ComercialName As String, ByVal RFC As String, ByVal Code As String, ByVal CoreBusinessId As Integer,
                                             ByVal ExecutiveId As Integer, ByVal MarketSegmentId As Integer, ByVal StatusId As Integer, ByVal ContactName As String,
                                             ByVal CountryId As Integer, ByVal StateId As Integer, ByVal Phone As String, ByVal CampainId As Integer) As DataTable
            Dim m = Map()
            Dim conds As New List(Of String), pars As New List(Of SqlParameter)
            Dim addText = Sub(prop As String, value As String)
                              If String.IsNullOrEmpty(value) Then Return
                              conds.Add(String.Format("{0} LIKE @p{1}", Col(prop), pars.Count))
                              pars.Add(New SqlParameter("@p" & pars.Count, value & "%"))
                          End Sub
            Dim addId = Sub(prop As String, value As Integer)
                            If value <= 0 Then Return
                            conds.Add(String.Format("{0} = @p{1}", Col(prop), pars.Count))
                            pars.Add(New SqlParameter("@p" & pars.Count, value))
                        End Sub
            addText("NombreComercial", ComercialName)
            addText("RFC", RFC)
            addText("Clave", Code)
            addId("CoreBusinessId", CoreBusinessId)
            addId("ExecutiveId", ExecutiveId)
            addId("MarketSegmentId", MarketSegmentId)
            addId("StatusId", StatusId)
            addText("RazonSocial", ContactName)
            addId("IdPais", CountryId)
            addId("IdEstado", StateId)
            addText("Telefono", Phone)
            Return m.Table(ConnectionString, String.Join(" AND ", conds), pars.ToArray())
        End Function

        ''' <summary>Every record with its parent (EmpresaPadre) and name, the tree of records.</summary>
        Public Function GetSimpleTreeReport() As DataTable
            Dim m = Map()
            Return SqlHelper.ExecuteDatatable(String.Format("SELECT {0} AS Id, {1} AS ParentId, {2} AS Name FROM [{3}] ORDER BY {0}",
                                              Col("Id"), Col("EmpresaPadre"), Col("RazonSocial"), m.TableName), ConnectionString)
        End Function

        ''' <summary>The records under ParentId captured between two dates, with their parent and name.</summary>
        Protected Function GetTreeProduction(ByVal ParentId As Integer, ByVal InitialDate As Date, ByVal FinalDate As Date) As DataTable
            Dim m = Map()
            Return SqlHelper.ExecuteDatatable(String.Format("SELECT {0} AS Id, {1} AS ParentId, {2} AS Name, Fecha FROM [{3}] WHERE {1} = @p AND Fecha >= @d1 AND Fecha <= @d2 ORDER BY {0}",
                                              Col("Id"), Col("EmpresaPadre"), Col("RazonSocial"), m.TableName), ConnectionString,
                                              New SqlParameter("@p", ParentId), New SqlParameter("@d1", InitialDate), New SqlParameter("@d2", FinalDate))
        End Function

        ''' <summary>
        ''' How many records under ParentId, captured up to CloseDate, have each status; StatCode1
        ''' and StatCode2 name the two columns of the report (status and count).
        ''' </summary>
        Public Function GetStatisticReport(ByVal CloseDate As Date, ByVal ParentId As Integer, ByVal StatCode1 As String, ByVal StatCode2 As String) As DataTable
            Dim m = Map()
            Dim dt As DataTable = SqlHelper.ExecuteDatatable(String.Format("SELECT {0} AS StatusId, COUNT(*) AS Total FROM [{1}] WHERE {2} = @p AND (Fecha IS NULL OR Fecha <= @d) GROUP BY {0} ORDER BY {0}",
                                                             Col("StatusId"), m.TableName, Col("EmpresaPadre")), ConnectionString,
                                                             New SqlParameter("@p", ParentId), New SqlParameter("@d", CloseDate))
            If Not String.IsNullOrEmpty(StatCode1) Then dt.Columns(0).ColumnName = StatCode1
            If Not String.IsNullOrEmpty(StatCode2) Then dt.Columns(1).ColumnName = StatCode2
            Return dt
        End Function

        ''' <summary>Moves each record of Rows (columns Id and ParentId) under its new parent; True when all were written.</summary>
        Protected Function UpdateTree(ByVal Rows() As DataRow) As Boolean
            Dim m = Map()
            Dim ok As Boolean = True
            For Each r As DataRow In Rows
                Dim parent As Object = If(IsDBNull(r("ParentId")), 0, r("ParentId"))
                ok = ok And SqlHelper.ExecuteNonQuery(String.Format("UPDATE [{0}] SET {1} = @p WHERE {2} = @id", m.TableName, Col("EmpresaPadre"), Col("Id")),
                                                      ConnectionString, New SqlParameter("@p", parent), New SqlParameter("@id", r("Id"))) > 0
            Next
            Return ok
        End Function

    End Class

    ''' <summary>The clients of the eClient book.</summary>
    Public Class CLS_ClientDAL
        Inherits CLS_DefaultBookDAL

        Protected Overrides ReadOnly Property BookName As String
            Get
                Return "eClient"
            End Get
        End Property

        ''' <summary>The eClient template's fields (Client.ClientsFieldCollection) that hold the client's values.</summary>
        Protected Overrides ReadOnly Property TemplateColumns As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase) From {
            {"Clave", "Code"}, {"RazonSocial", "Name"}, {"NombreComercial", "ComercialName"}, {"RFC", "FTO_RFC"}, {"Telefono", "Telefonos"},
            {"Calle", "Direccion"}, {"IdPais", "CodPais"}, {"CveEjecutivo", "cuentaContable"}}

        Public Function GetClient(ByVal Id As Long) As CLS_ClientInfo
            Return GetRecord(Id)
        End Function

        Public Function GetClient(ByVal RFC As String) As CLS_ClientInfo
            Dim l = FindBy(New CLS_ClientInfo With {.RFC = RFC})
            Return If(l.Count > 0, l(0), Nothing)
        End Function

        ''' <summary>The client with that RFC other than the client ID (a second holder of the RFC), or Nothing.</summary>
        Public Function GetClient(ByVal RFC As String, ByVal ID As Integer) As CLS_ClientInfo
            Return FindBy(New CLS_ClientInfo With {.RFC = RFC}).Find(Function(c) c.Id <> ID)
        End Function

        Public Function GetClients() As List(Of CLS_ClientInfo)
            Return FindBy(New CLS_ClientInfo)
        End Function

        Public Function ClientExists(ByVal RFC As String) As Boolean
            Return GetClient(RFC) IsNot Nothing
        End Function

        Public Function UpdateObservacion(ByVal Id As Integer, ByVal Observacion As String) As Integer
            Dim m = Map()
            Return SqlHelper.ExecuteNonQuery(String.Format("UPDATE [{0}] SET {1} = @o WHERE {2} = @id", m.TableName, Col("Observaciones"), Col("Id")), ConnectionString,
                                             New SqlParameter("@o", If(Observacion, String.Empty)), New SqlParameter("@id", Id))
        End Function

        ''' <summary>The search inside the caller's transaction: its connection and transaction run it.</summary>
        Public Overloads Function FindBy(ByVal Client As CLS_ClientInfo, ByVal Transaction As LORVAVEX.EVRERA.DataAccess.CLS_SqlCommandWithTransaction) As List(Of CLS_ClientInfo)
            Dim m = Map()
            Dim pars As New List(Of SqlParameter)
            Dim where As String = m.ProbeFilter(Client, pars)
            Dim cmd As SqlCommand = Transaction.Command
            cmd.Parameters.Clear()
            cmd.CommandText = String.Format("SELECT * FROM [{0}]{1}", m.TableName, If(where = String.Empty, String.Empty, " WHERE " & where))
            cmd.Parameters.AddRange(pars.ToArray())
            Dim dt As New DataTable
            Using da As New SqlDataAdapter(cmd)
                da.Fill(dt)
            End Using
            Dim result As New List(Of CLS_ClientInfo)
            For Each r As DataRow In dt.Rows
                result.Add(m.FromRow(r))
            Next
            Return result
        End Function

        Public Function GetClientTreeProduction(ByVal HotelId As Integer, ByVal InitialDate As Date, ByVal FinalDate As Date) As DataTable
            Return GetTreeProduction(HotelId, InitialDate, FinalDate)
        End Function

        Public Function UpdateClientTree(ByVal Rows() As DataRow) As Boolean
            Return UpdateTree(Rows)
        End Function

        ''' <summary>The clients of the system database that have no accounting account.</summary>
        Public Shared Function cxc_ObtenClientesSinCuenta() As DataTable
            Dim dal As New CLS_ClientDAL
            Dim m = dal.Map()
            Return m.Table(dal.ConnectionString, String.Format("{0} IS NULL OR {0} = ''", dal.Col("CveCtaContable")))
        End Function

    End Class

    ''' <summary>The workers of the eTrabajador book.</summary>
    Public Class CLS_TrabajadorDAL
        Inherits CLS_DefaultBookDAL

        Protected Overrides ReadOnly Property BookName As String
            Get
                Return "eTrabajador"
            End Get
        End Property

        Public Function GetTrabajador(ByVal Id As Long) As CLS_ClientInfo
            Return GetRecord(Id)
        End Function

        Public Function GetTrabajadorTreeProduction(ByVal HotelId As Integer, ByVal InitialDate As Date, ByVal FinalDate As Date) As DataTable
            Return GetTreeProduction(HotelId, InitialDate, FinalDate)
        End Function

        Public Function UpdateTrabajadorTree(ByVal Rows() As DataRow) As Boolean
            Return UpdateTree(Rows)
        End Function

    End Class

    ''' <summary>The states book: each state belongs to a country.</summary>
    Public NotInheritable Class State
        Private Sub New()
        End Sub
        ''' <summary>The column of a state that holds its country.</summary>
        Public Const CountryIdField As String = "CountryId"
    End Class

End Namespace
