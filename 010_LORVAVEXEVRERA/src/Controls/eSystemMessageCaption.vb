Namespace Controls
    ''' <summary>The captions of the system's message boxes.</summary>
    Public NotInheritable Class eSystemMessageCaption
        Public Const Evsato As String = "Evsato"
    End Class
End Namespace
