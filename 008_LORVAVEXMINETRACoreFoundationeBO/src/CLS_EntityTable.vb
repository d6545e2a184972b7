Imports System.Data.SqlClient
Imports System.Reflection
Imports LORVAVEX.EVRERA.DataAccess


    ''' <summary>
    ''' Reads and writes one entity type in one table of the eBook database. Each public read/write
    ''' property of a simple type is a column; its name comes from the entity's nested column-name
    ''' class (FieldName, DatabaseFieldName or DBFieldName) when that class has a constant named
    ''' after the property, and is the property name otherwise. The key column is identity.
    ''' </summary>
    Friend Class CLS_EntityTable(Of T As New)

        ''' <summary>
        ''' TableName goes into each built statement inside square brackets; it is not sent as a
        ''' parameter.
        ''' </summary>
        Public ReadOnly TableName As String
        ''' <summary>
        ''' KeyProperty names a property of T, not a column. Column turns it into the column name,
        ''' and every comparison with it ignores case.
        ''' </summary>
        Public ReadOnly KeyProperty As String

        ''' <summary>
        ''' Maps whose entity key is a property named Id, such as those of CLS_BOOK_GLOBALVARS and
        ''' CLS_Conf_Bloq, pass only the table name.
        ''' </summary>
        Public Sub New(ByVal TableName As String, Optional ByVal KeyProperty As String = "Id")
            Me.TableName = TableName
            Me.KeyProperty = KeyProperty
        End Sub

        ''' <summary>The stored properties of T, in declaration order.</summary>
        Public Function Properties() As List(Of PropertyInfo)
            ' The list is rebuilt by reflection on every call. Insert, Update, FindBy and Fill all
            ' walk it, so the parameter numbering @p0, @p1, ... follows the order GetProperties
            ' returns.
            Dim result As New List(Of PropertyInfo)
            For Each p As PropertyInfo In GetType(T).GetProperties(BindingFlags.Public Or BindingFlags.Instance)
                ' Read-only and write-only properties, indexers and properties of other types
                ' (lists, other entities) are never read from or written to a column.
                If p.CanRead AndAlso p.CanWrite AndAlso p.GetIndexParameters().Length = 0 AndAlso IsSimple(p.PropertyType) Then
                    result.Add(p)
                End If
            Next
            Return result
        End Function

        Private Shared Function IsSimple(ByVal t As Type) As Boolean
            ' A Nullable(Of Integer) counts as simple because its underlying Integer does.
            Dim u As Type = If(Nullable.GetUnderlyingType(t), t)
            ' Char passes as a primitive. Byte() is the only array type that is admitted.
            Return u.IsPrimitive OrElse u.IsEnum OrElse u Is GetType(String) OrElse u Is GetType(Date) OrElse
                u Is GetType(Decimal) OrElse u Is GetType(Byte())
        End Function

        ''' <summary>Columns of this table named otherwise than by the entity (property name, column).</summary>
        Public ReadOnly Renamed As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)

        ''' <summary>The column that stores the property PropertyName.</summary>
        Public Function Column(ByVal PropertyName As String) As String
            ' An entry in Renamed takes precedence over any nested constant, and its keys are
            ' matched without regard to case.
            If Renamed.ContainsKey(PropertyName) Then Return Renamed(PropertyName)
            ' The nested classes are tried in this order, and the first one with a matching
            ' constant decides. For example, the property Message of CLS_BitacoraEstadisticas_Info
            ' resolves through FieldName.Message to "Message".
            For Each holder As String In New String() {"FieldName", "FieldNames", "FieldsNames", "DatabaseFieldName", "DBFieldName"}
                Dim nested As Type = GetType(T).GetNestedType(holder, BindingFlags.Public)
                If nested IsNot Nothing Then
                    ' IgnoreCase lets a constant Id match a property ID. IsLiteral admits only
                    ' Const fields, not Shared ReadOnly ones.
                    Dim f As FieldInfo = nested.GetField(PropertyName, BindingFlags.Public Or BindingFlags.Static Or BindingFlags.IgnoreCase)
                    If f IsNot Nothing AndAlso f.IsLiteral Then Return CStr(f.GetRawConstantValue())
                End If
            Next
            Return PropertyName
        End Function

        Private Shared Function ToDb(ByVal Value As Object) As Object
            ' Nothing becomes DBNull so that the parameter sends SQL NULL.
            If Value Is Nothing Then Return DBNull.Value
            ' An enum is stored as its Int32 value, which matches the INT from SqlType and the
            ' Enum.ToObject in Fill.
            If TypeOf Value Is [Enum] Then Return Convert.ToInt32(Value)
            ' A Char is sent as a one-character string; Fill reads back its first character.
            If TypeOf Value Is Char Then Return CStr(Value)
            ' A date never set (Date.MinValue) is stored as no date.
            If TypeOf Value Is Date AndAlso CDate(Value) = Date.MinValue Then Return DBNull.Value
            ' Any other value is passed as it is, and SqlParameter infers the SQL type from it.
            Return Value
        End Function

        ''' <summary>Inserts Entity without its key and returns the new key.</summary>
        Public Function Insert(ByVal ConnectionString As String, ByVal Entity As T) As Integer
            Dim cols As New List(Of String), pars As New List(Of SqlParameter)
            For Each p As PropertyInfo In Properties()
                ' The key is left out because the column is identity and the database assigns its
                ' value.
                If String.Compare(p.Name, KeyProperty, True) = 0 Then Continue For
                cols.Add("[" & Column(p.Name) & "]")
                pars.Add(New SqlParameter("@p" & pars.Count, ToDb(p.GetValue(Entity, Nothing))))
            Next
            ' SCOPE_IDENTITY in the same batch returns the identity made by this INSERT, not one
            ' made by a trigger in another scope.
            Dim sql As String = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2}); SELECT CAST(SCOPE_IDENTITY() AS INT)",
                                              TableName, String.Join(", ", cols), String.Join(", ", pars.ConvertAll(Function(x) x.ParameterName)))
            Dim id As Object = SqlHelper.ExecuteScalar(sql, ConnectionString, pars.ToArray())
            ' Returns 0 when the batch gave back no identity value.
            Return If(id Is Nothing OrElse IsDBNull(id), 0, Convert.ToInt32(id))
        End Function

        ''' <summary>Inserts Entity with the key it carries (for a key that is not identity); returns the key.</summary>
        Public Function InsertWithKey(ByVal ConnectionString As String, ByVal Entity As T) As Integer
            Dim cols As New List(Of String), pars As New List(Of SqlParameter)
            Dim key As Object = Nothing
            For Each p As PropertyInfo In Properties()
                ' The key is both captured and written like any other column. The value returned
                ' is the one the entity carried, not one read back from the database.
                If String.Compare(p.Name, KeyProperty, True) = 0 Then key = p.GetValue(Entity, Nothing)
                cols.Add("[" & Column(p.Name) & "]")
                pars.Add(New SqlParameter("@p" & pars.Count, ToDb(p.GetValue(Entity, Nothing))))
            Next
            SqlHelper.ExecuteNonQuery(String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})", TableName, String.Join(", ", cols), String.Join(", ", pars.ConvertAll(Function(x) x.ParameterName))),
                                      ConnectionString, pars.ToArray())
            ' If T has no property named KeyProperty, key stays Nothing and Convert.ToInt32 yields
            ' 0.
            Return Convert.ToInt32(key)
        End Function

        ''' <summary>Writes every column of Entity to the row with its key; returns the rows touched.</summary>
        Public Function Update(ByVal ConnectionString As String, ByVal Entity As T) As Integer
            ' Every non-key stored property is written, including those still at their defaults.
            ' An entity holding only some of its values therefore blanks the others in the row, so
            ' load it whole (for example with GetByKey) before changing it.
            Dim sets As New List(Of String), pars As New List(Of SqlParameter)
            Dim key As Object = Nothing
            For Each p As PropertyInfo In Properties()
                If String.Compare(p.Name, KeyProperty, True) = 0 Then
                    key = p.GetValue(Entity, Nothing)
                    Continue For
                End If
                Dim name As String = "@p" & pars.Count
                sets.Add(String.Format("[{0}] = {1}", Column(p.Name), name))
                pars.Add(New SqlParameter(name, ToDb(p.GetValue(Entity, Nothing))))
            Next
            ' @key is added last and named apart from the @p parameters, so the two cannot
            ' collide.
            pars.Add(New SqlParameter("@key", key))
            ' Returns the rows affected; 0 means no row had that key.
            Return SqlHelper.ExecuteNonQuery(String.Format("UPDATE [{0}] SET {1} WHERE [{2}] = @key", TableName, String.Join(", ", sets), Column(KeyProperty)),
                                             ConnectionString, pars.ToArray())
        End Function

        Public Function Delete(ByVal ConnectionString As String, ByVal Key As Integer) As Integer
            ' This removes the row for good. CLS_Conf_Bloq uses its own DeleteLogic instead, which
            ' marks a book Inactive.
            Return SqlHelper.ExecuteNonQuery(String.Format("DELETE FROM [{0}] WHERE [{1}] = @key", TableName, Column(KeyProperty)),
                                             ConnectionString, New SqlParameter("@key", Key))
        End Function

        Public Function GetByKey(ByVal ConnectionString As String, ByVal Key As Integer) As T
            ' The key lookup goes through SelectWhere, so the row is converted by FromRow like any
            ' other.
            Dim l As List(Of T) = SelectWhere(ConnectionString, String.Format("[{0}] = @key", Column(KeyProperty)), New SqlParameter("@key", Key))
            ' Returns Nothing when no row has the key.
            Return If(l.Count > 0, l(0), Nothing)
        End Function

        ''' <summary>
        ''' Rows whose columns equal every property of Probe that differs from a new T; a probe left
        ''' as new matches every row.
        ''' </summary>
        Public Function FindBy(ByVal ConnectionString As String, ByVal Probe As T) As List(Of T)
            Dim pars As New List(Of SqlParameter)
            ' Arguments are evaluated left to right, so ProbeFilter fills pars before
            ' pars.ToArray() takes them.
            Return SelectWhere(ConnectionString, ProbeFilter(Probe, pars), pars.ToArray())
        End Function

        Public Function ProbeFilter(ByVal Probe As T, ByVal Parameters As List(Of SqlParameter)) As String
            ' A fresh T carries the property initializers (for example String.Empty), so a
            ' property filters only when it differs from what a new entity holds. In
            ' SimpleHelp_FindBy, an Id of 0 equals the default, so only Name filters.
            Dim blank As New T
            Dim conds As New List(Of String)
            If Probe IsNot Nothing Then
                For Each p As PropertyInfo In Properties()
                    ' Byte arrays are skipped because Object.Equals compares them by reference, so
                    ' they would always differ from the blank.
                    If p.PropertyType Is GetType(Byte()) Then Continue For
                    Dim v As Object = p.GetValue(Probe, Nothing)
                    ' A consequence is that a value equal to the default, such as False or 0, can
                    ' never be searched for.
                    If v Is Nothing OrElse Object.Equals(v, p.GetValue(blank, Nothing)) Then Continue For
                    ' The @f prefix differs from @p. Numbering continues from Parameters.Count, so
                    ' entries already in the list keep their names.
                    Dim name As String = "@f" & Parameters.Count
                    conds.Add(String.Format("[{0}] = {1}", Column(p.Name), name))
                    Parameters.Add(New SqlParameter(name, ToDb(v)))
                Next
            End If
            ' An empty filter makes Table add no WHERE clause, so a blank probe, or Nothing,
            ' returns every row.
            Return If(conds.Count = 0, String.Empty, String.Join(" AND ", conds))
        End Function

        Public Function SelectWhere(ByVal ConnectionString As String, ByVal Where As String, ByVal ParamArray Parameters() As SqlParameter) As List(Of T)
            Dim result As New List(Of T)
            ' Each row becomes an entity through FromRow; a property whose column is missing keeps
            ' the value a new T gives it.
            For Each r As DataRow In Table(ConnectionString, Where, Parameters).Rows
                result.Add(FromRow(r))
            Next
            Return result
        End Function

        Public Function Table(ByVal ConnectionString As String, ByVal Where As String, ByVal ParamArray Parameters() As SqlParameter) As DataTable
            ' SELECT * lets Fill take the columns it knows and ignore any others.
            Dim sql As String = String.Format("SELECT * FROM [{0}]", TableName)
            If Not String.IsNullOrEmpty(Where) Then sql &= " WHERE " & Where
            sql &= String.Format(" ORDER BY [{0}]", Column(KeyProperty))
            Return SqlHelper.ExecuteDatatable(sql, ConnectionString, Parameters)
        End Function

        ''' <summary>Adds to an existing table the columns of T it lacks (the key excepted).</summary>
        Public Sub EnsureColumns(ByVal ConnectionString As String)
            ' TableColumns returns an empty list when the query fails, so no columns at all is
            ' taken to mean the table does not exist.
            Dim have As New HashSet(Of String)(TableColumns(ConnectionString, TableName), StringComparer.OrdinalIgnoreCase)
            If have.Count = 0 Then Throw New Exception(String.Format("La tabla '{0}' no existe.", TableName))
            For Each p As PropertyInfo In Properties()
                Dim c As String = Column(p.Name)
                ' Column names are compared without regard to case.
                If have.Contains(c) Then Continue For
                ' New columns are added as NULL so that existing rows stay valid. The SQL type
                ' comes from SqlType.
                SqlHelper.ExecuteNonQuery(String.Format("ALTER TABLE [{0}] ADD [{1}] {2} NULL", TableName, c, SqlType(p.PropertyType)), ConnectionString)
            Next
        End Sub

        ''' <summary>The columns of a table, none when the table does not exist.</summary>
        Public Shared Function TableColumns(ByVal ConnectionString As String, ByVal TableName As String) As List(Of String)
            Dim result As New List(Of String)
            Dim dt As DataTable
            Try
                ' TOP 0 returns only the schema, with no rows.
                dt = SqlHelper.ExecuteDatatable(String.Format("SELECT TOP 0 * FROM [{0}]", TableName), ConnectionString)
            Catch ex As SqlException
                ' Only a SqlException leads to the empty list; any other exception propagates.
                Return result
            End Try
            For Each c As DataColumn In dt.Columns
                result.Add(c.ColumnName)
            Next
            Return result
        End Function

        Private Shared Function SqlType(ByVal t As Type) As String
            ' Double and Single are also stored as DECIMAL(18,4), that is, with four decimal
            ' places. Char, String and any other type fall through to NVARCHAR(500).
            Dim u As Type = If(Nullable.GetUnderlyingType(t), t)
            If u Is GetType(Boolean) Then Return "BIT"
            If u Is GetType(Date) Then Return "DATETIME"
            If u Is GetType(Byte()) Then Return "VARBINARY(MAX)"
            If u Is GetType(Decimal) OrElse u Is GetType(Double) OrElse u Is GetType(Single) Then Return "DECIMAL(18,4)"
            If u.IsEnum OrElse u Is GetType(Integer) OrElse u Is GetType(Short) OrElse u Is GetType(Byte) Then Return "INT"
            If u Is GetType(Long) Then Return "BIGINT"
            Return "NVARCHAR(500)"
        End Function

        ''' <summary>Builds an entity from a row, reading each stored property from its column when present.</summary>
        Public Function FromRow(ByVal Row As DataRow) As T
            ' The As New constraint on T is what lets a blank entity be made here and in
            ' ProbeFilter.
            Dim e As New T
            Fill(Row, e)
            Return e
        End Function

        ''' <summary>Copies the stored properties of Source onto Target.</summary>
        Public Sub CopyStored(ByVal Source As T, ByVal Target As T)
            ' The key is copied too, since it is one of the stored properties. No database is
            ' involved.
            For Each p As PropertyInfo In Properties()
                p.SetValue(Target, p.GetValue(Source, Nothing), Nothing)
            Next
        End Sub

        ''' <summary>Sets the stored properties of e from the columns of Row that it has.</summary>
        Public Sub Fill(ByVal Row As DataRow, ByVal e As T)
            For Each p As PropertyInfo In Properties()
                Dim c As String = Column(p.Name)
                ' A missing or NULL column leaves the property as e already had it, so calling
                ' Fill on an existing entity overwrites only what the row supplies.
                If Not Row.Table.Columns.Contains(c) OrElse IsDBNull(Row(c)) Then Continue For
                Dim v As Object = Row(c)
                Dim target As Type = If(Nullable.GetUnderlyingType(p.PropertyType), p.PropertyType)
                If target.IsEnum Then
                    ' The stored integer is turned back into the enum; for example, 1 in a column
                    ' for eSubSetSourceType gives IntegradorAd.
                    v = [Enum].ToObject(target, Convert.ToInt32(v))
                ElseIf target Is GetType(Char) Then
                    Dim s As String = CStr(v)
                    ' An empty string gives Nothing, which leaves the Char at its default.
                    v = If(s.Length > 0, s(0), Nothing)
                ElseIf target IsNot GetType(Byte()) Then
                    ' The conversion uses the invariant culture. A decimal into an Integer
                    ' property rounds half to even, so 2.5 becomes 2.
                    v = Convert.ChangeType(v, target, Globalization.CultureInfo.InvariantCulture)
                End If
                p.SetValue(e, v, Nothing)
            Next
        End Sub

    End Class

