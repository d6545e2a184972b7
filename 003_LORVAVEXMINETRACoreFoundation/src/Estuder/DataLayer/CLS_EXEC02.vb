Imports System.Data.SqlClient
Imports LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer
Imports LORVAVEX.MINETRA.CoreFoundation.Estuder.EntityObjects

Namespace Estuder.DataLayer
    ''' <summary>
    ''' The menu option types (table EXEC02): each type names the program that runs its options and
    ''' the icon they show.
    ''' </summary>
    Public Class CLS_EXEC02
        ''' <summary>
        ''' Backing value for ConnectionString. Nothing or an empty string means the default Estuder
        ''' connection is used.
        ''' </summary>
        Private _ConnectionString As String

        Public Sub New()
        End Sub

        ''' <summary>
        ''' Lets a caller point this instance at another database. Passing an empty string keeps the
        ''' default fallback.
        ''' </summary>
        Public Sub New(ByVal ConnectionString As String)
            _ConnectionString = ConnectionString
        End Sub

        Public Property ConnectionString As String
            Get
                Return If(String.IsNullOrEmpty(_ConnectionString), DB.EstuderConnectionString(), _ConnectionString)
            End Get
            Set(ByVal value As String)
                _ConnectionString = value
            End Set
        End Property

        ''' <summary>
        ''' Maps tipo02 to OptionType, ruta02 to Path and icon02 to Icon. A Nothing row gives
        ''' Nothing.
        ''' </summary>
        Private Shared Function ToInfo(ByVal Row As DataRow) As CLS_OptionTypeInfo
            If Row Is Nothing Then Return Nothing
            Return New CLS_OptionTypeInfo() With {.Id = DB.Int(Row, CLS_OptionTypeInfo.FieldName.Id), .OptionType = DB.Str(Row, CLS_OptionTypeInfo.FieldName.Name),
                                                  .Path = DB.Str(Row, CLS_OptionTypeInfo.FieldName.Path), .Icon = DB.Str(Row, CLS_OptionTypeInfo.FieldName.IconPath)}
        End Function

        Public Function GetEntityObject(ByVal Id As Integer) As CLS_OptionTypeInfo
            Return ToInfo(DB.FirstRow("SELECT Id, tipo02, ruta02, icon02 FROM EXEC02 WHERE Id = @Id", ConnectionString, DB.P("@Id", Id)))
        End Function

        Public Function GetEntityObject(ByVal OptionType As String) As CLS_OptionTypeInfo
            ' The name is matched exactly and not trimmed, unlike in FindBy. If several types
            ' share the name, ORDER BY Id makes the lowest Id win.
            Return ToInfo(DB.FirstRow("SELECT Id, tipo02, ruta02, icon02 FROM EXEC02 WHERE tipo02 = @Type ORDER BY Id", ConnectionString, DB.P("@Type", OptionType)))
        End Function

        ''' <summary>The id of the option type with this name, or 0.</summary>
        Public Function GetId(ByVal OptionType As String) As Integer
            ' Returns the lowest Id among types with this name. It returns 0 when none matches, so
            ' 0 must never be used as a real Id.
            Dim Id As Object = DB.Scalar("SELECT Id FROM EXEC02 WHERE tipo02 = @Type ORDER BY Id", ConnectionString, DB.P("@Type", OptionType))
            Return If(Id Is Nothing, 0, CInt(Id))
        End Function

        Public Function GetOptionTypeTable() As DataTable
            ' Sorted by name rather than by Id, for lists shown to the user.
            Return DB.Table("SELECT Id, tipo02, ruta02, icon02 FROM EXEC02 ORDER BY tipo02", ConnectionString)
        End Function

        Public Function Insert(ByVal Info As CLS_OptionTypeInfo) As Integer
            ' Returns the new identity value. Info.Id is not updated, so the caller must keep the
            ' returned value.
            Return DB.InsertIdentity("INSERT INTO EXEC02 (tipo02, ruta02, icon02) VALUES (@Type, @Path, @Icon)", ConnectionString,
                                     DB.P("@Type", Info.OptionType), DB.P("@Path", Info.Path), DB.P("@Icon", Info.Icon))
        End Function

        Public Function Update(ByVal Info As CLS_OptionTypeInfo) As Integer
            DB.Exec("UPDATE EXEC02 SET tipo02 = @Type, ruta02 = @Path, icon02 = @Icon WHERE Id = @Id", ConnectionString,
                    DB.P("@Type", Info.OptionType), DB.P("@Path", Info.Path), DB.P("@Icon", Info.Icon), DB.P("@Id", Info.Id))
            ' Returns Info.Id whether or not a row matched it.
            Return Info.Id
        End Function

        ''' <summary>The option types matching the id and the texts given (empty ones match all).</summary>
        Public Function FindBy(ByVal Info As CLS_OptionTypeInfo) As List(Of CLS_OptionTypeInfo)
            ' Starting from 1 = 1 lets each filter be appended with AND. An Id of 0 or less and
            ' empty texts add no filter, so an empty Info returns every type. For example, Id 0
            ' with OptionType "Excel" runs "… WHERE 1 = 1 AND tipo02 = @Type ORDER BY Id".
            Dim SQL As String = "SELECT Id, tipo02, ruta02, icon02 FROM EXEC02 WHERE 1 = 1"
            Dim Parameters As New List(Of SqlParameter)
            If Info.Id > 0 Then SQL &= " AND Id = @Id" : Parameters.Add(DB.P("@Id", Info.Id))
            ' Only the type name is trimmed before matching; Path and Icon are compared exactly as
            ' given.
            If Not String.IsNullOrEmpty(Info.OptionType) Then SQL &= " AND tipo02 = @Type" : Parameters.Add(DB.P("@Type", Info.OptionType.Trim()))
            If Not String.IsNullOrEmpty(Info.Path) Then SQL &= " AND ruta02 = @Path" : Parameters.Add(DB.P("@Path", Info.Path))
            If Not String.IsNullOrEmpty(Info.Icon) Then SQL &= " AND icon02 = @Icon" : Parameters.Add(DB.P("@Icon", Info.Icon))
            Dim Result As New List(Of CLS_OptionTypeInfo)
            For Each Row As DataRow In DB.Table(SQL & " ORDER BY Id", ConnectionString, Parameters.ToArray()).Rows
                Result.Add(ToInfo(Row))
            Next
            Return Result
        End Function
    End Class
End Namespace
