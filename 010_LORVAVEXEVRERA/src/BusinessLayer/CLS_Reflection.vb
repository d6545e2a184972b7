Imports System.Reflection

Namespace BusinessLayer
    ''' <summary>Copies of objects made through their public properties.</summary>
    Public NotInheritable Class CLS_Reflection
        Private Sub New()
        End Sub

        ''' <summary>A new object of the same type as Source with the values of its public read/write properties (a shallow copy).</summary>
        Public Shared Function CopyPropertyValues(Of T)(ByVal Source As T) As T
            If Source Is Nothing Then Return Nothing
            Dim copy As Object = Activator.CreateInstance(Source.GetType())
            For Each p As PropertyInfo In Source.GetType().GetProperties(BindingFlags.Public Or BindingFlags.Instance)
                If p.CanRead AndAlso p.CanWrite AndAlso p.GetIndexParameters().Length = 0 Then p.SetValue(copy, p.GetValue(Source, Nothing), Nothing)
            Next
            Return DirectCast(copy, T)
        End Function
    End Class
End Namespace
