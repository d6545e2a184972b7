' Holds the data of one button placed on a visual menu: its X/Y position as integers, its kind and
' color as enums, and the ids that tie it to a menu and to an option. The class has no behavior.
' Each property only reads or writes its private backing field, so assignment does no validation,
' range check or change notice. The nested FieldName constants give the string key for each
' property, so callers do not have to repeat the literals.
Namespace eBook.EntityObjects.InternalBooks

    Public Class CLS_MenuVisualBotonInfo
        ''' <summary>
        ''' Explicit values fix the integer each member stands for, so reordering or inserting
        ''' members does not shift what an already stored number means; a new member needs its own
        ''' new number.
        ''' </summary>
        Public Enum eTipoBoton
            Boton = 0
            Foco = 1
            Link = 2
        End Enum

        ''' <summary>
        ''' Members are numbered 0 to 7 explicitly. A ColorFoco that was never set reads as Morado,
        ''' the member with value 0, and an integer outside 0 to 7 can still be cast into this type
        ''' without error.
        ''' </summary>
        Public Enum eColorFoco
            Morado = 0
            Rosa = 1
            Amarillo = 2
            Azul = 3
            Gris = 4
            Verde = 5
            Rojo = 6
            Naranja = 7
        End Enum

        ''' <summary>
        ''' Each constant's value, not its name, is the field key: Id maps to NUM_DOC, so code that
        ''' looks up fields by these strings depends on the exact spelling of each value.
        ''' </summary>
        Public Class FieldName
            Public Const Id As String = "NUM_DOC"
            Public Const IdMenuVisual As String = "IdMenuVisual"
            Public Const Clave As String = "Clave"
            Public Const Nombre As String = "Nombre"
            Public Const Descripcion As String = "Descricion"
            Public Const TipoBoton As String = "TipoBoton"
            Public Const ColorFoco As String = "ColorFoco"
            Public Const CoordenadaX As String = "CoordenadaX"
            Public Const CoordenadaY As String = "CoordenadaY"
            Public Const IdOpcion As String = "IdOpcion"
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
        ''' Declared without an access modifier, so VB makes it Public like the other properties.
        ''' </summary>
        Property IdMenuVisual() As Integer
            Get
                Return m_IdMenuVisual
            End Get
            Set(value As Integer)
                m_IdMenuVisual = value
            End Set
        End Property
        Private m_IdMenuVisual As Integer

        Public Property Clave() As String
            Get
                Return m_Clave
            End Get
            Set(value As String)
                m_Clave = value
            End Set
        End Property
        Private m_Clave As String

        Public Property Nombre() As String
            Get
                Return m_Nombre
            End Get
            Set(value As String)
                m_Nombre = value
            End Set
        End Property
        Private m_Nombre As String

        Public Property Descripcion() As String
            Get
                Return m_Descripcion
            End Get
            Set(value As String)
                m_Descripcion = value
            End Set
        End Property
        Private m_Descripcion As String

        ''' <summary>
        ''' An instance that never sets this property reports Boton, the member with value 0.
        ''' </summary>
        Public Property TipoBoton() As eTipoBoton
            Get
                Return m_TipoBoton
            End Get
            Set(value As eTipoBoton)
                m_TipoBoton = value
            End Set
        End Property
        Private m_TipoBoton As eTipoBoton

        Public Property ColorFoco() As eColorFoco
            Get
                Return m_ColorFoco
            End Get
            Set(value As eColorFoco)
                m_ColorFoco = value
            End Set
        End Property
        Private m_ColorFoco As eColorFoco

        ''' <summary>
        ''' Coordinates are plain integers with no bounds check, so negative or oversized values are
        ''' stored as given.
        ''' </summary>
        Public Property CoordenadaX() As Integer
            Get
                Return m_CoordenadaX
            End Get
            Set(value As Integer)
                m_CoordenadaX = value
            End Set
        End Property
        Private m_CoordenadaX As Integer

        Public Property CoordenadaY() As Integer
            Get
                Return m_CoordenadaY
            End Get
            Set(value As Integer)
                m_CoordenadaY = value
            End Set
        End Property
        Private m_CoordenadaY As Integer

        Property IdOpcion As Integer
            Get
                Return m_IdOpcion
            End Get
            Set(value As Integer)
                m_IdOpcion = value
            End Set
        End Property
        Private m_IdOpcion As Integer

    End Class

End Namespace
