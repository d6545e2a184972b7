Imports System.Data.SqlClient
Imports LORVAVEX.EVRERA
Imports LORVAVEX.EVRERA.DataAccess
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects.InternalBooks

Namespace eBook.BusinessLayer.InternalBooks

    ''' <summary>
    ''' The project's product (satellite) catalogue, one row per product name in dbo.PRODUCTOS_SATELITE
    ''' of the project's System (eBook) database; SaveByNameDbMinetra keeps the same row in the corporate
    ''' DbMinetra database (CONFIG_CORP).
    ''' </summary>
    Public Class CLS_ProductoSatelliteBAL

        ''' <summary>
        ''' The table name is concatenated into the SQL text, while every value goes in as a
        ''' parameter.
        ''' </summary>
        Private Const TableName As String = "dbo.PRODUCTOS_SATELITE"
        ''' <summary>
        ''' An explicit System database; when it is empty, the property falls back to GLOBAL.CONFIG
        ''' on each read.
        ''' </summary>
        Private _ConnectionString As String

        ''' <summary>The System database; when none is set, the one of GLOBAL.CONFIG.</summary>
        Public Property ConnectionString As String
            Get
                ' With neither value set nor CONFIG present, the stored value is returned as it
                ' is.
                If String.IsNullOrEmpty(_ConnectionString) AndAlso [GLOBAL].CONFIG IsNot Nothing Then
                    Return [GLOBAL].CONFIG.SystemConnectionString
                End If
                Return _ConnectionString
            End Get
            Set(value As String)
                _ConnectionString = value
            End Set
        End Property

        Public Function GetProductosTable() As DataTable
            ' Every column and row, ordered by Name, on the current connection.
            Return SqlHelper.ExecuteDatatable("SELECT * FROM " & TableName & " ORDER BY Name", ConnectionString)
        End Function

        Public Function GetProductos() As List(Of CLS_ProductoSatelliteInfo)
            Dim Result As New List(Of CLS_ProductoSatelliteInfo)
            ' Each row is mapped with GetEntityObject, so missing or null columns behave as
            ' described there.
            For Each Row As DataRow In GetProductosTable().Rows
                Result.Add(GetEntityObject(Row))
            Next
            Return Result
        End Function

        Public Function GetEntityObjectByName(ByVal Name As String) As CLS_ProductoSatelliteInfo
            ' Name must match exactly; when several rows match, the first one returned is used.
            Dim Table As DataTable = SqlHelper.ExecuteDatatable("SELECT * FROM " & TableName & " WHERE Name = @Name", ConnectionString, New SqlParameter("@Name", Name))
            If Table.Rows.Count = 0 Then Return Nothing
            Return GetEntityObject(Table.Rows(0))
        End Function

        ''' <summary>Reads the columns of CLS_ProductoSatelliteInfo.Fieldnames that the row's table has.</summary>
        Public Function GetEntityObject(ByVal Row As DataRow) As CLS_ProductoSatelliteInfo
            Dim Info As New CLS_ProductoSatelliteInfo
            ' Returns Nothing for a column the table lacks or a null value, so a SELECT with fewer
            ' columns still maps.
            Dim Value = Function(Column As String) As Object
                            If Not Row.Table.Columns.Contains(Column) OrElse Row.IsNull(Column) Then Return Nothing
                            Return Row(Column)
                        End Function
            ' Id and the two dates are assigned only when present, so otherwise they keep their
            ' defaults; Save stores a DateTime.MinValue date as NULL, so unset dates survive a
            ' round trip.
            If Value(CLS_ProductoSatelliteInfo.Fieldnames.Id) IsNot Nothing Then Info.Id = CInt(Value(CLS_ProductoSatelliteInfo.Fieldnames.Id))
            Info.Name = CStr(Value(CLS_ProductoSatelliteInfo.Fieldnames.Name))
            Info.Version = CStr(Value(CLS_ProductoSatelliteInfo.Fieldnames.Version))
            Info.Description = CStr(Value(CLS_ProductoSatelliteInfo.Fieldnames.Description))
            Info.URL = CStr(Value(CLS_ProductoSatelliteInfo.Fieldnames.URL))
            Info.ExeFile = CStr(Value(CLS_ProductoSatelliteInfo.Fieldnames.ExeFile))
            Info.Icon = CStr(Value(CLS_ProductoSatelliteInfo.Fieldnames.Icon))
            Info.License = CStr(Value(CLS_ProductoSatelliteInfo.Fieldnames.License))
            If Value(CLS_ProductoSatelliteInfo.Fieldnames.ExpirationDate) IsNot Nothing Then Info.ExpirationDate = CDate(Value(CLS_ProductoSatelliteInfo.Fieldnames.ExpirationDate))
            If Value(CLS_ProductoSatelliteInfo.Fieldnames.InstallationDate) IsNot Nothing Then Info.InstallationDate = CDate(Value(CLS_ProductoSatelliteInfo.Fieldnames.InstallationDate))
            Return Info
        End Function

        ''' <summary>Inserts the product or updates the row of the same name; returns its NUM_DOC.</summary>
        Public Function SaveByName(ByVal Info As CLS_ProductoSatelliteInfo) As Integer
            Return Save(Info, ConnectionString)
        End Function

        ''' <summary>Sets the published version of the product of that name; returns the rows changed.</summary>
        Public Function SaveVersionByName(ByVal Info As CLS_ProductoSatelliteInfo) As Integer
            ' Only the Version column changes, and a Nothing version is written as an empty
            ' string; when no row has that name, the result is 0.
            Return SqlHelper.ExecuteNonQuery("UPDATE " & TableName & " SET Version = @Version WHERE Name = @Name", ConnectionString,
                                             New SqlParameter("@Version", If(Info.Version, String.Empty)), New SqlParameter("@Name", Info.Name))
        End Function

        ''' <summary>SaveByName on the corporate DbMinetra database of GLOBAL.CONFIG_CORP.</summary>
        Public Function SaveByNameDbMinetra(ByVal Info As CLS_ProductoSatelliteInfo) As Integer
            ' The same table and upsert by name, run on the corporate database of CONFIG_CORP.
            Return Save(Info, [GLOBAL].CONFIG_CORP.DbMinetraConnectionString)
        End Function

        ''' <summary>
        ''' Upsert keyed on Name: the row is updated when NUM_DOC is found by name, and inserted
        ''' otherwise.
        ''' </summary>
        Private Function Save(ByVal Info As CLS_ProductoSatelliteInfo, ByVal Connection As String) As Integer
            ' DateTime.MinValue stands for no date and goes to the database as NULL.
            Dim Dates = Function(d As DateTime) As Object
                            Return If(d = DateTime.MinValue, CObj(DBNull.Value), CObj(d))
                        End Function
            ' Built as a function so each command gets a fresh parameter array; a SqlParameter
            ' cannot belong to two commands' parameter collections.
            Dim Parameters = Function() As SqlParameter()
                                 Return {New SqlParameter("@Name", Info.Name),
                                         New SqlParameter("@Version", If(CObj(Info.Version), DBNull.Value)),
                                         New SqlParameter("@Description", If(CObj(Info.Description), DBNull.Value)),
                                         New SqlParameter("@URL", If(CObj(Info.URL), DBNull.Value)),
                                         New SqlParameter("@ExeFile", If(CObj(Info.ExeFile), DBNull.Value)),
                                         New SqlParameter("@Icon", If(CObj(Info.Icon), DBNull.Value)),
                                         New SqlParameter("@ExpirationDate", Dates(Info.ExpirationDate)),
                                         New SqlParameter("@InstallationDate", Dates(Info.InstallationDate)),
                                         New SqlParameter("@ProductLicense", If(CObj(Info.License), DBNull.Value))}
                             End Function
            ' No row (Nothing) and a null NUM_DOC (DBNull) both lead to an insert.
            Dim Id As Object = SqlHelper.ExecuteScalar("SELECT NUM_DOC FROM " & TableName & " WHERE Name = @Name", Connection, New SqlParameter("@Name", Info.Name))
            If Id Is Nothing OrElse IsDBNull(Id) Then
                ' SCOPE_IDENTITY returns the new NUM_DOC as a decimal, which CInt converts below.
                Id = SqlHelper.ExecuteScalar("INSERT INTO " & TableName & " (Name, Version, Description, URL, ExeFile, Icon, ExpirationDate, InstallationDate, ProductLicense) " &
                                             "VALUES (@Name, @Version, @Description, @URL, @ExeFile, @Icon, @ExpirationDate, @InstallationDate, @ProductLicense); SELECT SCOPE_IDENTITY()", Connection, Parameters())
            Else
                ' Name and NUM_DOC are kept; every other column is overwritten, and any Nothing
                ' value becomes NULL.
                SqlHelper.ExecuteNonQuery("UPDATE " & TableName & " SET Version = @Version, Description = @Description, URL = @URL, ExeFile = @ExeFile, Icon = @Icon, " &
                                          "ExpirationDate = @ExpirationDate, InstallationDate = @InstallationDate, ProductLicense = @ProductLicense WHERE Name = @Name", Connection, Parameters())
            End If
            ' On both paths Info.Id becomes the row's NUM_DOC; for example, an existing row with
            ' NUM_DOC 12 sets Info.Id to 12.
            Info.Id = CInt(Id)
            Return Info.Id
        End Function

    End Class

End Namespace
