Imports System.Data.SqlClient
Imports LORVAVEX.EVRERA.DataAccess

Namespace Global.LORVAVEX.MINETRA.WinForms.DORVOVIK.Controls
    ''' <summary>
    ''' The first administrator of a new project: initials, name, login and password.
    ''' ControlConfigurationIsValid checks the fields; CreateUser writes the user into the project's
    ''' Passwords database (GLOBAL.CONFIG) and puts it in its Administrador group. Sibling of
    ''' BasicCreateSuperUserUserControl, which does the same for the root user of the corporate DbMinetra.
    ''' </summary>
    Public Class BasicCreateAdminUserUserControl
        Inherits DevExpress.XtraEditors.XtraUserControl

        Public Const AdministratorGroup As String = "Administrador"

        Friend WithEvents InitialsTextEdit As DevExpress.XtraEditors.TextEdit
        Friend WithEvents NameTextEdit As DevExpress.XtraEditors.TextEdit
        Friend WithEvents UserNameTextEdit As DevExpress.XtraEditors.TextEdit
        Friend WithEvents PasswordTextEdit As DevExpress.XtraEditors.TextEdit
        Private ReadOnly ErrorProvider As New ErrorProvider()

        Public Sub New()
            Dim Table As New TableLayoutPanel With {.Dock = DockStyle.Fill, .ColumnCount = 2, .RowCount = 4}
            Table.ColumnStyles.Add(New ColumnStyle(SizeType.Absolute, 90))
            Table.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100))
            InitialsTextEdit = AddField(Table, 0, "Iniciales")
            InitialsTextEdit.Properties.MaxLength = 10
            InitialsTextEdit.Properties.CharacterCasing = CharacterCasing.Upper
            NameTextEdit = AddField(Table, 1, "Nombre")
            UserNameTextEdit = AddField(Table, 2, "Usuario")
            PasswordTextEdit = AddField(Table, 3, "Contraseña")
            PasswordTextEdit.Properties.PasswordChar = "*"c
            Me.Controls.Add(Table)
            Me.Size = New Size(306, 124)
        End Sub

        Private Function AddField(ByVal Table As TableLayoutPanel, ByVal Row As Integer, ByVal Caption As String) As DevExpress.XtraEditors.TextEdit
            Dim Edit As New DevExpress.XtraEditors.TextEdit With {.Name = Caption & "TextEdit", .Dock = DockStyle.Fill}
            Table.RowStyles.Add(New RowStyle(SizeType.Absolute, 28))
            Table.Controls.Add(New Label With {.Text = Caption, .TextAlign = ContentAlignment.MiddleLeft, .Dock = DockStyle.Fill}, 0, Row)
            Table.Controls.Add(Edit, 1, Row)
            Return Edit
        End Function

        ''' <summary>
        ''' True when initials, name, login and password are filled in; otherwise the first empty
        ''' field is marked and takes the focus.
        ''' </summary>
        Public Function ControlConfigurationIsValid() As Boolean
            ErrorProvider.Clear()
            For Each Edit As DevExpress.XtraEditors.TextEdit In {InitialsTextEdit, NameTextEdit, UserNameTextEdit, PasswordTextEdit}
                If String.IsNullOrWhiteSpace(Edit.Text) Then
                    ErrorProvider.SetError(Edit, "Campo obligatorio")
                    Edit.Focus()
                    Return False
                End If
            Next
            Return True
        End Function

        ''' <summary>
        ''' Writes the user into the project's Passwords database (GLOBAL.CONFIG) and puts it in the
        ''' Administrador group (made when missing); a login already there is updated. Returns the
        ''' user's id there.
        ''' </summary>
        Public Function CreateUser() As Integer
            Dim Cs As String = LORVAVEX.EVRERA.GLOBAL.CONFIG.PassConnectionString
            Dim Login As String = UserNameTextEdit.Text.Trim()
            Dim Values As SqlParameter() = {New SqlParameter("@Login", Login), New SqlParameter("@Name", NameTextEdit.Text.Trim()),
                                            New SqlParameter("@Initials", InitialsTextEdit.Text.Trim()), New SqlParameter("@Password", PasswordTextEdit.Text)}
            Dim UserId As Object = SqlHelper.ExecuteScalar("SELECT USUA_ID FROM usuario WHERE USUA_LOGI = @Login", Cs, New SqlParameter("@Login", Login))
            If UserId Is Nothing OrElse IsDBNull(UserId) Then
                UserId = SqlHelper.ExecuteScalar("INSERT INTO usuario (USUA_LOGI, USUA_NOMB, USUA_INIC, USUA_PASS) VALUES (@Login, @Name, @Initials, @Password); SELECT SCOPE_IDENTITY()", Cs, Values)
            Else
                SqlHelper.ExecuteNonQuery("UPDATE usuario SET USUA_NOMB = @Name, USUA_INIC = @Initials, USUA_PASS = @Password WHERE USUA_LOGI = @Login", Cs, Values)
            End If
            Dim GroupId As Object = SqlHelper.ExecuteScalar("SELECT GROU_ID FROM ROLES WHERE GROU_NOMB = @Name", Cs, New SqlParameter("@Name", AdministratorGroup))
            If GroupId Is Nothing OrElse IsDBNull(GroupId) Then
                GroupId = SqlHelper.ExecuteScalar("INSERT INTO ROLES (GroupCode, GROU_NOMB) VALUES (@Code, @Name); SELECT SCOPE_IDENTITY()", Cs,
                                                  New SqlParameter("@Code", "ADMIN"), New SqlParameter("@Name", AdministratorGroup))
            End If
            If CInt(SqlHelper.ExecuteScalar("SELECT COUNT(*) FROM REL_GROUP_USER WHERE Group_Id = @Group AND User_Id = @User", Cs,
                                            New SqlParameter("@Group", CInt(GroupId)), New SqlParameter("@User", CInt(UserId)))) = 0 Then
                SqlHelper.ExecuteNonQuery("INSERT INTO REL_GROUP_USER (Group_Id, User_Id) VALUES (@Group, @User)", Cs, New SqlParameter("@Group", CInt(GroupId)), New SqlParameter("@User", CInt(UserId)))
            End If
            Return CInt(UserId)
        End Function
    End Class
End Namespace
