Imports System.Resources

Namespace CHK_NET.Code
    ''' <summary>
    ''' The CHK_NET texts (project creation and restore answers), read by name from this
    ''' assembly's ResourceManagerChkNet resources.
    ''' </summary>
    Public NotInheritable Class ResourceManagerChkNet
        Private Shared ReadOnly Manager As New ResourceManager("LORVAVEX.MINETRA.CoreFoundation.CHK_NET.Code.ResourceManagerChkNet", GetType(ResourceManagerChkNet).Assembly)

        Private Sub New()
        End Sub

        Public Shared Function GetString(ByVal Name As String) As String
            Return Manager.GetString(Name)
        End Function
    End Class
End Namespace
