Imports System.Data.SqlClient
Imports LORVAVEX.EVRERA
Imports LORVAVEX.EVRERA.DataAccess

Namespace Common.DataLayer
    ''' <summary>
    ''' Plumbing shared by the CoreFoundation data layers: the project's default connection strings
    ''' (GLOBAL.CONFIG, GLOBAL.CONFIG_CORP), parameters, and reads of nullable columns.
    ''' </summary>
    Friend Module DB

        ''' <summary>
        ''' Nothing while GLOBAL.CONFIG is not loaded. The data layers' ConnectionString properties
        ''' fall back to this value, so in that case they hand Nothing on to SqlHelper.
        ''' </summary>
        Public Function EstuderConnectionString() As String
            Return If([GLOBAL].CONFIG Is Nothing, Nothing, [GLOBAL].CONFIG.EstuderConnectionString)
        End Function

        ''' <summary>
        ''' Same rule as EstuderConnectionString, for the Pass database.
        ''' </summary>
        Public Function PassConnectionString() As String
            Return If([GLOBAL].CONFIG Is Nothing, Nothing, [GLOBAL].CONFIG.PassConnectionString)
        End Function

        ''' <summary>
        ''' Nothing while GLOBAL.CONFIG_CORP is not loaded. It is the default for the corporate
        ''' DbMinetra readers and for SaveDbMinetraLocal.
        ''' </summary>
        Public Function CorpConnectionString() As String
            Return If([GLOBAL].CONFIG_CORP Is Nothing, Nothing, [GLOBAL].CONFIG_CORP.DbMinetraConnectionString)
        End Function

        ''' <summary>
        ''' Byte arrays get an explicit VarBinary with size -1, meaning max. Nothing becomes
        ''' DBNull.Value, because ADO.NET does not send a parameter whose Value is Nothing. Zero and
        ''' Date.MinValue are sent unchanged.
        ''' </summary>
        Public Function P(ByVal Name As String, ByVal Value As Object) As SqlParameter
            If TypeOf Value Is Byte() Then
                Return New SqlParameter(Name, SqlDbType.VarBinary, -1) With {.Value = Value}
            End If
            Return New SqlParameter(Name, If(Value, DBNull.Value))
        End Function

        ''' <summary>
        ''' All rows of the result, as SqlHelper returns them.
        ''' </summary>
        Public Function Table(ByVal SQL As String, ByVal ConnectionString As String, ByVal ParamArray Parameters() As SqlParameter) As DataTable
            Return SqlHelper.ExecuteDatatable(SQL, ConnectionString, Parameters)
        End Function

        ''' <summary>
        ''' The whole result is read but only row 0 is kept, so callers put an ORDER BY in the SQL
        ''' to pick which row. No rows give Nothing.
        ''' </summary>
        Public Function FirstRow(ByVal SQL As String, ByVal ConnectionString As String, ByVal ParamArray Parameters() As SqlParameter) As DataRow
            Dim Result As DataTable = SqlHelper.ExecuteDatatable(SQL, ConnectionString, Parameters)
            Return If(Result.Rows.Count = 0, Nothing, Result.Rows(0))
        End Function

        ''' <summary>
        ''' Returns the affected-row count, which callers compare with 0 to report success.
        ''' </summary>
        Public Function Exec(ByVal SQL As String, ByVal ConnectionString As String, ByVal ParamArray Parameters() As SqlParameter) As Integer
            Return SqlHelper.ExecuteNonQuery(SQL, ConnectionString, Parameters)
        End Function

        ''' <summary>
        ''' A database null comes back as Nothing, so callers test a single value rather than both
        ''' Nothing and DBNull.
        ''' </summary>
        Public Function Scalar(ByVal SQL As String, ByVal ConnectionString As String, ByVal ParamArray Parameters() As SqlParameter) As Object
            Dim Value As Object = SqlHelper.ExecuteScalar(SQL, ConnectionString, Parameters)
            Return If(IsDBNull(Value), Nothing, Value)
        End Function

        ''' <summary>Runs an INSERT into a table with an identity column and returns the new id.</summary>
        Public Function InsertIdentity(ByVal SQL As String, ByVal ConnectionString As String, ByVal ParamArray Parameters() As SqlParameter) As Integer
            ' SCOPE_IDENTITY in the same batch returns the id made by this INSERT, not one made by
            ' a trigger or another session. It comes back as numeric and CInt converts it. Null
            ' gives 0.
            Dim Value As Object = SqlHelper.ExecuteScalar(SQL & "; SELECT SCOPE_IDENTITY()", ConnectionString, Parameters)
            Return If(Value Is Nothing OrElse IsDBNull(Value), 0, CInt(Value))
        End Function

        ''' <summary>"@Name0, @Name1, ..." for an IN list, adding one parameter per value.</summary>
        Public Function InList(ByVal Name As String, ByVal Values As IEnumerable, ByVal Parameters As List(Of SqlParameter)) As String
            ' Example: Name "Id" with values 5 and 7 returns "@Id0, @Id1" and adds two parameters.
            ' Empty Values give an empty string and add nothing. Two calls with the same Name on
            ' one list would repeat parameter names.
            Dim Names As New List(Of String)
            For Each Value As Object In Values
                Dim ParamName As String = String.Format("@{0}{1}", Name, Names.Count)
                Names.Add(ParamName)
                Parameters.Add(P(ParamName, Value))
            Next
            Return String.Join(", ", Names)
        End Function

        ''' <summary>
        ''' Each reader returns a default when the row's table lacks the column or the value is
        ''' null, so queries that select fewer columns still map. Str returns an empty string in
        ''' that case.
        ''' </summary>
        Public Function Str(ByVal Row As DataRow, ByVal Column As String) As String
            If Not Row.Table.Columns.Contains(Column) OrElse IsDBNull(Row(Column)) Then Return String.Empty
            Return CStr(Row(Column))
        End Function

        ''' <summary>
        ''' CInt rounds non-integer numbers to even. For example, a decimal 2.5 gives 2.
        ''' </summary>
        Public Function Int(ByVal Row As DataRow, ByVal Column As String) As Integer
            If Not Row.Table.Columns.Contains(Column) OrElse IsDBNull(Row(Column)) Then Return 0
            Return CInt(Row(Column))
        End Function

        Public Function Dbl(ByVal Row As DataRow, ByVal Column As String) As Double
            If Not Row.Table.Columns.Contains(Column) OrElse IsDBNull(Row(Column)) Then Return 0
            Return CDbl(Row(Column))
        End Function

        ''' <summary>
        ''' Numeric strings count by value: "0" gives False, and "1" or "2" give True. Any other
        ''' string goes to CBool, which accepts "True" or "False" and throws on anything else.
        ''' </summary>
        Public Function Bool(ByVal Row As DataRow, ByVal Column As String) As Boolean
            If Not Row.Table.Columns.Contains(Column) OrElse IsDBNull(Row(Column)) Then Return False
            Dim Value As Object = Row(Column)
            If TypeOf Value Is String Then
                Dim Number As Integer
                If Integer.TryParse(CStr(Value), Number) Then Return Number <> 0
            End If
            Return CBool(Value)
        End Function

        ''' <summary>
        ''' Date.MinValue marks null. CLS_LocalLicense's Parameters turns it back into null when
        ''' writing.
        ''' </summary>
        Public Function Dat(ByVal Row As DataRow, ByVal Column As String) As Date
            If Not Row.Table.Columns.Contains(Column) OrElse IsDBNull(Row(Column)) Then Return Date.MinValue
            Return CDate(Row(Column))
        End Function

        ''' <summary>
        ''' Returns Nothing for a null value. A non-null value must already be a byte array, or the
        ''' cast throws.
        ''' </summary>
        Public Function Bytes(ByVal Row As DataRow, ByVal Column As String) As Byte()
            If Not Row.Table.Columns.Contains(Column) OrElse IsDBNull(Row(Column)) Then Return Nothing
            Return CType(Row(Column), Byte())
        End Function

    End Module
End Namespace
