Namespace MINETRA.Consts

    ''' <summary>Constants of the CHK_NET satellite installer: the names of its background steps and the project's configuration file.</summary>
    Public NotInheritable Class gConst
        Private Sub New()
        End Sub

        ''' <summary>File name under which a project's configuration (CLS_Config99) is saved.</summary>
        Public Const ProjectDefaultFileName As String = "Config99.xml"

        ''' <summary>StepCustom names that a background process sends through its callback.</summary>
        Public NotInheritable Class [Step]
            Private Sub New()
            End Sub
            Public Const Initialize As String = "Initialize"
            Public Const Completed As String = "Completed"
            Public Const Successful As String = "Successful"
            Public Const Exception As String = "Exception"
            Public Const [Exit] As String = "Exit"
        End Class
    End Class

End Namespace
