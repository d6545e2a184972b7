' Keeps an XML file in the working directory that lists, for each satellite, the DLLs it shipped
' and their versions, stored as a flat list of satellite/DLL rows. LoadXML reads the whole list,
' the two update routines replace the rows belonging to one satellite, and SaveXML rewrites the
' whole file. No call order is required, because each update reads, edits and writes the file
' within one call, so every update starts from the last saved state.
Imports System.Xml.Serialization
Imports System.IO
Imports System.Text

Imports LORVAVEX.MINETRA.WinForms.Chk_Net.ProductsService
Imports System.ServiceModel
Imports System.Web.Services.Protocols
Imports LORVAVEX.MINETRA.WinForms.Chk_Net.DIO
Imports System.Xml

Namespace Classes
    Public Class CLS_ProductsDLL


        ''' <summary>
        ''' One row of the file. A satellite with several DLLs appears as several rows that repeat
        ''' the same satellite name and version.
        ''' </summary>
        Public Class SateliteInfo
            Public Property NameSatelite As String
            Public Property VersionSatelite As String
            Public Property NameDll As String
            Public Property VersionDll As String

        End Class


        ''' <summary>
        ''' Resolved against Environment.CurrentDirectory on every read and write, so the file's
        ''' location follows the process working directory.
        ''' </summary>
        Public Const filename As String = "DDLProducts.xml"
        ''' <summary>
        ''' Permite actualizar el archivo de las DLLs, este archivo contiene la versión del satélite con la información de cada DLL existente.
        ''' </summary>
        ''' <param name="Satellite">Nombre del Satélite</param>
        ''' <param name="Version">Versión del Satélite</param>
        ''' <param name="Archivos">Lista de las DLLs que se actualizaron en el Chequeador.</param>
        ''' <remarks></remarks>
        Public Shared Sub AddFiles(Satellite As String, Version As String, Archivos() As CLS_ArchivoInfo)
            Try
                Dim aux As List(Of SateliteInfo) = LoadXML()
                Dim serv As List(Of SateliteInfo)
                If aux Is Nothing Then
                    serv = New List(Of SateliteInfo)
                Else
                    serv = aux
                End If

                ' Rows are copied into a new list before filtering, so the list returned by
                ' LoadXML is left unchanged.
                Dim filters As New List(Of SateliteInfo)
                If serv IsNot Nothing Then
                    For Each itemx In serv
                        Dim s As New SateliteInfo
                        s.NameSatelite = itemx.NameSatelite
                        s.VersionSatelite = itemx.VersionSatelite
                        s.NameDll = itemx.NameDll
                        s.VersionDll = itemx.VersionDll
                        filters.Add(s)
                    Next
                End If

                ' Drops every existing row for this satellite so the new rows replace it. Example:
                ' with 3 rows for A and 2 for B, calling with A and two files leaves B's 2 rows
                ' plus 2 new A rows, 4 in all.
                If filters.Count > 0 Then filters.RemoveAll(Function(z) z.NameSatelite = Satellite)

                ' An empty array only removes the satellite's rows. A Nothing array fails here and
                ' surfaces as the wrapped exception below.
                For Each Item As CLS_ArchivoInfo In Archivos
                    Dim var As New SateliteInfo
                    var.NameSatelite = Satellite
                    var.VersionSatelite = Version
                    var.NameDll = Item.Nombre
                    var.VersionDll = Item.Version

                    filters.Add(var)
                Next
                SaveXML(filters)
            Catch ex As Exception
                ' Only the message of the inner error is carried into the new exception.
                Throw New Exception(String.Format("Error al actualizar el archivo DDLProduct.xml: {0}", ex.Message))
            End Try
        End Sub

        Public Shared Function LoadXML() As List(Of SateliteInfo)
            Try
                Dim ws
                Dim f As String = Path.Combine(Environment.CurrentDirectory, filename)

                ' When the file is absent, ws stays Nothing, so callers receive Nothing rather
                ' than an empty list and must check for it.
                If File.Exists(f) Then
                    Using streamReader As StreamReader = New StreamReader(f)
                        Dim serializer = New XmlSerializer(GetType(List(Of SateliteInfo)))
                        ws = serializer.Deserialize(streamReader)
                    End Using
                End If

                Return ws
            Catch ex As System.Exception
                Throw New Exception(String.Format("Error al retornar el archivo de Satélites: {0}", ex.Message))
            End Try
        End Function

        Public Shared Sub SaveXML(Satelite As List(Of SateliteInfo))
            Try
                ' Nothing is saved as an empty list, which produces a file with no rows instead of
                ' failing.
                If Satelite Is Nothing Then
                    Satelite = New List(Of SateliteInfo)
                End If

                ' The XML is built fully in memory and then written with a single WriteAllBytes
                ' call, which replaces any existing file.
                Using memoryStream As New IO.MemoryStream()
                    Using streamWriter = New StreamWriter(memoryStream, Encoding.UTF8)
                        Dim serializer As XmlSerializer = New XmlSerializer(Satelite.[GetType]())
                        serializer.Serialize(streamWriter, Satelite)
                        Dim xxx As String = Encoding.UTF8.GetString(memoryStream.ToArray())
                        IO.File.WriteAllBytes(Path.Combine(Environment.CurrentDirectory, filename), memoryStream.ToArray())
                    End Using
                End Using
            Catch ex As Exception
                Throw New Exception(String.Format("Error al guardar el archivo DDLProduct.xml: {0}", ex.Message))
            End Try

        End Sub

        Public Shared Sub SaveCurrentDLLs()
            Try
                ' Unlike AddFiles, this routine edits the loaded list in place before saving it.
                Dim serv As List(Of SateliteInfo) = LoadXML()
                Dim logs As List(Of SateliteInfo)
                If serv IsNot Nothing Then
                    logs = serv
                    ' "Chequeador" is the fixed satellite name used for this program's own files,
                    ' and its old rows are replaced by the scan below.
                    logs.RemoveAll(Function(z) z.NameSatelite = "Chequeador")
                Else
                    logs = New List(Of SateliteInfo)
                End If

                'Guarda la dll
                Dim Dir As New DirectoryInfo(System.Windows.Forms.Application.StartupPath)
                ' Every file in the startup folder is listed, whatever its extension.
                Dim dlls As FileInfo() = Dir.GetFiles()

                ' This default is kept when the executable is not found in the startup folder.
                Dim Version As String = "1.0.0.0"
                Dim f As String = String.Format("{0}\{1}", Application.StartupPath, "Chk_NETWinForms.exe")
                If File.Exists(f) Then
                    Version = FileVersionInfo.GetVersionInfo(f).FileVersion
                End If
                For Each Item In dlls
                    Dim aux As New SateliteInfo()
                    aux.NameSatelite = "Chequeador"
                    aux.VersionSatelite = Version
                    aux.NameDll = Item.Name
                    ' Each file is recorded with the executable's file version, the same value as
                    ' the satellite version.
                    aux.VersionDll = Version
                    logs.Add(aux)
                Next
                SaveXML(logs)
            Catch ex As System.Exception
                Throw New Exception(String.Format("Error al actualizar el archivo DDLProduct.xml: {0}", ex.Message))
            End Try
        End Sub


    End Class
End Namespace
