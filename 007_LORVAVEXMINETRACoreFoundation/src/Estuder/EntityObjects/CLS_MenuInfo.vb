Namespace Estuder.EntityObjects
    ''' <summary>
    ''' Object con la informacion de Menu
    ''' </summary>
    Public Class CLS_MenuInfo

        ''' <summary>
        ''' nombre de los campos en la BD
        ''' </summary>
        Public Class FieldName
            ''' <summary>
            ''' IsShortcut, Permit and SystemId have no constant here, so no column name is listed
            ''' for them.
            ''' </summary>
            Public Const Id = "Id"
            Public Const ParentId = "IdPadre00"
            Public Const Code = "Claves00"
            Public Const OptionName = "Opcion00"
            ''' <summary>
            ''' Column for the Description property.
            ''' </summary>
            Public Const OptionDescription = "Descri00"
            Public Const IsActive = "Activa00"
            Public Const ProgramCode = "ProgramCode00"
            Public Const UniqueName = "UniqueName00"
        End Class

        ''' <summary>
        ''' Constructor inicializa los parametros por defecto
        ''' </summary>
        Public Sub New()
            ' UniqueName has no inline initializer, so it is set to empty here. ProgramCode gets
            ' neither an initializer nor a value here, so it stays Nothing on a new object.
            Me.UniqueName = String.Empty
        End Sub

        ''' <summary>
        ''' Id del Menu
        ''' </summary>
        Public Property Id As Integer

        ''' <summary>
        ''' Id de menu padre
        ''' </summary>
        Public Property ParentId As Integer

        ''' <summary>
        ''' Codigo de opcion de menu
        ''' </summary>
        Public Property Code As String = String.Empty

        ''' <summary>
        ''' Opcion
        ''' </summary>
        Public Property OptionName As String = String.Empty

        ''' <summary>
        ''' Descripcion de la opcion de menu
        ''' </summary>
        Public Property Description As String = String.Empty

        ''' <summary>
        ''' val¿or lógico de ¡la opción del menú
        ''' </summary>
        Public Property IsActive As Boolean

        ''' <summary>
        ''' P¿alabra clave de ¿aplicacion
        ''' </summary>
        Public Property IsShortcut As Boolean

        ''' <summary>
        ''' número de permiso de la opción de menú
        ''' </summary>
        Public Property Permit As Integer

        ''' <summary>
        ''' identificador del sistema
        ''' </summary>
        Public Property SystemId As Integer

        ''' <summary>
        ''' Identificador del programa
        ''' </summary>
        Public Property ProgramCode As String

        ''' <summary>
        ''' Nombre del menu al que es unico por esta relacionado
        ''' </summary>
        Public Property UniqueName As String

    End Class
End Namespace
