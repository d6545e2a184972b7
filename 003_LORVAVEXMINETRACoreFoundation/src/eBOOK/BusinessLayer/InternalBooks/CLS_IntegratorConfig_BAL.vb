Imports System.Data.SqlClient
Imports LORVAVEX.EVRERA.DataAccess
Imports LORVAVEX.MINETRA.CoreFoundation.eBOOK.DataLayer.InternalBooks
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects.InternalBooks

Namespace eBOOK.BusinessLayer.InternalBooks

    ''' <summary>
    ''' An integrator's configuration as the integrator windows use it (CLS_IntegratorConfig_Info):
    ''' kept in the integrators' book through CLS_IntegradorConfigBAL (key, name, description, master
    ''' book, schedule, use of the schedule), with the view, the flags and the refresh time in the
    ''' same row; its subsets in iSubConjuntosIntegrador and its pages through CLS_IntegratorPage_BAL.
    ''' </summary>
    Public Class CLS_IntegratorConfig_BAL

        ''' <summary>
        ''' Lookups by key and saves of integrator headers go through this object; reading a header
        ''' by Id uses a fresh CLS_IntegradorConfigDAL instead.
        ''' </summary>
        Private ReadOnly headers As New CLS_IntegradorConfigBAL
        ''' <summary>
        ''' Subset rows are listed and deleted through this object, while SaveSubset goes through
        ''' CLS_SubConjuntosIntegradorBAL so that an insert hands back the new Id.
        ''' </summary>
        Private ReadOnly subsets As New CLS_SubConjuntosIntegradorDAL

        ''' <summary>
        ''' Read from GLOBAL.CONFIG on every access, so it follows whatever project is current; it
        ''' serves only the raw SQL on ViewKey, ShowEmailButton, SummaryTypeNum and RefreshDataTime.
        ''' </summary>
        Private Shared ReadOnly Property ConnectionString As String
            Get
                Return LORVAVEX.EVRERA.GLOBAL.CONFIG.SystemConnectionString
            End Get
        End Property

        ''' <summary>True when an integrator already has this key (spaces around it ignored).</summary>
        Public Function IntegratorExists(ByVal Key As String) As Boolean
            ' A Nothing key is treated as an empty string instead of failing on Trim.
            Return headers.GetEntityObject(If(Key, String.Empty).Trim()) IsNot Nothing
        End Function

        ''' <summary>
        ''' Unknown Ids give Nothing, because ToInfo returns Nothing for a missing header.
        ''' </summary>
        Public Function GetIntegratorConfig(ByVal Id As Integer) As CLS_IntegratorConfig_Info
            Return ToInfo(New CLS_IntegradorConfigDAL().GetEntityObject(Id))
        End Function

        ''' <summary>
        ''' The key is passed as given, without the trimming that IntegratorExists and Save apply.
        ''' </summary>
        Public Function GetIntegratorConfig(ByVal Key As String) As CLS_IntegratorConfig_Info
            Return ToInfo(headers.GetEntityObject(Key))
        End Function

        ''' <summary>Inserts (Id 0 or below) or updates the integrator; returns its Id.</summary>
        Public Function Save(ByVal Info As CLS_IntegratorConfig_Info) As Integer
            ' Math.Max turns any negative Id into 0, so headers.Save inserts; for example Info.Id
            ' = -1 becomes 0 and a new row is created. Nothing strings become empty, and the key
            ' is trimmed.
            Dim header As New CLS_IntegradorConfigInfo With {
                .Id = Math.Max(Info.Id, 0),
                .Clave = If(Info.Key, String.Empty).Trim(),
                .Nombre = If(Info.Name, String.Empty),
                .Descripcion = If(Info.Description, String.Empty),
                .UsarAgenda = Info.UseSchedule}
            ' The book is looked up only when a name is given; an empty or unknown name leaves
            ' header.BookId as the new object holds it.
            Dim book As CLS_BookInfo = If(String.IsNullOrEmpty(Info.BookName), Nothing, New CLS_Book().GetBook(Info.BookName))
            If book IsNot Nothing Then header.BookId = book.Id
            ' The schedule key is resolved the same way, to the schedule's Id.
            Dim schedule As CLS_ScheduleConfigInfo = If(String.IsNullOrEmpty(Info.ScheduleKey), Nothing, New CLS_ScheduleConfigBAL().GetScheduleConfig(Info.ScheduleKey))
            If schedule IsNot Nothing Then header.ScheduleId = schedule.Id
            ' The header must be saved first: on insert it yields the new Id, which the following
            ' UPDATE needs to find the row.
            Dim id As Integer = headers.Save(header)
            ' This is a second statement on the same row for the four values the header object is
            ' not given; a Nothing ViewKey is stored as DBNull.
            SqlHelper.ExecuteNonQuery("UPDATE iIntegradorConfig SET ViewKey = @v, ShowEmailButton = @e, SummaryTypeNum = @s, RefreshDataTime = @r WHERE Id = @id", ConnectionString,
                                      New SqlParameter("@v", If(CObj(Info.ViewKey), DBNull.Value)), New SqlParameter("@e", Info.ShowEmailButton),
                                      New SqlParameter("@s", Info.SummaryTypeNum), New SqlParameter("@r", Info.RefreshDataTime), New SqlParameter("@id", id))
            Return id
        End Function

        ''' <summary>
        ''' Builds the integrator from its header, its book name, its schedule code, the four extra
        ''' columns, its subsets and its pages; a Nothing header gives Nothing.
        ''' </summary>
        Private Function ToInfo(ByVal Header As CLS_IntegradorConfigInfo) As CLS_IntegratorConfig_Info
            If Header Is Nothing Then Return Nothing
            Dim info As New CLS_IntegratorConfig_Info With {
                .Id = Header.Id, .Key = Header.Clave, .Name = Header.Nombre, .Description = Header.Descripcion, .UseSchedule = Header.UsarAgenda}
            ' A BookId of 0 or below leaves BookName at its default.
            If Header.BookId > 0 Then info.BookName = New CLS_Book().GetBookName(Header.BookId)
            ' The schedule is exposed by its Code, not its Id; a schedule row that no longer
            ' exists leaves ScheduleKey unset.
            If Header.ScheduleId > 0 Then
                Dim schedule = New CLS_ScheduleConfigDAL().GetEntityObject(Header.ScheduleId)
                If schedule IsNot Nothing Then info.ScheduleKey = schedule.Code
            End If
            ' The extra columns are read by a separate query; when no row comes back, those four
            ' properties keep their defaults.
            Dim extra As DataTable = SqlHelper.ExecuteDatatable("SELECT ViewKey, ShowEmailButton, SummaryTypeNum, RefreshDataTime FROM iIntegradorConfig WHERE Id = @id",
                                                                 ConnectionString, New SqlParameter("@id", Header.Id))
            If extra.Rows.Count > 0 Then
                Dim r As DataRow = extra.Rows(0)
                ' Each column is checked for DBNull on its own, so one null value leaves only its
                ' property at the default. Convert.ToBoolean turns a numeric value into True
                ' whenever it is nonzero.
                If Not IsDBNull(r("ViewKey")) Then info.ViewKey = CStr(r("ViewKey"))
                If Not IsDBNull(r("ShowEmailButton")) Then info.ShowEmailButton = Convert.ToBoolean(r("ShowEmailButton"))
                If Not IsDBNull(r("SummaryTypeNum")) Then info.SummaryTypeNum = Convert.ToBoolean(r("SummaryTypeNum"))
                If Not IsDBNull(r("RefreshDataTime")) Then info.RefreshDataTime = Convert.ToInt32(r("RefreshDataTime"))
            End If
            ' Subsets and pages are loaded at once; each subset adds one lookup for its code.
            info.Subsets = GetSubsets(Header.Id)
            info.Pages = New CLS_IntegratorPage_BAL().GetPages(Header.Id)
            Return info
        End Function

#Region "Subsets"

        ''' <summary>The subsets of an integrator (its key in ConfigurationKey).</summary>
        Public Function GetSubsets(ByVal IntegratorId As Integer) As List(Of CLS_IntegratorSubset_Info)
            ' The header is read again to stamp its key on every subset; an unknown integrator
            ' gives an empty key.
            Dim key As String = KeyOf(IntegratorId)
            ' Only rows of this integrator are returned, and each SubconjuntoId is turned into its
            ' code through SubsetCode.
            Return subsets.FindBy(New CLS_SubConjuntosIntegradorInfo With {.IntegradorId = IntegratorId}).
                ConvertAll(Function(s) New CLS_IntegratorSubset_Info With {.Id = s.Id, .ConfigurationKey = key, .SubsetKey = SubsetCode(s.SubconjuntoId), .SubsetName = s.SubconjuntoName})
        End Function

        ''' <summary>Adds (Id 0) or updates a subset of the integrator; returns its Id.</summary>
        Public Function SaveSubset(ByVal IntegratorId As Integer, ByVal Subset As CLS_IntegratorSubset_Info) As Integer
            ' An empty key or an unknown code gives SubconjuntoId 0.
            Dim source As CLS_SubsetInfo = If(String.IsNullOrEmpty(Subset.SubsetKey), Nothing, New CLS_SubSet().GetSubSetConfiguration(Subset.SubsetKey))
            ' The subset's Title is used only when no name is given and the subset was found. For
            ' example, SubsetName "" with a subset titled "Ventas" stores "Ventas".
            Dim row As New CLS_SubConjuntosIntegradorInfo With {
                .Id = Subset.Id, .IntegradorId = IntegratorId, .SubconjuntoId = If(source Is Nothing, 0, source.Id),
                .SubconjuntoName = If(String.IsNullOrEmpty(Subset.SubsetName) AndAlso source IsNot Nothing, source.Title, Subset.SubsetName)}
            ' Writing the Id back means a second SaveSubset with the same object updates the row
            ' instead of inserting it again.
            Subset.Id = New CLS_SubConjuntosIntegradorBAL().Save(row)
            Return Subset.Id
        End Function

        Public Sub DeleteSubset(ByVal Id As Integer)
            ' The row is deleted by its own Id, whatever integrator it belongs to.
            subsets.Delete(Id)
        End Sub

        Private Function KeyOf(ByVal IntegratorId As Integer) As String
            Dim header = New CLS_IntegradorConfigDAL().GetEntityObject(IntegratorId)
            Return If(header Is Nothing, String.Empty, header.Clave)
        End Function

        Private Shared Function SubsetCode(ByVal SubsetId As Integer) As String
            Dim found = New CLS_SubSetDAL().GetEntityObject(SubsetId)
            Return If(found Is Nothing, String.Empty, found.Code)
        End Function

#End Region

    End Class

    ''' <summary>
    ''' The pages of an integrator (CLS_IntegratorPage_Info), kept in the integrator tabs' book
    ''' through CLS_IntegradorPestanasBAL: name, description, book, order, relation type and the
    ''' related fields (the master's and the page's).
    ''' </summary>
    Public Class CLS_IntegratorPage_BAL

        Private ReadOnly tabs As New CLS_IntegradorPestanasBAL
        Private ReadOnly dal As New CLS_IntegradorPestanasDAL

        Public Function GetPages(ByVal IntegratorId As Integer) As List(Of CLS_IntegratorPage_Info)
            Dim books As New CLS_Book()
            Return dal.FindBy(New CLS_IntegradorPestanasInfo With {.IdConfiguracion = IntegratorId}).
                OrderBy(Function(t) t.OrderIndex).
                Select(Function(t)
                           ' RelationType is cast between two enums by numeric value, so both must
                           ' keep the same numbers.
                           Dim page As New CLS_IntegratorPage_Info With {
                               .Id = t.Id, .Name = t.PageName, .Description = t.PageDescription, .OrderIndex = t.OrderIndex,
                               .RelationType = CType(t.RelationType, CLS_IntegratorPage_Info.eRelationType),
                               .BookName = If(t.BookId > 0, books.GetBookName(t.BookId), String.Empty)}
                           ' A tab holds at most one relation. An empty parent field falls back to
                           ' the page's own field; for example, RelationFieldName "ClienteId" with
                           ' no parent gives "ClienteId" on both sides.
                           If Not String.IsNullOrEmpty(t.RelationFieldName) Then
                               page.FieldsRelations.Add(New CLS_IntegratorPage_Info.CLS_FieldRelation_Info With {.ParentFieldName = If(String.IsNullOrEmpty(t.ParentRelationFieldName), t.RelationFieldName, t.ParentRelationFieldName), .FieldName = t.RelationFieldName})
                           End If
                           Return page
                       End Function).ToList()
        End Function

        ''' <summary>Adds (Id 0) or updates a page of the integrator; returns its Id.</summary>
        Public Function Save(ByVal IntegratorId As Integer, ByVal Page As CLS_IntegratorPage_Info) As Integer
            ' An empty or unknown book name stores BookId 0.
            Dim book As CLS_BookInfo = If(String.IsNullOrEmpty(Page.BookName), Nothing, New CLS_Book().GetBook(Page.BookName))
            ' Only the first entry of FieldsRelations is stored; any others are not kept.
            Dim tab As New CLS_IntegradorPestanasInfo With {
                .Id = Page.Id, .IdConfiguracion = IntegratorId, .BookId = If(book Is Nothing, 0, book.Id), .OrderIndex = Page.OrderIndex,
                .PageName = If(Page.Name, String.Empty), .PageDescription = If(Page.Description, String.Empty),
                .RelationType = CType(Page.RelationType, CLS_IntegradorPestanasInfo.eRelationType),
                .RelationFieldName = If(Page.FieldsRelations.Count > 0, Page.FieldsRelations(0).FieldName, String.Empty),
                .ParentRelationFieldName = If(Page.FieldsRelations.Count > 0, Page.FieldsRelations(0).ParentFieldName, String.Empty)}
            Dim id As Integer = tabs.Save(tab)
            ' The Id from tabs.Save is taken only for a new page; for an update, the incoming
            ' Page.Id is returned.
            If Page.Id = 0 Then Page.Id = id
            Return Page.Id
        End Function

        Public Sub Delete(ByVal Id As Integer)
            dal.Delete(Id)
        End Sub

    End Class

End Namespace
