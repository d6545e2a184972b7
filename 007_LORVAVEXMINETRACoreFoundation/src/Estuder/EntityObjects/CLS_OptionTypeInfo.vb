' Holds an option type record, its column names, and the enum of element kinds.
Namespace Estuder.EntityObjects
Public Class CLS_OptionTypeInfo

#Region "Enumeraciones "

    Public Enum eMinetraElement
        None
        Book
        Vista
        Reporte
        CuboDeDatos
        Subconjunto
        Integrador
        Procedimiento
        ListaDeTareas
        Dashboard
        IntegradorV2
        ControlCalendario
        DLL
        ''' <summary>
        ''' Integrator is an alias for Integrador. Counting from None as 0, both equal 6.
        ''' </summary>
        Integrator = Integrador
    End Enum

#End Region

    Public Class FieldName
        Public Const Id As String = "Id"
        Public Const Name As String = "tipo02"
        Public Const Path As String = "ruta02"
        Public Const IconPath As String = "icon02"

    End Class

    Public Property Id As Integer
    Public Property OptionType As String = String.Empty
    Public Property Path As String = String.Empty
    Public Property Icon As String = String.Empty

End Class
End Namespace
