Imports System.IO
Imports System.Data.SqlClient

Namespace BusinessLayer
    ''' <summary>
    ''' The connection to the corporate DbMinetra database (RalriRaBase), kept in an XML file
    ''' (ConfigCorp.xml beside the program when no path is given) as a DataSet with one table
    ''' "ConfigCorp", the same shape the DbMinetraWS service answers with.
    ''' </summary>
    Public Class CLS_ConfigCorp
        Public Const TableName As String = "ConfigCorp"
        Public Const DefaultFileName As String = "ConfigCorp.xml"

        Private ReadOnly _Path As String
        Private _Data As DataSet

        Public Property DbMinetraServer As String = String.Empty
        Public Property DbMinetraUser As String = String.Empty
        Public Property DbMinetraPassword As String = String.Empty
        Public Property DbRalriRaBase As String = String.Empty

        ''' <summary>
        ''' A blank or whitespace-only path falls back to ConfigCorp.xml in the program's base
        ''' directory; the path then stays fixed for the object's life.
        ''' </summary>
        Public Sub New(ByVal Path As String)
            If String.IsNullOrWhiteSpace(Path) Then
                Path = System.IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, DefaultFileName)
            End If
            _Path = Path
        End Sub

        Public ReadOnly Property FilePath As String
            Get
                Return _Path
            End Get
        End Property

        ''' <summary>
        ''' Built anew on each read from the current values. An empty user gives integrated security
        ''' and ignores the password; otherwise it uses SQL login with user and password, and null
        ''' values count as empty.
        ''' </summary>
        Public ReadOnly Property DbMinetraConnectionString As String
            Get
                Dim Builder As New SqlConnectionStringBuilder()
                Builder.DataSource = If(DbMinetraServer, String.Empty)
                Builder.InitialCatalog = If(DbRalriRaBase, String.Empty)
                If String.IsNullOrEmpty(DbMinetraUser) Then
                    Builder.IntegratedSecurity = True
                Else
                    Builder.UserID = DbMinetraUser
                    Builder.Password = If(DbMinetraPassword, String.Empty)
                End If
                Return Builder.ConnectionString
            End Get
        End Property

        ''' <summary>Builds the DataSet the file holds, with the current values in its one row.</summary>
        Public Sub LoadXMLSchema()
            ' Replaces any earlier DataSet with a fresh snapshot, so values changed afterwards
            ' reach Save only if this runs again.
            _Data = New DataSet("NewDataSet")
            Dim Table As DataTable = _Data.Tables.Add(TableName)
            For Each Column As String In {"DbMinetraServer", "DbMinetraUser", "DbMinetraPassword", "DbRalriRaBase"}
                Table.Columns.Add(Column, GetType(String))
            Next
            ' The values go in the same order as the column names above, and the two lists must
            ' stay aligned.
            Table.Rows.Add(DbMinetraServer, DbMinetraUser, DbMinetraPassword, DbRalriRaBase)
        End Sub

        ''' <summary>Reads the file; a missing file leaves every value empty.</summary>
        Public Sub Read()
            If Not File.Exists(_Path) Then Return
            Dim Data As New DataSet()
            Data.ReadXml(_Path)
            ' A file without a ConfigCorp table, or with an empty one, leaves the current values
            ' untouched.
            If Not Data.Tables.Contains(TableName) OrElse Data.Tables(TableName).Rows.Count = 0 Then Return
            Dim Row As DataRow = Data.Tables(TableName).Rows(0)
            DbMinetraServer = Value(Row, "DbMinetraServer")
            DbMinetraUser = Value(Row, "DbMinetraUser")
            DbMinetraPassword = Value(Row, "DbMinetraPassword")
            DbRalriRaBase = Value(Row, "DbRalriRaBase")
            ' Keeps the DataSet as read, so a later Save writes the file's own contents back
            ' unless LoadXMLSchema rebuilds them from the properties first.
            _Data = Data
        End Sub

        Public Sub Save()
            ' With nothing read or built yet, the current values are snapshotted first.
            If _Data Is Nothing Then LoadXMLSchema()
            _Data.WriteXml(_Path)
        End Sub

        Private Shared Function Value(ByVal Row As DataRow, ByVal Column As String) As String
            ' A missing column or a DBNull cell reads as an empty string, matching the properties'
            ' empty defaults.
            If Not Row.Table.Columns.Contains(Column) OrElse IsDBNull(Row(Column)) Then Return String.Empty
            Return CStr(Row(Column))
        End Function
    End Class
End Namespace
