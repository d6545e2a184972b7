' Describes one visual menu: its key, name and description, an image given both by name and as raw
' bytes, and the list of CLS_MenuVisualBotonInfo buttons placed on it. Properties only pass values
' to and from private fields, with no checks.
Namespace eBook.EntityObjects.InternalBooks

    Public Class CLS_MenuVisualInfo

        ''' <summary>
        ''' Imagen and Botones have no constant here, so they are not reached through these field
        ''' names and must be filled some other way.
        ''' </summary>
        Public Class FieldName
            Public Const Id As String = "NUM_DOC"
            Public Const Clave As String = "Clave"
            Public Const Nombre As String = "Nombre"
            Public Const Descripcion As String = "Descripcion"
            Public Const NombreImagen As String = "NombreImagen"
        End Class

        Public Property Id() As Integer
            Get
                Return m_Id
            End Get
            Set(value As Integer)
                m_Id = value
            End Set
        End Property
        Private m_Id As Integer

        ''' <summary>
        ''' Properties declared without an access modifier are Public by default in VB.
        ''' </summary>
        Property Clave As String
            Get
                Return m_Clave
            End Get
            Set(value As String)
                m_Clave = value
            End Set
        End Property
        Private m_Clave As String

        Property Nombre As String
            Get
                Return m_Nombre
            End Get
            Set(value As String)
                m_Nombre = value
            End Set
        End Property
        Private m_Nombre As String

        Property Descripcion As String
            Get
                Return m_Descripcion
            End Get
            Set(value As String)
                m_Descripcion = value
            End Set
        End Property
        Private m_Descripcion As String

        Property NombreImagen As String
            Get
                Return m_NombreImagen
            End Get
            Set(value As String)
                m_NombreImagen = value
            End Set
        End Property
        Private m_NombreImagen As String

        ''' <summary>
        ''' Stores whatever array reference is assigned, without copying it, so changes made to that
        ''' array through another reference also show here.
        ''' </summary>
        Property Imagen As Byte()
            Get
                Return m_Imagen
            End Get
            Set(value As Byte())
                m_Imagen = value
            End Set
        End Property
        Private m_Imagen As Byte()

        ''' <summary>
        ''' The class never creates this list, so it is Nothing until a caller assigns one; code
        ''' that adds buttons must set it first.
        ''' </summary>
        Property Botones As List(Of CLS_MenuVisualBotonInfo)
            Get
                Return m_Botones
            End Get
            Set(value As List(Of CLS_MenuVisualBotonInfo))
                m_Botones = value
            End Set
        End Property
        Private m_Botones As List(Of CLS_MenuVisualBotonInfo)

    End Class

End Namespace
