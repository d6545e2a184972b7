Namespace eBOOK
    ''' <summary>The values of the yes/no settings of a designer's field entries.</summary>
    Public Module ObjectBaseValues
        Public Const NO As String = "NO"
    End Module
End Namespace
