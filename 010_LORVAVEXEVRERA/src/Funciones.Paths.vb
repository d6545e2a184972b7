Partial Public NotInheritable Class Funciones

    ''' <summary>The folder path with its closing separator, so a file name can follow it ("C:\temp" gives "C:\temp\").</summary>
    Public Shared Function mod_path_(ByVal Path As String) As String
        If String.IsNullOrEmpty(Path) Then Return String.Empty
        If Path.EndsWith(IO.Path.DirectorySeparatorChar) OrElse Path.EndsWith(IO.Path.AltDirectorySeparatorChar) Then Return Path
        Return Path & IO.Path.DirectorySeparatorChar
    End Function

End Class
