Imports Newtonsoft.Json

Namespace TcpSocket
    ''' <summary>
    ''' JSON text for the objects that travel over a TCP connection (Newtonsoft.Json).
    ''' </summary>
    Public NotInheritable Class CLS_Json
        Private Sub New()
        End Sub

        Public Shared Function SerializeObject(ByVal Value As Object) As String
            Return JsonConvert.SerializeObject(Value)
        End Function

        Public Shared Function DeserializeObject(ByVal Value As String, ByVal ValueType As Type) As Object
            Return JsonConvert.DeserializeObject(Value, ValueType)
        End Function
    End Class
End Namespace
