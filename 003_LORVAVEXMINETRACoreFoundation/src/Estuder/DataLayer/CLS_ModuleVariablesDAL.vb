Imports System.Data.SqlClient
Imports LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer
Imports LORVAVEX.MINETRA.CoreFoundation.Estuder.EntityObjects

Namespace Estuder.DataLayer
    ''' <summary>
    ''' The catalogue of the variables each module offers to task lists (table SESS_VARS_CAT),
    ''' keyed by module and variable name.
    ''' </summary>
    Public Class CLS_ModuleVariablesDAL
        ''' <summary>
        ''' Backing field for ConnectionString. Nothing or an empty string here makes the property
        ''' fall back to DB.EstuderConnectionString().
        ''' </summary>
        Private _ConnectionString As String

        Public Property ConnectionString As String
            Get
                ' The fallback is checked on every read. Setting an empty string therefore
                ' restores the default connection instead of storing a blank one.
                Return If(String.IsNullOrEmpty(_ConnectionString), DB.EstuderConnectionString(), _ConnectionString)
            End Get
            Set(ByVal value As String)
                _ConnectionString = value
            End Set
        End Property

        Public Function Insert(ByVal Info As CLS_ModuleVariablesInfo) As Integer
            ' A CreateDate left at Date.MinValue (the value of an unset Date) is stored as the
            ' current time. Any other date is stored as given.
            Return DB.Exec("INSERT INTO SESS_VARS_CAT (MODULE_NAME, VAR_NAME, VAR_DESC, VAR_TYPE, CREATE_DATE, VAR_MODE) VALUES (@Module, @Name, @Desc, @Type, @Date, @Mode)",
                           ConnectionString, DB.P("@Module", Info.ModuleName), DB.P("@Name", Info.VariableName), DB.P("@Desc", Info.Description), DB.P("@Type", Info.Type),
                           DB.P("@Date", If(Info.CreateDate = Date.MinValue, Now, Info.CreateDate)), DB.P("@Mode", Info.Mode))
        End Function

        Public Function Update(ByVal Info As CLS_ModuleVariablesInfo) As Integer
            ' Rows are matched on MODULE_NAME and VAR_NAME, so those two fields cannot be changed
            ' through Update. CREATE_DATE is never rewritten.
            Return DB.Exec("UPDATE SESS_VARS_CAT SET VAR_DESC = @Desc, VAR_TYPE = @Type, VAR_MODE = @Mode WHERE MODULE_NAME = @Module AND VAR_NAME = @Name",
                           ConnectionString, DB.P("@Module", Info.ModuleName), DB.P("@Name", Info.VariableName), DB.P("@Desc", Info.Description), DB.P("@Type", Info.Type),
                           DB.P("@Mode", Info.Mode))
        End Function

        Public Function Delete(ByVal Info As CLS_ModuleVariablesInfo) As Integer
            ' Only the two key fields of Info are used. Its description, type and mode are
            ' ignored.
            Return DB.Exec("DELETE FROM SESS_VARS_CAT WHERE MODULE_NAME = @Module AND VAR_NAME = @Name", ConnectionString,
                           DB.P("@Module", Info.ModuleName), DB.P("@Name", Info.VariableName))
        End Function

        ''' <summary>The variables matching every field given (empty fields match all).</summary>
        Public Function findBy(ByVal Var As CLS_ModuleVariablesInfo) As CLS_ModuleVariablesInfo()
            ' Empty or Nothing fields in Var add no filter. An Info with every field empty returns
            ' the whole catalogue.
            Dim Rows As DataTable = Find(ConnectionString, Var.ModuleName, Var.VariableName, Var.Type, Var.Mode)
            Dim Result As New List(Of CLS_ModuleVariablesInfo)
            For Each Row As DataRow In Rows.Rows
                ' Each column is read by its name in CLS_ModuleVariablesInfo.FieldName, so those
                ' names must match the columns that Find selects.
                Result.Add(New CLS_ModuleVariablesInfo() With {
                    .ModuleName = DB.Str(Row, CLS_ModuleVariablesInfo.FieldName.ModuleName), .VariableName = DB.Str(Row, CLS_ModuleVariablesInfo.FieldName.VariableName),
                    .Description = DB.Str(Row, CLS_ModuleVariablesInfo.FieldName.Description), .Type = DB.Str(Row, CLS_ModuleVariablesInfo.FieldName.Type),
                    .CreateDate = DB.Dat(Row, CLS_ModuleVariablesInfo.FieldName.CreateDate), .Mode = DB.Str(Row, CLS_ModuleVariablesInfo.FieldName.Mode)})
            Next
            ' With no matching rows this is an empty array rather than Nothing.
            Return Result.ToArray()
        End Function

        ''' <summary>
        ''' Shared so that CLS_SESS_VARS_CAT.findBy can run the same filter without an instance. The
        ''' caller supplies the connection string.
        ''' </summary>
        Friend Shared Function Find(ByVal ConnectionString As String, ByVal ModuleName As String, ByVal VariableName As String, ByVal Type As String, ByVal Mode As String) As DataTable
            ' "WHERE 1 = 1" lets every filter below be appended with AND. For example, ModuleName
            ' "X" and Mode "R" give "... WHERE 1 = 1 AND MODULE_NAME = @Module AND VAR_MODE =
            ' @Mode".
            Dim SQL As String = "SELECT MODULE_NAME, VAR_NAME, VAR_DESC, VAR_TYPE, CREATE_DATE, VAR_MODE FROM SESS_VARS_CAT WHERE 1 = 1"
            Dim Parameters As New List(Of SqlParameter)
            ' Only fixed column text is concatenated into the SQL. Each value travels as a
            ' parameter, so the SQL and its parameter list always grow together.
            If Not String.IsNullOrEmpty(ModuleName) Then SQL &= " AND MODULE_NAME = @Module" : Parameters.Add(DB.P("@Module", ModuleName))
            If Not String.IsNullOrEmpty(VariableName) Then SQL &= " AND VAR_NAME = @Name" : Parameters.Add(DB.P("@Name", VariableName))
            If Not String.IsNullOrEmpty(Type) Then SQL &= " AND VAR_TYPE = @Type" : Parameters.Add(DB.P("@Type", Type))
            If Not String.IsNullOrEmpty(Mode) Then SQL &= " AND VAR_MODE = @Mode" : Parameters.Add(DB.P("@Mode", Mode))
            ' Rows are ordered by module, then variable name.
            Return DB.Table(SQL & " ORDER BY MODULE_NAME, VAR_NAME", ConnectionString, Parameters.ToArray())
        End Function

        Public Function GetSimpleHelpTable() As DataTable
            ' Unlike Find, this does not select CREATE_DATE.
            Return DB.Table("SELECT MODULE_NAME, VAR_NAME, VAR_DESC, VAR_TYPE, VAR_MODE FROM SESS_VARS_CAT ORDER BY MODULE_NAME, VAR_NAME", ConnectionString)
        End Function

        ''' <summary>The variables of one module (the option type that runs it).</summary>
        Public Function GetSimpleHelpTable(ByVal OptionType As String) As DataTable
            ' OptionType is compared exactly against MODULE_NAME, and the variables come back
            ' sorted by name.
            Return DB.Table("SELECT MODULE_NAME, VAR_NAME, VAR_DESC, VAR_TYPE, VAR_MODE FROM SESS_VARS_CAT WHERE MODULE_NAME = @Module ORDER BY VAR_NAME",
                            ConnectionString, DB.P("@Module", OptionType))
        End Function
    End Class

    ''' <summary>One entry of the module variable catalogue (SESS_VARS_CAT), as the task lists read it.</summary>
    Public Class CLS_SESS_VARS_CAT
        ''' <summary>
        ''' These properties mirror the SESS_VARS_CAT columns one for one. findBy fills all six.
        ''' </summary>
        Public Property Module_Name As String
        Public Property Var_Name As String
        Public Property Var_Desc As String
        Public Property Var_Type As String
        Public Property Create_Date As Date
        Public Property Var_Mode As String

        ''' <summary>The entries matching every field given (empty fields match all).</summary>
        Public Shared Function findBy(ByVal Var As CLS_SESS_VARS_CAT) As CLS_SESS_VARS_CAT()
            ' The default Estuder connection is always used here; this class has no connection
            ' override.
            Dim Rows As DataTable = CLS_ModuleVariablesDAL.Find(DB.EstuderConnectionString(), Var.Module_Name, Var.Var_Name, Var.Var_Type, Var.Var_Mode)
            Dim Result As New List(Of CLS_SESS_VARS_CAT)
            For Each Row As DataRow In Rows.Rows
                ' Columns are read by their literal names, which match the SELECT list in
                ' CLS_ModuleVariablesDAL.Find.
                Result.Add(New CLS_SESS_VARS_CAT() With {.Module_Name = DB.Str(Row, "MODULE_NAME"), .Var_Name = DB.Str(Row, "VAR_NAME"), .Var_Desc = DB.Str(Row, "VAR_DESC"),
                                                         .Var_Type = DB.Str(Row, "VAR_TYPE"), .Create_Date = DB.Dat(Row, "CREATE_DATE"), .Var_Mode = DB.Str(Row, "VAR_MODE")})
            Next
            ' Empty array when nothing matches.
            Return Result.ToArray()
        End Function
    End Class
End Namespace
