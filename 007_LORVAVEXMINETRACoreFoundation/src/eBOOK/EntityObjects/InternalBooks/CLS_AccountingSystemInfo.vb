' Holds one accounting-system configuration record: its key, code, name and description, plus a
' set of integer and string identifiers. CLS_DataBaseFields gives the column name each property
' maps to, so code that reads or writes rows can use these constants instead of literal strings.
' The class does no loading, saving or checking. Every property simply reads or writes its private
' field, so values come back exactly as a caller set them.
Namespace eBook.EntityObjects.InternalBooks
    Public Class CLS_AccountingSystemInfo

#Region "Nested Class"
        ''' <summary>
        ''' Most constant values match their property names, but several do not, so any mapping must
        ''' use these values rather than the property name. Id maps to Num_Doc,
        ''' IdBookRelacionCuentaDepto maps to BookRelCuentaDepto, and lBloquearEditarPolizas maps to
        ''' lEditarPolizas. IdPolizasXFechaResumenDepto differs only in the case of its x.
        ''' </summary>
        Public Class CLS_DataBaseFields
            ''' <summary>
            ''' Num_Doc is the same key column name that CLS_AlertasConfigInfo uses, while
            ''' CLS_ActiveUsersEntity spells it NUM_DOC.
            ''' </summary>
            Public Const Id As String = "Num_Doc"
            Public Const Clave As String = "Clave"
            Public Const Nombre As String = "Nombre"
            Public Const Descripcion As String = "Descripcion"

            Public Const IdBalanzaComprobacion As String = "IdBalanzaComprobacion"
            Public Const IdBalanzaComprobacionAnual As String = "IdBalanzaComprobacionAnual"
            Public Const IdCatalogoCuentas As String = "IdCatalogoCuentas"
            Public Const IdCatalogoDeptos As String = "IdCatalogoDeptos"

            Public Const IdBookPolizas As String = "IdBookPolizas"
            Public Const IdBookSaldos As String = "IdBookSaldos"
            Public Const IdBookPresupuestos As String = "IdBookPresupuestos"
            Public Const IdCapturaContable As String = "IdCapturaContable"
            Public Const IdPolizasPorFecha As String = "IdPolizasPorFecha"
            Public Const IdPolizasXFechaResumen As String = "IdPolizasXFechaResumen"

            Public Const IdAuxMensual As String = "IdAuxMensual"
            Public Const IdAuxAnual As String = "IdAuxAnual"

            ''' <summary>
            ''' This constant carries an Id prefix, but the property it pairs with is
            ''' BookRelacionCuentaDepto, and the stored column name is shorter than both.
            ''' </summary>
            Public Const IdBookRelacionCuentaDepto As String = "BookRelCuentaDepto"

            Public Const IdAuxiliarMensualDepto As String = "IdAuxiliarMensualDepto"
            Public Const IdAuxiliarMensualDeptoNivel As String = "IdAuxiliarMensualDeptoNivel"
            Public Const IdAuxiliarAnualDepto As String = "IdAuxiliarAnualDepto"
            Public Const IdAuxiliarAnualDeptoNivel As String = "IdAuxiliarAnualDeptoNivel"
            Public Const IdPolizasXFechaResumenDepto As String = "IdPolizasxFechaResumenDepto"

            Public Const IdEstadoResultados As String = "IdEstadoResultados"
            Public Const IdEstadoResultadosxDepto As String = "IdEstadoResultadosxDepto"
            Public Const IdBalanceGeneral As String = "IdBalanceGeneral"
            ''' <summary>
            ''' These two constants pair with String properties, so values read from these columns
            ''' stay as text and callers do any conversion themselves.
            ''' </summary>
            Public Const EsEmpresaConsolidadora As String = "EsEmpresaConsolidadora"
            Public Const lBloquearEditarPolizas As String = "lEditarPolizas"
        End Class
#End Region

#Region "Fields"
        ''' <summary>
        ''' Integer fields start at 0 and String fields start at Nothing until set, so nothing here
        ''' tells an unset id apart from an id of 0.
        ''' </summary>
        Private _Id As Integer
        Private _Clave As String
        Private _Nombre As String
        Private _Descripcion As String

        'Position of BookId on CatalogentryBehaviorFlagsValues
        Private _IdBalanzaComprobacion As Integer
        Private _IdBalanzaComprobacionAnual As Integer
        Private _IdCatalogoCuentas As Integer
        Private _IdCatalogoDeptos As Integer

        Private _IdBookPolizas As Integer
        Private _IdBookSaldos As Integer
        Private _IdBookPresupuestos As Integer
        Private _IdCapturaContable As Integer
        Private _IdPolizasPorFecha As Integer
        Private _IdPolizasXFechaResumen As Integer

        'ESTO SERIA LA CONFIGURACION DEL SISTEMA CONTABLE
        Private _IdAuxMensual As Integer
        Private _IdAuxAnual As Integer
        ''' <summary>
        ''' _EsEmpresaConsolidadora and _lBloquearEditarPolizas are String, and so is every field
        ''' from _IdAuxiliarMensualDepto onward. Only _BookRelacionCuentaDepto in this group is
        ''' Integer.
        ''' </summary>
        Private _EsEmpresaConsolidadora As String
        Private _lBloquearEditarPolizas As String
        Private _BookRelacionCuentaDepto As Integer
        Private _IdAuxiliarMensualDepto As String
        Private _IdAuxiliarMensualDeptoNivel As String
        Private _IdAuxiliarAnualDepto As String
        Private _IdAuxiliarAnualDeptoNivel As String
        Private _IdPolizasXFechaResumenDepto As String
        Private _IdEstadoResultados As String
        Private _IdEstadoResultadosxDepto As String
        Private _IdBalanceGeneral As String
#End Region

#Region "Properties"
        ''' <summary>
        ''' The record key, stored in the Num_Doc column according to CLS_DataBaseFields.Id.
        ''' </summary>
        Public Property Id As Integer
            Get
                Return _Id
            End Get
            Set(value As Integer)
                _Id = value
            End Set
        End Property  'Consecutivo del documento - Pk 
        Public Property Clave As String
            Get
                Return _Clave
            End Get
            Set(value As String)
                _Clave = value
            End Set
        End Property
        Public Property Nombre As String
            Get
                Return _Nombre
            End Get
            Set(value As String)
                _Nombre = value
            End Set
        End Property
        Public Property Descripcion As String
            Get
                Return _Descripcion
            End Get
            Set(value As String)
                _Descripcion = value
            End Set
        End Property

        ''' <summary>
        ''' The integer identifiers from here down are stored as given, with no range check and no
        ''' check against each other.
        ''' </summary>
        Public Property IdBalanzaComprobacion As Integer
            Get
                Return _IdBalanzaComprobacion
            End Get
            Set(value As Integer)
                _IdBalanzaComprobacion = value
            End Set
        End Property
        Public Property IdBalanzaComprobacionAnual As Integer
            Get
                Return _IdBalanzaComprobacionAnual
            End Get
            Set(value As Integer)
                _IdBalanzaComprobacionAnual = value
            End Set
        End Property
        Public Property IdCatalogoCuentas As Integer
            Get
                Return _IdCatalogoCuentas
            End Get
            Set(value As Integer)
                _IdCatalogoCuentas = value
            End Set
        End Property
        Public Property IdCatalogoDeptos As Integer
            Get
                Return _IdCatalogoDeptos
            End Get
            Set(value As Integer)
                _IdCatalogoDeptos = value
            End Set
        End Property

        Public Property IdBookPolizas As Integer
            Get
                Return _IdBookPolizas
            End Get
            Set(value As Integer)
                _IdBookPolizas = value
            End Set
        End Property
        Public Property IdBookSaldos As Integer
            Get
                Return _IdBookSaldos
            End Get
            Set(value As Integer)
                _IdBookSaldos = value
            End Set
        End Property
        Public Property IdBookPresupuestos As Integer
            Get
                Return _IdBookPresupuestos
            End Get
            Set(value As Integer)
                _IdBookPresupuestos = value
            End Set
        End Property

        Public Property IdCapturaContable As Integer
            Get
                Return _IdCapturaContable
            End Get
            Set(value As Integer)
                _IdCapturaContable = value
            End Set
        End Property

        Public Property IdPolizasPorFecha As Integer
            Get
                Return _IdPolizasPorFecha
            End Get
            Set(value As Integer)
                _IdPolizasPorFecha = value
            End Set
        End Property
        Public Property IdPolizasXFechaResumen As Integer
            Get
                Return _IdPolizasXFechaResumen
            End Get
            Set(value As Integer)
                _IdPolizasXFechaResumen = value
            End Set
        End Property
        Public Property IdAuxMensual As Integer
            Get
                Return _IdAuxMensual
            End Get
            Set(value As Integer)
                _IdAuxMensual = value
            End Set
        End Property
        Public Property IdAuxAnual As Integer
            Get
                Return _IdAuxAnual
            End Get
            Set(value As Integer)
                _IdAuxAnual = value
            End Set
        End Property
        ''' <summary>
        ''' This property is String-typed, so whatever text is stored comes back unchanged. No
        ''' parsing to Boolean happens here.
        ''' </summary>
        Public Property EsEmpresaConsolidadora As String
            Get
                Return _EsEmpresaConsolidadora
            End Get
            Set(value As String)
                _EsEmpresaConsolidadora = value
            End Set
        End Property

        ''' <summary>
        ''' Maps to the lEditarPolizas column, not to a column named after this property.
        ''' </summary>
        Public Property lBloquearEditarPolizas As String
            Get
                Return _lBloquearEditarPolizas
            End Get
            Set(value As String)
                _lBloquearEditarPolizas = value
            End Set
        End Property

        ''' <summary>
        ''' The only Integer property in the department group. Its column is BookRelCuentaDepto.
        ''' </summary>
        Public Property BookRelacionCuentaDepto As Integer
            Get
                Return _BookRelacionCuentaDepto
            End Get
            Set(value As Integer)
                _BookRelacionCuentaDepto = value
            End Set
        End Property
        ''' <summary>
        ''' The department and report identifiers from here to the end are String, unlike the book
        ''' identifiers above, so comparing them with the Integer ids needs a conversion.
        ''' </summary>
        Public Property IdAuxiliarMensualDepto As String
            Get
                Return _IdAuxiliarMensualDepto
            End Get
            Set(value As String)
                _IdAuxiliarMensualDepto = value
            End Set
        End Property

        Public Property IdAuxiliarMensualDeptoNivel As String
            Get
                Return _IdAuxiliarMensualDeptoNivel
            End Get
            Set(value As String)
                _IdAuxiliarMensualDeptoNivel = value
            End Set
        End Property
        Public Property IdAuxiliarAnualDepto As String
            Get
                Return _IdAuxiliarAnualDepto
            End Get
            Set(value As String)
                _IdAuxiliarAnualDepto = value
            End Set
        End Property

        Public Property IdAuxiliarAnualDeptoNivel As String
            Get
                Return _IdAuxiliarAnualDeptoNivel
            End Get
            Set(value As String)
                _IdAuxiliarAnualDeptoNivel = value
            End Set
        End Property

        ''' <summary>
        ''' The column name in CLS_DataBaseFields uses a lowercase x: IdPolizasxFechaResumenDepto.
        ''' </summary>
        Public Property IdPolizasXFechaResumenDepto As String
            Get
                Return _IdPolizasXFechaResumenDepto
            End Get
            Set(value As String)
                _IdPolizasXFechaResumenDepto = value
            End Set
        End Property

        ''' <summary>
        ''' IdEstadoResultados, IdEstadoResultadosxDepto and IdBalanceGeneral each map to a column
        ''' with the same name as the property.
        ''' </summary>
        Public Property IdEstadoResultados As String
            Get
                Return _IdEstadoResultados
            End Get
            Set(value As String)
                _IdEstadoResultados = value
            End Set
        End Property
        Public Property IdEstadoResultadosxDepto As String
            Get
                Return _IdEstadoResultadosxDepto
            End Get
            Set(value As String)
                _IdEstadoResultadosxDepto = value
            End Set
        End Property
        Public Property IdBalanceGeneral As String
            Get
                Return _IdBalanceGeneral
            End Get
            Set(value As String)
                _IdBalanceGeneral = value
            End Set
        End Property
#End Region


    End Class
End Namespace
