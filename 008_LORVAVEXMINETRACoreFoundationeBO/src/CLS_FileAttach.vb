Imports System.Data.SqlClient
Imports LORVAVEX.EVRERA.DataAccess
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects


    ''' <summary>
    ''' Files attached to a document (table FileAttach): each row names the program section and the
    ''' document it belongs to and holds the file itself.
    ''' </summary>
    Public Class CLS_FileAttach

        ''' <summary>
        ''' Reads and writes file attachments through shared CLS_EntityTable maps. CLS_FileAttach
        ''' keeps files attached to a document, found by ProgramSec and IdSec or by Id.
        ''' CLS_FileFieldAttachmentDAO keeps files attached to one field, found by book, section,
        ''' row and field name. Each instance takes the system connection string from the global
        ''' configuration when it is set; otherwise ConnectionString must be assigned before any
        ''' call. List reads can drop the file bytes through WithoutData, and CLS_FileAttach's
        ''' Insert and Update recompute FileSize from FileData.
        ''' </summary>
        Friend Shared ReadOnly Map As New CLS_EntityTable(Of CLS_FileAttachInfo)("FileAttach")

        ''' <summary>
        ''' When CONFIG is Nothing, ConnectionString stays Nothing until the caller sets it.
        ''' </summary>
        Public Sub New()
            If LORVAVEX.EVRERA.GLOBAL.CONFIG IsNot Nothing Then ConnectionString = LORVAVEX.EVRERA.GLOBAL.CONFIG.SystemConnectionString
        End Sub

        Public Property ConnectionString As String

        ''' <summary>
        ''' Returns the same list it was given, with FileData set to Nothing on each item unless
        ''' IncludeFileData is True.
        ''' </summary>
        Private Shared Function WithoutData(ByVal l As List(Of CLS_FileAttachInfo), ByVal IncludeFileData As Boolean) As List(Of CLS_FileAttachInfo)
            If Not IncludeFileData Then l.ForEach(Sub(f) f.FileData = Nothing)
            Return l
        End Function

        ''' <summary>The first attachment of the document (the last one when LastRecord), or Nothing.</summary>
        Public Function GetFileAttach(ByVal ProgramSec As String, ByVal SectionId As Integer, ByVal IncludeFileData As Boolean, Optional ByVal LastRecord As Boolean = False) As CLS_FileAttachInfo
            ' The filter has no ORDER BY, so which match counts as first or last follows the order
            ' SelectWhere returns.
            Dim l = WithoutData(Map.SelectWhere(ConnectionString, "ProgramSec = @p AND IdSec = @s", New SqlParameter("@p", ProgramSec), New SqlParameter("@s", SectionId)), IncludeFileData)
            If l.Count = 0 Then Return Nothing
            ' With three matches, LastRecord True returns l(2) and False returns l(0).
            Return If(LastRecord, l(l.Count - 1), l(0))
        End Function

        Public Function GetFileAttach(ByVal Id As Integer, ByVal IncludeFileData As Boolean) As CLS_FileAttachInfo
            Dim f As CLS_FileAttachInfo = Map.GetByKey(ConnectionString, Id)
            ' The bytes are cleared only after the read, so the stored file is still fetched with
            ' the row.
            If f IsNot Nothing AndAlso Not IncludeFileData Then f.FileData = Nothing
            Return f
        End Function

        ''' <summary>
        ''' Returns Nothing both for an unknown Id and for a row that holds no file.
        ''' </summary>
        Public Function GetFileData(ByVal Id As Integer) As Byte()
            Dim f As CLS_FileAttachInfo = Map.GetByKey(ConnectionString, Id)
            Return If(f Is Nothing, Nothing, f.FileData)
        End Function

        ''' <summary>The file of the document's attachment: its last one when LastRecord, else its first.</summary>
        Public Function GetFileData(ByVal ProgramSec As String, ByVal IdSec As Integer, ByVal LastRecord As Boolean) As Byte()
            ' Passes True for IncludeFileData because the bytes are the whole result here.
            Dim f As CLS_FileAttachInfo = GetFileAttach(ProgramSec, IdSec, True, LastRecord)
            Return If(f Is Nothing, Nothing, f.FileData)
        End Function

        ''' <summary>Stores the attachment; its size is the length of its file. Returns the new Id.</summary>
        Public Function Insert(ByVal FileAttachInfo As CLS_FileAttachInfo) As Integer
            ' FileSize is set only when FileData is present; a 2048-byte array gives FileSize
            ' 2048, while Nothing leaves the caller's FileSize as given.
            If FileAttachInfo.FileData IsNot Nothing Then FileAttachInfo.FileSize = FileAttachInfo.FileData.Length
            Return Map.Insert(ConnectionString, FileAttachInfo)
        End Function

        Public Function Update(ByVal FileAttachInfo As CLS_FileAttachInfo) As Integer
            ' Same size rule as Insert, applied before the row is written.
            If FileAttachInfo.FileData IsNot Nothing Then FileAttachInfo.FileSize = FileAttachInfo.FileData.Length
            Return Map.Update(ConnectionString, FileAttachInfo)
        End Function

        Public Function Delete(ByVal Id As Integer) As Integer
            Return Map.Delete(ConnectionString, Id)
        End Function

        ''' <summary>Every attachment without its file.</summary>
        Public Function GetSimpleHelpTable() As DataTable
            ' Selects the columns by name, leaving FileData out, and orders by Id.
            Return SqlHelper.ExecuteDatatable("SELECT Id, FileName, FileSize, AttachDate, ContentType, ProgramSec, IdSec FROM FileAttach ORDER BY Id", ConnectionString)
        End Function

        Public Function FindBy(ByVal FileAttach As CLS_FileAttachInfo, ByVal IncludeFile As Boolean) As List(Of CLS_FileAttachInfo)
            Return WithoutData(Map.FindBy(ConnectionString, FileAttach), IncludeFile)
        End Function

        Public Function SimpleHelpFindBy(ByVal FileAttach As CLS_FileAttachInfo) As List(Of CLS_FileAttachInfo)
            ' Same as FindBy with IncludeFile False, so the file bytes are cleared on every
            ' result.
            Return FindBy(FileAttach, False)
        End Function

        ''' <summary>Replaces the report file kept in dbEf_TempCrystal under that Id; returns the rows changed.</summary>
        Public Function UpdatedbEf_TempCrystal(ByVal IdEf_TempCrystal As Integer, ByVal FileData() As Byte) As Integer
            ' A Nothing array is sent as DBNull, setting the column to NULL. The parameter type is
            ' fixed as VarBinary, so a null value needs no type inferred. Returns 0 when no row
            ' has that Id.
            Return SqlHelper.ExecuteNonQuery("UPDATE dbEf_TempCrystal SET FileData = @d WHERE Id = @id", ConnectionString,
                                             New SqlParameter("@d", SqlDbType.VarBinary) With {.Value = If(FileData, CType(DBNull.Value, Object))}, New SqlParameter("@id", IdEf_TempCrystal))
        End Function

    End Class

    ''' <summary>
    ''' Files attached to one field of one row of a book (table FileFieldAttach), keyed by book,
    ''' section, row and field.
    ''' </summary>
    Public Class CLS_FileFieldAttachmentDAO

        Friend Shared ReadOnly Map As New CLS_EntityTable(Of CLS_FileFieldAttachInfo)("FileFieldAttach")

        Public Sub New()
            If LORVAVEX.EVRERA.GLOBAL.CONFIG IsNot Nothing Then ConnectionString = LORVAVEX.EVRERA.GLOBAL.CONFIG.SystemConnectionString
        End Sub

        Public Property ConnectionString As String

        ''' <summary>
        ''' The same four-column filter is used by GetAttachment and by the keyed Delete, so both
        ''' match the same rows.
        ''' </summary>
        Private Const KeyFilter As String = "BookId = @b AND SectionType = @s AND RowId = @r AND FieldName = @f"

        ''' <summary>
        ''' A Nothing section or field name is sent as an empty string, so the filter compares with
        ''' '' rather than with NULL.
        ''' </summary>
        Private Shared Function KeyParameters(ByVal BookId As Integer, ByVal SectionType As String, ByVal RowId As Integer, ByVal FieldName As String) As SqlParameter()
            Return New SqlParameter() {New SqlParameter("@b", BookId), New SqlParameter("@s", If(SectionType, String.Empty)),
                                       New SqlParameter("@r", RowId), New SqlParameter("@f", If(FieldName, String.Empty))}
        End Function

        Private Function GetAttachment(ByVal BookId As Integer, ByVal SectionType As String, ByVal RowId As Integer, ByVal FieldName As String) As CLS_FileFieldAttachInfo
            Dim l = Map.SelectWhere(ConnectionString, KeyFilter, KeyParameters(BookId, SectionType, RowId, FieldName))
            ' When several rows share the key, only the first one SelectWhere returns is used.
            Return If(l.Count > 0, l(0), Nothing)
        End Function

        ''' <summary>The name of the field's file, empty when it has none.</summary>
        Public Function GetFileName(ByVal BookId As Integer, ByVal SectionType As String, ByVal RowId As Integer, ByVal FieldName As String) As String
            Dim a = GetAttachment(BookId, SectionType, RowId, FieldName)
            Return If(a Is Nothing, String.Empty, a.FileName)
        End Function

        Public Function GetFileData(ByVal BookId As Integer, ByVal SectionType As String, ByVal RowId As Integer, ByVal FieldName As String) As Byte()
            Dim a = GetAttachment(BookId, SectionType, RowId, FieldName)
            Return If(a Is Nothing, Nothing, a.FileData)
        End Function

        Public Function Insert(ByVal Info As CLS_FileFieldAttachInfo) As Integer
            Return Map.Insert(ConnectionString, Info)
        End Function

        ''' <summary>Replaces the file of the field that Info names (by book, section, row and field).</summary>
        Public Function Update(ByVal Info As CLS_FileFieldAttachInfo) As Integer
            ' Finds the stored row by the four key fields and copies its Id into Info, overwriting
            ' any Id the caller set. Returns 0 without writing when no row matches.
            Dim stored = GetAttachment(Info.BookId, Info.SectionType, Info.RowId, Info.FieldName)
            If stored Is Nothing Then Return 0
            Info.Id = stored.Id
            Return Map.Update(ConnectionString, Info)
        End Function

        Public Function Delete(ByVal BookId As Integer, ByVal SectionType As String, ByVal RowId As Integer, ByVal FieldName As String) As Integer
            ' Deletes every row matching the key and returns how many were removed.
            Return SqlHelper.ExecuteNonQuery("DELETE FROM FileFieldAttach WHERE " & KeyFilter, ConnectionString, KeyParameters(BookId, SectionType, RowId, FieldName))
        End Function

        Public Function Delete(ByVal Id As Integer) As Integer
            Return Map.Delete(ConnectionString, Id)
        End Function

    End Class

