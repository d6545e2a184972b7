Imports System.Data.SqlClient
Imports LORVAVEX.EVRERA.DataAccess
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects


    ''' <summary>The book templates (table Templates): a description, unique, and a version.</summary>
    Public Class CLS_TemplateDAL

        Public Sub New(ByVal ConnectionString As String)
            Me.ConnectionString = ConnectionString
        End Sub

        Public Property ConnectionString As String

        ''' <summary>The Id of the template with that description, 0 when there is none.</summary>
        Public Function GetTemplateId(ByVal Description As String) As Integer
            ' ExecuteScalar reads the first column of the first row. It gives Nothing when no row
            ' matches and DBNull when that Id is null, and both come back as 0.
            Dim v As Object = SqlHelper.ExecuteScalar("SELECT Id FROM Templates WHERE Description = @d", ConnectionString, New SqlParameter("@d", Description))
            Return If(v Is Nothing OrElse IsDBNull(v), 0, Convert.ToInt32(v))
        End Function

        Public Function GetVersion(ByVal TemplateId As Integer) As String
            Dim v As Object = SqlHelper.ExecuteScalar("SELECT Version FROM Templates WHERE Id = @id", ConnectionString, New SqlParameter("@id", TemplateId))
            ' A missing template and a stored null Version both come back as String.Empty, so
            ' callers can't tell them apart by this value.
            Return If(v Is Nothing OrElse IsDBNull(v), String.Empty, CStr(v))
        End Function

        Public Function Insert(ByVal Description As String, ByVal Version As String) As Integer
            ' Both statements run as one batch. SCOPE_IDENTITY returns the identity created by
            ' this INSERT in the same scope, so rows that other scopes insert don't change the
            ' returned Id. A Nothing Version is stored as an empty string.
            Dim v As Object = SqlHelper.ExecuteScalar("INSERT INTO Templates (Description, Version) VALUES (@d, @v); SELECT CAST(SCOPE_IDENTITY() AS INT)", ConnectionString,
                                                      New SqlParameter("@d", Description), New SqlParameter("@v", If(Version, String.Empty)))
            Return Convert.ToInt32(v)
        End Function

        Public Function UpdateVersion(ByVal TemplateId As Integer, ByVal Version As String) As Integer
            ' Returns the number of rows changed, which is 0 when no template has TemplateId. A
            ' Nothing Version is written as an empty string.
            Return SqlHelper.ExecuteNonQuery("UPDATE Templates SET Version = @v WHERE Id = @id", ConnectionString,
                                             New SqlParameter("@v", If(Version, String.Empty)), New SqlParameter("@id", TemplateId))
        End Function

    End Class

    ''' <summary>The fields of the templates (table Template_Fields), one row per field.</summary>
    Public Class CLS_TemplateFieldsDAL

        ''' <summary>
        ''' One shared Map serves every instance. The connection string is passed on each call, so
        ''' instances with different databases can share it.
        ''' </summary>
        Friend Shared ReadOnly Map As New CLS_EntityTable(Of CLS_TemplateFieldInfo)("Template_Fields")

        Public Sub New(ByVal ConnectionString As String)
            Me.ConnectionString = ConnectionString
        End Sub

        Public Property ConnectionString As String

        Public Function Insert(ByVal Field As CLS_TemplateFieldInfo) As Integer
            Return Map.Insert(ConnectionString, Field)
        End Function

        Public Function Update(ByVal Field As CLS_TemplateFieldInfo) As Integer
            Return Map.Update(ConnectionString, Field)
        End Function

        ''' <summary>The stored fields matching every value set on Probe, as fields of type TField.</summary>
        Public Function FindBy(Of TField As {CLS_TemplateFieldInfo, New})(ByVal Probe As CLS_TemplateFieldInfo) As List(Of TField)
            Dim pars As New List(Of SqlParameter)
            ' Probe's values are copied into a plain CLS_TemplateFieldInfo, so a derived Probe
            ' type is filtered only as the base type. When Probe is Nothing, basis keeps its
            ' default values.
            Dim basis As New CLS_TemplateFieldInfo
            If Probe IsNot Nothing Then Map.CopyStored(Probe, basis)
            Dim result As New List(Of TField)
            ' ProbeFilter returns the WHERE text and adds its parameters to pars, so pars is
            ' complete only after that call. That is why ToArray runs after it, as the second
            ' argument.
            For Each r As DataRow In Map.Table(ConnectionString, Map.ProbeFilter(basis, pars), pars.ToArray()).Rows
                ' The New constraint on TField lets each row get a fresh instance of the caller's
                ' type before Fill copies the row into it.
                Dim f As New TField
                Map.Fill(r, f)
                result.Add(f)
            Next
            Return result
        End Function

        ''' <summary>The fields of one template and section ("E" header, "D" detail), in tab order.</summary>
        Public Function GetSectionFields(ByVal TemplateId As Integer, ByVal SectionType As String) As List(Of CLS_TemplateFieldInfo)
            ' TemplateId and SectionType go in as parameters, not as SQL text. Map supplies the
            ' table name.
            Return Map.SelectWhere(ConnectionString, "TemplateId = @t AND SectionType = @s", New SqlParameter("@t", TemplateId), New SqlParameter("@s", SectionType))
        End Function

    End Class

