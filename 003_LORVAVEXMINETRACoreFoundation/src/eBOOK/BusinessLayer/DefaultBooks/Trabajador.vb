' Business-layer class for the eTrabajador book. It defines the book's template fields and
' structure, and sets up the lookup helps, schedule, subset and integrador that the book relies
' on. Record reads, saves and report queries are forwarded to one CLS_TrabajadorDAL instance. The
' get-or-create methods first search by a fixed description or code and insert only when nothing
' is found, so repeated calls reuse what an earlier call created. GetOrCreateDefaultIntegrador
' drives that chain: it calls GetOrCreateDefaultSchedule, which in turn calls GetOrCreateHelp, and
' GetOrCreateDefaultSubset before linking their ids to the saved integrador. Several methods print
' a Spanish error message to the console and rethrow it as a new plain Exception.
Imports LORVAVEX.MINETRA.CoreFoundation.eBOOK.DataLayer
Imports LORVAVEX.MINETRA.CoreFoundation.eBOOK.DataLayer.DefaultBooks.CLS_TrabajadorDAL
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects
Imports LORVAVEX.MINETRA.CoreFoundation.eBOOK.DataLayer.Functions
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects.DefaultBooks
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects.InternalBooks
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer.InternalBooks

Namespace eBook.BusinessLayer.DefaultBooks
''' <summary>
''' Inherits CLS_BaseDefaultBook and overrides Book_Name and VerifyHelpinFields. The other members
''' are either shared setup logic or thin forwarding to m_TrabajadorDAL.
''' </summary>
Public Class Trabajador
    Inherits CLS_BaseDefaultBook


    ''' <summary>
    ''' Single key for this book. It is the name looked up through CLS_Book.GetId and GetBook, the
    ''' input to GetHeaderTableName for the help queries, the template description and the value
    ''' Book_Name reports. Changing it detaches this class from any book already stored under the
    ''' old name.
    ''' </summary>
    Public Const BookName As String = "eTrabajador"
    ''' <summary>
    ''' Each Trabajador instance owns its own DAL object, and the instance methods and
    ''' ConnectionString go through it. The Shared methods never touch it: they create their own BAL
    ''' or DataLayer objects, or use the system connection string.
    ''' </summary>
    Private m_TrabajadorDAL As New DataLayer.DefaultBooks.CLS_TrabajadorDAL()

    ''' <summary>
    ''' Exposes the BookName constant to the base class.
    ''' </summary>
    Public Overrides ReadOnly Property Book_Name() As String
        Get
            Return BookName
        End Get
    End Property

#Region "Connection String"
    ''' <summary>
    ''' Pass-through with no local copy: setting it sets m_TrabajadorDAL.ConnectionString, and
    ''' reading it returns what the DAL holds now. It affects only calls routed through
    ''' m_TrabajadorDAL. The help, schedule, subset and integrador methods build their own BAL
    ''' objects and never receive this value.
    ''' </summary>
    Public Property ConnectionString As String
        Set(value As String)
            m_TrabajadorDAL.ConnectionString = value
        End Set
        Get
            Return m_TrabajadorDAL.ConnectionString
        End Get
    End Property

#End Region

#Region "Default definitions"
    ''' <summary>
    ''' Lookup codes for the default integrador, subset and schedule. The GetOrCreate methods search
    ''' by these codes first and store them on anything they create, which lets a later call find
    ''' the earlier record instead of inserting another.
    ''' </summary>
    Public Const m_DefaultIntegradorCode As String = "eIntegradorTrabajador"
    Public Const m_DefaultSubsetCode As String = "eSubconjuntoTrabajador"
    Public Const m_DefaultScheduleCode As String = "eAgendaTrabajador"
    ''' <summary>
    ''' Version stamped on the template built by GetClientsBookStructure.
    ''' </summary>
    Public Const TemplateVersion As String = "4.1.5.8"
#End Region

#Region "Helpin definitions"

    ''' <summary>
    ''' Attaches lookup helps to three header ('E') fields of this book's stored template. Each
    ''' field is touched only while its HelpId is still 0, so values set earlier are kept. The
    ''' country and RFC help ids are resolved before the book check, so those helps may be created
    ''' even when the book is missing; the method then does nothing more and raises no error.
    ''' </summary>
    Public Overrides Sub VerifyHelpinFields()
        Try
            ' Country.GetOrCreateHelp and GetOrCreateRFCHelp each return an existing help id or
            ' insert one. GetOrCreateRFCHelp returns 0 when no eTrabajador book is registered.
            Dim LocalHelpId As Integer = Country.GetOrCreateHelp()
            Dim RFCHelpId As Integer = GetOrCreateRFCHelp()

            Dim bookBAL As New CLS_Book
            ' GetBook returns Nothing when no book carries BookName, and the whole assignment
            ' block below is then skipped.
            Dim book As CLS_BookInfo = bookBAL.GetBook(BookName)
            If (book IsNot Nothing) Then
                ' Probe object for the search: only FieldName, SectionType and TemplateId are set
                ' before it is handed to CLS_Template_Fields.FindBy.
                Dim field As New CLS_Template_Fields()
                field.FieldName = "rfc"
                field.SectionType = "E"
                field.TemplateId = book.TemplateId
                ' When FindBy returns several matches, only the first one is examined and updated.
                Dim fieldArrayList As CLS_Template_Field_Collection = CLS_Template_Fields.FindBy(field)
                If (fieldArrayList IsNot Nothing) Then
                    If fieldArrayList.Count > 0 Then
                        field = fieldArrayList.Item(0)
                        ' HelpId 0 means no help assigned yet. A non-zero value is left alone, so
                        ' running this method again does not overwrite an existing choice.
                        If field.HelpId = 0 Then
                            field.HelpId = RFCHelpId
                            ' Each field row is saved by its own call, right after it is changed.
                            field.Save()
                        End If
                    End If
                End If

                'Pais
                field = New CLS_Template_Fields()
                field.FieldName = "country_id"
                field.SectionType = "E"
                field.TemplateId = book.TemplateId
                ' Same lookup as for rfc, with the two checks merged into one AndAlso test.
                ' AndAlso short-circuits, so Count is never read on Nothing.
                fieldArrayList = CLS_Template_Fields.FindBy(field)
                If (fieldArrayList IsNot Nothing) AndAlso fieldArrayList.Count > 0 Then
                    field = fieldArrayList.Item(0)
                    If field.HelpId = 0 Then
                        field.HelpId = LocalHelpId
                        field.Save()
                    End If
                End If

                'Estado
                Dim CountryHelpId As Integer = State.GetOrCreateHelp()
                ' The state help id is obtained only once the book is found. Besides HelpId,
                ' state_id gets country_id as its ParentField and State.CountryIdField as its
                ' FilterField, tying the state lookup to the country field.
                field = New CLS_Template_Fields()
                field.FieldName = "state_id"
                field.SectionType = "E"
                field.TemplateId = book.TemplateId
                fieldArrayList = CLS_Template_Fields.FindBy(field)
                If (fieldArrayList IsNot Nothing) AndAlso fieldArrayList.Count > 0 Then
                    ' ClientsFieldCollection contains two entries with FieldName state_id.
                    ' Whichever of them FindBy returns first is the one updated here.
                    field = fieldArrayList.Item(0)
                    If field.HelpId = 0 Then
                        field.ParentField = "country_id"
                        field.FilterField = DataLayer.DefaultBooks.State.CountryIdField
                        field.HelpId = CountryHelpId
                        field.Save()
                    End If
                End If

            End If
        Catch ex As Exception
            ' Any failure is printed and rethrown as a plain Exception, including one from the
            ' help creation calls above. Its message embeds the original message, but the original
            ' exception object and type are not attached.
            Dim ErrMSG As String = String.Format("No se pudieron asignar las ayudas a la plantilla del libro. |Razón: {0}", ex.Message)
            Console.WriteLine(ErrMSG)
            Throw New Exception(ErrMSG)
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Returns the id of the 'Ayuda de Trabajadores' help, inserting it when missing. If
    ''' CLS_Book.GetId finds no eTrabajador book (id 0 or less), nothing is searched or inserted and
    ''' the Integer default 0 is returned. Callers such as GetOrCreateDefaultSchedule can therefore
    ''' receive 0 as a help id.
    ''' </summary>
    Public Shared Function GetOrCreateHelp() As Integer
        Dim TrabajadorBAL As New BusinessLayer.CLS_Book
        Dim TrabajadorId As Integer = TrabajadorBAL.GetId(BookName)
        ' The header table name is computed before the book check but used only on the insert
        ' path.
        Dim TableName As String = DataLayer.Functions.GetHeaderTableName(BookName)
        Dim Id As Integer
        If TrabajadorId > 0 Then
            Dim Help As New DataLayer.CLS_HELP
            Dim ayuda As New EntityObjects.CLS_TabEstInfo()
            ayuda.Description = "Ayuda de Trabajadores"
            ' The search entity has only Description set, so the description text acts as this
            ' help's key. When several helps match, the first one's Id is taken.
            Dim Ayudas As List(Of CLS_TabEstInfo) = Help.FindBy(ayuda)
            If Ayudas IsNot Nothing Then
                If Ayudas.Count > 0 Then
                    Id = Ayudas.Item(0).Id
                    Return Id
                End If
            End If
            ' The same ayuda object is reused for the insert, so the stored help keeps Description
            ' 'Ayuda de Trabajadores'. The next call then finds it instead of inserting again.
            ayuda.Field1 = "name"
            ' The help query lists Id, Codigo and Nombre from the header table, only for rows with
            ' Status = 0, ordered by Id. The table name is spliced in with String.Format from
            ' GetHeaderTableName applied to the constant BookName.
            ayuda.Code = String.Format("SELECT Id,Codigo,Nombre FROM {0} WHERE Status = 0 ORDER BY Id ", TableName)
            ayuda.Header1 = "Nombre"
            ayuda.TableName = TableName
            ' The value returned by Help.Insert is taken as the new help's id and returned.
            Id = Help.Insert(ayuda)
        End If
        Return Id
    End Function

    ''' <summary>
    ''' Same get-or-create pattern as GetOrCreateHelp, keyed on the description 'Ayuda de RFC', with
    ''' two columns instead of one. Unlike GetOrCreateHelp, errors are wrapped in a Spanish message
    ''' before rethrowing. It also returns 0 without inserting when no eTrabajador book is
    ''' registered.
    ''' </summary>
    Public Shared Function GetOrCreateRFCHelp() As Integer
        Try
            Dim TrabajadorBAL As New BusinessLayer.CLS_Book
            Dim TrabajadorId As Integer = TrabajadorBAL.GetId(BookName)
            Dim TableName As String = DataLayer.Functions.GetHeaderTableName(BookName)
            Dim Id As Integer
            If TrabajadorId > 0 Then
                Dim Help As New DataLayer.CLS_HELP
                Dim ayuda As New EntityObjects.CLS_TabEstInfo()
                ayuda.Description = "Ayuda de RFC"
                Dim Ayudas As List(Of CLS_TabEstInfo) = Help.FindBy(ayuda)
                If Ayudas IsNot Nothing Then
                    If Ayudas.Count > 0 Then
                        Id = Ayudas.Item(0).Id
                        Return Id
                    End If
                End If
                ' Field1/Header1 and Field2/Header2 pair the RFC and name field names with their
                ' captions. The SQL text is identical to the one built in GetOrCreateHelp.
                ayuda.Field1 = "RFC"
                ayuda.Field2 = "name"
                ayuda.Code = String.Format("SELECT Id,Codigo,Nombre FROM {0} WHERE Status = 0 ORDER BY Id ", TableName)
                ayuda.Header1 = "RFC"
                ayuda.Header2 = "Nombre"
                ayuda.TableName = TableName
                Id = Help.Insert(ayuda)
            End If
            Return Id
        Catch ex As Exception
            Dim Msg As String = String.Format("No es posible crear la ayuda de RFC. | Razón: {0}", ex.Message)
            Console.WriteLine(Msg)
            Throw New Exception(Msg)
        End Try
    End Function

    ''' <summary>
    ''' No error handling here: any exception from the DAL reaches the caller unchanged.
    ''' </summary>
    Public Overloads Function GetTrabajador(ByVal Id As Long) As CLS_ClientInfo
        Return m_TrabajadorDAL.GetTrabajador(Id)
    End Function

    ''' <summary>
    ''' Chooses insert or update from Client.Id. An Id of 0 marks a new record and goes to
    ''' m_TrabajadorDAL.Insert; any other value, negative ones included, goes to Update. The
    ''' returned Integer is whatever the chosen DAL call returns.
    ''' </summary>
    Public Overloads Function Save(ByVal Client As CLS_ClientInfo) As Integer
        Try
            If Client IsNot Nothing Then
                If Client.Id = 0 Then
                    Return m_TrabajadorDAL.Insert(Client)
                Else
                    Return m_TrabajadorDAL.Update(Client)
                End If
            Else
                ' Thrown inside the Try, so the caller actually receives the wrapped text 'No se
                ' pudo guardar el cliente. | Razón: El cliente no existe.'
                Throw New Exception("El cliente no existe.")
            End If
        Catch ex As Exception
            Dim Msg As String = String.Format("No se pudo guardar el cliente. | Razón: {0}", ex.Message)
            Console.WriteLine(Msg)
            Throw New Exception(Msg)
        End Try
    End Function

#Region "Template definition"

    ''' <summary>
    ''' Builds the default field list for the eTrabajador template; GetClientsBookStructure uses the
    ''' list in this order. Every entry is a header field (SectionType 'E') and a fresh
    ''' CLS_Template_Fields object, so no settings carry from one field to the next. Properties an
    ''' entry does not set keep that class's defaults.
    ''' </summary>
    Public Shared Function ClientsFieldCollection() As CLS_Template_Field_Collection
        Try
            Dim List As New CLS_Template_Field_Collection()
            Dim FieldClient As New CLS_Template_Fields()
            ' The instance created on the previous line is replaced here, and the first field
            ' starts from this new one.
            FieldClient = New CLS_Template_Fields()
            ' 0
            FieldClient.BaseField = 1
            ' The first three entries (code, ContactName and Puesto) are hidden and stacked at
            ' coordinates 0,0 with TabIndex 0.
            FieldClient.Coord_X = 0
            FieldClient.Coord_Y = 0
            FieldClient.Description = "Codigo"
            FieldClient.FieldName = "code"
            FieldClient.FieldType = "varchar"
            FieldClient.isMandatory = False
            FieldClient.Length = 255
            FieldClient.Letter = String.Empty
            FieldClient.Read_Only = False
            FieldClient.SectionType = "E"
            FieldClient.TabIndex = 0
            FieldClient.Width = 112
            FieldClient.Hide = True
            List.Add(FieldClient)
            ' 0b
            FieldClient = New CLS_Template_Fields()
            FieldClient.BaseField = 1
            FieldClient.Coord_X = 0
            FieldClient.Coord_Y = 0
            FieldClient.Description = "ContactName"
            FieldClient.FieldName = "ContactName"
            FieldClient.FieldType = "varchar"
            FieldClient.isMandatory = False
            FieldClient.Length = 255
            FieldClient.Letter = String.Empty
            FieldClient.Read_Only = False
            FieldClient.SectionType = "E"
            FieldClient.TabIndex = 0
            FieldClient.Width = 112
            FieldClient.Hide = True
            List.Add(FieldClient)
            ' 0c
            FieldClient = New CLS_Template_Fields()
            FieldClient.BaseField = 1
            FieldClient.Coord_X = 0
            FieldClient.Coord_Y = 0
            FieldClient.Description = "Puesto"
            FieldClient.FieldName = "Puesto"
            FieldClient.FieldType = "varchar"
            FieldClient.isMandatory = False
            FieldClient.Length = 255
            FieldClient.Letter = String.Empty
            FieldClient.Read_Only = False
            FieldClient.SectionType = "E"
            FieldClient.TabIndex = 0
            FieldClient.Width = 112
            FieldClient.Hide = True
            List.Add(FieldClient)
            ' 1 rfc
            FieldClient = New CLS_Template_Fields()
            FieldClient.BaseField = 1
            FieldClient.Coord_X = 0
            FieldClient.Coord_Y = 0
            FieldClient.Description = "RFC"
            FieldClient.Documentation = "Documentar"
            FieldClient.FieldName = "RFC"
            FieldClient.FieldType = "varchar"
            ' RFC is mandatory with Length 20, and it is the only entry that sets a
            ' SpecialValidation value.
            FieldClient.isMandatory = True
            FieldClient.Length = 20
            FieldClient.Letter = String.Empty
            FieldClient.Read_Only = False
            FieldClient.SectionType = "E"
            FieldClient.SpecialValidation = "DocumentarvalidacionespecialDE_LA_CLASE"
            FieldClient.TabIndex = 0
            FieldClient.Width = 112
            List.Add(FieldClient)
            ' 2 Nombre
            FieldClient = New CLS_Template_Fields()
            ' BaseField is set only on the first six entries, to 1, 1, 1, 1, 0 and 2; every later
            ' entry leaves it at the class default.
            FieldClient.BaseField = 0
            FieldClient.Coord_X = 0
            ' The visible fields form two columns: X = 0 with width 437 or 200, and X = 325 with
            ' width 112. Rows are 20 units apart, starting at Y = 20 with name. A third column at
            ' X = 538 holds only hidden fields.
            FieldClient.Coord_Y = 20
            FieldClient.Description = "Nombre"
            FieldClient.Documentation = "Nombre Comercial"
            FieldClient.FieldName = "name"
            FieldClient.FieldType = "varchar"
            FieldClient.isMandatory = True
            FieldClient.Length = 100
            FieldClient.Letter = String.Empty
            FieldClient.Read_Only = False
            FieldClient.SectionType = "E"
            FieldClient.TabIndex = 4
            FieldClient.Width = 437
            List.Add(FieldClient)
            ' 3 Razon Social
            FieldClient = New CLS_Template_Fields()
            FieldClient.BaseField = 2
            FieldClient.Coord_X = 0
            FieldClient.Coord_Y = 40
            FieldClient.Description = "Razon Social"
            FieldClient.Documentation = "Razon Social"
            FieldClient.FieldName = "social_name"
            FieldClient.FieldType = "varchar"
            FieldClient.isMandatory = True
            FieldClient.Length = 100
            FieldClient.Letter = String.Empty
            FieldClient.Read_Only = False
            FieldClient.SectionType = "E"
            FieldClient.TabIndex = 8
            FieldClient.Width = 437
            List.Add(FieldClient)
            ' 3 Address
            FieldClient = New CLS_Template_Fields()
            FieldClient.Coord_X = 0
            FieldClient.Coord_Y = 60
            FieldClient.Description = "Direccion"
            FieldClient.Documentation = "Direccion"
            FieldClient.FieldName = "Direccion"
            FieldClient.FieldType = "varchar"
            ' Mandatory visible fields: RFC, name, social_name, Direccion, ext_number, Municipio,
            ' Estado, Pais, CP, phone1 and Descripcion. int_number, Colonia, Localidad and the
            ' second and third phones are optional.
            FieldClient.isMandatory = True
            FieldClient.Length = 80
            FieldClient.Letter = String.Empty
            FieldClient.Read_Only = False
            FieldClient.SectionType = "E"
            FieldClient.TabIndex = 12
            FieldClient.Width = 437
            List.Add(FieldClient)
            ' 4 NumExt
            FieldClient = New CLS_Template_Fields()
            FieldClient.Coord_X = 325
            FieldClient.Coord_Y = 120
            FieldClient.Description = "# Ext"
            FieldClient.Documentation = "Numero Exterior"
            FieldClient.FieldName = "ext_number"
            FieldClient.FieldType = "varchar"
            FieldClient.isMandatory = True
            FieldClient.Length = 30
            FieldClient.Letter = String.Empty
            FieldClient.Read_Only = False
            FieldClient.SectionType = "E"
            FieldClient.TabIndex = 32
            FieldClient.Width = 112
            List.Add(FieldClient)
            ' 5 NumInt
            FieldClient = New CLS_Template_Fields()
            FieldClient.Coord_X = 325
            FieldClient.Coord_Y = 100
            FieldClient.Description = "# Int"
            FieldClient.Documentation = "Numero Interior"
            FieldClient.FieldName = "int_number"
            FieldClient.FieldType = "varchar"
            FieldClient.isMandatory = False
            FieldClient.Length = 30
            FieldClient.Letter = String.Empty
            FieldClient.Read_Only = False
            FieldClient.SectionType = "E"
            ' Tab order runs across each row before moving down. At Y = 100, Municipio (X 0) has
            ' TabIndex 20 and int_number (X 325) has 24. At Y = 120 come Localidad 28 and then
            ' ext_number 32. The same step of 4 continues through Estado/phone1, Pais/Telefono 2
            ' and CP/Telefono 3, ending at Descripcion with 60.
            FieldClient.TabIndex = 24
            FieldClient.Width = 112
            List.Add(FieldClient)
            ' 6 Colonia
            FieldClient = New CLS_Template_Fields()
            FieldClient.Coord_X = 0
            FieldClient.Coord_Y = 80
            FieldClient.Description = "Colonia"
            FieldClient.Documentation = "Colonia"
            FieldClient.FieldName = "Colonia"
            FieldClient.FieldType = "varchar"
            FieldClient.isMandatory = False
            FieldClient.Length = 60
            FieldClient.Letter = String.Empty
            FieldClient.Read_Only = False
            FieldClient.SectionType = "E"
            FieldClient.TabIndex = 16
            FieldClient.Width = 437
            List.Add(FieldClient)
            ' 7 Municipio
            FieldClient = New CLS_Template_Fields()
            FieldClient.Coord_X = 0
            FieldClient.Coord_Y = 100
            FieldClient.Description = "Municipio"
            FieldClient.Documentation = "Municipio"
            FieldClient.FieldName = "Municipio"
            FieldClient.FieldType = "varchar"
            FieldClient.isMandatory = True
            FieldClient.Length = 80
            FieldClient.Letter = String.Empty
            FieldClient.Read_Only = False
            FieldClient.SectionType = "E"
            FieldClient.TabIndex = 20
            FieldClient.Width = 200
            List.Add(FieldClient)
            ' 8 Localidad
            FieldClient = New CLS_Template_Fields()
            FieldClient.Coord_X = 0
            FieldClient.Coord_Y = 120
            FieldClient.Description = "Localidad"
            FieldClient.Documentation = "Localidad"
            FieldClient.FieldName = "Localidad"
            FieldClient.FieldType = "varchar"
            FieldClient.isMandatory = False
            FieldClient.Length = 60
            FieldClient.Letter = String.Empty
            FieldClient.Read_Only = False
            FieldClient.SectionType = "E"
            FieldClient.TabIndex = 28
            FieldClient.Width = 200
            List.Add(FieldClient)
            ' 9 Estado
            FieldClient = New CLS_Template_Fields()
            FieldClient.Coord_X = 0
            FieldClient.Coord_Y = 140
            FieldClient.Description = "Estado"
            FieldClient.Documentation = "Estado"
            FieldClient.FieldName = "Estado"
            FieldClient.FieldType = "varchar"
            FieldClient.isMandatory = True
            FieldClient.Length = 60
            FieldClient.Letter = String.Empty
            FieldClient.Read_Only = False
            FieldClient.SectionType = "E"
            FieldClient.TabIndex = 36
            FieldClient.Width = 200
            List.Add(FieldClient)
            ' 10 Pais
            FieldClient = New CLS_Template_Fields()
            FieldClient.Coord_X = 0
            FieldClient.Coord_Y = 160
            FieldClient.Description = "Pais"
            FieldClient.Documentation = "Pais"
            FieldClient.FieldName = "Pais"
            FieldClient.FieldType = "varchar"
            FieldClient.isMandatory = True
            FieldClient.Length = 60
            FieldClient.Letter = String.Empty
            FieldClient.Read_Only = False
            FieldClient.SectionType = "E"
            FieldClient.TabIndex = 44
            FieldClient.Width = 200
            List.Add(FieldClient)
            ' 11 CP
            FieldClient = New CLS_Template_Fields()
            FieldClient.Coord_X = 0
            FieldClient.Coord_Y = 180
            FieldClient.Description = "CP"
            FieldClient.Documentation = "CP"
            FieldClient.FieldName = "CP"
            FieldClient.FieldType = "varchar"
            FieldClient.isMandatory = True
            FieldClient.Length = 60
            FieldClient.Letter = String.Empty
            FieldClient.Read_Only = False
            FieldClient.SectionType = "E"
            FieldClient.TabIndex = 52
            FieldClient.Width = 200
            List.Add(FieldClient)
            ' 12 Telefono 1
            FieldClient = New CLS_Template_Fields()
            FieldClient.Coord_X = 325
            FieldClient.Coord_Y = 140
            FieldClient.Description = "Telefono 1"
            FieldClient.Documentation = "Telefono 1"
            FieldClient.FieldName = "phone1"
            FieldClient.FieldType = "varchar"
            FieldClient.isMandatory = True
            ' phone1 is limited to 10 characters, while Telefono 2 and Telefono 3 allow 20.
            FieldClient.Length = 10
            FieldClient.Letter = String.Empty
            FieldClient.Read_Only = False
            FieldClient.SectionType = "E"
            FieldClient.TabIndex = 40
            FieldClient.Width = 112
            List.Add(FieldClient)
            ' 13 Telefono 2
            FieldClient = New CLS_Template_Fields()
            FieldClient.Coord_X = 325
            FieldClient.Coord_Y = 160
            FieldClient.Description = "Telefono 2"
            FieldClient.Documentation = "Telefono 2"
            FieldClient.FieldName = "Telefono 2"
            FieldClient.FieldType = "varchar"
            FieldClient.isMandatory = False
            FieldClient.Length = 20
            FieldClient.Letter = String.Empty
            FieldClient.Read_Only = False
            FieldClient.SectionType = "E"
            FieldClient.TabIndex = 48
            FieldClient.Width = 112
            List.Add(FieldClient)
            ' 14 Telefono 3
            FieldClient = New CLS_Template_Fields()
            FieldClient.Coord_X = 325
            FieldClient.Coord_Y = 180
            FieldClient.Description = "Telefono 3"
            FieldClient.Documentation = "Telefono 3"
            FieldClient.FieldName = "Telefono 3"
            FieldClient.FieldType = "varchar"
            FieldClient.isMandatory = False
            FieldClient.Length = 20
            FieldClient.Letter = String.Empty
            FieldClient.Read_Only = False
            FieldClient.SectionType = "E"
            FieldClient.TabIndex = 56
            FieldClient.Width = 112
            List.Add(FieldClient)
            ' 16 Descripcion
            FieldClient = New CLS_Template_Fields()
            FieldClient.Coord_X = 0
            ' Descripcion sits at Y = 201, is mandatory with Length 500, and is last among the
            ' visible fields in tab order.
            FieldClient.Coord_Y = 201
            FieldClient.Description = "Descripcion"
            FieldClient.Documentation = "Descripcion"
            FieldClient.FieldName = "Descripcion"
            FieldClient.FieldType = "varchar"
            FieldClient.isMandatory = True
            FieldClient.Length = 500
            FieldClient.Letter = String.Empty
            FieldClient.Read_Only = False
            FieldClient.SectionType = "E"
            FieldClient.TabIndex = 60
            FieldClient.Width = 437
            List.Add(FieldClient)
            ' 17 Observaciones
            FieldClient = New CLS_Template_Fields()
            FieldClient.Coord_X = 0
            FieldClient.Coord_Y = 320
            FieldClient.Description = "Observaciones"
            FieldClient.Documentation = "Observaciones"
            FieldClient.FieldName = "Observaciones"
            FieldClient.FieldType = "varchar"
            FieldClient.isMandatory = False
            FieldClient.Length = 100
            FieldClient.Letter = String.Empty
            FieldClient.Read_Only = False
            FieldClient.SectionType = "E"
            ' Observaciones also uses TabIndex 60 and shares Y = 320 with Contacto; both are
            ' hidden.
            FieldClient.TabIndex = 60
            FieldClient.Width = 500
            FieldClient.Hide = True
            List.Add(FieldClient)
            ' 18 Contacto
            FieldClient = New CLS_Template_Fields()
            FieldClient.Coord_X = 0
            FieldClient.Coord_Y = 320
            FieldClient.Description = "Contacto"
            FieldClient.Documentation = "Contacto"
            FieldClient.FieldName = "Contacto"
            FieldClient.FieldType = "varchar"
            FieldClient.isMandatory = False
            FieldClient.Hide = True
            FieldClient.Length = 250
            FieldClient.Letter = String.Empty
            FieldClient.Read_Only = False
            FieldClient.SectionType = "E"
            FieldClient.TabIndex = 62
            FieldClient.Width = 500
            List.Add(FieldClient)
            ' 19 Grupo ejecutivo
            FieldClient = New CLS_Template_Fields()
            FieldClient.Coord_X = 538
            FieldClient.Coord_Y = 0
            FieldClient.Description = "Segmento Mercado"
            FieldClient.Documentation = "Nombre Comercial"
            FieldClient.FieldName = "grupoejecutivo"
            FieldClient.FieldType = "varchar"
            FieldClient.isMandatory = False
            FieldClient.Length = 50
            FieldClient.Letter = String.Empty
            FieldClient.Read_Only = False
            FieldClient.SectionType = "E"
            FieldClient.TabIndex = 65
            FieldClient.Width = 112
            FieldClient.Hide = True
            List.Add(FieldClient)
            ' 20 Saludo
            FieldClient = New CLS_Template_Fields()
            FieldClient.Coord_X = 538
            FieldClient.Coord_Y = 20
            FieldClient.Description = "Saludo"
            FieldClient.Documentation = "Nombre Comercial"
            FieldClient.FieldName = "salutation"
            FieldClient.FieldType = "varchar"
            FieldClient.isMandatory = False
            FieldClient.Length = 50
            FieldClient.Letter = String.Empty
            FieldClient.Read_Only = False
            FieldClient.SectionType = "E"
            FieldClient.TabIndex = 70
            FieldClient.Width = 112
            FieldClient.Hide = True
            List.Add(FieldClient)
            ' 21 Origen del Socio
            FieldClient = New CLS_Template_Fields()
            FieldClient.Coord_X = 538
            FieldClient.Coord_Y = 40
            FieldClient.Description = "Agencia"
            FieldClient.Documentation = "Campania"
            FieldClient.FieldName = "Agencia"
            FieldClient.FieldType = "varchar"
            FieldClient.isMandatory = False
            FieldClient.Hide = True
            FieldClient.Length = 4
            FieldClient.Letter = String.Empty
            ' Agencia is the only read-only entry and has Length 4. From this entry onward no
            ' field sets Width.
            FieldClient.Read_Only = True
            FieldClient.SectionType = "E"
            FieldClient.TabIndex = 75
            List.Add(FieldClient)
            ' 22 Status
            FieldClient = New CLS_Template_Fields()
            FieldClient.Coord_X = 538
            FieldClient.Coord_Y = 60
            FieldClient.DefaultValue = 0
            FieldClient.Description = "Status"
            FieldClient.Documentation = "Status de Relacion comercial"
            ' status ends with DefaultValue 0. Every integer or timestamp entry sets Letter to
            ' 'abcLetter', while every varchar entry uses String.Empty.
            FieldClient.DefaultValue = 0
            FieldClient.FieldName = "status"
            FieldClient.FieldType = "integer"
            FieldClient.isMandatory = False
            FieldClient.Hide = True
            FieldClient.Length = 50
            FieldClient.Letter = "abcLetter"
            FieldClient.Read_Only = False
            FieldClient.SectionType = "E"
            FieldClient.TabIndex = 80
            List.Add(FieldClient)
            ' 23 State
            FieldClient = New CLS_Template_Fields()
            FieldClient.Coord_X = 538
            FieldClient.Coord_Y = 80
            ' This first state_id entry defaults to 1. The second state_id entry further down sets
            ' no DefaultValue.
            FieldClient.DefaultValue = 1
            FieldClient.Description = "State"
            FieldClient.Documentation = "State_id"
            FieldClient.FieldName = "state_id"
            FieldClient.FieldType = "integer"
            FieldClient.isMandatory = False
            FieldClient.Hide = True
            FieldClient.Length = 50
            FieldClient.Letter = "abcLetter"
            FieldClient.Read_Only = False
            FieldClient.SectionType = "E"
            FieldClient.TabIndex = 85
            List.Add(FieldClient)
            ' 24 Status do No enviar correspondencia
            FieldClient = New CLS_Template_Fields()
            FieldClient.Coord_X = 538
            FieldClient.Coord_Y = 100
            FieldClient.DefaultValue = 0
            FieldClient.Description = "Status do no enviar correspondencia"
            FieldClient.Documentation = "notSend"
            FieldClient.FieldName = "notsend"
            FieldClient.FieldType = "integer"
            FieldClient.isMandatory = False
            FieldClient.Hide = True
            FieldClient.Length = 50
            FieldClient.Letter = "abcLetter"
            FieldClient.Read_Only = False
            FieldClient.SectionType = "E"
            FieldClient.TabIndex = 90
            List.Add(FieldClient)
            ' 25 Codigo Postal
            FieldClient = New CLS_Template_Fields()
            FieldClient.Coord_X = 538
            FieldClient.Coord_Y = 120
            FieldClient.DefaultValue = 0
            FieldClient.Description = "Codigo Postal"
            FieldClient.Documentation = "Codigo Postal"
            FieldClient.FieldName = "post_code"
            FieldClient.FieldType = "integer"
            FieldClient.isMandatory = False
            FieldClient.Hide = True
            FieldClient.Length = 50
            FieldClient.Letter = "abcLetter"
            FieldClient.Read_Only = False
            FieldClient.SectionType = "E"
            FieldClient.TabIndex = 95
            List.Add(FieldClient)
            ' 26 Status do no enviar correspondencia
            FieldClient = New CLS_Template_Fields()
            FieldClient.Coord_X = 538
            FieldClient.Coord_Y = 140
            FieldClient.DefaultValue = 0
            FieldClient.Description = "Status do no enviar correspondencia"
            FieldClient.Documentation = "notEmail"
            FieldClient.FieldName = "notemail"
            FieldClient.FieldType = "integer"
            FieldClient.isMandatory = False
            FieldClient.Hide = True
            FieldClient.Length = 50
            FieldClient.Letter = "abcLetter"
            FieldClient.Read_Only = False
            FieldClient.SectionType = "E"
            FieldClient.TabIndex = 100
            List.Add(FieldClient)
            ' 27 Status do no enviar correspondencia
            FieldClient = New CLS_Template_Fields()
            FieldClient.Coord_X = 538
            FieldClient.Coord_Y = 160
            FieldClient.DefaultValue = 0
            FieldClient.Description = "Status do no enviar correspondencia"
            FieldClient.Documentation = "notPhone"
            FieldClient.FieldName = "notphone"
            FieldClient.FieldType = "integer"
            FieldClient.isMandatory = False
            FieldClient.Hide = True
            FieldClient.Length = 50
            FieldClient.Letter = "abcLetter"
            FieldClient.Read_Only = False
            FieldClient.SectionType = "E"
            FieldClient.TabIndex = 105
            List.Add(FieldClient)
            ' 28 state_id
            FieldClient = New CLS_Template_Fields()
            FieldClient.Coord_X = 538
            FieldClient.Coord_Y = 180
            FieldClient.Description = "CP"
            FieldClient.Documentation = "Ayuda estado"
            FieldClient.FieldName = "state_id"
            FieldClient.FieldType = "integer"
            FieldClient.isMandatory = False
            FieldClient.Hide = True
            ' The second state_id entry and country_id are integers with Length 0.
            ' VerifyHelpinFields later links fields with these names to the state and country
            ' helps.
            FieldClient.Length = (0)
            FieldClient.Letter = "abcLetter"
            FieldClient.Read_Only = False
            FieldClient.SectionType = "E"
            FieldClient.TabIndex = 110
            List.Add(FieldClient)
            ' 29 country_id
            FieldClient = New CLS_Template_Fields()
            FieldClient.Coord_X = 538
            FieldClient.Coord_Y = 200
            FieldClient.Description = "Pais"
            FieldClient.Documentation = "Ayuda pais"
            FieldClient.FieldName = "country_id"
            FieldClient.FieldType = "integer"
            FieldClient.isMandatory = False
            FieldClient.Hide = True
            FieldClient.Length = (0)
            FieldClient.Letter = "abcLetter"
            FieldClient.Read_Only = False
            FieldClient.SectionType = "E"
            FieldClient.TabIndex = 115
            List.Add(FieldClient)
            ' 30 corporation_id
            FieldClient = New CLS_Template_Fields()
            FieldClient.Coord_X = 538
            FieldClient.Coord_Y = 220
            FieldClient.Description = "Status do no enviar correspondencia"
            FieldClient.Documentation = "Ayuda Agencia"
            FieldClient.FieldName = "corporation_id"
            FieldClient.FieldType = "varchar"
            FieldClient.isMandatory = False
            FieldClient.Hide = True
            FieldClient.Length = 50
            FieldClient.Letter = String.Empty
            FieldClient.Read_Only = False
            FieldClient.SectionType = "E"
            FieldClient.TabIndex = 120
            List.Add(FieldClient)
            ' 31 Alta
            FieldClient = New CLS_Template_Fields()
            FieldClient.Coord_X = 538
            FieldClient.Coord_Y = 240
            FieldClient.Description = "Fecha Alta"
            FieldClient.Documentation = "Fecha de Alta de trabajadora"
            FieldClient.FieldName = "down_date"
            FieldClient.FieldType = "integer"
            FieldClient.isMandatory = False
            FieldClient.Hide = True
            FieldClient.Length = 50
            FieldClient.Letter = "abcLetter"
            FieldClient.Read_Only = False
            FieldClient.SectionType = "E"
            ' down_date, upd_date, close_date and alta_date all use TabIndex 125. down_date is
            ' typed integer, the other three timestamp.
            FieldClient.TabIndex = 125
            List.Add(FieldClient)
            ' 32 upd
            FieldClient = New CLS_Template_Fields()
            FieldClient.Coord_X = 538
            FieldClient.Coord_Y = 260
            FieldClient.Description = "Última Actualización"
            FieldClient.Documentation = "Última Actualización"
            FieldClient.FieldName = "upd_date"
            FieldClient.FieldType = "timestamp"
            FieldClient.isMandatory = False
            FieldClient.Hide = True
            FieldClient.Length = 50
            FieldClient.Letter = "abcLetter"
            FieldClient.Read_Only = False
            FieldClient.SectionType = "E"
            FieldClient.TabIndex = 125
            List.Add(FieldClient)
            ' 33 Fecha de Baja
            FieldClient = New CLS_Template_Fields()
            FieldClient.Coord_X = 538
            FieldClient.Coord_Y = 280
            FieldClient.Description = "Fecha Baja"
            FieldClient.Documentation = "Fecha Baja"
            FieldClient.FieldName = "close_date"
            FieldClient.FieldType = "timestamp"
            FieldClient.isMandatory = False
            FieldClient.Hide = True
            FieldClient.Length = 50
            FieldClient.Letter = "abcLetter"
            FieldClient.Read_Only = False
            FieldClient.SectionType = "E"
            FieldClient.TabIndex = 125
            List.Add(FieldClient)
            ' 34 fecha Alta
            FieldClient = New CLS_Template_Fields()
            FieldClient.Coord_X = 538
            FieldClient.Coord_Y = 300
            FieldClient.Description = "Alta"
            FieldClient.Documentation = "Fecha de Alta"
            FieldClient.FieldName = "alta_date"
            FieldClient.FieldType = "timestamp"
            FieldClient.isMandatory = False
            FieldClient.Hide = True
            FieldClient.Length = (50)
            FieldClient.Letter = "abcLetter"
            FieldClient.Read_Only = False
            FieldClient.SectionType = "E"
            FieldClient.TabIndex = 125
            List.Add(FieldClient)
            ' 35 Name_state
            FieldClient = New CLS_Template_Fields()
            FieldClient.Coord_X = 538
            FieldClient.Coord_Y = 320
            FieldClient.Description = "Estado nombre"
            FieldClient.Documentation = "Estado nombre"
            FieldClient.FieldName = "name_state"
            FieldClient.FieldType = "integer"
            FieldClient.isMandatory = False
            FieldClient.Hide = True
            FieldClient.Length = 50
            FieldClient.Letter = "abcLetter"
            FieldClient.Read_Only = False
            FieldClient.SectionType = "E"
            FieldClient.TabIndex = 130
            List.Add(FieldClient)

            ' Each call returns a new list of 38 entries, in the order they were added.
            Return List
        Catch ex As Exception
            ' Any failure while filling the list is printed and rethrown with only the wrapped
            ' message.
            Dim Msg As String = String.Format("El template de Clientes no se puede generar. | Razón: {0}", ex.Message)
            Console.WriteLine(Msg)
            Throw New Exception(Msg)
        End Try
    End Function

    ''' <summary>
    ''' Assembles the CLS_BookStructure for this book and passes AssemblyName and the fixed folder
    ''' name to its constructor unchanged.
    ''' </summary>
    Public Overloads Function GetClientsBookStructure(ByVal AssemblyName As String) As CLS_BookStructure
        Try
            Dim FolderName As String = "Modulo de textiles"
            Dim BookInfo As New CLS_BookInfo()
            ' The book starts at folio 1 for both ActualFolio and InitialFolio. LastUser is taken
            ' from the global user's Login, and the status is Released.
            BookInfo.ActualFolio = 1
            BookInfo.InitialFolio = 1
            BookInfo.LastUser = LORVAVEX.EVRERA.GLOBAL.gUsuario.Login
            BookInfo.Name = BookName
            BookInfo.Description = "Catálogo de Trabajadores"
            BookInfo.Status = CLS_BookInfo.eStatus.Released
            Dim Template As New CLS_Template()
            Template.Description = BookName
            ' The template takes BookName as its description, a fresh field list from
            ' ClientsFieldCollection and the TemplateVersion constant.
            Template.Fields = ClientsFieldCollection()
            Template.Version = TemplateVersion
            Return New CLS_BookStructure(AssemblyName, BookInfo, FolderName, Template)
        Catch ex As Exception
            ' A failure inside ClientsFieldCollection arrives already wrapped, so the final
            ' message nests two Spanish prefixes.
            Dim msg1 As String = String.Format("No es posible crear el template de Trabajador. | Razón: {0}", ex.Message)
            Console.WriteLine(msg1)
            Throw New Exception(msg1)
        End Try
    End Function

    Public Function GetSimpleHelpTable() As DataTable
        ' Pass-through to the DAL with no error handling.
        Return m_TrabajadorDAL.GetSimpleHelpTable()
    End Function

    ''' <summary>
    ''' Clave is passed to the DAL unchanged; no null or empty check happens here.
    ''' </summary>
    Public Function GetClientsByClave(ByVal Clave As String) As DataTable
        Return m_TrabajadorDAL.GetClientsByClave(Clave)
    End Function

#End Region

    Public Overloads Function FindBy(ByVal Client As CLS_ClientInfo) As Generic.List(Of CLS_ClientInfo)
        ' FindBy is set to Nothing first so the function has a defined return value before the
        ' call. On success it holds the DAL's list.
        FindBy = Nothing
        Try
            FindBy = Me.m_TrabajadorDAL.FindBy(Client)

        Catch ex As Exception
            Console.WriteLine(String.Format("No es posible realizar la búsqueda de clientes. | razón: {0}", ex.Message))
            ' After logging, the same exception object is rethrown, so callers get the DAL's
            ' original type and message. Save instead wraps errors in a new Exception.
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' A Function declared without an access modifier inside a class is Public in VB. The DAL's
    ''' Boolean is returned as is.
    ''' </summary>
    Function UpdateTrabajadorTree(Rows() As DataRow) As Boolean
        Return m_TrabajadorDAL.UpdateTrabajadorTree(Rows)
    End Function

    ''' <summary>
    ''' Shared method that works out the next worker code from the value GetLastAssignedKey returns
    ''' for the CODE column of minetra_ebook.catalog_trab. The query uses
    ''' CONFIG.SystemConnectionString, not this instance's ConnectionString.
    ''' </summary>
    Public Shared Function GetNextClientCode() As String
        Try
            Dim tmp As Object = LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer.DataAccess.SQL.SQLFunctions.GetLastAssignedKey("CODE", "minetra_ebook.catalog_trab", " >= 0 ", LORVAVEX.EVRERA.GLOBAL.CONFIG.SystemConnectionString)
            If tmp IsNot Nothing Then
                If IsDBNull(tmp) Then
                    ' DBNull means no code has been assigned yet in minetra_ebook.catalog_trab,
                    ' so numbering starts at T0001.
                    Return "T0001"
                Else
                    ' A numeric result n becomes n + 1, formatted with the custom pattern 'T0000':
                    ' T is copied literally and the zeros pad to four digits, so 42 gives 'T0043'.
                    ' At 9999 the sum reaches 10000, the branch is skipped and execution falls
                    ' through to Return Nothing.
                    If IsNumeric(tmp) Then
                        If CInt(tmp) + 1 < 10000 Then
                            Return (CInt(tmp) + 1).ToString("T0000")
                        End If
                    End If
                End If
            Else
                ' A Nothing result is raised here and caught just below, so callers see this text
                ' inside the wrapped message.
                Throw New Exception("No se pudo obtener el Último código de Cliente.")
            End If
        Catch ex As Exception
            Dim ErrMsg As String = $"No se puede obtener el Siguiente código de Cliente.|Razón:{ex.Message}"
            Console.WriteLine(ErrMsg)
            Throw New Exception(ErrMsg)
        End Try

        ' Reached only for a non-numeric value, or for one whose successor would need five digits.
        ' Callers then get Nothing rather than an exception.
        Return Nothing

    End Function

    ''' <summary>
    ''' Forwards twelve filters by position. The order must match
    ''' CLS_TrabajadorDAL.GetSimpleSearchTable exactly, because two parameters of the same type
    ''' swapped here would still compile.
    ''' </summary>
    Public Function GetSimpleSearchTable(ByVal ComercialName As String,
                                         ByVal RFC As String,
                                         ByVal Code As String,
                                         ByVal CoreBusinessId As Integer,
                                         ByVal ExecutiveId As Integer,
                                         ByVal MarketSegmentId As Integer,
                                         ByVal StatusId As Integer,
                                         ByVal ContactName As String,
                                         ByVal CountryId As Integer,
                                         ByVal StateId As Integer,
                                         ByVal Phone As String,
                                         ByVal CampainId As Integer) As DataTable
        Return Me.m_TrabajadorDAL.GetSimpleSearchTable(ComercialName,
                                                        RFC,
                                                        Code,
                                                        CoreBusinessId,
                                                        ExecutiveId,
                                                        MarketSegmentId,
                                                        StatusId,
                                                        ContactName,
                                                        CountryId,
                                                        StateId,
                                                        Phone,
                                                        CampainId)
    End Function

    Public Function GetTrabajadorTreeProduction(ByVal HotelId As Integer,
                                           ByVal InitialDate As Date,
                                           ByVal FinalDate As Date) As DataTable
        ' The hotel id and the date range pass to the DAL unchanged; their order is not checked
        ' here.
        Return Me.m_TrabajadorDAL.GetTrabajadorTreeProduction(HotelId,
                                                      InitialDate,
                                                      FinalDate)
    End Function

    ''' <summary>
    ''' Public by VB default, with no error handling; the DAL's table is returned as is.
    ''' </summary>
    Function GetSimpleTreeReport() As DataTable
        Return m_TrabajadorDAL.GetSimpleTreeReport()
    End Function


    Public Function GetStatisticReport(ByVal CloseDate As Date,
                                          ByVal HotelId As Integer,
                                          ByVal StatCode1 As String,
                                          ByVal StatCode2 As String) As DataTable
        ' The close date, hotel id and both statistic codes pass straight to the DAL in the same
        ' order.
        Return Me.m_TrabajadorDAL.GetStatisticReport(CloseDate,
                                                     HotelId,
                                                     StatCode1,
                                                     StatCode2)
    End Function

#Region "BaseUtilities Definitions"

    ''' <summary>
    ''' Returns the default integrador, creating it and its companions on first use. Order matters:
    ''' the book id and a schedule must exist before the integrador is saved, and the saved
    ''' integrador's Id is needed to link the subset and the tab. Returns Nothing when the
    ''' eTrabajador book or the schedule is missing.
    ''' </summary>
    Public Function GetOrCreateDefaultIntegrador() As CLS_IntegradorConfigInfo
        Dim Integrador As CLS_IntegradorConfigInfo = Nothing
        Dim HotelId As Integer
        Dim clsTab As CLS_IntegradorPestanasInfo
        'Verificamos si el integrador ya existe en el sistema
        Dim IntegradorBal As New CLS_IntegradorConfigBAL
        Integrador = IntegradorBal.GetEntityObject(m_DefaultIntegradorCode)

        ' An integrador returned with Id 0 or less is not treated as existing. The same object is
        ' then filled below and saved, keeping any other properties it already had.
        If Integrador IsNot Nothing AndAlso Integrador.Id > 0 Then
            'Ya existe el integrador, devolvemos la instancia y salimos
            Return Integrador
        End If

        'Si no existe el integrador, se verifica la existencia del libro
        Dim LibroBal As New BusinessLayer.CLS_Book
        ' A missing eTrabajador book (id 0 or less) stops the method before any schedule,
        ' integrador or subset is created.
        Dim BookId As Integer = LibroBal.GetId(BookName)
        If BookId <= 0 Then
            Return Nothing
        End If

        'Aseguramos la agenda
        Dim Agenda As CLS_ScheduleConfigInfo = GetOrCreateDefaultSchedule()
        ' GetOrCreateDefaultSchedule returns Nothing when its own book lookup fails, which stops
        ' creation here before anything is saved.
        If Agenda Is Nothing Then
            Return Nothing
        End If
        If Integrador Is Nothing Then
            Integrador = New CLS_IntegradorConfigInfo
        End If
        Integrador.BookId = BookId
        Integrador.Clave = m_DefaultIntegradorCode
        Integrador.Descripcion = "Integrador de trabajadores"
        Integrador.Nombre = "Integrador de trabajadores"
        Integrador.ScheduleId = Agenda.Id
        Integrador.UsarAgenda = True
        ' The value Save returns becomes the integrador's Id. The subset link and tab lookup below
        ' depend on it.
        Integrador.Id = IntegradorBal.Save(Integrador)

        'Aseguramos el subconjunto
        Dim DefaultSubset As CLS_SubsetInfo = GetOrCreateDefaultSubset()
        ' The book was already confirmed above under the same BookName, so
        ' GetOrCreateDefaultSubset takes its existing or create path and does not hit its
        ' missing-book return. The subset's Id and Title are copied into the link record.
        Dim SubsetBal As New CLS_SubConjuntosIntegradorBAL
        Dim clsSub As New CLS_SubConjuntosIntegradorInfo With {
            .IntegradorId = Integrador.Id,
            .SubconjuntoId = DefaultSubset.Id,
            .SubconjuntoName = DefaultSubset.Title
        }
        ' The subset link is saved only on this creation path; an integrador that already exists
        ' returns earlier and never reaches here.
        SubsetBal.Save(clsSub)

        'Usamos la pestañas del objeto
        HotelId = LibroBal.GetId(LORVAVEX.EVRERA.GLOBAL.CONFIG.TenantName)
        ' HotelId is the id of the book named by CONFIG.TenantName. When that book is missing (id
        ' 0 or less), no tab is created and the integrador is still returned.
        If HotelId > 0 Then
            Dim TabsBAL As New CLS_IntegradorPestanasBAL
            clsTab = New CLS_IntegradorPestanasInfo With {
                .BookId = HotelId,
                .IdConfiguracion = Integrador.Id
            }
            ' Searching by BookId and IdConfiguracion first keeps a second tab from being added
            ' for the same pair.
            Dim Tabs As List(Of CLS_IntegradorPestanasInfo) = TabsBAL.FindBy(clsTab)
            If Tabs Is Nothing OrElse Tabs.Count <= 0 Then
                clsTab.BookId = HotelId
                clsTab.IdConfiguracion = Integrador.Id
                ' The remaining settings are filled only when creating: OrderIndex 1, page name
                ' and description 'Trabajadores', relation field 'trab_id' and relation type
                ' Client.
                clsTab.OrderIndex = 1
                clsTab.PageDescription = "Trabajadores"
                clsTab.PageName = "Trabajadores"
                clsTab.RelationFieldName = "trab_id"
                clsTab.RelationType = CLS_IntegradorPestanasInfo.eRelationType.Client
                TabsBAL.Save(clsTab)
            End If
        End If

        Return Integrador
    End Function

    ''' <summary>
    ''' Get-or-create for the schedule coded m_DefaultScheduleCode. Unlike
    ''' GetOrCreateDefaultIntegrador, any non-Nothing result from GetScheduleConfig counts as
    ''' existing, with no Id check.
    ''' </summary>
    Public Function GetOrCreateDefaultSchedule() As CLS_ScheduleConfigInfo
        Dim EntityObject As CLS_ScheduleConfigInfo = Nothing
        'Verificamos si la agenda ya existe en el sistema
        Dim ScheduleBal As New CLS_ScheduleConfigBAL
        Dim ScheduleConfig As CLS_ScheduleConfigInfo = ScheduleBal.GetScheduleConfig(m_DefaultScheduleCode)

        If ScheduleConfig IsNot Nothing Then
            'Ya existe la agenda, devolvemos la instancia y salimos
            EntityObject = ScheduleConfig
            Return EntityObject
        End If

        'Si no existe la agenda, se verifica la existencia del libro
        Dim LibroBal As New BusinessLayer.CLS_Book
        ' The schedule is attached to the book named by CLS_Hotels.BookName, not to eTrabajador.
        ' If that book is missing, the method returns Nothing and GetOrCreateDefaultIntegrador
        ' stops.
        Dim BookId As Integer = LibroBal.GetId(CLS_Hotels.BookName)
        If BookId <= 0 Then
            'El libro no existe, salimos y devolvemos nulo
            Return EntityObject
        End If

        'El libro es encontrado, generamos la agenda
        ScheduleConfig = New CLS_ScheduleConfigInfo With {
           .BookId = BookId,
           .Code = m_DefaultScheduleCode,
           .Description = "Agenda de Trabajadores",
           .Help1Id = GetOrCreateHelp(),
           .Name = "Agenda de Trabajadores"
       }
        ' Help1Id comes from GetOrCreateHelp, which yields 0 when the eTrabajador book is not
        ' registered, so the schedule can be saved with help id 0. The value Save returns is
        ' written back as the Id of the object returned.
        ScheduleConfig.Id = ScheduleBal.Save(ScheduleConfig)
        EntityObject = ScheduleConfig
        Return EntityObject
    End Function

    ''' <summary>
    ''' Get-or-create for the subset coded m_DefaultSubsetCode: an existing configuration is
    ''' returned as is. Otherwise, if the eTrabajador book exists, a new subset sourced from that
    ''' book is saved, with edit, new, email, Excel and preview enabled. Returns Nothing only when
    ''' no subset exists and the book is missing.
    ''' </summary>
    Public Function GetOrCreateDefaultSubset() As CLS_SubsetInfo
        Dim Subset As CLS_SubsetInfo = Nothing
        Dim SubSetBal As New CLS_SubSet
        Dim CurrentSubset As CLS_SubsetInfo = SubSetBal.GetSubSetConfiguration(m_DefaultSubsetCode)

        If CurrentSubset IsNot Nothing Then
            'Ya existe el subconjunto, devolvemos la instancia y salimos
            Subset = CurrentSubset
            Return Subset
        End If

        'Si no existe el subconjunto, se verifica la existencia del libro
        Dim LibroBal As New BusinessLayer.CLS_Book
        ' This repeats the book lookup done by GetOrCreateDefaultIntegrador, so the method also
        ' works when called on its own.
        Dim BookId As Integer = LibroBal.GetId(BookName)
        If BookId <= 0 Then
            'El libro no existe, salimos y devolvemos nulo
            Return Subset
        End If

        'El libro es encontrado, generamos el subconjunto
        CurrentSubset = New CLS_SubsetInfo With {
           .AllowEdit = True,
           .AllowNew = True,
           .Code = m_DefaultSubsetCode,
           .DisplayEmailButton = True,
           .DisplayExcelButton = True,
           .DisplayPreviewButton = True,
           .SourceId = BookId,
           .SourceType = CLS_SubsetInfo.eSubSetSourceType.Book,
           .Title = "Subconjunto - Trabajadores"
        }
        ' The Id from Save is written back so that GetOrCreateDefaultIntegrador can link the
        ' subset by Id.
        CurrentSubset.Id = SubSetBal.Save(CurrentSubset)

        Subset = CurrentSubset
        Return Subset
    End Function

#End Region

End Class
End Namespace
