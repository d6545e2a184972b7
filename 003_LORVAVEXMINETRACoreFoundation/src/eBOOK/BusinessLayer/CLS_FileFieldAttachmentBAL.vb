' Manages attachments tied to a single field of a book row, keyed by BookId, SectionType, RowId
' and FieldName, with all database work delegated to one DAO. Whether an attachment already exists
' is judged by GetFileName returning a non-empty name, which chooses Insert or Update in both Save
' and UploadFile. UploadFile checks the key, treats an empty path as a delete, reads the file into
' a new info object, validates it and saves it. The validation methods throw on the first bad
' value instead of returning False. Errors are logged and rethrown as a new Exception carrying the
' formatted message.
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.DataLayer
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects
Imports LORVAVEX.EVRERA
Imports LORVAVEX.EVRERA.BusinessLayer

Namespace eBook.BusinessLayer
Public Class CLS_FileFieldAttachmentBAL

    ''' <summary>
    ''' The one DAO that every method uses; ConnectionString reads and writes its connection string.
    ''' </summary>
    Private _daoFieldAttachment As New CLS_FileFieldAttachmentDAO

    Public Property ConnectionString As String
        Get
            Return _daoFieldAttachment.ConnectionString
        End Get
        Set(value As String)
            _daoFieldAttachment.ConnectionString = value
        End Set
    End Property
    Public Function GetFileName(BookId As Integer, SectionType As String, RowId As Integer, FieldName As String) As String
        Return _daoFieldAttachment.GetFileName(BookId, SectionType, RowId, FieldName)
    End Function

    Public Function GetFileData(BookId As Integer, SectionType As String, RowId As Integer, FieldName As String) As Byte()
        Return _daoFieldAttachment.GetFileData(BookId, SectionType, RowId, FieldName)
    End Function

    ''' <summary>
    ''' Validation throws on bad input, so only complete records reach Insert or Update. An insert
    ''' returns the DAO's result, while an update returns the entity's own Id.
    ''' </summary>
    Public Function Save(FileFieldInfo As CLS_FileFieldAttachInfo) As Integer
        Try
            If FileConfigurationIsValid(FileFieldInfo) Then
                'insert
                If String.IsNullOrEmpty(GetFileName(FileFieldInfo.BookId, FileFieldInfo.SectionType, FileFieldInfo.RowId, FileFieldInfo.FieldName)) Then
                    Return _daoFieldAttachment.Insert(FileFieldInfo)
                Else
                    'Update
                    _daoFieldAttachment.Update(FileFieldInfo)
                    Return FileFieldInfo.Id
                End If
            End If
        Catch ex As Exception
            Dim msg As String = String.Format(mb.a(-2026271782), ex.Message)
            Console.WriteLine(msg)
            Throw New Exception(msg)
        End Try

    End Function

    ''' <summary>
    ''' Checks run in a fixed order, and the first failure throws, so the message names only the
    ''' first bad value. For example, BookId 5 with an empty ContentType throws at the ContentType
    ''' check even if FieldName is also empty. True is the only value returned.
    ''' </summary>
    Public Function FileConfigurationIsValid(FileFieldInfo As CLS_FileFieldAttachInfo) As Boolean

        If FileFieldInfo Is Nothing Then
            Throw New Exception(mb.a(-2026271761))
        End If

        If FileFieldInfo.BookId <= 0 Then
            Throw New Exception(mb.a(-2026271946))
        End If

        If String.IsNullOrEmpty(FileFieldInfo.ContentType) Then
            Throw New Exception(mb.a(-2026271888))
        End If

        If String.IsNullOrEmpty(FileFieldInfo.FieldName) Then
            Throw New Exception(mb.a(-2026272087))
        End If

        If FileFieldInfo.FileData Is Nothing OrElse FileFieldInfo.FileData.Length <= 0 Then
            Throw New Exception(mb.a(-2026272233))
        End If

        If String.IsNullOrEmpty(FileFieldInfo.FileName) Then
            Throw New Exception(mb.a(-2026272167))
        End If

        ' FileSize is checked on its own and is never compared with the FileData length.
        If FileFieldInfo.FileSize <= 0 Then
            Throw New Exception(mb.a(-2026272149))
        End If

        If FileFieldInfo.RowId <= 0 Then
            Throw New Exception(mb.a(-2026272323))
        End If

        If String.IsNullOrEmpty(FileFieldInfo.SectionType) Then
            Throw New Exception(mb.a(-2026272278))
        End If

        If String.IsNullOrEmpty(FileFieldInfo.UserInitials) Then
            Throw New Exception(mb.a(-2026272470))
        End If

        Return True

    End Function

    Public Function DeleteFile(BookId As Integer, SectionType As String, RowId As Integer, FieldName As String) As Integer
        Return _daoFieldAttachment.Delete(BookId, SectionType, RowId, FieldName)
    End Function

    Public Function DeleteFile(AttachmentId As Integer) As Integer
        Return _daoFieldAttachment.Delete(AttachmentId)
    End Function

    ''' <summary>
    ''' Returns True after a delete or a save. A path that does not exist or has no extension skips
    ''' both and ends the function without a Return, so the Boolean default False comes back.
    ''' </summary>
    Public Function UploadFile(BookId As Integer, SectionType As String, RowId As Integer, FieldName As String, UserInitials As String, FileFullName As String) As Boolean
        Try

            If FieldConfigurationIsValid(BookId, SectionType, RowId, FieldName) Then

                ' An empty path removes the field's attachment instead of uploading.
                If String.IsNullOrEmpty(FileFullName) Then
                    _daoFieldAttachment.Delete(BookId, SectionType, RowId, FieldName)
                    Return True
                End If
                'Getting file
                If IO.File.Exists(FileFullName) AndAlso IO.Path.HasExtension(FileFullName) Then

                    Dim FileInfo As New IO.FileInfo(FileFullName)

                    If FileInfo.Exists Then

                        'verifyng if exists or not
                        Dim exists As String = Me.GetFileName(BookId, SectionType, RowId, FieldName)
                        Dim fieldInfo As CLS_FileFieldAttachInfo
                        'setting with new data

                        Dim fileBytes As Byte() = CLS_FileAccess.GetFileAsByteArray(FileInfo.FullName)

                        ' FileSize comes from the bytes actually read. UploadDate is the local
                        ' time from Now.
                        fieldInfo = New CLS_FileFieldAttachInfo With {.BookId = BookId,
                            .ContentType = FileInfo.Extension,
                            .FieldName = FieldName,
                            .FileData = fileBytes,
                            .FileName = FileInfo.Name,
                            .FileSize = fileBytes.Length,
                            .RowId = RowId,
                            .SectionType = SectionType,
                            .UploadDate = Now,
                            .UserInitials = UserInitials}

                        ' The key fields, extension and name are already known to be set here. The
                        ' checks that can still throw are an empty UserInitials and a zero-byte
                        ' file.
                        If FileConfigurationIsValid(fieldInfo) Then
                            'saving
                            If String.IsNullOrEmpty(exists) Then
                                _daoFieldAttachment.Insert(fieldInfo)
                            Else
                                _daoFieldAttachment.Update(fieldInfo)
                            End If
                        End If

                        Return True
                    End If
                End If
            End If
        Catch ex As Exception
            Dim msg As String = String.Format(mb.a(-2026272414), ex.Message)
            Console.WriteLine(msg)
            Throw New Exception(msg)
        End Try
    End Function

    ''' <summary>
    ''' Validates only the four key parts before any file access, so the delete path also needs a
    ''' valid key.
    ''' </summary>
    Public Function FieldConfigurationIsValid(BookId As Integer, SectionType As String, RowId As Integer, FieldName As String) As Boolean

        If BookId <= 0 Then
            Throw New Exception(mb.a(-2026272581))
        End If

        If String.IsNullOrEmpty(SectionType) Then
            Throw New Exception(mb.a(-2026272518))
        End If

        If RowId <= 0 Then
            Throw New Exception(mb.a(-2026272679))
        End If

        If String.IsNullOrEmpty(FieldName) Then
            Throw New Exception(mb.a(-2026244203))
        End If

        Return True

    End Function

End Class
End Namespace
