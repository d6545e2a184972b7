Imports LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer
Imports LORVAVEX.MINETRA.CoreFoundation.DORVOVIK.EntityObjects

Namespace DORVOVIK.DataLayer
    ''' <summary>
    ''' The permissions each system defines (table PERMISOS of the Passwords database): an index
    ''' within the system, its description, and whether users get it by default.
    ''' </summary>
    Public Class CLS_Permission
        Private _ConnectionString As String

        Public Property ConnectionString As String
            Get
                ' As in the other data classes, an empty or unset value falls back to the
                ' Passwords connection on each access.
                Return If(String.IsNullOrEmpty(_ConnectionString), DB.PassConnectionString(), _ConnectionString)
            End Get
            Set(ByVal value As String)
                _ConnectionString = value
            End Set
        End Property

        Private Shared Function ToInfo(ByVal Row As DataRow) As CLS_PermissionInfo
            If Row Is Nothing Then Return Nothing
            ' USRDEFAULT is not read, so the info object carries no default flag;
            ' CreateSystemPermission writes that flag separately.
            Return New CLS_PermissionInfo() With {.Id = DB.Int(Row, CLS_PermissionInfo.FieldName.Id), .Index = DB.Int(Row, CLS_PermissionInfo.FieldName.Index),
                                                  .Description = DB.Str(Row, CLS_PermissionInfo.FieldName.Description), .SystemId = DB.Int(Row, CLS_PermissionInfo.FieldName.SystemId)}
        End Function

        Public Function GetEntityObject(ByVal Id As Integer) As CLS_PermissionInfo
            ' This returns Nothing when no permission has the id.
            Return ToInfo(DB.FirstRow("SELECT ID, PERMISO, DESPERMIT, CVESIST FROM PERMISOS WHERE ID = @Id", ConnectionString, DB.P("@Id", Id)))
        End Function

        Public Function GetEntityObject(ByVal SystemId As Integer, ByVal Index As Integer) As CLS_PermissionInfo
            ' CreateSystemPermission relies on the system and index pair to decide between
            ' inserting and updating. Two rows with the same pair would leave only the first
            ' reachable.
            Return ToInfo(DB.FirstRow("SELECT ID, PERMISO, DESPERMIT, CVESIST FROM PERMISOS WHERE CVESIST = @System AND PERMISO = @Index", ConnectionString,
                                      DB.P("@System", SystemId), DB.P("@Index", Index)))
        End Function

        Public Function Insert(ByVal Info As CLS_PermissionInfo) As Integer
            ' New permissions are always inserted with USRDEFAULT 0. The new identity is written
            ' back into Info, so the caller's object gains its id.
            Dim Id As Integer = DB.InsertIdentity("INSERT INTO PERMISOS (PERMISO, DESPERMIT, CVESIST, USRDEFAULT) VALUES (@Index, @Desc, @System, 0)", ConnectionString,
                                                  DB.P("@Index", Info.Index), DB.P("@Desc", Info.Description), DB.P("@System", Info.SystemId))
            Info.Id = Id
            Return Id
        End Function

        Public Function Update(ByVal Info As CLS_PermissionInfo) As Integer
            ' This returns Info.Id whether or not any row matched, and it leaves USRDEFAULT as
            ' stored.
            DB.Exec("UPDATE PERMISOS SET PERMISO = @Index, DESPERMIT = @Desc, CVESIST = @System WHERE ID = @Id", ConnectionString,
                    DB.P("@Index", Info.Index), DB.P("@Desc", Info.Description), DB.P("@System", Info.SystemId), DB.P("@Id", Info.Id))
            Return Info.Id
        End Function

        ''' <summary>
        ''' Defines the system's permission with this index (or updates its description and default
        ''' when it exists); returns its id.
        ''' </summary>
        Public Function CreateSystemPermission(ByVal SystemId As Integer, ByVal Index As Integer, ByVal Description As String, ByVal UserDefault As Boolean) As Integer
            ' On an existing permission only the description changes, because the system and index
            ' already match. The default flag is set afterwards in both branches, since neither
            ' Insert nor Update writes it. The steps run as separate statements with no
            ' transaction.
            Dim Current As CLS_PermissionInfo = GetEntityObject(SystemId, Index)
            If Current Is Nothing Then
                Current = New CLS_PermissionInfo() With {.SystemId = SystemId, .Index = Index, .Description = Description}
                Insert(Current)
            Else
                Current.Description = Description
                Update(Current)
            End If
            DB.Exec("UPDATE PERMISOS SET USRDEFAULT = @Default WHERE ID = @Id", ConnectionString, DB.P("@Default", UserDefault), DB.P("@Id", Current.Id))
            Return Current.Id
        End Function
    End Class
End Namespace
