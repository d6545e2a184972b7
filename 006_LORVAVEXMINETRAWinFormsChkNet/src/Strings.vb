''' <summary>
''' Words and messages that the CHK_NET forms show (project wizard captions, progress and answers).
''' </summary>
Public Class Strings

    ''' <summary>
    ''' The nested classes only group constants and are never instantiated. Because these are Const,
    ''' each value is compiled into the code that reads it, so a changed text shows only after the
    ''' forms that use it are rebuilt.
    ''' </summary>
    Public Class Words
        Public Const Proyect As String = "Proyecto"

        Public Class Magnitudes
            ''' <summary>
            ''' A lower-case phrase with no final period.
            ''' </summary>
            Public Const ValidateInitializers As String = "validando los inicializadores"
        End Class
    End Class

    ''' <summary>
    ''' Messages are grouped by the kind of text: Info captions and questions, Instructions, Process
    ''' steps, Answer outcomes and Loading notices.
    ''' </summary>
    Public Class Messages

        Public Class Info
            ''' <summary>
            ''' {0} is a String.Format placeholder; the text must be formatted with one argument
            ''' before it is shown, or the braces appear literally.
            ''' </summary>
            Public Const BajarArchivosDll As String = "¿Descargar los archivos DLL para {0}?"
            Public Const Attention As String = "Atención"
            Public Const Information As String = "Información"
        End Class

        Public Class Instructions
            Public Const CloseCreateDatabases As String = "Cierre la creación de las bases de datos con Siguiente."
        End Class

        Public Class Process
            Public Const ValidatingDatabases As String = "Validando las bases de datos"
            Public Const CreatingProject As String = "Creando el proyecto"
            Public Const ValidatingInitialConfiguration As String = "Validando la configuración inicial"
            Public Const CreatingUserAdmin As String = "Creando el usuario administrador"
        End Class

        Public Class Answer
            ''' <summary>
            ''' SystemCreateSuccessfully and SystemFailToCreate are the two outcomes of the same
            ''' creation, one for success and one for failure.
            ''' </summary>
            Public Const SystemCreateSuccessfully As String = "El sistema se creó correctamente."
            Public Const SystemFailToCreate As String = "No se pudo crear el sistema."
        End Class

        Public Class Loading
            Public Const LoadingActualSystemParameters As String = "Cargando los parámetros actuales del sistema"
        End Class

    End Class

End Class
