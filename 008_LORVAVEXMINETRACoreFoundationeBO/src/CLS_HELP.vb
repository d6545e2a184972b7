Imports System.Data.SqlClient
Imports LORVAVEX.EVRERA.DataAccess
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects


    ''' <summary>
    ''' The helps (table Tab_Est): lookup definitions over a table, with the query that lists it,
    ''' up to six shown fields and their headers.
    ''' </summary>
    Public Class CLS_HELP

        Friend Shared ReadOnly Map As New CLS_EntityTable(Of CLS_TabEstInfo)("Tab_Est")

        Public Sub New()
            If LORVAVEX.EVRERA.GLOBAL.CONFIG IsNot Nothing Then ConnectionString = LORVAVEX.EVRERA.GLOBAL.CONFIG.SystemConnectionString
        End Sub

        Public Property ConnectionString As String

        Public Function FindBy(ByVal Help As CLS_TabEstInfo) As List(Of CLS_TabEstInfo)
            Return Map.FindBy(ConnectionString, Help)
        End Function

        Public Function GetHelp(ByVal Id As Integer) As CLS_TabEstInfo
            Return Map.GetByKey(ConnectionString, Id)
        End Function

        Public Function Insert(ByVal Help As CLS_TabEstInfo) As Integer
            Help.Id = Map.Insert(ConnectionString, Help)
            Return Help.Id
        End Function

        ''' <summary>Inserts a new help (Id 0) or updates the stored one; returns its Id.</summary>
        Public Function Save(ByVal Help As CLS_TabEstInfo) As Integer
            If Help.Id = 0 Then Return Insert(Help)
            Map.Update(ConnectionString, Help)
            Return Help.Id
        End Function

        ''' <summary>
        ''' The rows of the help: its query, where a book named by its Id after FROM ("SELECT Code,
        ''' Name FROM 12") reads the header table of that book.
        ''' </summary>
        Public Function GetHelpRows(ByVal Help As CLS_TabEstInfo) As DataTable
            Dim registry As New CLS_Conf_Bloq(ConnectionString)
            Dim sql As String = Text.RegularExpressions.Regex.Replace(Help.Code, "\bFROM\s+(\d+)\b",
                Function(m)
                    Dim book As CLS_BookInfo = registry.GetBook(CInt(m.Groups(1).Value))
                    Return If(book Is Nothing, m.Value, String.Format("FROM [{0}]", CLS_Conf_Bloq.HeaderTableOf(book)))
                End Function, Text.RegularExpressions.RegexOptions.IgnoreCase)
            Return SqlHelper.ExecuteDatatable(sql, ConnectionString)
        End Function

        ''' <summary>
        ''' The rows the help offers: its query (or its whole table when it has none), narrowed by
        ''' ParentFilter (a row filter such as "Zona = 'N'") when one is given.
        ''' </summary>
        Public Function GetHelpTable(ByVal Help As CLS_TabEstInfo, ByVal ParentFilter As String) As DataTable
            Dim rows As DataTable = If(String.IsNullOrWhiteSpace(Help.Code),
                                       SqlHelper.ExecuteDatatable(String.Format("SELECT * FROM [{0}]", Help.TableName.Trim), ConnectionString),
                                       GetHelpRows(Help))
            If String.IsNullOrWhiteSpace(ParentFilter) Then Return rows
            rows.DefaultView.RowFilter = ParentFilter
            Return rows.DefaultView.ToTable()
        End Function

        ''' <summary>How many rows the help offers under ParentFilter.</summary>
        Public Function GetHelpTableLength(ByVal Help As CLS_TabEstInfo, ByVal ParentFilter As String) As Integer
            Return GetHelpTable(Help, ParentFilter).Rows.Count
        End Function

        ''' <summary>
        ''' The fields a book can be related by: the fields of its template (FieldName,
        ''' Description), in their tab order; empty when the book does not exist.
        ''' </summary>
        Public Function GetBookRelations(ByVal BookId As Integer) As DataTable
            Dim book As CLS_BookInfo = New CLS_Conf_Bloq(ConnectionString).GetBook(BookId)
            Return SqlHelper.ExecuteDatatable("SELECT FieldName, Description FROM Template_Fields WHERE TemplateId = @t ORDER BY TabIndex, Id",
                                              ConnectionString, New SqlParameter("@t", If(book Is Nothing, -1, book.TemplateId)))
        End Function

    End Class

    ''' <summary>The links between book fields and helps.</summary>
    Public Class CLS_TAB_EST

        Public Sub New()
            If LORVAVEX.EVRERA.GLOBAL.CONFIG IsNot Nothing Then ConnectionString = LORVAVEX.EVRERA.GLOBAL.CONFIG.SystemConnectionString
        End Sub

        Public Property ConnectionString As String

        ''' <summary>
        ''' The help bound to a field of the book's header: the help of the template field named
        ''' FieldName, or else the help over the book's header table that shows BindingField; 0
        ''' when there is none.
        ''' </summary>
        Public Function GetBindingId(ByVal BookName As String, ByVal FieldName As String, ByVal BindingField As String) As Integer
            Dim book As CLS_BookInfo = New CLS_Conf_Bloq(ConnectionString).GetBook(BookName)
            If book Is Nothing Then Return 0
            Dim v As Object = SqlHelper.ExecuteScalar("SELECT HelpId FROM Template_Fields WHERE TemplateId = @t AND FieldName = @f AND HelpId > 0", ConnectionString,
                                                      New SqlParameter("@t", book.TemplateId), New SqlParameter("@f", FieldName))
            If v IsNot Nothing AndAlso Not IsDBNull(v) Then Return Convert.ToInt32(v)
            Dim help = CLS_HELP.Map.FindBy(ConnectionString, New CLS_TabEstInfo With {.TableName = CLS_Conf_Bloq.HeaderTableOf(book), .Field1 = BindingField})
            Return If(help.Count > 0, help(0).Id, 0)
        End Function

    End Class

