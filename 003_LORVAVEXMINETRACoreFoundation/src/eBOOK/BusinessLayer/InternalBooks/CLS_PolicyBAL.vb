Imports LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects.InternalBooks
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.DataLayer.InternalBooks
Imports LORVAVEX.MINETRA.CoreFoundation.eBOOK.BusinessLayer

Namespace eBook.BusinessLayer.InternalBooks

Public Class CLS_PolicyBAL
    Inherits CLS_InternalBook
    Implements IInternalBook

    Private PolicyDAL As New CLS_PolicyDAL
    Private PolicyFieldConfigDAL As New CLS_PolicyFieldConfigDAL

    ''' <summary>
    ''' Returned by FixedHeaderTable, so the interface reports a fixed header table for this book.
    ''' </summary>
    Public Const m_FixedTableName As Boolean = True

    ''' <summary>
    ''' Gets or sets the connection string
    ''' </summary>
    ''' <value>String que representa el connection string</value>
    ''' <returns>String de conexión</returns>
    ''' <remarks></remarks>
    Public Overrides Property ConnectionString() As String
        Get
            Return PolicyDAL.ConnectionString
        End Get
        Set(value As String)
            ' The setter feeds both data-access objects, while the getter reads only PolicyDAL;
            ' setting the connection through this property keeps the two matched.
            PolicyDAL.ConnectionString = value
            PolicyFieldConfigDAL.ConnectionString = value
        End Set
    End Property

    ''' <summary>
    ''' Obtiene de la base de datos la colección de configuraciones de poliza
    ''' </summary>
    ''' <returns>Lista de configuraciones de poliza.</returns>
    ''' <remarks></remarks>
    Public Function GetAllConfigurations() As List(Of CLS_PolicyConfigInfo)
        Return PolicyDAL.GetAllConfigurations()
    End Function

    ''' <summary>
    ''' Devuelve la información de una poliza dado su indentificador
    ''' </summary>
    ''' <param name="ConfigId">Identificador de la configuración de póliza</param>
    ''' <returns>Información de la configuración de pólizas</returns>
    ''' <remarks></remarks>
    Public Function GetPolicyInfo(ByVal ConfigId As Integer) As CLS_PolicyConfigInfo
        Return PolicyDAL.GetPolicyInfo(ConfigId)
    End Function

    ''' <summary>
    ''' Devuelve la información de una poliza dado su codigo
    ''' </summary>
    ''' <param name="Code">codigo de la configuración de póliza</param>
    ''' <returns>Información de la configuración de pólizas</returns>
    ''' <remarks></remarks>
    Public Function GetPolicyInfo(ByVal Code As String) As CLS_PolicyConfigInfo
        Return PolicyDAL.GetPolicyInfo(Code)
    End Function

    ''' <summary>
    ''' Devuelve la definicón de los campos de una configuración de poliza
    ''' </summary>
    ''' <param name="ConfigurationId">Identificador de la configuración del modulo contable</param>
    ''' <returns>Lista de campos con sus respectivas propiedades</returns>
    ''' <remarks></remarks>
    Public Function GetFieldsConfiguration(ByVal ConfigurationId As String) As List(Of CLS_PolicyFieldConfigInfo)
        Return PolicyFieldConfigDAL.GetFieldsConfiguration(ConfigurationId)
    End Function

    ''' <summary>
    ''' Determina si la configuracion de poliza es correcta
    ''' </summary>
    ''' <param name="PolicyConfig">Objeto con la configuración de poliza actual</param>
    ''' <param name="PolicyFieldConfig">Lista de campos a analizar para comprobar sus propiedades </param>
    ''' <returns>Objeto True False</returns>
    ''' <remarks></remarks>
    Public Overrides Function ConfigurationIsValid(ByVal PolicyConfig As CLS_PolicyConfigInfo, ByVal PolicyFieldConfig As List(Of CLS_PolicyFieldConfigInfo)) As Boolean
        ' Each missing part throws instead of returning False, so this function only ever returns
        ' True and the exception message tells which check failed. Checks run in this order, and
        ' an empty field list fails before any field search.
        If PolicyConfig Is Nothing Then
            Throw New Exception("No existe objeto de configuracion de poliza")
        End If
        If String.IsNullOrEmpty(PolicyConfig.Code) Then
            Throw New Exception("Código de la configuracion de poliza no valido")
        End If
        If PolicyFieldConfig Is Nothing OrElse PolicyFieldConfig.Count <= 0 Then Throw New Exception("No existe configuración de campos")
        ' Busca el campo agrupador
        If GetGroupField(PolicyFieldConfig) Is Nothing Then Throw New Exception("La configuración no contiene agrupador definido")
        ' Busca campo de cargos definido
        If GetChargeField(PolicyFieldConfig) Is Nothing Then Throw New Exception("La configuración no contiene cargo definido.")
        ' Busca campo de abono definido
        If GetCreditField(PolicyFieldConfig) Is Nothing Then Throw New Exception("La configuración no contiene cargo definido.")
        ' Busca campo IDCaptura
        If GetIdCapturaField(PolicyFieldConfig) Is Nothing Then Throw New Exception("La configuración no contiene IDCaptura definido.")
        Return True
    End Function

    ''' <summary>
    ''' Devuelve el campo agrupador de una poliza
    ''' </summary>
    ''' <param name="PolicyFieldConfig">Lista de campos a analizar</param>
    ''' <returns>Campo agrupador</returns>
    ''' <remarks></remarks>
    Public Function GetGroupField(ByVal PolicyFieldConfig As List(Of CLS_PolicyFieldConfigInfo)) As CLS_PolicyFieldConfigInfo
        ' The first field flagged IsGroup wins and later duplicates are ignored. A Nothing list
        ' returns Nothing rather than throwing. The same rules hold for the charge, credit and
        ' capture-id searches below.
        Dim GroupField As CLS_PolicyFieldConfigInfo = Nothing
        Try
            If Not PolicyFieldConfig Is Nothing Then
                For Each Field As CLS_PolicyFieldConfigInfo In PolicyFieldConfig
                    If Field.IsGroup Then GroupField = Field : Exit For
                Next
            End If
        Catch ex As Exception
            ' The rethrown exception keeps only the message text; the original exception type and
            ' stack trace are not carried.
            Dim Msj As String = String.Format("Error al obtener campo Agrupador. {0}", ex.Message)
            Console.WriteLine(Msj)
            Throw New Exception(Msj)
        End Try

        Return GroupField
    End Function

    ''' <summary>
    ''' Devuelve el campo de carga de una poliza
    ''' </summary>
    ''' <param name="PolicyFieldConfig">Lista de campos a analizar</param>
    ''' <returns>Campo de carga</returns>
    ''' <remarks></remarks>
    Public Function GetChargeField(ByVal PolicyFieldConfig As List(Of CLS_PolicyFieldConfigInfo)) As CLS_PolicyFieldConfigInfo
        Dim ChargeField As CLS_PolicyFieldConfigInfo = Nothing
        Try
            If Not PolicyFieldConfig Is Nothing Then
                For Each Field As CLS_PolicyFieldConfigInfo In PolicyFieldConfig
                    If Field.IsCharge Then ChargeField = Field : Exit For
                Next
            End If
        Catch ex As Exception
            Dim Msj As String = String.Format("Error al obtener campo Cargo. {0}", ex.Message)
            Console.WriteLine(Msj)
            Throw New Exception(Msj)
        End Try

        Return ChargeField
    End Function

    ''' <summary>
    ''' Devuelve el campo de abono de una poliza
    ''' </summary>
    ''' <param name="PolicyFieldConfig">Lista de campos a analizar</param>
    ''' <returns>Campo de abono</returns>
    ''' <remarks></remarks>
    Public Function GetCreditField(ByVal PolicyFieldConfig As List(Of CLS_PolicyFieldConfigInfo)) As CLS_PolicyFieldConfigInfo
        Dim CreditField As CLS_PolicyFieldConfigInfo = Nothing
        Try
            If Not PolicyFieldConfig Is Nothing Then
                For Each Field As CLS_PolicyFieldConfigInfo In PolicyFieldConfig
                    If Field.IsCredit Then CreditField = Field : Exit For
                Next
            End If
        Catch ex As Exception
            Dim Msj As String = String.Format("Error al obtener campo Abono. {0}", ex.Message)
            Console.WriteLine(Msj)
            Throw New Exception(Msj)
        End Try

        Return CreditField
    End Function

    ''' <summary>
    ''' Devuelve el campo de ID Captura de una poliza
    ''' </summary>
    ''' <param name="PolicyFieldConfig">Lista de campos a analizar</param>
    ''' <returns>Campo IDCaptura</returns>
    ''' <remarks></remarks>
    Public Function GetIdCapturaField(ByVal PolicyFieldConfig As List(Of CLS_PolicyFieldConfigInfo)) As CLS_PolicyFieldConfigInfo
        Dim IdCapturaField As CLS_PolicyFieldConfigInfo = Nothing
        Try
            If Not PolicyFieldConfig Is Nothing Then
                For Each Field As CLS_PolicyFieldConfigInfo In PolicyFieldConfig
                    If Field.IsIdCaptura Then IdCapturaField = Field : Exit For
                Next
            End If
        Catch ex As Exception
            Dim Msj As String = String.Format("Error al obtener campo Id Captura. {0}", ex.Message)
            Console.WriteLine(Msj)
            Throw New Exception(Msj)
        End Try

        Return IdCapturaField
    End Function

    ''' <summary>
    ''' Devuelve el libro contable en formato DataTable
    ''' </summary>
    ''' <returns>Tabla que representa el libro</returns>
    ''' <remarks></remarks>
    Public Function GetSimpleHelpTable() As DataTable
        Return PolicyDAL.GetSimpleHelpTable()
    End Function

    ''' <summary>
    ''' Obtiene el folio de póliza capturada
    ''' </summary>
    ''' <param name="AnioProceso">Año del ejercicio</param>
    ''' <param name="MesProceso">Mes del ejercicio</param>
    ''' <param name="m_IdCapturaContable">Identificador de captura contable</param>
    ''' <returns>Serie de la póliza como número</returns>
    ''' <remarks></remarks>
    Public Function GetNextFolio_Serie_AnioMesProceso(ByVal AnioProceso As Integer, ByVal MesProceso As Integer, ByVal m_IdCapturaContable As Integer) As Integer
        Dim SerieProceso As Integer = Nothing

        Dim anioStr As String = Nothing
        Dim mesStr As String = Nothing
        Dim Serie2 As String = Nothing

        ' Mid converts the Integer year to text and keeps its third and fourth digits, so a
        ' four-digit year yields its last two digits and a year under 100 yields an empty string.
        Try
            ' Obtiene representacion legible del año del proceso
            anioStr = Mid(AnioProceso, 3, 2)
            ' Obtiene representacion legible del mes del proceso
            mesStr = Mid(MesProceso, 1, 2)

            ' Mid on a month of 1 to 9 returns one character, and this branch leaves it one
            ' character. Months are therefore not zero-padded, and Serie2 is three or four
            ' characters long.
            If Len(mesStr) = 1 Then
                mesStr = "" & MesProceso.ToString.Trim
            End If
            ' Serie2 is both the first lookup key and the prefix of the returned number, whichever
            ' series supplies the folio. For example, year digits "09", month 3 and folio 12 give
            ' "093" & "00012", which converts to the Integer 9300012, so a leading zero in the
            ' year digits is lost. Once a folio reaches six digits the padding no longer limits
            ' the length, and a result past Integer.MaxValue throws in that conversion, surfacing
            ' through the catch below.
            Serie2 = anioStr.ToString.Trim & mesStr.ToString.Trim

            ' Serie1 ties the series to the capture id. For example, capture id 7, year digits
            ' "09" and month 3 give "((7)093)".
            Dim Serie1 As String = String.Format("(({0}){1}{2})", m_IdCapturaContable, anioStr, mesStr)
            Dim Folio As Integer = 0

            Dim SerieBAL As New CLS_MatriculaBAL
            Dim Matricula As CLS_MatriculaInfo = SerieBAL.GetMatriculas(Serie2)

            ' An existing Serie2 series takes precedence over the capture-specific Serie1. Only
            ' Serie1 is created when neither exists, so a Serie2 series is never created here.
            If Matricula Is Nothing Then
                Matricula = SerieBAL.GetMatriculas(Serie1)
                If Matricula Is Nothing Then
                    ' SE TIENE QUE CREAR LA SERIE Y FOLIO 1
                    Matricula = New CLS_MatriculaInfo
                    Matricula.Serie = Serie1
                    Matricula.Descripcion = "Folio: " & m_IdCapturaContable.ToString & "   Año: " & anioStr
                    ' A new series starts at 1, which is the folio GetFolio returns for the first
                    ' capture under it.
                    Matricula.NextFol = 1
                    SerieBAL.Insert(Matricula)
                End If
                ' REGRESA EL FOLIO SIGUIENTE A USAR, POR LO GENERAL ES EL 1 
                Folio = SerieBAL.GetFolio(Serie1)
                ' ACTUALIZA EL SIGUIENTE FOLIO PARA QUE LA SIGUIENTE CAPTURA GENERE UNO NUEVO
                SerieBAL.UpdateFol(Serie1)
            Else
                ' REGRESA EL FOLIO SIGUIENTE A USAR
                Folio = SerieBAL.GetFolio(Serie2)
                ' ACTUALIZA EL SIGUIENTE FOLIO PARA QUE LA SIGUIENTE CAPTURA GENERE UNO NUEVO
                SerieBAL.UpdateFol(Serie2)
            End If

            ' LA SERIE DE PROCESO LA CONSTRUYE AGREGANDO EL AÑO DE PROCESO, EL MES DE PROCESO Y EL FOLIO
            SerieProceso = Serie2 & Folio.ToString.Trim.PadLeft(5, "0"c)
        Catch ex As Exception
            Dim Msj As String = String.Format("Error al obtener campo IDCaptura. {0}", ex.Message)
            Console.WriteLine(Msj)
            Throw New Exception(Msj)
        End Try

        Return SerieProceso
    End Function

    ''' <summary>
    ''' Guarda la información de la póliza
    ''' </summary>
    ''' <param name="PolicyConfigInfo">Objeto de configuración de póliza</param>
    ''' <param name="Fields">Campos de configuración asociados</param>
    ''' <returns>Id</returns>
    ''' <remarks></remarks>
    Public Function Save(ByVal PolicyConfigInfo As CLS_PolicyConfigInfo, ByVal Fields As List(Of CLS_PolicyFieldConfigInfo)) As Integer
        Try
            ' ConfigurationIsValid throws on any failure, so this body runs only with a
            ' configuration that has a code and a non-empty field list containing group, charge,
            ' credit and capture-id fields.
            If ConfigurationIsValid(PolicyConfigInfo, Fields) Then
                ' Id 0 marks a new configuration. The generated Id is written back into the
                ' caller's object so the fields below are linked to it. A negative Id, as left by
                ' Delete, goes to Update.
                If PolicyConfigInfo.Id = 0 Then
                    PolicyConfigInfo.Id = PolicyDAL.Insert(PolicyConfigInfo)
                Else
                    PolicyDAL.Update(PolicyConfigInfo)
                End If

                If Not Fields Is Nothing AndAlso Fields.Count > 0 Then
                    ' Existing fields are cleared and the whole list reinserted, so the stored set
                    ' matches Fields exactly. Each field's ConfigurationId is overwritten on the
                    ' caller's objects.
                    PolicyFieldConfigDAL.ClearFields(PolicyConfigInfo.Id)
                    For Each Field As CLS_PolicyFieldConfigInfo In Fields
                        Field.ConfigurationId = PolicyConfigInfo.Id
                        PolicyFieldConfigDAL.Insert(Field)
                    Next
                End If
                Return PolicyConfigInfo.Id
            End If
        Catch ex As Exception
            Dim Msj As String = String.Format("Error al obtener campo IDCaptura. {0}", ex.Message)
            Console.WriteLine(Msj)
            Throw New Exception(Msj)
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' Elimina un objeto configuracion de poliza existente en la BD
    ''' </summary>
    ''' <param name="PolicyConfigInfo">Objeto configuración de poliza a eliminar</param>
    ''' <returns>True False</returns>
    ''' <remarks></remarks>
    Public Function Delete(ByVal PolicyConfigInfo As CLS_PolicyConfigInfo) As Boolean
        Try

            ' Id 0 is rejected because it marks a configuration that was never saved.
            If PolicyConfigInfo Is Nothing OrElse PolicyConfigInfo.Id = 0 Then Throw New Exception("No es posible borrar el registro.")

            ' Marca el registro como eliminado volviendo negativo su identificador
            If PolicyConfigInfo.Id > 0 Then
                PolicyConfigInfo.Id = PolicyConfigInfo.Id * -1
            End If
            PolicyDAL.Update(PolicyConfigInfo)
            Return True

        Catch ex As Exception
            Dim Msj As String = String.Format("Error al eliminar el documento. {0}", ex.Message)
            Console.WriteLine(Msj)
            Throw New Exception(Msj)
        End Try
    End Function

    Public Function GetGroupHelpDocuments(ByVal PolicyConfigInfo As CLS_PolicyConfigInfo, ByVal PolicyFieldList As List(Of CLS_PolicyFieldConfigInfo)) As DataTable
        Return PolicyDAL.GetGroupHelpDocuments(PolicyConfigInfo, PolicyFieldList)
    End Function

    ' ********************************************************************************************************
    ' INTERFACE
    ' ********************************************************************************************************

    Public ReadOnly Property BookName() As String Implements IInternalBook.BookName
        Get
            Return "Polizas"
        End Get
    End Property

    Public ReadOnly Property BookDescription() As String Implements IInternalBook.BookDescription
        Get
            Return "Libro de polizas"
        End Get
    End Property

    Public ReadOnly Property Version() As String Implements IInternalBook.Version
        Get
            Return "1.0"
        End Get
    End Property

    Public ReadOnly Property FixedHeaderTable() As Boolean Implements IInternalBook.FixedHeaderTable
        Get
            Return m_FixedTableName
        End Get
    End Property

    Public Function GetTemplateFieldStruct() As CLS_Template_Field_Collection Implements eBOOK.BusinessLayer.IInternalBook.GetTemplateFieldStruct
        Try
            Dim myColl As New CLS_Template_Field_Collection
            Dim myEje As New CLS_Template_Fields
            ' *****************************************
            ' DEFINE LA SECCION DE LOS CAMPOS DEL ENCABEZADO
            ' *****************************************
            With myEje
                ' INDICA EL CAMPO BASE
                .BaseField = 1
                ' *********************************
                ' POSICION INICIAL DEL CAMPO
                ' *********************************
                .Coord_X = 5
                .Coord_Y = 5
                ' SETEA LA DESCRIPCION DEL CAMPO
                .Description = "Código"
                ' SETEA EL NOMBRE DEL CAMPO
                .FieldName = "Codigo"
                ' SETEA EL TIPO DE CAMPO
                .FieldType = "txt"
                ' SETEA SI EL CAMPO ES OBLIGATORIO PARA CAPTURAR INFORMACION EN EL
                .isMandatory = True
                ' SETEA LA LONGITUD DEL CAMPO
                .Length = 50
                ' SETEA SI HAY UNA ETIQUETA PARA EL CAMPO ANTES DEL CAMPO ESTE CASO APLICA
                .Letter = String.Empty
                ' SETEA LA PROGRAMACION DE SOLO LECTURA PARA EL CAMPO
                .Read_Only = True
                ' INDICA QUE EL CAMPO ES PARTE DEL AREA DEL ENCABEZADO
                .SectionType = "E"c
                ' LA SECUENCIA EN QUE SE DEBE DE ACCESAR LA INFORMACION
                .TabIndex = 0
                ' INDICA QUE EL CAMPO ES UNICO EN LA BASE DE DATOS
                .Unique = True
                ' AGREGA EL CAMPO A LA COLECCION
                myColl.Add(myEje)
            End With

            ' PARA MOSTRAR LA DESCRIPCION DEL CAMPO
            myEje = New CLS_Template_Fields
            ' Header fields share X = 5 and are stacked 20 units apart on Y starting at 5, with
            ' TabIndex stepping by 4. Only the first field, Codigo, sets BaseField and Unique; the
            ' rest leave those properties at their defaults.
            With myEje
                .Coord_X = 5
                .Coord_Y = 25
                .Description = "Descripcion"
                .FieldName = "Descripcion"
                .FieldType = "txt"
                .isMandatory = True
                .Length = 50
                .Letter = String.Empty
                .Read_Only = True
                .SectionType = "E"c
                .TabIndex = 4
                myColl.Add(myEje)
            End With

            myEje = New CLS_Template_Fields
            With myEje
                .Coord_X = 5
                .Coord_Y = 45
                .Description = "IdCaptura"
                .FieldName = "IdCaptura"
                .FieldType = "lkp"
                .isMandatory = True
                .Length = 50
                .Letter = "W"
                .Read_Only = True
                .SectionType = "E"c
                .TabIndex = 8
                myColl.Add(myEje)
            End With

            myEje = New CLS_Template_Fields
            With myEje
                .Coord_X = 5
                .Coord_Y = 65
                .Description = "SECCION"
                .FieldName = "SECCION"
                .FieldType = "lkp"
                .isMandatory = True
                .Length = 50
                .Letter = "V"
                .Read_Only = True
                .SectionType = "E"c
                .TabIndex = 12
                myColl.Add(myEje)
            End With

            myEje = New CLS_Template_Fields
            With myEje
                .Coord_X = 5
                .Coord_Y = 85
                .Description = "TARJETA_ASIENTO"
                .FieldName = "TARJETA_ASIENTO"
                .FieldType = "txt"
                .isMandatory = True
                .Length = 50
                .Letter = "T"
                .Read_Only = True
                .SectionType = "E"c
                .TabIndex = 16
                myColl.Add(myEje)
            End With

            myEje = New CLS_Template_Fields
            With myEje
                .Coord_X = 5
                .Coord_Y = 105
                .Description = "ORDEN_GASTO"
                .FieldName = "ORDEN_GASTO"
                .FieldType = "lkp"
                .isMandatory = True
                .Length = 50
                .Letter = "W"
                .Read_Only = True
                .SectionType = "E"c
                .TabIndex = 20
                myColl.Add(myEje)
            End With

            myEje = New CLS_Template_Fields
            With myEje
                .Coord_X = 5
                .Coord_Y = 125
                .Description = "Documento Comprobatorio"
                .FieldName = "DOCUMENTO_COMPROBATORIO"
                .FieldType = "lkp"
                .isMandatory = True
                .Length = 50
                .Letter = "X"
                .Read_Only = True
                .SectionType = "E"c
                .TabIndex = 24
                myColl.Add(myEje)
            End With

            Return myColl

        Catch ex As Exception
            Console.WriteLine("Campos y etiquetas del libro." & ex.Message)
            Throw ex
        End Try
    End Function

End Class

End Namespace
