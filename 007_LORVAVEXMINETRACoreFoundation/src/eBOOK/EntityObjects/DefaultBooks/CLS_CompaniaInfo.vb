Namespace eBook.EntityObjects.DefaultBooks
Public Class CLS_CompaniaInfo
    Public Property Id As Integer = 0
    Public Property Rfc As String
        Get
            ' Cleaned on every read. The stored _RFC keeps the raw assigned value, tabs and
            ' carriage returns included.
            Return ParseRfcString(_RFC)
        End Get
        Set(value As String)
            _RFC = value
        End Set
    End Property
    Public Property NombreComercial As String = String.Empty
    Public Property RazonSocial As String = String.Empty
    Public Property DomicilioFical As CLS_DomicilioInfo = New CLS_DomicilioInfo()
    Public Property Telefono As String = String.Empty

    Private _RFC As String = String.Empty

    Public Function ParseRfcString(Rfc As String) As String
        Dim ParsedRFC = Rfc
        ' Null or empty input is returned as given, so assigning Nothing makes Rfc read Nothing.
        If Not String.IsNullOrEmpty(Rfc) Then
            ParsedRFC = Rfc.Trim()
            'Quitamos TAB AL INICIO Y AL FINAL - IMPORTANTE NO QUITAR ESAS LINEAS QUE SE MARCACAN MAL POR AHI******
            ParsedRFC = Replace(ParsedRFC, vbTab, String.Empty)
            'Quitamos Retorno de carro al inicio y al final
            ParsedRFC = Replace(ParsedRFC, vbCr, String.Empty)
        End If
        Return ParsedRFC
    End Function
End Class
End Namespace
