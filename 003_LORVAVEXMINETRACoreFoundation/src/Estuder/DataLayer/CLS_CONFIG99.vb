Imports System.Data.SqlClient
Imports LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer
Imports LORVAVEX.MINETRA.CoreFoundation.Estuder.EntityObjects

Namespace Estuder.DataLayer
    ''' <summary>
    ''' The system configuration (table CONFIG99): client data, mail (SMTP), backup, proxy,
    ''' training project, bitacora limits, start option and the background and logo images. The
    ''' general row has no user name; a user may have a row of its own.
    ''' </summary>
    Public Class CLS_CONFIG99
        ''' <summary>
        ''' Backing value for ConnectionString. Nothing or an empty string here means the default
        ''' Estuder connection is used.
        ''' </summary>
        Private _ConnectionString As String

        Public Property ConnectionString As String
            Get
                ' The fallback is evaluated on every read and never stored. Setting the property
                ' back to Nothing or "" therefore restores the default connection.
                Return If(String.IsNullOrEmpty(_ConnectionString), DB.EstuderConnectionString(), _ConnectionString)
            End Get
            Set(ByVal value As String)
                _ConnectionString = value
            End Set
        End Property

        ''' <summary>
        ''' Used only by the reads. Insert, Update and Parameters each list the columns again, so a
        ''' new column must be added to ToInfo, Columns, Parameters, Insert and Update together. Id
        ''' is read here but never written, because the database assigns it.
        ''' </summary>
        Private Const Columns As String = "Id, Nombre, Direccion, Empresa, NombreImg, SmtpServer, SmtpPort, SmtpLogin, SmtpPass, SmtpSSL, AdminEmail, RespAvisos, RespDias, " &
                                          "RespDirect, BackupFrecuency, LogoFileName, IsProxy, ProxyServer, ProxyPort, ProxyDomain, ProxyLogin, ProxyPass, IsTraining, " &
                                          "LastProductionProjectId, OptionTypeId, UserName, CultureFormat, BitacoraDays, BitacoraStorage, Imagen, LogoFileData"

        ''' <summary>
        ''' Turns one CONFIG99 row into the entity. A Nothing row gives Nothing, which is how "no
        ''' configuration" reaches the callers of GetConfig. BackupFrecuency is cast from the stored
        ''' integer to the enum without any range check, so an unknown number passes through as an
        ''' undefined enum value.
        ''' </summary>
        Private Shared Function ToInfo(ByVal Row As DataRow) As CLS_EstuderConfigurationInfo
            If Row Is Nothing Then Return Nothing
            Return New CLS_EstuderConfigurationInfo() With {
                .Id = DB.Int(Row, CLS_EstuderConfigurationInfo.FieldName.Id), .ClientName = DB.Str(Row, CLS_EstuderConfigurationInfo.FieldName.ClientName),
                .ClientAddress = DB.Str(Row, CLS_EstuderConfigurationInfo.FieldName.ClientAddress), .RazonSocial = DB.Str(Row, CLS_EstuderConfigurationInfo.FieldName.CompanyName),
                .ImageName = DB.Str(Row, CLS_EstuderConfigurationInfo.FieldName.ImageName), .Image = DB.Bytes(Row, CLS_EstuderConfigurationInfo.FieldName.ImageBytes),
                .SmtpServer = DB.Str(Row, CLS_EstuderConfigurationInfo.FieldName.SmtpServer), .SmtpPort = DB.Int(Row, CLS_EstuderConfigurationInfo.FieldName.SmtpPort),
                .SmtpLogin = DB.Str(Row, CLS_EstuderConfigurationInfo.FieldName.SmtpLogin), .SmtpPass = DB.Str(Row, CLS_EstuderConfigurationInfo.FieldName.SmtpPassword),
                .SmtpSSL = DB.Bool(Row, CLS_EstuderConfigurationInfo.FieldName.SmtpSSL), .AdministratorEmail = DB.Str(Row, CLS_EstuderConfigurationInfo.FieldName.AdminEmail),
                .BackupNotification = DB.Bool(Row, CLS_EstuderConfigurationInfo.FieldName.BackupNotification),
                .BackupNotificationDays = DB.Int(Row, CLS_EstuderConfigurationInfo.FieldName.BackupDays),
                .BackupDirectory = DB.Str(Row, CLS_EstuderConfigurationInfo.FieldName.BackupDirectory),
                .BackupFrecuency = CType(DB.Int(Row, CLS_EstuderConfigurationInfo.FieldName.BackupFrecuency), CLS_EstuderConfigurationInfo.backupsFrecuency),
                .LogoFileName = DB.Str(Row, CLS_EstuderConfigurationInfo.FieldName.LogoFileName), .LogoFileData = DB.Bytes(Row, CLS_EstuderConfigurationInfo.FieldName.LogoFileData),
                .IsProxy = DB.Bool(Row, CLS_EstuderConfigurationInfo.FieldName.IsProxy), .ProxyServer = DB.Str(Row, CLS_EstuderConfigurationInfo.FieldName.ProxyServer),
                .ProxyPort = DB.Int(Row, CLS_EstuderConfigurationInfo.FieldName.ProxyPort), .ProxyDomain = DB.Str(Row, CLS_EstuderConfigurationInfo.FieldName.ProxyDomain),
                .ProxyLogin = DB.Str(Row, CLS_EstuderConfigurationInfo.FieldName.ProxyLogin), .ProxyPass = DB.Str(Row, CLS_EstuderConfigurationInfo.FieldName.ProxyPassword),
                .IsTraining = DB.Bool(Row, CLS_EstuderConfigurationInfo.FieldName.IsTraining),
                .LastProductionProjectId = DB.Int(Row, CLS_EstuderConfigurationInfo.FieldName.LastProductionProjectId),
                .OptionTypeId = DB.Int(Row, CLS_EstuderConfigurationInfo.FieldName.OptionTypeId), .UserName = DB.Str(Row, CLS_EstuderConfigurationInfo.FieldName.UserName),
                .CultureFormat = DB.Str(Row, CLS_EstuderConfigurationInfo.FieldName.CultureFormat), .BitacoraDays = DB.Int(Row, CLS_EstuderConfigurationInfo.FieldName.BitacoraDays),
                .BitacoraStorage = DB.Int(Row, CLS_EstuderConfigurationInfo.FieldName.BitacoraStorage)}
        End Function

        ''' <summary>The general configuration (the first row without a user name), or Nothing.</summary>
        Public Function GetConfig() As CLS_EstuderConfigurationInfo
            ' A row counts as general when UserName is NULL or empty; ISNULL folds both cases into
            ' ''. When several general rows exist, ORDER BY Id makes the one with the lowest Id
            ' win. When none exists, ToInfo's Nothing check makes the result Nothing.
            Return ToInfo(DB.FirstRow("SELECT " & Columns & " FROM CONFIG99 WHERE ISNULL(UserName, '') = '' ORDER BY Id", ConnectionString))
        End Function

        ''' <summary>The general configuration as the corporate DbMinetra holds it.</summary>
        Public Function GetConfigDbMinetra() As CLS_EstuderConfigurationInfo
            ' Same query as GetConfig, but it always runs against DB.CorpConnectionString() and
            ' ignores the ConnectionString property.
            Return ToInfo(DB.FirstRow("SELECT " & Columns & " FROM CONFIG99 WHERE ISNULL(UserName, '') = '' ORDER BY Id", DB.CorpConnectionString()))
        End Function

        ''' <summary>The user's own configuration; for an empty name, the general one.</summary>
        Public Function GetConfig(ByVal UserName As String) As CLS_EstuderConfigurationInfo
            ' Nothing or "" is sent to the general query instead of being matched as UserName =
            ' ''. That plain comparison would miss rows whose UserName is NULL.
            If String.IsNullOrEmpty(UserName) Then Return GetConfig()
            ' This is an exact match on the user name with no fallback. A user with no row of its
            ' own does not get the general row from this overload; the lowest Id wins among
            ' duplicates.
            Return ToInfo(DB.FirstRow("SELECT " & Columns & " FROM CONFIG99 WHERE UserName = @User ORDER BY Id", ConnectionString, DB.P("@User", UserName)))
        End Function

        Private Shared Function Parameters(ByVal Info As CLS_EstuderConfigurationInfo) As SqlParameter()
            Return {DB.P("@Nombre", Info.ClientName), DB.P("@Direccion", Info.ClientAddress), DB.P("@Empresa", Info.RazonSocial), DB.P("@NombreImg", Info.ImageName),
                    DB.P("@Imagen", If(Info.Image, New Byte() {})), DB.P("@SmtpServer", Info.SmtpServer), DB.P("@SmtpPort", Info.SmtpPort), DB.P("@SmtpLogin", Info.SmtpLogin),
                    DB.P("@SmtpPass", Info.SmtpPass), DB.P("@SmtpSSL", Info.SmtpSSL), DB.P("@AdminEmail", Info.AdministratorEmail), DB.P("@RespAvisos", Info.BackupNotification),
                    DB.P("@RespDias", Info.BackupNotificationDays), DB.P("@RespDirect", Info.BackupDirectory), DB.P("@BackupFrecuency", CInt(Info.BackupFrecuency)),
                    DB.P("@LogoFileName", Info.LogoFileName), DB.P("@LogoFileData", If(Info.LogoFileData, New Byte() {})), DB.P("@IsProxy", Info.IsProxy),
                    DB.P("@ProxyServer", Info.ProxyServer), DB.P("@ProxyPort", Info.ProxyPort), DB.P("@ProxyDomain", Info.ProxyDomain), DB.P("@ProxyLogin", Info.ProxyLogin),
                    DB.P("@ProxyPass", Info.ProxyPass), DB.P("@IsTraining", Info.IsTraining), DB.P("@LastProductionProjectId", Info.LastProductionProjectId),
                    DB.P("@OptionTypeId", Info.OptionTypeId), DB.P("@UserName", Info.UserName), DB.P("@CultureFormat", Info.CultureFormat),
                    DB.P("@BitacoraDays", Info.BitacoraDays), DB.P("@BitacoraStorage", Info.BitacoraStorage), DB.P("@Id", Info.Id)}
        End Function

        ''' <summary>
        ''' The new row's Id comes from the database identity. The value returned is the one written
        ''' back to Info.Id.
        ''' </summary>
        Public Function Insert(ByVal Info As CLS_EstuderConfigurationInfo) As Integer
            Dim Id As Integer = DB.InsertIdentity("INSERT INTO CONFIG99 (Nombre, Direccion, Empresa, NombreImg, Imagen, SmtpServer, SmtpPort, SmtpLogin, SmtpPass, SmtpSSL, AdminEmail, " &
                "RespAvisos, RespDias, RespDirect, BackupFrecuency, LogoFileName, LogoFileData, IsProxy, ProxyServer, ProxyPort, ProxyDomain, ProxyLogin, ProxyPass, IsTraining, " &
                "LastProductionProjectId, OptionTypeId, UserName, CultureFormat, BitacoraDays, BitacoraStorage) VALUES (@Nombre, @Direccion, @Empresa, @NombreImg, @Imagen, " &
                "@SmtpServer, @SmtpPort, @SmtpLogin, @SmtpPass, @SmtpSSL, @AdminEmail, @RespAvisos, @RespDias, @RespDirect, @BackupFrecuency, @LogoFileName, @LogoFileData, " &
                "@IsProxy, @ProxyServer, @ProxyPort, @ProxyDomain, @ProxyLogin, @ProxyPass, @IsTraining, @LastProductionProjectId, @OptionTypeId, @UserName, @CultureFormat, " &
                "@BitacoraDays, @BitacoraStorage)", ConnectionString, Parameters(Info))
            ' Writing the Id back lets a later Update on the same object target the row that was
            ' just created.
            Info.Id = Id
            Return Id
        End Function

        ''' <summary>
        ''' Every column of the row with Info.Id is rewritten, including both images and UserName. A
        ''' field left unset in Info therefore overwrites the stored value.
        ''' </summary>
        Public Function Update(ByVal Info As CLS_EstuderConfigurationInfo) As Integer
            DB.Exec("UPDATE CONFIG99 SET Nombre = @Nombre, Direccion = @Direccion, Empresa = @Empresa, NombreImg = @NombreImg, Imagen = @Imagen, SmtpServer = @SmtpServer, " &
                    "SmtpPort = @SmtpPort, SmtpLogin = @SmtpLogin, SmtpPass = @SmtpPass, SmtpSSL = @SmtpSSL, AdminEmail = @AdminEmail, RespAvisos = @RespAvisos, " &
                    "RespDias = @RespDias, RespDirect = @RespDirect, BackupFrecuency = @BackupFrecuency, LogoFileName = @LogoFileName, LogoFileData = @LogoFileData, " &
                    "IsProxy = @IsProxy, ProxyServer = @ProxyServer, ProxyPort = @ProxyPort, ProxyDomain = @ProxyDomain, ProxyLogin = @ProxyLogin, ProxyPass = @ProxyPass, " &
                    "IsTraining = @IsTraining, LastProductionProjectId = @LastProductionProjectId, OptionTypeId = @OptionTypeId, UserName = @UserName, " &
                    "CultureFormat = @CultureFormat, BitacoraDays = @BitacoraDays, BitacoraStorage = @BitacoraStorage WHERE Id = @Id", ConnectionString, Parameters(Info))
            ' The result is Info.Id, not a count of changed rows. An Id that matches no row is
            ' still returned unchanged.
            Return Info.Id
        End Function

        ''' <summary>The stored background image of the general configuration.</summary>
        Public Function GetImageData() As Byte()
            ' Only the Imagen column of the first general row is fetched, so the whole
            ' configuration does not have to be loaded. TryCast turns a missing row or a DBNull
            ' value into Nothing instead of throwing.
            Dim Data As Object = DB.Scalar("SELECT Imagen FROM CONFIG99 WHERE ISNULL(UserName, '') = '' ORDER BY Id", ConnectionString)
            Return TryCast(Data, Byte())
        End Function

        ''' <summary>The stored logo of the general configuration.</summary>
        Public Function GetLogoFileData() As Byte()
            ' Same pattern as GetImageData, applied to the logo column. The result is Nothing when
            ' there is no general row or no stored logo.
            Dim Data As Object = DB.Scalar("SELECT LogoFileData FROM CONFIG99 WHERE ISNULL(UserName, '') = '' ORDER BY Id", ConnectionString)
            Return TryCast(Data, Byte())
        End Function

        ''' <summary>Marks the project as a training copy of the production project given.</summary>
        Public Function UpdateTrainingProject(ByVal LastProductionProjectId As Integer) As Boolean
            ' There is no WHERE clause, so every CONFIG99 row, the general one and each user's, is
            ' marked as training. The result is True when at least one row changed and False on an
            ' empty table.
            Return DB.Exec("UPDATE CONFIG99 SET IsTraining = 1, LastProductionProjectId = @ProjectId", ConnectionString, DB.P("@ProjectId", LastProductionProjectId)) > 0
        End Function

        ''' <summary>The menu node the program opens with (0 for none).</summary>
        Public Function GetOptionType() As Integer
            ' Reads the start option of the lowest-Id general row.
            Dim Id As Object = DB.Scalar("SELECT OptionTypeId FROM CONFIG99 WHERE ISNULL(UserName, '') = '' ORDER BY Id", ConnectionString)
            ' A query that returns no row yields Nothing, which is mapped to 0, the "no start
            ' option" value.
            Return If(Id Is Nothing, 0, CInt(Id))
        End Function

        ''' <summary>Clears the start option, once its menu node is gone.</summary>
        Public Function UpdateOptionTypeId() As Integer
            ' This also has no WHERE clause, so the start option is cleared on every row. The
            ' return value is the number of rows changed.
            Return DB.Exec("UPDATE CONFIG99 SET OptionTypeId = 0", ConnectionString)
        End Function
    End Class
End Namespace
