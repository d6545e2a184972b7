' Passes file-attachment lookups, saves and deletes through to one data-layer object held in _dao.
' Its ConnectionString property reads and writes that object's connection string, so every call
' here uses the same connection. Save picks update or insert from the entity's Id.
' DownloadFileData writes an attachment to a local folder, fetching the bytes by ProgramSec and
' IdSec when the local copy is missing or its length differs from FileSize. UploadFileData reads a
' local file into the entity and hands it to Save; failures are written to the console and
' rethrown.
Imports LORVAVEX.MINETRA.CoreFoundation.eBOOK.DataLayer
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects
Imports LORVAVEX.EVRERA.BusinessLayer
Imports LORVAVEX.EVRERA


Namespace eBook.BusinessLayer
Public Class CLS_FileAttach

    ''' <summary>
    ''' The single data-layer instance that every method of this class delegates to.
    ''' </summary>
    Private _dao As New DataLayer.CLS_FileAttach

    Public Property ConnectionString As String
        Get
            Return _dao.ConnectionString
        End Get
        Set(value As String)
            _dao.ConnectionString = value
        End Set
    End Property
    ''' <summary>
    ''' The three GetFileAttach overloads look up by section key, by section key with the LastRecord
    ''' flag, or by Id, and each forwards its arguments unchanged.
    ''' </summary>
    Public Function GetFileAttach(ProgramSec As String, SectionId As Integer, IncludeFileData As Boolean) As CLS_FileAttachInfo
        Return _dao.GetFileAttach(ProgramSec, SectionId, IncludeFileData)
    End Function

    Public Function GetFileAttach(ProgramSec As String, SectionId As Integer, IncludeFileData As Boolean, LastRecord As Boolean) As CLS_FileAttachInfo
        Return _dao.GetFileAttach(ProgramSec, SectionId, IncludeFileData, LastRecord)
    End Function

    Public Function GetFileAttach(Id As Integer, IncludeFileData As Boolean) As CLS_FileAttachInfo
        Return _dao.GetFileAttach(Id, IncludeFileData)
    End Function
    Public Function GetFileData(Id As Integer) As Byte()
        Return _dao.GetFileData(Id)
    End Function

    ''' <summary>
    ''' Looks up by program section and section id, always passing True as the third data-layer
    ''' argument.
    ''' </summary>
    Public Function GetFileData(ProgramSec As String, IdSec As Integer) As Byte()
        Return _dao.GetFileData(ProgramSec, IdSec, True)
    End Function

    ''' <summary>
    ''' An Id above zero marks an existing row, which is updated and keeps its own Id; zero or below
    ''' inserts. For example, Id 15 calls Update and returns 15, while Id 0 returns whatever Insert
    ''' returns.
    ''' </summary>
    Public Function Save(FileAttachInfo As CLS_FileAttachInfo) As Integer
        Try
            With FileAttachInfo
                If .Id > 0 Then
                    _dao.Update(FileAttachInfo)
                    Return .Id
                Else
                    Return _dao.Insert(FileAttachInfo)
                End If
            End With
        Catch ex As Exception
            Console.WriteLine(String.Format(mb.a(-2026271604), ex.Message))
            Throw ex
        End Try
    End Function

    Public Sub Delete(Id As Integer)
        _dao.Delete(Id)
    End Sub

    ''' <summary>
    ''' Returns the full local path of the attachment and throws when Path is null or blank or when
    ''' FileName is empty.
    ''' </summary>
    Public Function DownloadFileData(FileAttachInfo As CLS_FileAttachInfo, Path As String) As String

        Dim _completePath As String = String.Empty
        Dim _fullFilePath As String = String.Empty
        Dim _fileInfo As IO.FileInfo

        Try

            If Path IsNot Nothing AndAlso Path.Trim() <> String.Empty Then
                'adding ending separator
                Path = Funciones.mod_path_(Path)

                If Not String.IsNullOrEmpty(FileAttachInfo.FileName) Then
                    'checking dir
                    If Not IO.Directory.Exists(Path) Then
                        IO.Directory.CreateDirectory(Path)
                    End If
                    'Path
                    _fullFilePath = Path & FileAttachInfo.FileName
                    _fileInfo = New IO.FileInfo(_fullFilePath)

                    'GettingFileData
                    If FileAttachInfo.FileData Is Nothing OrElse FileAttachInfo.FileData.Length <= 0 Then
                        FileAttachInfo.FileData = GetFileData(FileAttachInfo.ProgramSec, FileAttachInfo.IdSec)
                    End If

                    'if not exists, downloading
                    If Not _fileInfo.Exists Then
                        FileAttachInfo.FileData = GetFileData(FileAttachInfo.ProgramSec, FileAttachInfo.IdSec)

                        If FileAttachInfo.FileData IsNot Nothing Then
                            CLS_FileAccess.WriteFile(_fullFilePath, FileAttachInfo.FileData)
                        End If

                        'validating FileSize... if it changed, download file data again
                    ElseIf _fileInfo.Length <> FileAttachInfo.FileSize Then
                        FileAttachInfo.FileData = GetFileData(FileAttachInfo.ProgramSec, FileAttachInfo.IdSec)
                        If FileAttachInfo.FileData IsNot Nothing AndAlso FileAttachInfo.FileData.Length > 0 Then
                            CLS_FileAccess.WriteFile(_fullFilePath, FileAttachInfo.FileData)
                        End If

                    End If

                    ' The path is returned in every branch, whether or not anything was written.
                    Return _fullFilePath

                Else
                    Throw New Exception(mb.a(-2026271571))
                End If

            Else
                Throw New Exception(mb.a(-2026271551))
            End If

        Catch ex As Exception
            Console.WriteLine(mb.a(-2026271735) & ex.Message)
            Throw ex
        End Try
    End Function

    'Consult information for helps
    Public Function GetSimpleHelpTable() As DataTable
        Return _dao.GetSimpleHelpTable
    End Function

    ''' <summary>
    ''' Reads the whole file into memory, then rejects anything over 10 * 1024 * 1024 = 10,485,760
    ''' bytes. Otherwise it sets FileName, FileData and ContentType and returns Save's result.
    ''' ContentType is the extension with its dot, such as ".pdf".
    ''' </summary>
    Public Function UploadFileData(ByVal FileAttachInfo As CLS_FileAttachInfo, ByVal FileFullName As String) As Integer
        Try
            Dim tmpFile As New IO.FileInfo(FileFullName)
            If tmpFile.Exists Then
                Dim fs As New IO.FileStream(tmpFile.FullName, IO.FileMode.Open, IO.FileAccess.Read)
                Dim binaryData() As Byte
                Try
                    ' The buffer is sized from the stream length, so a 2,000-byte file gives
                    ' indices 0 to 1999.
                    binaryData = New Byte(CInt(fs.Length) - 1) {}
                    fs.Read(binaryData, 0, fs.Length)
                Catch
                    ' Closes the stream on a read failure before rethrowing, since the later
                    ' branches are what close it otherwise.
                    fs.Close()
                    Throw
                End Try
                If fs.Length > 10 * 1024 * 1024 Then
                    fs.Close()
                    Throw New Exception(mb.a(-2026271711))
                Else
                    FileAttachInfo.FileName = tmpFile.Name
                    FileAttachInfo.FileData = binaryData
                    FileAttachInfo.ContentType = tmpFile.Extension
                    fs.Close()
                    Return Save(FileAttachInfo)
                End If
            Else
                Throw New Exception(mb.a(-2026271626))
            End If

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    Public Function FindBy(FileAttach As CLS_FileAttachInfo, IncludeFile As Boolean) As List(Of CLS_FileAttachInfo)
        Return _dao.FindBy(FileAttach, IncludeFile)
    End Function
    'Consult information for helps
    Public Function SimpleHelpFindBy(FileAttach As CLS_FileAttachInfo) As List(Of CLS_FileAttachInfo)
        Return _dao.SimpleHelpFindBy(FileAttach)
    End Function


    ''' <summary>
    ''' Forwards the id and bytes to the data layer and returns its integer result, logging any
    ''' exception before rethrowing it.
    ''' </summary>
    Public Function UpdateTempCrystal(ByVal idEf_TemCrystal As Integer, ByVal filedata() As Byte) As Integer
        Try
            Dim res As Integer = _dao.UpdatedbEf_TempCrystal(idEf_TemCrystal, filedata)
            Return res
        Catch ex As Exception
            Console.WriteLine(String.Format(mb.a(-2026271862), ex.Message))
            Throw ex
        End Try

    End Function

End Class
End Namespace
