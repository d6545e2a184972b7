Imports System.Data.SqlClient
Imports LORVAVEX.EVRERA.DataAccess
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects.InternalBooks

Namespace InternalBooks

    ''' <summary>
    ''' The records of one internal configuration book in its own table of the system database
    ''' (the book's name): read, insert, update, delete and search by example.
    ''' </summary>
    Public MustInherit Class CLS_InternalBookDAL(Of T As New)

        Friend ReadOnly Map As CLS_EntityTable(Of T)

        Protected Sub New(ByVal TableName As String)
            Map = New CLS_EntityTable(Of T)(TableName)
            If LORVAVEX.EVRERA.GLOBAL.CONFIG IsNot Nothing Then ConnectionString = LORVAVEX.EVRERA.GLOBAL.CONFIG.SystemConnectionString
        End Sub

        Public Property ConnectionString As String

        Public Function GetEntityObject(ByVal Id As Integer) As T
            Return Map.GetByKey(ConnectionString, Id)
        End Function

        Public Function Insert(ByVal Entity As T) As Integer
            Return Map.Insert(ConnectionString, Entity)
        End Function

        Public Function Update(ByVal Entity As T) As Integer
            Return Map.Update(ConnectionString, Entity)
        End Function

        Public Function Delete(ByVal Id As Integer) As Integer
            Return Map.Delete(ConnectionString, Id)
        End Function

        Public Function FindBy(ByVal Entity As T) As List(Of T)
            Return Map.FindBy(ConnectionString, Entity)
        End Function

        ''' <summary>Every record of the book.</summary>
        Public Function GetSimpleHelpTable() As DataTable
            Return Map.Table(ConnectionString, String.Empty)
        End Function

        ''' <summary>The first record whose column (of property PropertyName) holds Value, or Nothing.</summary>
        Protected Function GetBy(ByVal PropertyName As String, ByVal Value As Object) As T
            Dim l = Map.SelectWhere(ConnectionString, String.Format("[{0}] = @v", Map.Column(PropertyName)), New SqlParameter("@v", Value))
            Return If(l.Count > 0, l(0), Nothing)
        End Function

        Protected Function Col(ByVal PropertyName As String) As String
            Return "[" & Map.Column(PropertyName) & "]"
        End Function

    End Class

    ''' <summary>Grid and tree layouts (book eControlLayout): one shared default per form, layout and key, and each user's own.</summary>
    Public Class CLS_eControlLayout_DAL
        Inherits CLS_InternalBookDAL(Of CLS_eControlLayout_Info)

        Public Sub New()
            MyBase.New("eControlLayout")
        End Sub

        Private Shared Function CurrentLogin() As String
            Return If(LORVAVEX.EVRERA.GLOBAL.gUsuario Is Nothing, String.Empty, LORVAVEX.EVRERA.GLOBAL.gUsuario.Login)
        End Function

        ''' <summary>Stores a layout; a user layout belongs to the user signed in. Returns the new Id.</summary>
        Public Overloads Function Insert(ByVal Layout As CLS_eControlLayout_Info) As Integer
            Dim id As Integer = Map.Insert(ConnectionString, Layout)
            Stamp(id, Layout.IsDefault)
            Return id
        End Function

        Public Overloads Function Update(ByVal Layout As CLS_eControlLayout_Info) As Integer
            Dim n As Integer = Map.Update(ConnectionString, Layout)
            If n > 0 Then Stamp(Layout.Id, Layout.IsDefault)
            Return n
        End Function

        Private Sub Stamp(ByVal Id As Integer, ByVal IsDefault As Boolean)
            SqlHelper.ExecuteNonQuery("UPDATE eControlLayout SET UserLogin = @u, Fha_cambio = GETDATE() WHERE NUM_DOC = @id", ConnectionString,
                                      New SqlParameter("@u", If(IsDefault, String.Empty, CurrentLogin())), New SqlParameter("@id", Id))
        End Sub

        Private Function GetLayout(ByVal UserLogin As String, ByVal FormName As String, ByVal LayoutName As String, ByVal ExtraKey As String, ByVal IsDefault As Boolean) As CLS_eControlLayout_Info
            Dim where As String = "FormName = @f AND LayoutName = @l AND IsDefault = @d AND ISNULL(UserLogin, '') = @u"
            Dim pars As New List(Of SqlParameter) From {New SqlParameter("@f", FormName), New SqlParameter("@l", LayoutName),
                                                       New SqlParameter("@d", IsDefault), New SqlParameter("@u", If(UserLogin, String.Empty))}
            If Not String.IsNullOrEmpty(ExtraKey) Then
                where &= " AND ExtraKey = @e"
                pars.Add(New SqlParameter("@e", ExtraKey))
            End If
            Dim l = Map.SelectWhere(ConnectionString, where, pars.ToArray())
            Return If(l.Count > 0, l(0), Nothing)
        End Function

        ''' <summary>The shared default layout; an empty ExtraKey matches any key.</summary>
        Public Function GetDefaultLayout(ByVal FormName As String, ByVal LayoutName As String, ByVal ExtraKey As String) As CLS_eControlLayout_Info
            Return GetLayout(String.Empty, FormName, LayoutName, ExtraKey, True)
        End Function

        ''' <summary>The user's own layout; an empty ExtraKey matches any key.</summary>
        Public Function GetUserLayout(ByVal UserLogin As String, ByVal FormName As String, ByVal LayoutName As String, ByVal ExtraKey As String) As CLS_eControlLayout_Info
            Return GetLayout(UserLogin, FormName, LayoutName, ExtraKey, False)
        End Function

        ''' <summary>When the layout (the default one, or the signed-in user's) last changed; Date.MinValue when there is none.</summary>
        Public Function GetLayout_Fha_cambio(ByVal FormName As String, ByVal LayoutName As String, ByVal ExtraKey As String, ByVal IsDefault As Boolean) As Date
            Dim layout = GetLayout(If(IsDefault, String.Empty, CurrentLogin()), FormName, LayoutName, ExtraKey, IsDefault)
            If layout Is Nothing Then Return Date.MinValue
            Dim v As Object = SqlHelper.ExecuteScalar("SELECT Fha_cambio FROM eControlLayout WHERE NUM_DOC = @id", ConnectionString, New SqlParameter("@id", layout.Id))
            Return If(v Is Nothing OrElse IsDBNull(v), Date.MinValue, Convert.ToDateTime(v))
        End Function
    End Class

    ''' <summary>The fields of the tree structures (book BookTreeStruct_Field).</summary>
    Public NotInheritable Class CLS_BookTreeStructFields
        Private Class Store
            Inherits CLS_InternalBookDAL(Of CLS_BookTreeStructFieldInfo)
            Public Sub New()
                MyBase.New("BookTreeStruct_Field")
            End Sub
        End Class
        Private Sub New()
        End Sub
        Private Shared Function Current() As Store
            Return New Store()
        End Function
        Public Shared Function GetEntityObject(ByVal Id As Integer) As CLS_BookTreeStructFieldInfo
            Return Current().GetEntityObject(Id)
        End Function
        Public Shared Function Insert(ByVal Field As CLS_BookTreeStructFieldInfo) As Integer
            Return Current().Insert(Field)
        End Function
        ''' <summary>Writes the field; returns its Id when stored, 0 when no row had it.</summary>
        Public Shared Function Update(ByVal Field As CLS_BookTreeStructFieldInfo) As Integer
            Return If(Current().Update(Field) > 0, Field.Id, 0)
        End Function
        Public Shared Function FindBy(ByVal Field As CLS_BookTreeStructFieldInfo) As List(Of CLS_BookTreeStructFieldInfo)
            Return Current().FindBy(Field)
        End Function
    End Class

    ''' <summary>The special events of the books (book BookSpecialEvent): a delegate of an internal book run on an event of a book view.</summary>
    Public NotInheritable Class CLS_BookSpecialEvent
        Private Class Store
            Inherits CLS_InternalBookDAL(Of BookSpecialEventInfo)
            Public Sub New()
                MyBase.New("BookSpecialEvent")
            End Sub
        End Class
        Private Sub New()
        End Sub
        Public Shared Function GetEntityObject(ByVal Id As Integer) As BookSpecialEventInfo
            Return New Store().GetEntityObject(Id)
        End Function
        Public Shared Function Insert(ByVal EventInfo As BookSpecialEventInfo) As Integer
            Return New Store().Insert(EventInfo)
        End Function
        ''' <summary>Writes the event; returns its Id when stored, 0 when no row had it.</summary>
        Public Shared Function Update(ByVal EventInfo As BookSpecialEventInfo) As Integer
            Return If(New Store().Update(EventInfo) > 0, CInt(EventInfo.Id), 0)
        End Function
        Public Shared Function FindBy(ByVal EventInfo As BookSpecialEventInfo) As List(Of BookSpecialEventInfo)
            Return New Store().FindBy(EventInfo)
        End Function
    End Class

    ''' <summary>The process buttons (book iProcess).</summary>
    Public Class CLS_Button
        Inherits CLS_InternalBookDAL(Of CLS_ButtonInfo)

        Public Sub New()
            MyBase.New("iProcess")
        End Sub

        Public Overloads Shared Function GetEntityObject(ByVal Id As Integer) As CLS_ButtonInfo
            Return New CLS_Button().Map.GetByKey(New CLS_Button().ConnectionString, Id)
        End Function

        ''' <summary>The button of a program section with that prompt, or Nothing.</summary>
        Public Overloads Shared Function GetEntityObject(ByVal ProgramName As String, ByVal SectionName As String, ByVal Prompt As String) As CLS_ButtonInfo
            Dim d As New CLS_Button()
            Dim l = d.Map.SelectWhere(d.ConnectionString, String.Format("{0} = @p AND {1} = @s AND {2} = @t", d.Col("ProgramName"), d.Col("ProgramSectionName"), d.Col("Prompt")),
                                      New SqlParameter("@p", ProgramName), New SqlParameter("@s", SectionName), New SqlParameter("@t", Prompt))
            Return If(l.Count > 0, l(0), Nothing)
        End Function

        Public Overloads Shared Function Insert(ByVal Button As CLS_ButtonInfo) As Integer
            Dim d As New CLS_Button()
            Return d.Map.Insert(d.ConnectionString, Button)
        End Function

        Public Overloads Shared Function Update(ByVal Button As CLS_ButtonInfo) As Integer
            Dim d As New CLS_Button()
            Return d.Map.Update(d.ConnectionString, Button)
        End Function

        ''' <summary>Removes the button; True when it was stored.</summary>
        Public Overloads Function Delete(ByVal Id As Integer) As Boolean
            Return Map.Delete(ConnectionString, Id) > 0
        End Function

        Public Overloads Shared Function FindBy(ByVal Button As CLS_ButtonInfo) As List(Of CLS_ButtonInfo)
            Dim d As New CLS_Button()
            Return d.Map.FindBy(d.ConnectionString, Button)
        End Function

        ''' <summary>The Id of the button with that code, 0 when none.</summary>
        Public Shared Function GetId(ByVal Code As String) As Integer
            Dim d As New CLS_Button()
            Dim b = d.GetBy("Code", Code)
            Return If(b Is Nothing, 0, b.Id)
        End Function

        ''' <summary>The Id of the first button matching every value set on Button, 0 when none.</summary>
        Public Shared Function FindId(ByVal Button As CLS_ButtonInfo) As Integer
            Dim l = FindBy(Button)
            Return If(l.Count > 0, l(0).Id, 0)
        End Function
    End Class

    ''' <summary>Accounting policy configurations (book Polizas).</summary>
    Public Class CLS_PolicyDAL
        Inherits CLS_InternalBookDAL(Of CLS_PolicyConfigInfo)

        Public Sub New()
            MyBase.New("Polizas")
        End Sub

        ''' <summary>
        ''' Stores a new configuration under the next key. The key is not identity, as a deleted
        ''' configuration keeps its key negated: the next key follows the highest ever given.
        ''' </summary>
        Public Overloads Function Insert(ByVal Policy As CLS_PolicyConfigInfo) As Integer
            Dim last As Object = SqlHelper.ExecuteScalar(String.Format("SELECT MAX(ABS({0})) FROM Polizas", Col("Id")), ConnectionString)
            Policy.Id = If(last Is Nothing OrElse IsDBNull(last), 0, Convert.ToInt32(last)) + 1
            Return Map.InsertWithKey(ConnectionString, Policy)
        End Function

        ''' <summary>The configurations not deleted (a deleted one keeps its Id negated).</summary>
        Public Function GetAllConfigurations() As List(Of CLS_PolicyConfigInfo)
            Return Map.SelectWhere(ConnectionString, Col("Id") & " > 0")
        End Function

        Public Function GetPolicyInfo(ByVal ConfigId As Integer) As CLS_PolicyConfigInfo
            Return GetEntityObject(ConfigId)
        End Function

        Public Function GetPolicyInfo(ByVal Code As String) As CLS_PolicyConfigInfo
            Return GetBy("Code", Code)
        End Function

        ''' <summary>Writes the configuration under its key; a negative Id marks it deleted.</summary>
        Public Overloads Function Update(ByVal Policy As CLS_PolicyConfigInfo) As Integer
            Dim n As Integer = Map.Update(ConnectionString, Policy)
            If n = 0 AndAlso Policy.Id < 0 Then
                n = SqlHelper.ExecuteNonQuery(String.Format("UPDATE Polizas SET {0} = @neg WHERE {0} = @pos", Col("Id")), ConnectionString,
                                              New SqlParameter("@neg", Policy.Id), New SqlParameter("@pos", -Policy.Id))
            End If
            Return n
        End Function

        ''' <summary>
        ''' The documents of the configuration's book grouped by its group field, with the sum of
        ''' its charge and credit fields.
        ''' </summary>
        Public Function GetGroupHelpDocuments(ByVal Policy As CLS_PolicyConfigInfo, ByVal Fields As List(Of CLS_PolicyFieldConfigInfo)) As DataTable
            Dim book = New CLS_Conf_Bloq(ConnectionString).GetBook(Policy.BookId)
            If book Is Nothing Then Return Nothing
            Dim group = Fields.Find(Function(f) f.IsGroup), charge = Fields.Find(Function(f) f.IsCharge), credit = Fields.Find(Function(f) f.IsCredit)
            If group Is Nothing Then Return Nothing
            Dim sql As String = String.Format("SELECT [{0}] AS Grupo, SUM({1}) AS Cargo, SUM({2}) AS Abono, COUNT(*) AS Documentos FROM [{3}] GROUP BY [{0}] ORDER BY [{0}]",
                                              group.FieldName, If(charge Is Nothing, "0", "[" & charge.FieldName & "]"), If(credit Is Nothing, "0", "[" & credit.FieldName & "]"),
                                              CLS_Conf_Bloq.HeaderTableOf(book))
            Return SqlHelper.ExecuteDatatable(sql, ConnectionString)
        End Function
    End Class

    ''' <summary>The field roles of the policy configurations (book Polizas_Campos).</summary>
    Public Class CLS_PolicyFieldConfigDAL
        Inherits CLS_InternalBookDAL(Of CLS_PolicyFieldConfigInfo)

        Public Sub New()
            MyBase.New("Polizas_Campos")
        End Sub

        Public Function GetFieldsConfiguration(ByVal ConfigurationId As String) As List(Of CLS_PolicyFieldConfigInfo)
            Return Map.SelectWhere(ConnectionString, Col("ConfigurationId") & " = @c", New SqlParameter("@c", CInt(ConfigurationId)))
        End Function

        Public Function ClearFields(ByVal ConfigurationId As Integer) As Integer
            Return SqlHelper.ExecuteNonQuery(String.Format("DELETE FROM Polizas_Campos WHERE {0} = @c", Col("ConfigurationId")), ConnectionString, New SqlParameter("@c", ConfigurationId))
        End Function
    End Class

    ''' <summary>The folio series (book iMatriculaConfig): each hands out folios from NextFol.</summary>
    Public Class CLS_MatriculaDal
        Inherits CLS_InternalBookDAL(Of CLS_MatriculaInfo)

        Public Sub New()
            MyBase.New("iMatriculaConfig")
        End Sub

        Public Function GetMatriculas(ByVal Id As Integer) As CLS_MatriculaInfo
            Return GetEntityObject(Id)
        End Function

        Public Function GetMatriculas(ByVal Serie As String) As CLS_MatriculaInfo
            Return GetBy("Serie", Serie)
        End Function

        Public Function GetMatriculas(ByVal Row As DataRow) As CLS_MatriculaInfo
            Return Map.FromRow(Row)
        End Function

        ''' <summary>Moves the series to its next folio; returns the rows changed.</summary>
        Public Function UpdateFol(ByVal Serie As String) As Integer
            Return SqlHelper.ExecuteNonQuery("UPDATE iMatriculaConfig SET NextFol = NextFol + 1 WHERE Serie = @s", ConnectionString, New SqlParameter("@s", Serie))
        End Function

        ''' <summary>Gives back the last folio handed out (never below 1); returns the rows changed.</summary>
        Public Function DescuentaFolio(ByVal Serie As String) As Integer
            Return SqlHelper.ExecuteNonQuery("UPDATE iMatriculaConfig SET NextFol = NextFol - 1 WHERE Serie = @s AND NextFol > 1", ConnectionString, New SqlParameter("@s", Serie))
        End Function

        ''' <summary>The folio the series hands out next, 0 when the series does not exist.</summary>
        Public Function GetFolio(ByVal Serie As String) As Integer
            Dim m = GetMatriculas(Serie)
            Return If(m Is Nothing, 0, m.NextFol)
        End Function
    End Class

    ''' <summary>The activity types of the schedule (book TiposAct_Sistema).</summary>
    Public Class CLS_ScheduleActivityTypeDAL
        Inherits CLS_InternalBookDAL(Of CLS_ScheduleActivityTypeInfo)

        Public Sub New()
            MyBase.New("TiposAct_Sistema")
        End Sub

        Public Function GetActivityType(ByVal Id As Integer) As CLS_ScheduleActivityTypeInfo
            Return GetEntityObject(Id)
        End Function

        ''' <summary>The types whose name is exactly that of the probe (an empty name included).</summary>
        Public Overloads Function FindBy(ByVal ActivityType As CLS_ScheduleActivityTypeInfo) As List(Of CLS_ScheduleActivityTypeInfo)
            Return Map.SelectWhere(ConnectionString, String.Format("ISNULL({0}, '') = @n", Col("Name")), New SqlParameter("@n", If(ActivityType.Name, String.Empty)))
        End Function
    End Class

    ''' <summary>The process variables of each program section (book VariblesProcCONTA).</summary>
    Public Class CLS_ProjectVariableDAL
        Inherits CLS_InternalBookDAL(Of CLS_ProjectVariableInfo)

        Public Sub New()
            MyBase.New("VariblesProcCONTA")
        End Sub

        Public Function GetProjectVariable(ByVal Id As Integer) As CLS_ProjectVariableInfo
            Return GetEntityObject(Id)
        End Function

        Public Function GetProjectVariable(ByVal ProgramName As String, ByVal SectionName As String, ByVal VariableName As String) As CLS_ProjectVariableInfo
            Dim l = Map.SelectWhere(ConnectionString, String.Format("{0} = @p AND {1} = @s AND {2} = @v", Col("ProgramName"), Col("SectionName"), Col("VariableName")),
                                    New SqlParameter("@p", ProgramName), New SqlParameter("@s", SectionName), New SqlParameter("@v", VariableName))
            Return If(l.Count > 0, l(0), Nothing)
        End Function

        Public Function GetAllProjectVariables() As List(Of CLS_ProjectVariableInfo)
            Return Map.SelectWhere(ConnectionString, String.Empty)
        End Function

        Public Function DeleteProjectVariable(ByVal Id As Integer) As Integer
            Return Delete(Id)
        End Function
    End Class

    ''' <summary>The tabs of the integrators (book iIntegradorPestanas).</summary>
    Public Class CLS_IntegradorPestanasDAL
        Inherits CLS_InternalBookDAL(Of CLS_IntegradorPestanasInfo)

        Public Sub New()
            MyBase.New("iIntegradorPestanas")
        End Sub

        ''' <summary>The Id of the integrator's tab with that name, 0 when none.</summary>
        Public Function GetTabId_ByIntregadorIdAndTabName(ByVal IdIntegrador As Integer, ByVal PageName As String) As Integer
            Dim l = Map.SelectWhere(ConnectionString, "IdConfiguracion = @i AND PageName = @p", New SqlParameter("@i", IdIntegrador), New SqlParameter("@p", PageName))
            Return If(l.Count > 0, l(0).Id, 0)
        End Function

        Public Function GetSimpleReport() As DataTable
            Return SqlHelper.ExecuteDatatable("SELECT Id, IdConfiguracion, BookId, OrderIndex, PageName, PageDescription, RelationFieldName FROM iIntegradorPestanas ORDER BY IdConfiguracion, OrderIndex", ConnectionString)
        End Function

        Public Function GetSimpleReportByIdConfig(ByVal IdConfig As Integer) As DataTable
            Return SqlHelper.ExecuteDatatable("SELECT Id, IdConfiguracion, BookId, OrderIndex, PageName, PageDescription, RelationFieldName FROM iIntegradorPestanas WHERE IdConfiguracion = @i ORDER BY OrderIndex",
                                              ConnectionString, New SqlParameter("@i", IdConfig))
        End Function
    End Class

    ''' <summary>The contact directories (book iDirectoryConfig): each a book of contacts under a code.</summary>
    Public Class CLS_ContactDirectoryConfigDAL
        Inherits CLS_InternalBookDAL(Of CLS_ContactDirectoryConfigInfo)

        Public Sub New()
            MyBase.New("iDirectoryConfig")
        End Sub

        Public Function GetDirectoryConfig(ByVal Row As DataRow) As CLS_ContactDirectoryConfigInfo
            Return Map.FromRow(Row)
        End Function

        Public Function GetDirectoryConfig(ByVal Id As Integer) As CLS_ContactDirectoryConfigInfo
            Return GetEntityObject(Id)
        End Function

        Public Function GetDirectoryConfig(ByVal Code As String) As CLS_ContactDirectoryConfigInfo
            Return GetBy("Code", Code)
        End Function

        ''' <summary>A directory needs a code, a name and a book; its code may not belong to another directory.</summary>
        Public Function ConfigurationIsValid(ByVal Config As CLS_ContactDirectoryConfigInfo) As Boolean
            If Config Is Nothing OrElse String.IsNullOrWhiteSpace(Config.Code) OrElse String.IsNullOrWhiteSpace(Config.Name) OrElse Config.BookId <= 0 Then Return False
            Dim other = GetDirectoryConfig(Config.Code)
            Return other Is Nothing OrElse other.Id = Config.Id
        End Function

        Public Function GetId(ByVal Code As String) As Integer
            Dim c = GetDirectoryConfig(Code)
            Return If(c Is Nothing, 0, c.Id)
        End Function

        ''' <summary>The directories kept in one book.</summary>
        Public Overloads Function GetSimpleHelpTable(ByVal BookId As Integer) As DataTable
            Return Map.Table(ConnectionString, Col("BookId") & " = @b", New SqlParameter("@b", BookId))
        End Function
    End Class

    ''' <summary>The dashboards (book Dashboards).</summary>
    Public Class CLS_DashboardDAL
        Inherits CLS_InternalBookDAL(Of CLS_DashboardInfo)

        Public Sub New()
            MyBase.New("Dashboards")
        End Sub

        Public Sub New(ByVal ConnectionString As String)
            MyBase.New("Dashboards")
            Me.ConnectionString = ConnectionString
        End Sub

        ''' <summary>Removes the dashboard and its questions; True when it was stored.</summary>
        Public Overloads Function Delete(ByVal Id As Integer) As Boolean
            Dim questions As New CLS_DashboardQuestionDAL With {.ConnectionString = ConnectionString}
            questions.ClearQuestions(New CLS_DashboardInfo With {.Id = Id})
            Return Map.Delete(ConnectionString, Id) > 0
        End Function

        Public Function GetId(ByVal DashboardName As String) As Integer
            Dim d = GetBy("Name", DashboardName)
            Return If(d Is Nothing, 0, d.Id)
        End Function
    End Class

    ''' <summary>The filter questions of the dashboards (book Dashboards_Preguntas); ReportId holds the dashboard.</summary>
    Public Class CLS_DashboardQuestionDAL
        Inherits CLS_InternalBookDAL(Of CLS_DashboardQuestionInfo)

        Public Sub New()
            MyBase.New("Dashboards_Preguntas")
        End Sub

        Public Function ClearQuestions(ByVal Dashboard As CLS_DashboardInfo) As Integer
            Return SqlHelper.ExecuteNonQuery(String.Format("DELETE FROM Dashboards_Preguntas WHERE {0} = @d", Col("ReportId")), ConnectionString, New SqlParameter("@d", Dashboard.Id))
        End Function
    End Class

End Namespace
