' Describes one step of a workflow cycle: the cycle it belongs to, its key, name and description,
' its position in the order of steps, two permission flags, and a rules string. Each property only
' stores and returns its value, and nothing here checks that order numbers are unique or
' consecutive within a cycle. The FieldNames constants give the field key for each property, with
' Id mapped to Num_Doc.
Namespace eBook.EntityObjects.InternalBooks

    Public Class CLS_PasosFlujoDeTrabajoInfo

        Public Class FieldNames
            Public Const Id As String = "Num_Doc"
            Public Const IdCiclo As String = "IdCiclo"
            Public Const ClavePaso As String = "ClavePaso"
            Public Const Nombre As String = "Nombre"
            Public Const Descripcion As String = "Descripcion"
            Public Const OrdenDelPaso As String = "OrdenDelPaso"
            Public Const PermiteImportarDocto As String = "PermiteImportarDocto"
            Public Const DigitalizaParaFirmar As String = "DigitalizaParaFirmar"
            Public Const ReglasPaso As String = "ReglasPaso"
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
        ''' IdCiclo is a String while the Id properties of these entities are Integer, so a caller
        ''' that needs a cycle id as a number must convert it.
        ''' </summary>
        Public Property IdCiclo() As String
            Get
                Return m_IdCiclo
            End Get
            Set(value As String)
                m_IdCiclo = value
            End Set
        End Property
        Private m_IdCiclo As String

        Public Property ClavePaso() As String
            Get
                Return m_ClavePaso
            End Get
            Set(value As String)
                m_ClavePaso = value
            End Set
        End Property
        Private m_ClavePaso As String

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
        ''' Integer position of the step. Nothing here sorts steps by it, so callers that need the
        ''' steps in sequence must order by this value themselves.
        ''' </summary>
        Public Property OrdenDelPaso() As Integer
            Get
                Return m_OrdenDelPaso
            End Get
            Set(value As Integer)
                m_OrdenDelPaso = value
            End Set
        End Property
        Private m_OrdenDelPaso As Integer

        ''' <summary>
        ''' Both Boolean flags default to False for a new instance.
        ''' </summary>
        Public Property PermiteImportarDocto() As Boolean
            Get
                Return m_PermiteImportarDocto
            End Get
            Set(value As Boolean)
                m_PermiteImportarDocto = value
            End Set
        End Property
        Private m_PermiteImportarDocto As Boolean

        Public Property DigitalizaParaFirmar() As Boolean
            Get
                Return m_DigitalizaParaFirmar
            End Get
            Set(value As Boolean)
                m_DigitalizaParaFirmar = value
            End Set
        End Property
        Private m_DigitalizaParaFirmar As Boolean

        ''' <summary>
        ''' The rules are kept as one string that is not parsed here; like the other strings in this
        ''' class, it starts as Nothing, not String.Empty.
        ''' </summary>
        Public Property ReglasPaso() As String
            Get
                Return m_ReglasPaso
            End Get
            Set(value As String)
                m_ReglasPaso = value
            End Set
        End Property
        Private m_ReglasPaso As String

    End Class

End Namespace
