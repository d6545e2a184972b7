Namespace eBOOK.Forms
    ''' <summary>What the eBook windows share when they talk to the user: the caption of their messages.</summary>
    Public NotInheritable Class CLS_Menu
        Private Sub New()
        End Sub

        ''' <summary>The caption of the messages the windows show: the application's name.</summary>
        Public Shared ReadOnly Property TituloMensajes As String
            Get
                Return My.TextResources.ApplicationName
            End Get
        End Property
    End Class
End Namespace
