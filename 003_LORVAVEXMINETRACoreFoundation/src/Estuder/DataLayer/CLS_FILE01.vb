Imports System.Data.SqlClient
Imports LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer
Imports LORVAVEX.MINETRA.CoreFoundation.Estuder.EntityObjects

Namespace Estuder.DataLayer
    ''' <summary>
    ''' The menu options (table FILE01): what a menu node runs, with its type, parameters, icon and,
    ''' when the option carries one, the file itself.
    ''' </summary>
    Public Class CLS_FILE01
        ''' <summary>
        ''' Backing value for ConnectionString. Nothing or an empty string means the default Estuder
        ''' connection is used.
        ''' </summary>
        Private _ConnectionString As String

        Public Sub New()
        End Sub

        ''' <summary>
        ''' Lets a caller point this instance at another database. An empty string keeps the default
        ''' fallback.
        ''' </summary>
        Public Sub New(ByVal ConnectionString As String)
            _ConnectionString = ConnectionString
        End Sub

        Public Property ConnectionString As String
            Get
                Return If(String.IsNullOrEmpty(_ConnectionString), DB.EstuderConnectionString(), _ConnectionString)
            End Get
            Set(ByVal value As String)
                _ConnectionString = value
            End Set
        End Property

        ''' <summary>
        ''' Datos01, the file content itself, is deliberately left out. SelectColumns adds it only
        ''' when the caller asks for the file, which keeps lists and lookups from loading every
        ''' stored file.
        ''' </summary>
        Private Const Columns As String = "Id, IdPadre01, Tipo01, DescCt01, DescLg01, Param01, UrlDocumentation, archivo01, ProgramCode, Clave01, Icon01, FhaArch01, TamArch01"

        ''' <summary>
        ''' Icon01, Datos01, TamArch01 and FhaArch01 are read by literal column names rather than
        ''' FieldName constants. Datos01 is only present when the query was built with IncludeFile
        ''' set to True.
        ''' </summary>
        Private Shared Function ToInfo(ByVal Row As DataRow) As CLS_MenuOptionInfo
            If Row Is Nothing Then Return Nothing
            Dim Info As New CLS_MenuOptionInfo() With {
                .Id = DB.Int(Row, CLS_MenuOptionInfo.FieldName.Id), .MenuId = DB.Int(Row, CLS_MenuOptionInfo.FieldName.MenuId),
                .ItemType = DB.Int(Row, CLS_MenuOptionInfo.FieldName.TypeId), .ShortDescription = DB.Str(Row, CLS_MenuOptionInfo.FieldName.ShortDescription),
                .LongDescription = DB.Str(Row, CLS_MenuOptionInfo.FieldName.LongDescription), .Parameters = DB.Str(Row, CLS_MenuOptionInfo.FieldName.Parameters),
                .UrlDocumentation = DB.Str(Row, CLS_MenuOptionInfo.FieldName.UrlDocumentation), .FileFullPath = DB.Str(Row, CLS_MenuOptionInfo.FieldName.FileFullPath),
                .ProgramCode = DB.Str(Row, CLS_MenuOptionInfo.FieldName.ProgramCode), .Clave = DB.Str(Row, CLS_MenuOptionInfo.FieldName.Clave),
                .Icon = DB.Bytes(Row, "Icon01"), .FileData = DB.Bytes(Row, "Datos01"), .FileSize = DB.Int(Row, "TamArch01")}
            ' FhaArch01 may be NULL. The check leaves FileDate at its default instead of passing a
            ' DBNull to DB.Dat.
            If Not IsDBNull(Row("FhaArch01")) Then Info.FileDate = DB.Dat(Row, "FhaArch01")
            Return Info
        End Function

        ''' <summary>
        ''' Adds the file column only when asked. For example, False gives "SELECT Id, … TamArch01
        ''' FROM FILE01", and True appends ", Datos01".
        ''' </summary>
        Private Function SelectColumns(ByVal IncludeFile As Boolean) As String
            Return "SELECT " & Columns & If(IncludeFile, ", Datos01", String.Empty) & " FROM FILE01"
        End Function

        ''' <summary>
        ''' Without IncludeFile the returned option carries no file content.
        ''' </summary>
        Public Function GetEntityObject(ByVal Id As Integer, ByVal IncludeFile As Boolean) As CLS_MenuOptionInfo
            Return ToInfo(DB.FirstRow(SelectColumns(IncludeFile) & " WHERE Id = @Id", ConnectionString, DB.P("@Id", Id)))
        End Function

        Private Function Parameters(ByVal Info As CLS_MenuOptionInfo) As SqlParameter()
            Return {DB.P("@MenuId", Info.MenuId), DB.P("@Type", Info.ItemType), DB.P("@Short", Info.ShortDescription), DB.P("@Long", Info.LongDescription),
                    DB.P("@Param", Info.Parameters), DB.P("@Url", Info.UrlDocumentation), DB.P("@File", Info.FileFullPath), DB.P("@Program", Info.ProgramCode),
                    DB.P("@Clave", Info.Clave), DB.P("@Icon", If(Info.Icon, New Byte() {})), DB.P("@Data", If(Info.FileData, New Byte() {})),
                    DB.P("@FileDate", Info.FileDate), DB.P("@FileSize", If(Info.FileData Is Nothing, Info.FileSize, Info.FileData.Length)), DB.P("@Id", Info.Id)}
        End Function

        ''' <summary>
        ''' The identity assigned by the database is written back to Info.Id and also returned.
        ''' </summary>
        Public Function Insert(ByVal Info As CLS_MenuOptionInfo) As Integer
            Dim Id As Integer = DB.InsertIdentity("INSERT INTO FILE01 (IdPadre01, Tipo01, DescCt01, DescLg01, Param01, UrlDocumentation, archivo01, ProgramCode, Clave01, Icon01, Datos01, FhaArch01, TamArch01) " &
                                                  "VALUES (@MenuId, @Type, @Short, @Long, @Param, @Url, @File, @Program, @Clave, @Icon, @Data, @FileDate, @FileSize)",
                                                  ConnectionString, Parameters(Info))
            Info.Id = Id
            Return Id
        End Function

        ''' <summary>
        ''' Every column, including Datos01, is rewritten from Info for the row with Info.Id. The
        ''' result is Info.Id, not a count of changed rows.
        ''' </summary>
        Public Function Update(ByVal Info As CLS_MenuOptionInfo) As Integer
            DB.Exec("UPDATE FILE01 SET IdPadre01 = @MenuId, Tipo01 = @Type, DescCt01 = @Short, DescLg01 = @Long, Param01 = @Param, UrlDocumentation = @Url, " &
                    "archivo01 = @File, ProgramCode = @Program, Clave01 = @Clave, Icon01 = @Icon, Datos01 = @Data, FhaArch01 = @FileDate, TamArch01 = @FileSize WHERE Id = @Id",
                    ConnectionString, Parameters(Info))
            Return Info.Id
        End Function

        ''' <summary>Adds the option of a menu node (Info.MenuId); returns its id.</summary>
        Public Function CreateMenuOption(ByVal Info As CLS_MenuOptionInfo) As Integer
            ' Only delegates to Insert, so Info.Id is filled in here too.
            Return Insert(Info)
        End Function

        ''' <summary>The options matching the id, node, type, program and key given (empty ones match all).</summary>
        Public Function FindBy(ByVal Info As CLS_MenuOptionInfo, ByVal IncludeFile As Boolean) As List(Of CLS_MenuOptionInfo)
            ' Filters are appended to 1 = 1 one at a time. An Id, MenuId or ItemType of 0 or less
            ' adds no filter, and neither does an empty ProgramCode or Clave. An empty Info
            ' therefore returns every option, with file data only when IncludeFile is True.
            Dim SQL As String = SelectColumns(IncludeFile) & " WHERE 1 = 1"
            Dim Parameters As New List(Of SqlParameter)
            If Info.Id > 0 Then SQL &= " AND Id = @Id" : Parameters.Add(DB.P("@Id", Info.Id))
            If Info.MenuId > 0 Then SQL &= " AND IdPadre01 = @MenuId" : Parameters.Add(DB.P("@MenuId", Info.MenuId))
            If Info.ItemType > 0 Then SQL &= " AND Tipo01 = @Type" : Parameters.Add(DB.P("@Type", Info.ItemType))
            If Not String.IsNullOrEmpty(Info.ProgramCode) Then SQL &= " AND ProgramCode = @Program" : Parameters.Add(DB.P("@Program", Info.ProgramCode))
            If Not String.IsNullOrEmpty(Info.Clave) Then SQL &= " AND Clave01 = @Clave" : Parameters.Add(DB.P("@Clave", Info.Clave))
            Dim Result As New List(Of CLS_MenuOptionInfo)
            For Each Row As DataRow In DB.Table(SQL & " ORDER BY Id", ConnectionString, Parameters.ToArray()).Rows
                Result.Add(ToInfo(Row))
            Next
            Return Result
        End Function

        ''' <summary>
        ''' The default overload leaves out the file content.
        ''' </summary>
        Public Function GetOptionTable() As DataTable
            Return GetOptionTable(False)
        End Function

        Public Function GetOptionTable(ByVal IncludeFileData As Boolean) As DataTable
            Return DB.Table(SelectColumns(IncludeFileData) & " ORDER BY Id", ConnectionString)
        End Function
    End Class
End Namespace
