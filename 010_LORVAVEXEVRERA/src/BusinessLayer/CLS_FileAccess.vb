Imports System.IO

Namespace BusinessLayer
    ''' <summary>Whole-file reads and writes.</summary>
    Public NotInheritable Class CLS_FileAccess
        Private Sub New()
        End Sub

        ''' <summary>Writes the bytes to the file, creating its folder and replacing an existing file.</summary>
        Public Shared Sub WriteFile(ByVal FullPath As String, ByVal Data As Byte())
            Dim Folder As String = Path.GetDirectoryName(FullPath)
            If Not String.IsNullOrEmpty(Folder) Then Directory.CreateDirectory(Folder)
            File.WriteAllBytes(FullPath, If(Data, New Byte() {}))
        End Sub

        ''' <summary>The whole text of the file.</summary>
        Public Shared Function ReadTextFile(ByVal FullPath As String) As String
            Return File.ReadAllText(FullPath)
        End Function

        Public Shared Function GetFileAsByteArray(ByVal FullPath As String) As Byte()
            Return File.ReadAllBytes(FullPath)
        End Function
    End Class
End Namespace
