' Holds one alert configuration record: key, process id, an active marker, instructions, value and
' title. DataBaseFieldNames gives the column for each property; every column name equals the
' property name except Id, which maps to Num_Doc.
Namespace eBook.EntityObjects.InternalBooks
    Public Class CLS_AlertasConfigInfo
        Public Class DataBaseFieldNames
            Public Const Id As String = "Num_Doc"
            Public Const Titulo As String = "Titulo"
            Public Const Valor As String = "Valor"
            Public Const Instrucciones As String = "Instrucciones"
            Public Const Activo As String = "Activo"
            Public Const IdProceso As String = "IdProceso"

        End Class

#Region "Fields"
        ''' <summary>
        ''' Fields declared with Dim at class level are Private, just like the explicitly Private
        ''' fields in the sibling classes.
        ''' </summary>
        Dim _Id As Integer ''NUM_DOC
        Dim _IdProceso As Integer
        ''' <summary>
        ''' Activo is an Integer, not a Boolean, and starts at 0 until set. Any on or off reading of
        ''' it is left to callers.
        ''' </summary>
        Dim _Activo As Integer
        Dim _Instrucciones As String
        Dim _Valor As String
        Dim _Titulo As String
#End Region

#Region "Properties"
        ''' <summary>
        ''' All six properties pass values straight through with no checks.
        ''' </summary>
        Public Property Id As Integer
            Get
                Return _Id
            End Get
            Set(value As Integer)
                _Id = value
            End Set
        End Property
        Public Property IdProceso As Integer
            Get
                Return _IdProceso
            End Get
            Set(value As Integer)
                _IdProceso = value
            End Set
        End Property
        Public Property Activo As Integer
            Get
                Return _Activo
            End Get
            Set(value As Integer)
                _Activo = value
            End Set
        End Property
        Public Property Instrucciones As String
            Get
                Return _Instrucciones
            End Get
            Set(value As String)
                _Instrucciones = value
            End Set
        End Property
        Public Property Valor As String
            Get
                Return _Valor
            End Get
            Set(value As String)
                _Valor = value
            End Set
        End Property
        Public Property Titulo As String
            Get
                Return _Titulo
            End Get
            Set(value As String)
                _Titulo = value
            End Set
        End Property
#End Region
    End Class
End Namespace
