Imports System.Drawing.Imaging
Imports System.IO

Namespace BusinessLayer
    ''' <summary>Image conversions.</summary>
    Public NotInheritable Class CLS_Image
        Private Sub New()
        End Sub

        Public Shared Function ConvertImageToByteArray(ByVal Picture As Image, ByVal Format As ImageFormat) As Byte()
            If Picture Is Nothing Then Return Nothing
            Using Stream As New MemoryStream()
                ' The picture is encoded in the caller's format, and ToArray returns every written
                ' byte whatever the stream position.
                Picture.Save(Stream, Format)
                Return Stream.ToArray()
            End Using
        End Function
    End Class
End Namespace
