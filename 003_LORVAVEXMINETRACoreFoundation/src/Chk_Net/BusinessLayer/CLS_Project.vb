Imports LORVAVEX.EVRERA.BusinessLayer
Imports LORVAVEX.MINETRA.CoreFoundation.CHK_NET.EntityObjects
Imports LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer

Namespace Chk_Net.BusinessLayer
    ''' <summary>
    ''' A project as the corporate DbMinetra registers it: its record, with the database passwords
    ''' stored encrypted (CLS_Encryption), and the connection strings built from it.
    ''' </summary>
    Public Class CLS_Project

        ''' <summary>The project of a PROJECTS row, with its passwords decrypted.</summary>
        Public Function GetEntityObjectDecrypt(ByVal Row As DataRow) As CLS_ProjectInfo
            Return New CLS_ProjectInfo() With {
                .Id = DB.Int(Row, CLS_ProjectInfo.FieldName.Id), .CreationDate = If(IsDBNull(Row(CLS_ProjectInfo.FieldName.CreationDate)), New Date(1900, 1, 1), DB.Dat(Row, CLS_ProjectInfo.FieldName.CreationDate)),
                .ProjectKey = DB.Str(Row, CLS_ProjectInfo.FieldName.ProjectKey), .ProjectCode = DB.Str(Row, CLS_ProjectInfo.FieldName.ProjectCode),
                .ProjectName = DB.Str(Row, CLS_ProjectInfo.FieldName.ProjectName),
                .EbookServer = DB.Str(Row, CLS_ProjectInfo.FieldName.EbookServer), .EbookDatabase = DB.Str(Row, CLS_ProjectInfo.FieldName.EbookDatabase),
                .EbookUser = DB.Str(Row, CLS_ProjectInfo.FieldName.EbookUser), .EbookPassword = Decrypt(DB.Str(Row, CLS_ProjectInfo.FieldName.EbookPassword)),
                .EstuderServer = DB.Str(Row, CLS_ProjectInfo.FieldName.ConfigServer), .EstuderDatabase = DB.Str(Row, CLS_ProjectInfo.FieldName.ConfigDatabase),
                .EstuderUser = DB.Str(Row, CLS_ProjectInfo.FieldName.ConfigUser), .EstuderPassword = Decrypt(DB.Str(Row, CLS_ProjectInfo.FieldName.ConfigPassword)),
                .PasswordServer = DB.Str(Row, CLS_ProjectInfo.FieldName.PasswordServer), .PasswordDatabase = DB.Str(Row, CLS_ProjectInfo.FieldName.PasswordDatabase),
                .PasswordUser = DB.Str(Row, CLS_ProjectInfo.FieldName.PasswordUser), .PasswordPassword = Decrypt(DB.Str(Row, CLS_ProjectInfo.FieldName.PasswordPassword)),
                .MinetraServer = DB.Str(Row, CLS_ProjectInfo.FieldName.MinetraServer), .MinetraUser = DB.Str(Row, CLS_ProjectInfo.FieldName.MinetraUser),
                .MinetraPassword = Decrypt(DB.Str(Row, CLS_ProjectInfo.FieldName.MinetraPassword)), .RalriRabase = DB.Str(Row, CLS_ProjectInfo.FieldName.RalriRabase),
                .LicenseObjectId = DB.Str(Row, CLS_ProjectInfo.FieldName.LicenseObjectId), .LicenseSerial = DB.Str(Row, CLS_ProjectInfo.FieldName.LicenseSerial),
                .Consecutivo = DB.Int(Row, CLS_ProjectInfo.FieldName.Consecutivo), .Exe_Version = DB.Str(Row, CLS_ProjectInfo.FieldName.ExeVersion)}
        End Function

        Private Shared Function Decrypt(ByVal Value As String) As String
            If String.IsNullOrEmpty(Value) Then Return String.Empty
            Return CLS_Encryption.AES256_Decrypt(Value)
        End Function

        ''' <summary>
        ''' The project's configuration, from which its connection strings are read: the server
        ''' and login of its System/Estuder database, and the names of its three databases.
        ''' </summary>
        Public Function GetConnectionStringsObject(ByVal Project As CLS_ProjectInfo) As CLS_Config99
            Return New CLS_Config99(Project.ProjectName) With {
                .ProjectCode = Project.ProjectCode, .LicenseSerial = Project.LicenseSerial, .Server = Project.EstuderServer, .Username = Project.EstuderUser,
                .Password = Project.EstuderPassword, .DbPass = Project.PasswordDatabase, .DbSystem = Project.EbookDatabase, .DbEstuder = Project.EstuderDatabase}
        End Function
    End Class
End Namespace
