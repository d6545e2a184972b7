' Holds one product record, and the nested FieldName constants give the field name string that
' goes with each property. Seven properties (Id, Code, Name, Description, CategoryId, Price, Tax)
' read and write Protected m_ fields, so a derived class can set those values without going
' through the accessors. The remaining properties are auto-properties. None of the accessors
' validate or convert a value, so a value comes back exactly as it was set.
Namespace eBook.EntityObjects.DefaultBooks

    Public Class CLS_ProductInfo

        ''' <summary>
        ''' Most constants differ from their property's name, so look up the constant rather than
        ''' using the property name as a field name.
        ''' </summary>
        Public Class FieldName
            Public Const Id = "NUM_DOC"
            Public Const Code = "Clave"
            Public Const Name = "Descripcion"
            Public Const Description = "DescripcionLarga"
            Public Const CategoryId = "IdCategoria"
            Public Const Price = "ValorUnitario"
            ''' <summary>
            ''' The property this constant goes with is Tax; the class has no Taxes property.
            ''' </summary>
            Public Const Taxes = "Impuesto"
            Public Const CurrencyId = "IdMoneda"
            Public Const BarCode = "CodigoProducto"
            Public Const MeasureUnit = "Medida"
            Public Const AccountNumber = "CveCtaContable"
            Public Const PackingUnit = "Empaque"
            Public Const Group1 = "Agrupacion1"
            Public Const Group2 = "Agrupacion2"
            Public Const PackingQuantity = "CanEmp"
            Public Const MeasureUnitQuantity = "CanUM"
            Public Const MinimumQuantity = "CantidadMinima"
            Public Const MaximumQuantity = "CantidadMaxima"
            Public Const Price2 = "PrecioDeVenta2"
            Public Const Price3 = "PrecioDeVenta3"
            Public Const Price4 = "PrecioDeVenta4"
            Public Const Weight = "Peso"
            Public Const ApplicableTaxes = "Impuestos"
            ''' <summary>
            ''' "Impuestos_multid" differs only in letter case from the impuesto_multid constant
            ''' further down. Each constant is paired with its own property.
            ''' </summary>
            Public Const ApplicableTaxesMultId = "Impuestos_multid"
            Public Const MonetaryStock = "Exis_TeorC"
            Public Const QuantityStock = "Exis_TeorU"
            Public Const LastEntryPrice = "Ult_Prec"
            Public Const LastEntryDate = "fha_ent"
            Public Const LastOutputPrice = "Ult_Prsa"
            Public Const LastOutputDate = "fhaSal"
            Public Const FactorConversion = "factor_con"
            Public Const ClaveIngrediente = "Cve_Ingred"

            Public Const RazonSocialProveedor = "RazonSocialProveedor"
            Public Const RFCProveedor = "RFCProveedor"

            Public Const PrecioMinimo = "PrecioMinimo"
            Public Const PrecioMaximo = "PrecioMaximo"

            Public Const IEPS = "IEPS"
            Public Const AfectaExistencia = "AfectaExistencia"
            Public Const AgrupadorSAT = "AgrupadorSAT"
            Public Const ClaveProdServ = "ClaveProdServ"
            Public Const ClaveUnidad = "ClaveUnidad"
            Public Const Descuento = "Descuento"

            Public Const ValidaCtaContable = "ValidaCtaContable"
            Public Const CostoFijo = "CostoFijo"
            Public Const CuentaCompaq = "CuentaCompaq"
            Public Const Esrecurrente = "Esrecurrente"

            Public Const impuesto_multid = "impuesto_multid"

        End Class

#Region "Variables"
        ''' <summary>
        ''' Protected so a derived class can read or write the value directly. The accessor below
        ''' adds no logic, so the result is the same either way.
        ''' </summary>
        Protected m_Id As Long
        Protected m_Code As String = String.Empty
        Protected m_Name As String = String.Empty
        Protected m_Description As String = String.Empty
        ''' <summary>
        ''' -1 stands for "no category" until one is assigned, matching the category class's
        ''' ParentId default.
        ''' </summary>
        Protected m_CategoryId As Integer = -1
        ''' <summary>
        ''' Nothing assigned to a Decimal is its default value, 0, so a new product's Price is 0.
        ''' </summary>
        Protected m_Price As Decimal = Nothing

        ''' <summary>
        ''' No initializer, so a new product's Tax is 0.
        ''' </summary>
        Protected m_Tax As Decimal

#End Region

#Region "Constructors / Destructors"
        Public Sub New()
        End Sub
#End Region

#Region "Properties"
        ''' <summary>
        ''' These two and every other String auto-property without an initializer start as Nothing,
        ''' not String.Empty. Only Code, Name and Description start empty.
        ''' </summary>
        Public Property RFCProveedor() As String
        Public Property RazonSocialProveedor() As String
        ''' <summary>
        ''' Long here, while the category class uses Integer for its Id.
        ''' </summary>
        Public Property Id() As Long
            Get
                Return Me.m_Id
            End Get
            Set(ByVal Value As Long)
                Me.m_Id = Value
            End Set
        End Property
        Public Property Code() As String
            Get
                Return Me.m_Code
            End Get
            Set(ByVal Value As String)
                Me.m_Code = Value
            End Set
        End Property

        Public Property Name() As String
            Get
                Return Me.m_Name
            End Get
            Set(ByVal Value As String)
                Me.m_Name = Value
            End Set
        End Property
        Public Property Description() As String
            Get
                Return Me.m_Description
            End Get
            Set(ByVal Value As String)
                Me.m_Description = Value
            End Set
        End Property
        Public Property CategoryId() As Integer
            Get
                Return Me.m_CategoryId
            End Get
            Set(ByVal Value As Integer)
                Me.m_CategoryId = Value
            End Set
        End Property
        Public Property Price() As Decimal
            Get
                Return Me.m_Price
            End Get
            Set(ByVal Value As Decimal)
                Me.m_Price = Value
            End Set
        End Property
        Public Property Tax() As Decimal
            Get
                Return Me.m_Tax
            End Get
            Set(ByVal Value As Decimal)
                Me.m_Tax = Value
            End Set
        End Property
        ''' <summary>
        ''' 1 is the only non-zero default among these auto-properties. The other numeric ones start
        ''' at 0.
        ''' </summary>
        Public Property CurrencyId() As Integer = 1
        Public Property BarCode() As String
        Public Property MeasureUnit() As String
        Public Property AccountNumber() As String
        Public Property PackingUnit() As String
        Public Property Group1() As String
        Public Property Group2() As String
        Public Property PackingQuantity() As Double
        Public Property MeasureUnitQuantity() As Double
        Public Property MinimumQuantity() As Double
        Public Property MaximumQuantity() As Double
        Public Property Price2() As Decimal
        Public Property Price3() As Decimal
        Public Property Price4() As Decimal
        Public Property Weight() As Double
        Public Property ApplicableTaxes() As String
        Public Property ApplicableTaxesMultId() As Integer
        Public Property MonetaryStock() As Decimal
        Public Property QuantityStock() As Double
        Public Property LastEntryPrice() As Decimal
        ''' <summary>
        ''' A date that is never set reads as DateTime.MinValue, because the structure has no null
        ''' state.
        ''' </summary>
        Public Property LastEntryDate() As DateTime
        Public Property LastOutputPrice() As Decimal
        Public Property LastOutputDate() As DateTime
        ''' <summary>
        ''' Held as String, as are AfectaExistencia and Descuento, so any numeric or flag meaning
        ''' has to be parsed by whoever reads them.
        ''' </summary>
        Public Property FactorConversion() As String
        Public Property ClaveIngrediente() As String
        Public Property PrecioMinimo() As Double
        Public Property PrecioMaximo() As Double
        Public Property IEPS() As Double
        Public Property AfectaExistencia() As String
        Public Property ClaveProdServ() As String
        Public Property ClaveUnidad() As String
        Public Property Descuento() As String

        Public Property AgrupadorSAT() As String

        ''' <summary>
        ''' These three Integer values start at 0 when never set.
        ''' </summary>
        Public Property ValidaCtaContable() As Integer
        Public Property CostoFijo() As Integer
        Public Property CuentaCompaq() As Integer
        ''' <summary>
        ''' Starts as False, unlike the category class's IsActive, which starts True.
        ''' </summary>
        Public Property Esrecurrente() As Boolean
        ''' <summary>
        ''' Paired with the constant of the same name. It is a separate value from
        ''' ApplicableTaxesMultId.
        ''' </summary>
        Public Property impuesto_multid() As Integer
#End Region

    End Class
End Namespace
