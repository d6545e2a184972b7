Imports System.IO
Imports System.IO.Compression
Imports System.Text

Namespace BusinessLayer
    ''' <summary>GZip of text.</summary>
    Public NotInheritable Class CLS_GZip
        Private Sub New()
        End Sub

        ''' <summary>The UTF-8 bytes of the text, gzip-compressed.</summary>
        Public Shared Function CompressString(ByVal Text As String) As Byte()
            ' Nothing compresses as the empty string, which still yields a short gzip header and
            ' footer.
            Dim Data As Byte() = Encoding.UTF8.GetBytes(If(Text, String.Empty))
            Using Output As New MemoryStream()
                Using Zip As New GZipStream(Output, CompressionMode.Compress)
                    Zip.Write(Data, 0, Data.Length)
                End Using
                ' The bytes are read only after the GZipStream is disposed, which writes its last
                ' block and footer; ToArray still works on the closed MemoryStream.
                Return Output.ToArray()
            End Using
        End Function
    End Class
End Namespace
