' Holds one active-user row: the record key, the user text, a start time, a section and a capture
' id. DataBaseFieldNames names the matching columns, and each property only reads or writes its
' private field.
Namespace eBook.EntityObjects.InternalBooks
    Public Class CLS_ActiveUsersEntity
#Region "BookEmp_EmpresasFieldNames"
        ''' <summary>
        ''' The key constant is NUM_DOC in capitals, whereas the sibling entity classes use Num_Doc.
        ''' The other constants equal their property names.
        ''' </summary>
        Public Class DataBaseFieldNames
            'This properties should reflect name of fields on Database
            Public Const Id As String = "NUM_DOC" '08/04/2008
            Public Const UsuarioActivo As String = "UsuarioActivo"
            Public Const FechaDeInicio As String = "FechaDeInicio"
            Public Const Seccion As String = "Seccion"
            Public Const IdCaptura As String = "IdCaptura"
        End Class
#End Region

#Region "Fields"
        Private _Id As Integer '06/08/2008 , Pk32
        Private _UsuarioActivo As String
        ''' <summary>
        ''' Starts at DateTime.MinValue until assigned, so an unset start time is never Nothing.
        ''' </summary>
        Private _FechaDeInicio As DateTime
        Private _Seccion As String
        ''' <summary>
        ''' This is Double while Id is Integer. An Integer value widens into it without loss, but a
        ''' value set here may hold a fraction.
        ''' </summary>
        Private _IdCaptura As Double

#End Region

#Region "Properties"
        Public Property Id As Integer
            Get
                Return _Id
            End Get
            Set(value As Integer)
                _Id = value
            End Set
        End Property  'Consecutivo del regla, pk int identity 06/08/2008
        Public Property UsuarioActivo As String
            Get
                Return _UsuarioActivo
            End Get
            Set(value As String)
                _UsuarioActivo = value
            End Set
        End Property
        Public Property FechaDeInicio As DateTime
            Get
                Return _FechaDeInicio
            End Get
            Set(value As DateTime)
                _FechaDeInicio = value
            End Set
        End Property
        Public Property Seccion As String
            Get
                Return _Seccion
            End Get
            Set(value As String)
                _Seccion = value
            End Set
        End Property
        Public Property IdCaptura As Double
            Get
                Return _IdCaptura
            End Get
            Set(value As Double)
                _IdCaptura = value
            End Set
        End Property
#End Region
    End Class
End Namespace
