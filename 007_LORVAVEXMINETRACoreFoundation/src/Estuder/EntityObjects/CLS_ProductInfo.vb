' The constructor writes the backing field after the String.Empty initializer runs, so new
' instances hold PRODUCT_ESTUDER.
Namespace Estuder.EntityObjects
Public Class CLS_ProductInfo

    Public Const ProductVersion As String = "5.2.1.0"

    Public Const Field_Id As String = "Id"
    Public Const Field_EstuderVersion As String = "EstuderVersion"

    Public Sub New()
        _EstuderVersion = "PRODUCT_ESTUDER"
    End Sub

    Public Property Id As Int64
    Public Property EstuderVersion As String = String.Empty

End Class
End Namespace
