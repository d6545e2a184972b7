Imports System.Resources

Namespace Global.LORVAVEX.MINETRA.Core.Language
    ''' <summary>
    ''' The suite's common texts (wait messages, success and error captions), read by name from
    ''' the ResourceManagerCore resources of the CoreFoundation assembly.
    ''' </summary>
    Public NotInheritable Class ResourceManagerCore
        Private Shared ReadOnly Manager As New ResourceManager("LORVAVEX.MINETRA.Core.Language.ResourceManagerCore", GetType(ResourceManagerCore).Assembly)

        Private Sub New()
        End Sub

        Public Shared Function GetString(ByVal Name As String) As String
            Return Manager.GetString(Name)
        End Function
    End Class
End Namespace
