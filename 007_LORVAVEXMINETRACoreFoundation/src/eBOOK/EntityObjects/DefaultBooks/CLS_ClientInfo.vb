' Carries one client record as a plain data holder: address, contact, tax and accounting values,
' each kept in a private field and exposed unchanged through a property. No getter or setter
' validates, trims or converts anything. The nested FieldName class gives the string key for each
' property, so code that moves values between this object and a row or map can look keys up there
' instead of repeating the text. Most string fields start as String.Empty, but a group start as
' Nothing, so callers must not assume every text property is non-null. Integers start at 0,
' IsActive at False and RFCType at National.
Option Explicit On
Option Infer Off

Namespace eBook.EntityObjects.DefaultBooks

    Public Class CLS_ClientInfo

        ''' <summary>
        ''' Each constant is the key for the property of the same name, apart from the cases noted
        ''' below. Because these are Const, any assembly that uses them compiles the text in, so
        ''' changing a value requires rebuilding every caller, not only this one.
        ''' </summary>
        Public Class FieldName
            ''' <summary>
            ''' The bank record spells its Id key NUM_DOC; any lookup that compares keys
            ''' case-sensitively will treat the two as different names.
            ''' </summary>
            Public Const Id As String = "num_doc"
            Public Const Clave As String = "Clave"
            Public Const RFC As String = "RFC"
            Public Const NombreComercial As String = "NombreComercial"
            Public Const RazonSocial As String = "RazonSocial"
            Public Const Calle As String = "Calle"
            Public Const NoExterior As String = "NoExterior"
            Public Const NoInterior As String = "NoInterior"
            Public Const Referencia As String = "Referencia"
            Public Const Colonia As String = "Colonia"
            Public Const Localidad As String = "Localidad"
            Public Const Municipio As String = "Municipio"
            Public Const Estado As String = "Estado"
            Public Const Pais As String = "Pais"
            Public Const Telefono As String = "Telefono"
            Public Const Telefono2 As String = "Telefono2"
            Public Const Fax As String = "Fax"
            Public Const Web As String = "Web"
            Public Const Observaciones As String = "Observaciones"
            Public Const IdPais As String = "IdPais"
            Public Const IdEstado As String = "IdEstado"
            Public Const CodigoPostal As String = "CodigoPostal"
            ''' <summary>
            ''' No property in this class is named ParentId, so whatever reads or fills this key
            ''' decides which member it is paired with.
            ''' </summary>
            Public Const ParentId As String = "ParentId"
            Public Const IsActive As String = "IsActive"
            Public Const RFCType As String = "RFCType"
            Public Const CoreBusinessId As String = "CoreBusinessId"
            Public Const ExecutiveId As String = "ExecutiveId"
            Public Const MarketSegmentId As String = "MarketSegmentId"
            Public Const Email As String = "Email"
            Public Const StatusId As String = "StatusId"
            ''' <summary>
            ''' The key text differs from the constant's name, so a search for RefCliente will not
            ''' find the ControlInterno property, and a search for ControlInterno will not find this
            ''' key.
            ''' </summary>
            Public Const ControlInterno As String = "RefCliente"
            Public Const DiasCredito As String = "DiasCredito"
            Public Const DescDepartamento As String = "DescDepartamento"
            Public Const Departamento As String = "Departamento"
            Public Const DescCtaContable As String = "DescCtaContable"
            Public Const ClaveCliente As String = "ClaveCliente"
            Public Const ClaveProveedor As String = "ClaveProveedor"
            Public Const CveCtaContable As String = "CveCtaContable"
            Public Const CveCtaContableExtra As String = "CveCtaContableExtra"
            Public Const CveDeptoContableExtra As String = "CveDeptoContableExtra"
            Public Const cxpFormaPago As String = "cxpFormaPago"
            Public Const CtaDestSAT As String = "CtaDestSAT"
            Public Const BancoDestNalSAT As String = "BancoDestNalSAT"
            Public Const BancoDestExtranjeroSAT As String = "BancoDestExtranjeroSAT"
            Public Const NumCtaPago As String = "NumCtaPago"
            Public Const AgrupadorSAT As String = "AgrupadorSAT"
            Public Const Grupo As String = "Grupo"
            Public Const ResidenciaFiscal As String = "ResidenciaFiscal"
            Public Const NumRegIdTrib As String = "NumRegIdTrib"
            Public Const UsoCFDI As String = "UsoCFDI"
            Public Const ValidaCtaContable As String = "ValidaCtaContable"
            Public Const CveFlujoPagosClientes As String = "CveFlujoPagosClientes"
            Public Const CveFlujoPagosProv As String = "CveFlujoPagosProv"
            Public Const ValInterna As String = "ValInterna"
            Public Const CveEjecutivo As String = "CveEjecutivo"


        End Class

        ''' <summary>
        ''' The members take the implicit values 0 and 1, so National is also what an unassigned
        ''' RFCType field reads as.
        ''' </summary>
        Public Enum eRFCType
            National
            Foreigner
        End Enum


        ''' <summary>
        ''' Does nothing; all starting values come from the field initializers, which run before
        ''' this body.
        ''' </summary>
        Public Sub New()

        End Sub


        ''' <summary>
        ''' Starts at 0; nothing here distinguishes an Id that was never assigned from a real 0.
        ''' </summary>
        Private _Id As Integer
        Public Property Id() As Integer
            Get
                Return _Id
            End Get
            Set(ByVal Value As Integer)
                _Id = Value
            End Set
        End Property


        ''' <summary>
        ''' Initialised to String.Empty so a fresh object can be read with Length or compared
        ''' without a null check; the setter still accepts Nothing and stores it as given.
        ''' </summary>
        Private _Clave As String = String.Empty
        Public Property Clave() As String
            Get
                Return _Clave
            End Get
            Set(ByVal Value As String)
                _Clave = Value
            End Set
        End Property

        ''' <summary>
        ''' No format or length check is made, and RFCType is held separately rather than derived
        ''' from this text, so the two can disagree.
        ''' </summary>
        Private _RFC As String = String.Empty
        Public Property RFC() As String
            Get
                Return _RFC
            End Get
            Set(ByVal Value As String)
                _RFC = Value
            End Set
        End Property


        Private _NombreComercial As String = String.Empty
        Public Property NombreComercial() As String
            Get
                Return _NombreComercial
            End Get
            Set(ByVal Value As String)
                _NombreComercial = Value
            End Set
        End Property

        Private _RazonSocial As String = String.Empty
        Public Property RazonSocial() As String
            Get
                Return _RazonSocial
            End Get
            Set(ByVal Value As String)
                _RazonSocial = Value
            End Set
        End Property

        Private _Calle As String = String.Empty
        Public Property Calle() As String
            Get
                Return _Calle
            End Get
            Set(ByVal Value As String)
                _Calle = Value
            End Set
        End Property

        ''' <summary>
        ''' Kept as text so leading zeros survive: a code such as 01000 stays five characters, where
        ''' an Integer would hold 1000.
        ''' </summary>
        Private _CodigoPostal As String = String.Empty
        Public Property CodigoPostal() As String
            Get
                Return _CodigoPostal
            End Get
            Set(ByVal Value As String)
                _CodigoPostal = Value
            End Set
        End Property

        ''' <summary>
        ''' Street numbers are strings so values with letters or dashes, such as 12-B, fit without
        ''' conversion.
        ''' </summary>
        Private _NoExterior As String = String.Empty
        Public Property NoExterior() As String
            Get
                Return _NoExterior
            End Get
            Set(ByVal Value As String)
                _NoExterior = Value
            End Set
        End Property


        Private _NoInterior As String = String.Empty
        Public Property NoInterior() As String
            Get
                Return _NoInterior
            End Get
            Set(ByVal Value As String)
                _NoInterior = Value
            End Set
        End Property

        Private _Referencia As String = String.Empty
        Public Property Referencia() As String
            Get
                Return _Referencia
            End Get
            Set(ByVal Value As String)
                _Referencia = Value
            End Set
        End Property

        Private _Colonia As String = String.Empty
        Public Property Colonia() As String
            Get
                Return _Colonia
            End Get
            Set(ByVal Value As String)
                _Colonia = Value
            End Set
        End Property

        Private _Localidad As String = String.Empty
        Public Property Localidad() As String
            Get
                Return _Localidad
            End Get
            Set(ByVal Value As String)
                _Localidad = Value
            End Set
        End Property

        Private _Municipio As String = String.Empty
        Public Property Municipio() As String
            Get
                Return _Municipio
            End Get
            Set(ByVal Value As String)
                _Municipio = Value
            End Set
        End Property
        Private _Estado As String = String.Empty
        Public Property Estado() As String
            Get
                Return _Estado
            End Get
            Set(ByVal Value As String)
                _Estado = Value
            End Set
        End Property

        Private _Pais As String = String.Empty
        Public Property Pais() As String
            Get
                Return _Pais
            End Get
            Set(value As String)
                _Pais = value
            End Set
        End Property

        Private _Web As String = String.Empty
        Public Property Web() As String
            Get
                Return _Web
            End Get
            Set(value As String)
                _Web = value
            End Set
        End Property

        ''' <summary>
        ''' Unlike the fields above it has no initializer, so on a new object this returns Nothing:
        ''' Observaciones.Length throws NullReferenceException, while Clave.Length returns 0.
        ''' </summary>
        Private _Observaciones As String
        Public Property Observaciones() As String
            Get
                Return _Observaciones
            End Get
            Set(value As String)
                _Observaciones = value
            End Set
        End Property
        ''' <summary>
        ''' The numeric state id is stored beside the Estado text; the class does not keep them in
        ''' step, so setting one leaves the other unchanged.
        ''' </summary>
        Private _IdEstado As Integer
        Public Property IdEstado() As Integer
            Get
                Return _IdEstado
            End Get
            Set(value As Integer)
                _IdEstado = value
            End Set
        End Property
        ''' <summary>
        ''' FieldName has no constant named EmpresaPadre, so any mapping of this property to a key
        ''' is chosen by the code that reads or writes it.
        ''' </summary>
        Private _EmpresaPadre As Integer
        Public Property EmpresaPadre() As Integer
            Get
                Return _EmpresaPadre
            End Get
            Set(value As Integer)
                _EmpresaPadre = value
            End Set
        End Property
        ''' <summary>
        ''' Starts False, so a newly built object reads as inactive until a caller sets it.
        ''' </summary>
        Private _IsActive As Boolean
        Public Property IsActive() As Boolean
            Get
                Return _IsActive
            End Get
            Set(value As Boolean)
                _IsActive = value
            End Set
        End Property

        ''' <summary>
        ''' Holds the enum value, not text; code that stores it as a number writes 0 for National
        ''' and 1 for Foreigner, and an unset object reports National.
        ''' </summary>
        Private _eRFCType As eRFCType
        Public Property RFCType() As eRFCType
            Get
                Return _eRFCType
            End Get
            Set(ByVal Value As eRFCType)
                _eRFCType = Value
            End Set
        End Property
        ''' <summary>
        ''' This and the other id fields start at 0 and accept any Integer, including negatives; the
        ''' class does not check that an id refers to anything.
        ''' </summary>
        Private _CoreBusinessId As Integer
        Public Property CoreBusinessId() As Integer
            Get
                Return _CoreBusinessId
            End Get
            Set(value As Integer)
                _CoreBusinessId = value
            End Set
        End Property
        Private _ExecutiveId As Integer
        Public Property ExecutiveId() As Integer
            Get
                Return _ExecutiveId
            End Get
            Set(value As Integer)
                _ExecutiveId = value
            End Set
        End Property
        Private _MarketSegmentId As Integer
        Public Property MarketSegmentId() As Integer
            Get
                Return _MarketSegmentId
            End Get
            Set(value As Integer)
                _MarketSegmentId = value
            End Set
        End Property

        ''' <summary>
        ''' No address format is checked; any string, or Nothing, is stored as given.
        ''' </summary>
        Private _Email As String = String.Empty
        Public Property Email() As String
            Get
                Return _Email
            End Get
            Set(value As String)
                _Email = value
            End Set
        End Property
        Private _StatusId As Integer
        Public Property StatusId() As Integer
            Get
                Return _StatusId
            End Get
            Set(value As Integer)
                _StatusId = value
            End Set
        End Property
        ''' <summary>
        ''' A count held as an Integer with no range check, so zero or a negative value is stored
        ''' unchanged.
        ''' </summary>
        Private _DiasCredito As Integer
        Public Property DiasCredito() As Integer
            Get
                Return _DiasCredito
            End Get
            Set(value As Integer)
                _DiasCredito = value
            End Set
        End Property
        ''' <summary>
        ''' Phone numbers are text so separators, a leading plus sign or leading zeros are kept
        ''' exactly as entered.
        ''' </summary>
        Private _Telefono As String = String.Empty
        Public Property Telefono() As String
            Get
                Return _Telefono
            End Get
            Set(value As String)
                _Telefono = value
            End Set
        End Property
        Private _Fax As String = String.Empty
        Public Property Fax() As String
            Get
                Return _Fax
            End Get
            Set(value As String)
                _Fax = value
            End Set
        End Property
        ''' <summary>
        ''' Like IdEstado, this numeric id is independent of the Pais text, and updating either does
        ''' not touch the other.
        ''' </summary>
        Private _IdPais As Integer
        Public Property IdPais() As Integer
            Get
                Return _IdPais
            End Get
            Set(value As Integer)
                _IdPais = value
            End Set
        End Property
        Private _Telefono2 As String = String.Empty
        Public Property Telefono2() As String
            Get
                Return _Telefono2
            End Get
            Set(value As String)
                _Telefono2 = value
            End Set
        End Property
        Private _ControlInterno As String = String.Empty
        Public Property ControlInterno() As String
            Get
                Return _ControlInterno
            End Get
            Set(value As String)
                _ControlInterno = value
            End Set
        End Property
        Private _DescDepartamento As String = String.Empty
        Public Property DescDepartamento() As String
            Get
                Return _DescDepartamento
            End Get
            Set(value As String)
                _DescDepartamento = value
            End Set
        End Property
        Private _Departamento As String = String.Empty
        Public Property Departamento() As String
            Get
                Return _Departamento
            End Get
            Set(value As String)
                _Departamento = value
            End Set
        End Property
        Private _DescCtaContable As String = String.Empty
        Public Property DescCtaContable() As String
            Get
                Return _DescCtaContable
            End Get
            Set(value As String)
                _DescCtaContable = value
            End Set
        End Property
        ''' <summary>
        ''' Held apart from Clave and ClaveProveedor; setting any one of the three leaves the other
        ''' two unchanged.
        ''' </summary>
        Private _ClaveCliente As String = String.Empty
        Public Property ClaveCliente() As String
            Get
                Return _ClaveCliente
            End Get
            Set(value As String)
                _ClaveCliente = value
            End Set
        End Property
        Private _ClaveProveedor As String = String.Empty
        Public Property ClaveProveedor() As String
            Get
                Return _ClaveProveedor
            End Get
            Set(value As String)
                _ClaveProveedor = value
            End Set
        End Property
        ''' <summary>
        ''' Account keys are plain strings; ValidaCtaContable further down is a separate Integer and
        ''' the class does not apply it to these values.
        ''' </summary>
        Private _CveCtaContable As String = String.Empty
        Public Property CveCtaContable() As String
            Get
                Return _CveCtaContable
            End Get
            Set(value As String)
                _CveCtaContable = value
            End Set
        End Property
        Private _CveCtaContableExtra As String = String.Empty
        Public Property CveCtaContableExtra() As String
            Get
                Return _CveCtaContableExtra
            End Get
            Set(value As String)
                _CveCtaContableExtra = value
            End Set
        End Property
        Private _CveDeptoContableExtra As String = String.Empty
        Public Property CveDeptoContableExtra() As String
            Get
                Return _CveDeptoContableExtra
            End Get
            Set(value As String)
                _CveDeptoContableExtra = value
            End Set
        End Property

        ''' <summary>
        ''' The lowercase prefix appears in both the property and its FieldName key, so name
        ''' matching that is case-sensitive must use it exactly.
        ''' </summary>
        Private _cxpFormaPago As String = String.Empty
        Public Property cxpFormaPago() As String
            Get
                Return _cxpFormaPago
            End Get
            Set(value As String)
                _cxpFormaPago = value
            End Set
        End Property
        ''' <summary>
        ''' This and the two bank fields that follow start empty and are independent of each other;
        ''' setting one does not clear or check the others.
        ''' </summary>
        Private _CtaDestSAT As String = String.Empty
        Public Property CtaDestSAT() As String
            Get
                Return _CtaDestSAT
            End Get
            Set(value As String)
                _CtaDestSAT = value
            End Set
        End Property
        Private _BancoDestNalSAT As String = String.Empty
        Public Property BancoDestNalSAT() As String
            Get
                Return _BancoDestNalSAT
            End Get
            Set(value As String)
                _BancoDestNalSAT = value
            End Set
        End Property
        Private _BancoDestExtranjeroSAT As String = String.Empty
        Public Property BancoDestExtranjeroSAT() As String
            Get
                Return _BancoDestExtranjeroSAT
            End Get
            Set(value As String)
                _BancoDestExtranjeroSAT = value
            End Set
        End Property
        ''' <summary>
        ''' This field and the next two, NumRegIdTrib and UsoCFDI, have no initializer and read
        ''' Nothing on a fresh object, while NumCtaPago after them reads String.Empty.
        ''' </summary>
        Private _ResidenciaFiscal As String
        Public Property ResidenciaFiscal() As String
            Get
                Return _ResidenciaFiscal
            End Get
            Set(value As String)
                _ResidenciaFiscal = value
            End Set
        End Property
        Private _NumRegIdTrib As String
        Public Property NumRegIdTrib() As String
            Get
                Return _NumRegIdTrib
            End Get
            Set(value As String)
                _NumRegIdTrib = value
            End Set
        End Property
        Private _UsoCFDI As String
        Public Property UsoCFDI() As String
            Get
                Return _UsoCFDI
            End Get
            Set(value As String)
                _UsoCFDI = value
            End Set
        End Property
        Private _NumCtaPago As String = String.Empty
        Public Property NumCtaPago() As String
            Get
                Return _NumCtaPago
            End Get
            Set(value As String)
                _NumCtaPago = value
            End Set
        End Property
        ''' <summary>
        ''' No initializer, so a new object returns Nothing here rather than an empty string.
        ''' </summary>
        Private _AgrupadorSAT As String
        Public Property AgrupadorSAT() As String
            Get
                Return _AgrupadorSAT
            End Get
            Set(value As String)
                _AgrupadorSAT = value
            End Set
        End Property
        ''' <summary>
        ''' Stored as an Integer, not a Boolean, so any value fits; the class gives no meaning to 0,
        ''' 1 or anything else.
        ''' </summary>
        Private _ValidaCtaContable As Integer
        Public Property ValidaCtaContable() As Integer
            Get
                Return _ValidaCtaContable
            End Get
            Set(value As Integer)
                _ValidaCtaContable = value
            End Set
        End Property
        ''' <summary>
        ''' From here to the end of the class, Grupo, CveFlujoPagosClientes, CveFlujoPagosProv,
        ''' ValInterna and CveEjecutivo have no initializer, so each starts as Nothing and needs a
        ''' null check before string calls.
        ''' </summary>
        Private _Grupo As String
        Public Property Grupo() As String
            Get
                Return _Grupo
            End Get
            Set(value As String)
                _Grupo = value
            End Set
        End Property
        Private _CveFlujoPagosClientes As String
        Public Property CveFlujoPagosClientes() As String
            Get
                Return _CveFlujoPagosClientes
            End Get
            Set(value As String)
                _CveFlujoPagosClientes = value
            End Set
        End Property
        Private _CveFlujoPagosProv As String
        Public Property CveFlujoPagosProv() As String
            Get
                Return _CveFlujoPagosProv
            End Get
            Set(value As String)
                _CveFlujoPagosProv = value
            End Set
        End Property
        Private _ValInterna As String
        Public Property ValInterna() As String
            Get
                Return _ValInterna
            End Get
            Set(value As String)
                _ValInterna = value
            End Set
        End Property
        ''' <summary>
        ''' A text key kept alongside the numeric ExecutiveId; the two are set independently and
        ''' nothing here keeps them consistent.
        ''' </summary>
        Private _CveEjecutivo As String
        Public Property CveEjecutivo() As String
            Get
                Return _CveEjecutivo
            End Get
            Set(value As String)
                _CveEjecutivo = value
            End Set
        End Property
    End Class

End Namespace
