Imports System.Data.SqlClient
Imports LORVAVEX.EVRERA.DataAccess
Imports LORVAVEX.MINETRA.CoreFoundation.CHK_NET.EntityObjects
Imports LORVAVEX.MINETRA.CoreFoundation.Chk_Net.BusinessLayer

Namespace Global.LORVAVEX.MINETRA.WinForms.DORVOVIK.Controls
    ''' <summary>
    ''' The root (super) user of the corporate DbMinetra: initials, name, login, password, e-mail and
    ''' telephone. ControlConfigurationIsValid checks the fields; CreateUser writes the user into
    ''' DbMinetra (GLOBAL.CONFIG_CORP) under the licence serial License, in its Administrador group.
    ''' </summary>
    Public Class BasicCreateSuperUserUserControl
        Inherits DevExpress.XtraEditors.XtraUserControl

        ''' <summary>
        ''' CreateUser looks up the ROLES row by this name. If none is found, it inserts one with
        ''' code ADMIN, so a changed name makes a new group instead of reusing the old one.
        ''' </summary>
        Public Const AdministratorGroup As String = "Administrador"

        Public Property LicenseInfo As CLS_LicenseInfo
        Public Property LicenseServiceProxy As CLS_LicenseServiceProxy
        ''' <summary>The licence serial the user is created under.</summary>
        Public Property License As String

        ''' <summary>
        ''' New builds these editors through AddField in rows 0 to 5. ControlConfigurationIsValid
        ''' requires the first four, while e-mail and telephone may stay blank.
        ''' </summary>
        Friend WithEvents InitialsTextEdit As DevExpress.XtraEditors.TextEdit
        Friend WithEvents NameTextEdit As DevExpress.XtraEditors.TextEdit
        Friend WithEvents UserNameTextEdit As DevExpress.XtraEditors.TextEdit
        Friend WithEvents PasswordTextEdit As DevExpress.XtraEditors.TextEdit
        Friend WithEvents EmailTextEdit As DevExpress.XtraEditors.TextEdit
        Friend WithEvents TelefonoTextEdit As DevExpress.XtraEditors.TextEdit
        ''' <summary>
        ''' ControlConfigurationIsValid clears this provider and stops at the first failing field,
        ''' so at most one field carries a mark at a time.
        ''' </summary>
        Private ReadOnly ErrorProvider As New ErrorProvider()

        Public Sub New()
            ' A fixed 90-pixel label column sits beside an edit column that takes the rest. Each
            ' of the six rows gets 28 pixels from AddField, and 6 × 28 = 168 fits within the
            ' 180-pixel height set below.
            Dim Table As New TableLayoutPanel With {.Dock = DockStyle.Fill, .ColumnCount = 2, .RowCount = 6}
            Table.ColumnStyles.Add(New ColumnStyle(SizeType.Absolute, 90))
            Table.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100))
            InitialsTextEdit = AddField(Table, 0, "Iniciales")
            ' Initials are cut to 10 characters and upper-cased as typed, so "jd" is stored as
            ' "JD".
            InitialsTextEdit.Properties.MaxLength = 10
            InitialsTextEdit.Properties.CharacterCasing = CharacterCasing.Upper
            NameTextEdit = AddField(Table, 1, "Nombre")
            UserNameTextEdit = AddField(Table, 2, "Usuario")
            PasswordTextEdit = AddField(Table, 3, "Contraseña")
            ' The mask hides the password on screen only. Text still holds the typed characters,
            ' and CreateUser sends them untrimmed.
            PasswordTextEdit.Properties.PasswordChar = "*"c
            EmailTextEdit = AddField(Table, 4, "Correo")
            TelefonoTextEdit = AddField(Table, 5, "Teléfono")
            Me.Controls.Add(Table)
            Me.Size = New Size(306, 180)
        End Sub

        Private Function AddField(ByVal Table As TableLayoutPanel, ByVal Row As Integer, ByVal Caption As String) As DevExpress.XtraEditors.TextEdit
            ' The name is derived from the caption, so "Correo" gives "CorreoTextEdit". The label
            ' goes in column 0 and the editor in column 1 of the given row.
            Dim Edit As New DevExpress.XtraEditors.TextEdit With {.Name = Caption & "TextEdit", .Dock = DockStyle.Fill}
            Table.RowStyles.Add(New RowStyle(SizeType.Absolute, 28))
            Table.Controls.Add(New Label With {.Text = Caption, .TextAlign = ContentAlignment.MiddleLeft, .Dock = DockStyle.Fill}, 0, Row)
            Table.Controls.Add(Edit, 1, Row)
            Return Edit
        End Function

        ''' <summary>
        ''' True when initials, name, login and password are filled in and the e-mail, when given,
        ''' is an address; otherwise the first wrong field is marked and takes the focus.
        ''' </summary>
        Public Function ControlConfigurationIsValid() As Boolean
            ' Clearing first removes a mark left by an earlier failed check once that field has
            ' been filled.
            ErrorProvider.Clear()
            ' The array order decides which field is reported. With both name and password blank,
            ' only name is marked and focused. Text made only of spaces counts as empty.
            For Each Edit As DevExpress.XtraEditors.TextEdit In {InitialsTextEdit, NameTextEdit, UserNameTextEdit, PasswordTextEdit}
                If String.IsNullOrWhiteSpace(Edit.Text) Then
                    ErrorProvider.SetError(Edit, "Campo obligatorio")
                    Edit.Focus()
                    Return False
                End If
            Next
            ' A blank e-mail passes. Any other text needs only an "@", so "a@" is accepted.
            If EmailTextEdit.Text.Trim().Length > 0 AndAlso Not EmailTextEdit.Text.Contains("@") Then
                ErrorProvider.SetError(EmailTextEdit, "Correo incorrecto")
                EmailTextEdit.Focus()
                Return False
            End If
            Return True
        End Function

        ''' <summary>
        ''' Writes the user into the corporate DbMinetra (GLOBAL.CONFIG_CORP) under the licence
        ''' serial License and puts it in the Administrador group (made when missing); a login
        ''' already there is updated. Returns the user's id there.
        ''' </summary>
        Public Function CreateUser() As Integer
            Dim Cs As String = LORVAVEX.EVRERA.GLOBAL.CONFIG_CORP.DbMinetraConnectionString
            ' The login is trimmed, so " ana " and "ana" find the same usuario row.
            Dim Login As String = UserNameTextEdit.Text.Trim()
            ' The INSERT and the UPDATE below share this array. A null License becomes an empty
            ' string, so @Serial always has a value.
            Dim Values As SqlParameter() = {New SqlParameter("@Login", Login), New SqlParameter("@Name", NameTextEdit.Text.Trim()),
                                            New SqlParameter("@Initials", InitialsTextEdit.Text.Trim()), New SqlParameter("@Password", PasswordTextEdit.Text),
                                            New SqlParameter("@Email", EmailTextEdit.Text.Trim()), New SqlParameter("@Serial", If(License, String.Empty))}
            ' This lookup chooses between insert and update. Nothing or DBNull means the login has
            ' no row yet.
            Dim UserId As Object = SqlHelper.ExecuteScalar("SELECT USUA_ID FROM usuario WHERE USUA_LOGI = @Login", Cs, New SqlParameter("@Login", Login))
            If UserId Is Nothing OrElse IsDBNull(UserId) Then
                ' SELECT SCOPE_IDENTITY() makes the new row's id the scalar result. It is
                ' converted with CInt further down.
                UserId = SqlHelper.ExecuteScalar("INSERT INTO usuario (USUA_LOGI, USUA_NOMB, USUA_INIC, USUA_PASS, EMAIL, LICENSESERIAL) VALUES (@Login, @Name, @Initials, @Password, @Email, @Serial); SELECT SCOPE_IDENTITY()", Cs, Values)
            Else
                ' For an existing login, every other column is overwritten with the form values,
                ' including the serial. UserId keeps the id found above.
                SqlHelper.ExecuteNonQuery("UPDATE usuario SET USUA_NOMB = @Name, USUA_INIC = @Initials, USUA_PASS = @Password, EMAIL = @Email, LICENSESERIAL = @Serial WHERE USUA_LOGI = @Login", Cs, Values)
            End If
            ' The group is matched by name only, not by serial, so an existing Administrador row
            ' is reused whatever its LICENSESERIAL.
            Dim GroupId As Object = SqlHelper.ExecuteScalar("SELECT GROU_ID FROM ROLES WHERE GROU_NOMB = @Name", Cs, New SqlParameter("@Name", AdministratorGroup))
            If GroupId Is Nothing OrElse IsDBNull(GroupId) Then
                GroupId = SqlHelper.ExecuteScalar("INSERT INTO ROLES (GroupCode, GROU_NOMB, LICENSESERIAL) VALUES (@Code, @Name, @Serial); SELECT SCOPE_IDENTITY()", Cs,
                                                  New SqlParameter("@Code", "ADMIN"), New SqlParameter("@Name", AdministratorGroup), New SqlParameter("@Serial", If(License, String.Empty)))
            End If
            ' Counting first keeps the link unique. Running CreateUser twice for one login leaves
            ' a single REL_GROUP_USER row.
            If CInt(SqlHelper.ExecuteScalar("SELECT COUNT(*) FROM REL_GROUP_USER WHERE Group_Id = @Group AND User_Id = @User", Cs,
                                            New SqlParameter("@Group", CInt(GroupId)), New SqlParameter("@User", CInt(UserId)))) = 0 Then
                SqlHelper.ExecuteNonQuery("INSERT INTO REL_GROUP_USER (Group_Id, User_Id) VALUES (@Group, @User)", Cs, New SqlParameter("@Group", CInt(GroupId)), New SqlParameter("@User", CInt(UserId)))
            End If
            ' The returned id comes from the lookup for an existing login, or from SCOPE_IDENTITY
            ' for a new one.
            Return CInt(UserId)
        End Function
    End Class
End Namespace
