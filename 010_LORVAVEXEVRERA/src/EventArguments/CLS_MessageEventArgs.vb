Namespace EventArguments
Public Class CLS_MessageEventArgs
    Inherits EventArgs

    'PROPIEDADES PARA ENVIAR LOS MENSAJES DE DEBUGGING DEL COMPONENTE

    Public Property Message As String

    ''' <summary>
    ''' Stores the text as given; Nothing is accepted unchecked.
    ''' </summary>
    Public Sub New(ByVal Message As String)
        Me.Message = Message
    End Sub

End Class
End Namespace
