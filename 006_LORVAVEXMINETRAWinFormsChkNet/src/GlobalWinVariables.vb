''' <summary>
''' Values the CHK_NET windows share: the name of the client (project configuration) they work on.
''' </summary>
Public Class GlobalWinVariables

    ''' <summary>The project configuration's name (CLS_Config99.ClientName) that the windows read and show.</summary>
    Public Shared Property ClientName As String = String.Empty

End Class
