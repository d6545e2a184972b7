Imports LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer
Imports LORVAVEX.MINETRA.CoreFoundation.DORVOVIK.EntityObjects

Namespace DORVOVIK.DataLayer
    ''' <summary>The users of the Passwords database (table USUARIOS).</summary>
    Public Class CLS_User
        Private _ConnectionString As String

        Public Property ConnectionString As String
            Get
                ' An empty or unset value falls back to the Passwords connection on each access.
                Return If(String.IsNullOrEmpty(_ConnectionString), DB.PassConnectionString(), _ConnectionString)
            End Get
            Set(ByVal value As String)
                _ConnectionString = value
            End Set
        End Property

        Public Function GetEntityObject(ByVal Id As Integer) As CLS_UserInfo
            ' SELECT * means the mapping depends on the column names held in
            ' CLS_UserInfo.FieldName rather than on a column list kept here.
            Dim Row As DataRow = DB.FirstRow("SELECT * FROM USUARIOS WHERE Id = @Id", ConnectionString, DB.P("@Id", Id))
            If Row Is Nothing Then Return Nothing
            ' The day columns are narrowed with CShort, so a stored value outside the Short range
            ' raises an OverflowException.
            Dim Info As New CLS_UserInfo() With {
                .Id = DB.Int(Row, CLS_UserInfo.FieldName.Id), .Initials = DB.Str(Row, CLS_UserInfo.FieldName.Initials), .Name = DB.Str(Row, CLS_UserInfo.FieldName.Name),
                .Login = DB.Str(Row, CLS_UserInfo.FieldName.Login), .Password = DB.Str(Row, CLS_UserInfo.FieldName.Password),
                .PositionId = DB.Int(Row, CLS_UserInfo.FieldName.PositionId), .Level = DB.Int(Row, CLS_UserInfo.FieldName.Level),
                .InitialDay = CShort(DB.Int(Row, CLS_UserInfo.FieldName.InitialDay)), .FinalDay = CShort(DB.Int(Row, CLS_UserInfo.FieldName.FinalDay)),
                .Days = DB.Str(Row, CLS_UserInfo.FieldName.Days), .Email = DB.Str(Row, CLS_UserInfo.FieldName.Email), .Code = DB.Str(Row, CLS_UserInfo.FieldName.Code),
                .ChiefId = DB.Int(Row, CLS_UserInfo.FieldName.ChiefId), .UseMail = DB.Bool(Row, CLS_UserInfo.FieldName.UseEmail)}
            ' The hour properties are assigned only for non-null columns, so a NULL leaves them at
            ' whatever CLS_UserInfo starts with. Indexing Row directly throws if either column is
            ' absent from USUARIOS.
            If Not IsDBNull(Row(CLS_UserInfo.FieldName.InitialHour)) Then Info.InitialHour = DB.Dat(Row, CLS_UserInfo.FieldName.InitialHour)
            If Not IsDBNull(Row(CLS_UserInfo.FieldName.FinalHour)) Then Info.FinalHour = DB.Dat(Row, CLS_UserInfo.FieldName.FinalHour)
            Return Info
        End Function
    End Class
End Namespace
