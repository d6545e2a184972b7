' Holds one attached file as plain properties: its name, bytes, size, content type and attach date
' (defaulting to Today), plus ProgramSec and IdSec.
Namespace eBook.EntityObjects
Public Class CLS_FileAttachInfo
    Public Property Id As Integer
    Public Property FileName As String = String.Empty
    Public Property FileData As Byte()
    Public Property FileSize As Integer
    Public Property AttachDate As Date = Today
    Public Property ContentType As String = String.Empty
    Public Property ProgramSec As String = String.Empty
    Public Property IdSec As Integer
End Class
End Namespace
