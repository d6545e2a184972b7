' Defines the business object for the client master book. It describes the default fields of the
' client template and wraps them into the structure used to create the book. It also links lookup
' ("help") tables to template fields and creates the default integrator, subset and schedule
' records that the book relies on. Record reads and writes go to the CLS_ClientDAL instance held
' in m_DAL. Most setup methods follow a find-or-create pattern: they search by a fixed description
' or code, return the first match, and otherwise insert a new record, so later calls reuse what
' the first call made. Creation happens only once the "eClient" book is registered (GetId > 0),
' and most failures are written to the console and rethrown as a new Exception whose message adds
' a Spanish prefix to the original text.
Namespace eBook.BusinessLayer.DefaultBooks

    ''' <summary>
    ''' Instance members work through m_DAL and share its connection string. The Shared members
    ''' create their own CLS_Book, CLS_HELP and template-field objects on each call and keep no
    ''' state between calls, so they can run before any Client instance exists.
    ''' </summary>
    Public Class Client

        Inherits CLS_BaseDefaultBook

        ''' <summary>
        ''' This is the key passed to CLS_Book.GetBook/GetId and to GetHeaderTableName. Book_Name,
        ''' GetClientsBookStructure, GetOrCreateDefaultIntegrador, GetOrCreateDefaultSubset and
        ''' cxcCampo_CveCtaContable write the same literal instead of this constant, so renaming the
        ''' book means changing each of those places as well.
        ''' </summary>
        Public Const BookName As String = "eClient"
        ''' <summary>
        ''' Each Client instance creates its own data-layer object, and every instance data method
        ''' below simply forwards to it. Its connection string is the one the ConnectionString
        ''' property reads and writes.
        ''' </summary>
        Dim m_DAL As New DataLayer.DefaultBooks.CLS_ClientDAL
        ''' <summary>
        ''' The default integrator, subset and schedule are located by these codes. If a code is
        ''' changed, the next GetOrCreate call finds nothing under the new code and creates a second
        ''' record instead of reusing the existing one.
        ''' </summary>
        Public Const m_DefaultIntegradorCode As String = "eIntegradorClientes"
        Public Const m_DefaultSubsetCode As String = "eSubconjuntoClientes"
        Public Const m_DefaultScheduleCode As String = "eAgendaCRM"
        ''' <summary>
        ''' GetClientsBookStructure stamps the template with the same literal version text rather
        ''' than reading this constant, so both must be kept in step.
        ''' </summary>
        Public Const TemplateVersion As String = "4.7.0.7"

        ''' <summary>
        ''' Returns the same text as BookName, which lets code that only holds a CLS_BaseDefaultBook
        ''' reach the name of this book.
        ''' </summary>
        Public Overrides ReadOnly Property Book_Name() As String
            Get
                Return "eClient"
            End Get
        End Property

        ''' <summary>
        ''' Client keeps no copy of this value; it lives only in m_DAL. Setting it therefore affects
        ''' only this instance's data calls. The Shared methods never go through m_DAL and are not
        ''' affected by it.
        ''' </summary>
        Public Property ConnectionString() As String
            Get
                Return Me.m_DAL.ConnectionString
            End Get
            Set(ByVal value As String)
                Me.m_DAL.ConnectionString = value
            End Set
        End Property

        ''' <summary>
        ''' Links the country and state helps to the CodPais and IdEstado fields of section "E" of
        ''' the client template. A field is changed only while its HelpId is 0, so an existing
        ''' assignment is never overwritten and repeated runs change nothing. Errors reach the
        ''' caller as a new Exception carrying only the message text.
        ''' </summary>
        Public Overrides Sub VerifyHelpinFields()
            Try
                'OBTIENE LA AYUDA DE PAIS
                Dim CountryId As Integer = Country.GetOrCreateHelp()
                Dim StateId As Integer = State.GetOrCreateHelp()

                Dim clientBook As New eBOOK.BusinessLayer.CLS_Book
                ' The book info is used without a null check. If GetBook returns Nothing, reading
                ' TemplateId throws, and the Catch below turns that into the wrapped error.
                Dim clientBookinfo As EntityObjects.CLS_BookInfo = clientBook.GetBook(BookName)
                Dim fld As New BusinessLayer.CLS_Template_Fields
                Dim fldRS As BusinessLayer.CLS_Template_Field_Collection
                ' fld acts as a search example: FieldName, SectionType and TemplateId narrow
                ' FindBy to this template's section "E". Only the first match is changed, even if
                ' several fields match.
                fld.FieldName = "CodPais"
                fld.SectionType = "E"
                fld.TemplateId = clientBookinfo.TemplateId
                fldRS = BusinessLayer.CLS_Template_Fields.FindBy(fld)
                If Not fldRS Is Nothing Then
                    If fldRS.Count > 0 Then
                        fld = fldRS.Item(0)
                        If fld.HelpId = 0 Then
                            fld.HelpId = CountryId
                            fld.Save()
                        End If
                    End If
                End If

                ' A fresh object replaces fld so that the IdEstado search starts from default
                ' property values, not from the CodPais record that was just loaded and saved.
                fld = New BusinessLayer.CLS_Template_Fields
                fld.FieldName = "IdEstado"
                fld.SectionType = "E"
                fld.TemplateId = clientBookinfo.TemplateId
                fldRS = BusinessLayer.CLS_Template_Fields.FindBy(fld)
                If Not fldRS Is Nothing AndAlso fldRS.Count > 0 Then
                    fld = fldRS(0)
                    If fld.HelpId = 0 Then
                        ' The state list depends on the chosen country through ParentField and
                        ' FilterField. These are set only together with HelpId, so an IdEstado field
                        ' that already has a help keeps whatever parent and filter it had.
                        fld.ParentField = "CodPais"
                        ' The filter column name comes from the state data layer's CountryIdField
                        ' constant, so the two books stay aligned through that one definition.
                        fld.FilterField = DataLayer.DefaultBooks.State.CountryIdField
                        fld.HelpId = StateId
                        fld.Save()
                    End If
                End If

            Catch ex As Exception
                Dim message As String = String.Format("Error al Asignar el Campo de Ayuda.{0}", ex.Message)
                ' The same message is written to the console before being thrown, which leaves a
                ' trace even if the caller discards the exception.
                Console.WriteLine(message)
                Throw New Exception(message)
            End Try

        End Sub

        ''' <summary>
        ''' Returns the Id of the help table described as "Clientes", creating it on first use. It
        ''' returns 0 without searching when the client book is not registered. The search matches
        ''' on Description only, so an existing help with that description is returned as it is,
        ''' whatever its other fields hold. There is no Try block, so data-layer exceptions reach
        ''' the caller unchanged. GetOrCreateDefaultSchedule uses the result as Help1Id.
        ''' </summary>
        Public Shared Function GetOrCreateHelp() As Integer
            Dim clientBook As New eBOOK.BusinessLayer.CLS_Book
            Dim clientId As Integer = clientBook.GetId(Client.BookName)
            ' The header table name is looked up before the id check, so this call runs even when
            ' the book does not exist.
            Dim clientHeaderTable = DataLayer.Functions.GetHeaderTableName(Client.BookName)

            Dim Help As Integer = 0


            If clientId > 0 Then
                Dim HelpTable As New eBook.DataLayer.CLS_HELP
                Dim tabEstI As New EntityObjects.CLS_TabEstInfo
                tabEstI.Description = "Clientes"
                ' The search uses only the Description. The same tabEstI object is then filled in
                ' and inserted, so the new record keeps "Clientes" as its description and the next
                ' call's FindBy finds it.
                Dim tabEstIRS = HelpTable.FindBy(tabEstI)
                If Not tabEstIRS Is Nothing Then
                    If tabEstIRS.Count > 0 Then
                        Return tabEstIRS.Item(0).Id
                    End If
                End If
                tabEstI.Field1 = "Name"
                ' The query text names the book by its numeric id. For example, a book id of 12
                ' stores "SELECT Code, Name FROM 12".
                tabEstI.Code = String.Format("SELECT Code, Name FROM {0}", clientId.ToString)
                tabEstI.Header1 = "Claves"
                tabEstI.TableName = clientHeaderTable
                ' Insert returns the new help's Id, and that Id becomes the return value. If the
                ' book did not exist, Help stays 0.
                Help = HelpTable.Insert(tabEstI)
            End If

            Return Help

        End Function

        ''' <summary>
        ''' Works like GetOrCreateHelp but for the "RFC Clientes" help, which shows two columns.
        ''' Unlike GetOrCreateHelp, any failure here is written to the console and rethrown as a new
        ''' Exception with a "Detalles:" prefix. Both the early return for an existing help and the
        ''' final return sit inside the Try.
        ''' </summary>
        Public Shared Function GetOrCreateRFCHelp() As Integer
            Dim Help As Integer = 0
            Try
                Dim clientBook As New eBOOK.BusinessLayer.CLS_Book
                Dim clientId As Integer = clientBook.GetId(Client.BookName)
                Dim clientHeaderTable = DataLayer.Functions.GetHeaderTableName(Client.BookName)

                If clientId > 0 Then
                    Dim HelpTable As New eBook.DataLayer.CLS_HELP
                    Dim tabEstI As New EntityObjects.CLS_TabEstInfo
                    tabEstI.Description = "RFC Clientes"
                    ' As in GetOrCreateHelp, only the Description is searched, and the same object
                    ' is then completed for the insert, so the description it was searched by is
                    ' kept.
                    Dim tabEstIRS = HelpTable.FindBy(tabEstI)
                    If Not tabEstIRS Is Nothing Then
                        If tabEstIRS.Count > 0 Then
                            Return tabEstIRS.Item(0).Id
                        End If
                    End If
                    ' Two display columns are defined, Code then Name, with the matching headers
                    ' set below. The single-column "Clientes" help sets only Field1 and Header1.
                    tabEstI.Field1 = "Code"
                    tabEstI.Field2 = "Name"
                    tabEstI.Code = String.Format("SELECT Code, Name FROM {0}", clientId.ToString)
                    tabEstI.Header1 = "Code"
                    tabEstI.Header2 = "Nombre Fiscal"
                    tabEstI.TableName = clientHeaderTable
                    Help = HelpTable.Insert(tabEstI)
                End If
                Return Help
            Catch ex As Exception
                Dim message As String = String.Format("Error al Asignar el Campo de Ayuda.  Detalles: {0}", ex.Message)
                Console.WriteLine(message)
                Throw New Exception(message)
            End Try
        End Function


        ''' <summary>
        ''' Looks up one client by numeric id. The String and String-plus-Integer overloads further
        ''' down look clients up by RFC instead, and the compiler picks the overload from the
        ''' argument types.
        ''' </summary>
        Public Function GetClient(ByVal Id As Long) As EntityObjects.DefaultBooks.CLS_ClientInfo
            Return Me.m_DAL.GetClient(Id)
        End Function

        ''' <summary>
        ''' Returns the DAL's list as it is. This layer adds no filtering or sorting.
        ''' </summary>
        Public Function GetClients() As List(Of EntityObjects.DefaultBooks.CLS_ClientInfo)
            Return Me.m_DAL.GetClients
        End Function

        ''' <summary>
        ''' Forwards the id and the observation text, and returns the DAL's Integer result
        ''' unchanged.
        ''' </summary>
        Public Function UpdateObservacion(ByVal id As Integer, ByVal observ As String) As Integer
            Return Me.m_DAL.UpdateObservacion(id, observ)
        End Function


        ''' <summary>
        ''' A String argument selects this overload, which finds a client by RFC rather than by id.
        ''' </summary>
        Public Function GetClient(ByVal RFC As String) As EntityObjects.DefaultBooks.CLS_ClientInfo
            Return Me.m_DAL.GetClient(RFC)
        End Function

        ''' <summary>
        ''' Existence check by RFC. It is handled entirely by the DAL, so the matching rules (case,
        ''' spaces) are whatever the DAL applies.
        ''' </summary>
        Public Function ClientExists(ByVal RFC As String) As Boolean
            Return Me.m_DAL.ClientExists(RFC)
        End Function

        ''' <summary>
        ''' Chooses insert or update from the Id: 0 means a new client, and any other value,
        ''' including a negative one, is sent to Update. The DAL's Integer result is returned. A
        ''' Nothing argument throws inside the Try, so the caller gets "Error al Salvar Cliente.
        ''' Detalles:No se ha definido Cliente a Guardar.", and DAL errors get the same prefix.
        ''' </summary>
        Public Function Save(ByVal Client As EntityObjects.DefaultBooks.CLS_ClientInfo) As Integer
            Try
                If Not Client Is Nothing Then
                    If Client.Id = 0 Then
                        Return Me.m_DAL.Insert(Client)
                    Else
                        Return Me.m_DAL.Update(Client)
                    End If
                Else
                    Throw New Exception("No se ha definido Cliente a Guardar.")
                End If
            Catch ex As Exception
                Dim Message As String = String.Format("Error al Salvar Cliente. Detalles:{0}", ex.Message)
                Console.WriteLine(Message)
                Throw New Exception(Message)
            End Try
        End Function

        ''' <summary>
        ''' Passes FieldName as both the second and the third argument of GetBindingId, paired with
        ''' the client book name, and returns the id the DAL finds.
        ''' </summary>
        Public Function GetBindingTable(ByVal FieldName As String) As Integer
            Dim tabEst As New eBOOK.DataLayer.CLS_TAB_EST
            Return tabEst.GetBindingId(Client.BookName, FieldName, FieldName)
        End Function

        ''' <summary>
        ''' Builds the default field definitions for section "E" of the client template, in the
        ''' order they are added; GetClientsBookStructure uses the result as the template's Fields.
        ''' Each entry is a new CLS_Template_Fields, and any property not set keeps that type's
        ''' default. Two entries compute their HelpId through other help builders while the list is
        ''' being built, so calling this reads from and may write to the database. Any failure is
        ''' rewrapped with the "Maestro de Clientes" message.
        ''' </summary>
        Public Shared Function ClientsFieldCollection() As eBOOK.BusinessLayer.CLS_Template_Field_Collection
            Try
                Dim tfc As New eBOOK.BusinessLayer.CLS_Template_Field_Collection
                'Inicio de Campos Ocultos
                Dim baseFld As New BusinessLayer.CLS_Template_Fields

                ' The first three entries (OfficeId, EjecutivoId and Oficina) are hidden, sit at
                ' TabIndex 0 and coordinates 0,0, and have BaseField 0. Note that the field named
                ' Oficina is labelled "Sucursal".
                baseFld = New BusinessLayer.CLS_Template_Fields()
                baseFld.BaseField = 0
                baseFld.Coord_X = 0
                baseFld.Coord_Y = 0
                baseFld.Description = "Oficina"
                baseFld.FieldName = "OfficeId"
                baseFld.FieldType = "titulo"
                baseFld.isMandatory = False
                baseFld.Length = 255
                baseFld.Letter = String.Empty
                baseFld.Read_Only = False
                baseFld.SectionType = "E"
                baseFld.TabIndex = 0
                baseFld.Width = 112
                baseFld.Hide = True
                tfc.Add(baseFld)

                baseFld = New BusinessLayer.CLS_Template_Fields
                baseFld.BaseField = 0
                baseFld.Coord_X = 0
                baseFld.Coord_Y = 0
                baseFld.Description = "EjecutivoId"
                baseFld.FieldName = "EjecutivoId"
                baseFld.FieldType = "titulo"
                baseFld.isMandatory = False
                baseFld.Length = 255
                baseFld.Letter = String.Empty
                baseFld.Read_Only = False
                baseFld.SectionType = "E"
                baseFld.TabIndex = 0
                baseFld.Width = 112
                baseFld.Hide = True
                tfc.Add(baseFld)

                baseFld = New BusinessLayer.CLS_Template_Fields
                baseFld.BaseField = 0
                baseFld.Coord_X = 0
                baseFld.Coord_Y = 0
                baseFld.Description = "Sucursal"
                baseFld.FieldName = "Oficina"
                baseFld.FieldType = "titulo"
                baseFld.isMandatory = False
                baseFld.Length = 255
                baseFld.Letter = String.Empty
                baseFld.Read_Only = False
                baseFld.SectionType = "E"
                baseFld.TabIndex = 0
                baseFld.Width = 112
                baseFld.Hide = True
                tfc.Add(baseFld)

                'Fin de Campos Ocultos

                baseFld = New BusinessLayer.CLS_Template_Fields()
                ' Code is the only entry with BaseField 1 and the only one with a non-empty
                ' SpecialValidation ("IsValidKey"). It is mandatory and limited to 20 characters.
                baseFld.BaseField = 1
                baseFld.Coord_X = 0
                baseFld.Coord_Y = 0
                baseFld.Description = "Code"
                baseFld.Documentation = "Clave unica de identificacion del Cliente"
                baseFld.FieldName = "Code"
                baseFld.FieldType = "titulo"
                baseFld.isMandatory = True
                baseFld.Length = 20
                baseFld.Letter = String.Empty
                baseFld.Read_Only = False
                baseFld.SectionType = "E"
                baseFld.SpecialValidation = "IsValidKey"
                baseFld.TabIndex = 0
                baseFld.Width = 112
                tfc.Add(baseFld)

                ' The first visible column sits at Coord_X 0, with rows 20 apart: Code at 0, Name
                ' at 20, ComercialName at 40, Alias at 60, and so on down to NoHabit at 180. Wide
                ' text fields use Width 437.
                baseFld = New BusinessLayer.CLS_Template_Fields()
                baseFld.BaseField = 0
                baseFld.Coord_X = 0
                baseFld.Coord_Y = 20
                baseFld.Description = "Nombre Fiscal"
                baseFld.Documentation = "Nombre Fiscal del Cliente"
                baseFld.FieldName = "Name"
                baseFld.FieldType = "titulo"
                baseFld.isMandatory = True
                baseFld.Length = 300
                baseFld.Letter = String.Empty
                baseFld.Read_Only = False
                baseFld.SectionType = "E"
                baseFld.TabIndex = 4
                baseFld.Width = 437
                tfc.Add(baseFld)

                baseFld = New BusinessLayer.CLS_Template_Fields()
                ' ComercialName is the only entry with BaseField 2. Entries from Alias onward do
                ' not set BaseField, apart from the final cuentaContable entry, which sets it to
                ' 0.
                baseFld.BaseField = 2
                baseFld.Coord_X = 0
                baseFld.Coord_Y = 40
                baseFld.Description = "Nombre Comercial"
                baseFld.Documentation = "Nombre Comercial del Cliente"
                baseFld.FieldName = "ComercialName"
                baseFld.FieldType = "titulo"
                baseFld.isMandatory = True
                baseFld.Length = 300
                baseFld.Letter = String.Empty
                baseFld.Read_Only = False
                baseFld.SectionType = "E"
                baseFld.TabIndex = 8
                baseFld.Width = 437
                tfc.Add(baseFld)

                ' From here on BaseField is left unset, so these entries keep whatever default
                ' CLS_Template_Fields gives it.
                baseFld = New BusinessLayer.CLS_Template_Fields()
                baseFld.Coord_X = 0
                baseFld.Coord_Y = 60
                baseFld.Description = "Alias"
                baseFld.Documentation = "Alias"
                baseFld.FieldName = "Alias"
                baseFld.FieldType = "titulo"
                baseFld.isMandatory = True
                baseFld.Length = 500
                baseFld.Letter = String.Empty
                baseFld.Read_Only = False
                baseFld.SectionType = "E"
                baseFld.TabIndex = 12
                baseFld.Width = 437
                tfc.Add(baseFld)

                'RFC
                baseFld = New BusinessLayer.CLS_Template_Fields()
                ' The second column sits at Coord_X 325. TabIndex values step by 4 and alternate
                ' between the columns. For example, ClientType is 20 at (0,100), FTO_REGPAT 24 at
                ' (325,100), NoBases 28 at (0,120) and FTO_RFC 32 at (325,120).
                baseFld.Coord_X = 325
                baseFld.Coord_Y = 120
                baseFld.Description = "RFC"
                baseFld.Documentation = "Registro Federal de Causantes"
                baseFld.FieldName = "FTO_RFC"
                baseFld.FieldType = "titulo"
                baseFld.isMandatory = True
                baseFld.Length = 300
                baseFld.Letter = String.Empty
                baseFld.Read_Only = False
                baseFld.SectionType = "E"
                baseFld.TabIndex = 32
                baseFld.Width = 112
                tfc.Add(baseFld)

                ' This entry is optional, while the RFC entry above it is mandatory. Both have
                ' Width 112 and Length 300.
                baseFld = New BusinessLayer.CLS_Template_Fields()
                baseFld.Coord_X = 325
                baseFld.Coord_Y = 100
                baseFld.Description = "Registro Patronal"
                baseFld.Documentation = "Registro Patronal IMSS"
                baseFld.FieldName = "FTO_REGPAT"
                baseFld.FieldType = "titulo"
                baseFld.isMandatory = False
                baseFld.Length = 300
                baseFld.Letter = String.Empty
                baseFld.Read_Only = False
                baseFld.SectionType = "E"
                baseFld.TabIndex = 24
                baseFld.Width = 112
                tfc.Add(baseFld)

                ' Leaving isMandatory False here and on NoBases makes these the only optional
                ' fields in the first column apart from the hidden entries.
                baseFld = New BusinessLayer.CLS_Template_Fields()
                baseFld.Coord_X = 0
                baseFld.Coord_Y = 80
                baseFld.Description = "MargenGanancia"
                baseFld.Documentation = "MargenGanancia"
                baseFld.FieldName = "MargenGanancia"
                baseFld.FieldType = "titulo"
                baseFld.isMandatory = False
                baseFld.Length = 300
                baseFld.Letter = String.Empty
                baseFld.Read_Only = False
                baseFld.SectionType = "E"
                baseFld.TabIndex = 16
                baseFld.Width = 437
                tfc.Add(baseFld)

                baseFld = New BusinessLayer.CLS_Template_Fields()
                baseFld.Coord_X = 0
                baseFld.Coord_Y = 100
                baseFld.Description = "ClientType"
                baseFld.Documentation = "ClientType"
                baseFld.FieldName = "ClientType"
                baseFld.FieldType = "titulo"
                baseFld.isMandatory = True
                baseFld.Length = 300
                baseFld.Letter = String.Empty
                baseFld.Read_Only = False
                baseFld.SectionType = "E"
                baseFld.TabIndex = 20
                baseFld.Width = 200
                tfc.Add(baseFld)

                baseFld = New BusinessLayer.CLS_Template_Fields()
                baseFld.Coord_X = 0
                baseFld.Coord_Y = 120
                baseFld.Description = "NoBases"
                baseFld.Documentation = "NoBases"
                baseFld.FieldName = "NoBases"
                baseFld.FieldType = "titulo"
                baseFld.isMandatory = False
                baseFld.Length = 300
                baseFld.Letter = String.Empty
                baseFld.Read_Only = False
                baseFld.SectionType = "E"
                baseFld.TabIndex = 28
                baseFld.Width = 200
                tfc.Add(baseFld)

                baseFld = New BusinessLayer.CLS_Template_Fields()
                baseFld.Coord_X = 0
                baseFld.Coord_Y = 140
                baseFld.Description = "Area"
                baseFld.Documentation = "Area"
                baseFld.FieldName = "Area"
                baseFld.FieldType = "titulo"
                baseFld.isMandatory = True
                baseFld.Length = 300
                baseFld.Letter = String.Empty
                baseFld.Read_Only = False
                baseFld.SectionType = "E"
                baseFld.TabIndex = 36
                baseFld.Width = 200
                tfc.Add(baseFld)

                baseFld = New BusinessLayer.CLS_Template_Fields()
                baseFld.Coord_X = 0
                baseFld.Coord_Y = 160
                baseFld.Description = "VentasEsperadas"
                baseFld.Documentation = "VentasEsperadas"
                baseFld.FieldName = "VentasEsperadas"
                baseFld.FieldType = "titulo"
                baseFld.isMandatory = True
                baseFld.Length = 300
                baseFld.Letter = String.Empty
                baseFld.Read_Only = False
                baseFld.SectionType = "E"
                baseFld.TabIndex = 44
                baseFld.Width = 200
                tfc.Add(baseFld)

                baseFld = New BusinessLayer.CLS_Template_Fields()
                baseFld.Coord_X = 0
                baseFld.Coord_Y = 180
                baseFld.Description = "NoHabit"
                baseFld.Documentation = "NoHabit"
                baseFld.FieldName = "NoHabit"
                baseFld.FieldType = "titulo"
                baseFld.isMandatory = True
                baseFld.Length = 300
                baseFld.Letter = String.Empty
                baseFld.Read_Only = False
                baseFld.SectionType = "E"
                baseFld.TabIndex = 52
                baseFld.Width = 200
                tfc.Add(baseFld)

                ' ContactoFiscal is mandatory with a Length of 100, shorter than the 300 used by
                ' most first-column text fields.
                baseFld = New BusinessLayer.CLS_Template_Fields()
                baseFld.Coord_X = 325
                baseFld.Coord_Y = 140
                baseFld.Description = "Nombre del Contacto"
                baseFld.Documentation = "Nombre del Contacto"
                baseFld.FieldName = "ContactoFiscal"
                baseFld.FieldType = "titulo"
                baseFld.isMandatory = True
                baseFld.Length = 100
                baseFld.Letter = String.Empty
                baseFld.Read_Only = False
                baseFld.SectionType = "E"
                baseFld.TabIndex = 40
                baseFld.Width = 112
                tfc.Add(baseFld)

                ' The third column starts at Coord_X 600 with the flag-like entries Activo,
                ' IsClient and Igualacion, placed 20 apart from Coord_Y 20.
                baseFld = New BusinessLayer.CLS_Template_Fields()
                baseFld.Coord_X = 600
                baseFld.Coord_Y = 20
                baseFld.Description = "Activo"
                baseFld.Documentation = "Activo"
                baseFld.FieldName = "Activo"
                baseFld.FieldType = "titulo"
                baseFld.isMandatory = False
                baseFld.Length = 100
                baseFld.Letter = String.Empty
                baseFld.Read_Only = False
                baseFld.SectionType = "E"
                baseFld.TabIndex = 42
                baseFld.Width = 112
                tfc.Add(baseFld)

                baseFld = New BusinessLayer.CLS_Template_Fields()
                baseFld.Coord_X = 600
                baseFld.Coord_Y = 40
                baseFld.Description = "Es Cliente"
                baseFld.Documentation = "IsClient"
                baseFld.FieldName = "IsClient"
                baseFld.FieldType = "titulo"
                baseFld.isMandatory = False
                ' Only this entry and the final cuentaContable entry set ActualizaChecka to True.
                baseFld.ActualizaChecka = True
                baseFld.Length = 100
                baseFld.Letter = String.Empty
                baseFld.Read_Only = False
                baseFld.SectionType = "E"
                baseFld.TabIndex = 44

                baseFld.Width = 112

                tfc.Add(baseFld)

                baseFld = New BusinessLayer.CLS_Template_Fields()
                baseFld.Coord_X = 600
                baseFld.Coord_Y = 60
                baseFld.Description = "Igualacion"
                baseFld.Documentation = "Igualacion"
                baseFld.FieldName = "Igualacion"
                baseFld.FieldType = "titulo"
                ' Igualacion is mandatory and sets Hide = False explicitly, whereas most entries
                ' in the block that follows are hidden.
                baseFld.isMandatory = True
                baseFld.Hide = False

                baseFld.Length = 100
                baseFld.Letter = String.Empty
                baseFld.Read_Only = False
                baseFld.SectionType = "E"
                baseFld.TabIndex = 46

                baseFld.Width = 112

                tfc.Add(baseFld)

                baseFld = New BusinessLayer.CLS_Template_Fields()
                baseFld.Coord_X = 325
                baseFld.Coord_Y = 160
                baseFld.Description = "TelefonosCont"
                baseFld.Documentation = "TelefonosCont"
                baseFld.FieldName = "TelefonosCont"
                baseFld.FieldType = "titulo"
                baseFld.isMandatory = False
                baseFld.Length = 100
                baseFld.Letter = String.Empty
                baseFld.Read_Only = False
                baseFld.SectionType = "E"
                baseFld.TabIndex = 48

                baseFld.Width = 112

                tfc.Add(baseFld)

                baseFld = New BusinessLayer.CLS_Template_Fields()
                baseFld.Coord_X = 325
                baseFld.Coord_Y = 180
                baseFld.Description = "Email"
                baseFld.Documentation = "Email"
                baseFld.FieldName = "Email"
                baseFld.FieldType = "titulo"
                baseFld.isMandatory = False
                baseFld.Length = 100
                baseFld.Letter = String.Empty
                baseFld.Read_Only = False
                baseFld.SectionType = "E"
                baseFld.TabIndex = 56

                baseFld.Width = 112

                tfc.Add(baseFld)

                ' EmailFac is the only entry with IsEmail True. It is mandatory, placed at (0,201)
                ' with a Length of 500.
                baseFld = New BusinessLayer.CLS_Template_Fields()
                baseFld.Coord_X = 0
                baseFld.Coord_Y = 201
                baseFld.Description = "EmailFac"
                baseFld.Documentation = "EmailFac"
                baseFld.FieldName = "EmailFac"
                baseFld.FieldType = "titulo"
                baseFld.isMandatory = True
                baseFld.IsEmail = True
                baseFld.Length = 500
                baseFld.Letter = String.Empty
                baseFld.Read_Only = False
                baseFld.SectionType = "E"
                baseFld.TabIndex = 60

                baseFld.Width = 437

                tfc.Add(baseFld)

                ' Web is hidden and takes TabIndex 255, the highest value in the list apart from
                ' Observaciones at 304.
                baseFld = New BusinessLayer.CLS_Template_Fields()
                baseFld.Coord_X = 0
                baseFld.Coord_Y = 320
                baseFld.Description = "Web"
                baseFld.Documentation = "Web"
                baseFld.FieldName = "Web"
                baseFld.FieldType = "titulo"
                baseFld.isMandatory = False
                baseFld.Length = 255
                baseFld.Letter = String.Empty
                baseFld.Read_Only = False
                baseFld.SectionType = "E"
                baseFld.TabIndex = 255

                baseFld.Width = 500
                baseFld.Hide = True
                tfc.Add(baseFld)

                ' Telefonos shares Coord_Y 320 with Web, and both are hidden.
                baseFld = New BusinessLayer.CLS_Template_Fields()
                baseFld.Coord_X = 0
                baseFld.Coord_Y = 320
                baseFld.Description = "Telefonos"
                baseFld.Documentation = "Telefonos"
                baseFld.FieldName = "Telefonos"
                baseFld.FieldType = "titulo"
                baseFld.isMandatory = False
                baseFld.Hide = True
                baseFld.Length = 250
                baseFld.Letter = String.Empty
                baseFld.Read_Only = False
                baseFld.SectionType = "E"
                baseFld.TabIndex = 62

                baseFld.Width = 500

                tfc.Add(baseFld)

                ' The address block sits at Coord_X 538 with rows 20 apart, and every entry in it
                ' is hidden. Its numeric entries use FieldType "cxcNumerico" and take Letter
                ' values "a" to "g" in order; ResidenciaFiscal later reuses "a".
                baseFld = New BusinessLayer.CLS_Template_Fields()
                baseFld.Coord_X = 538
                baseFld.Coord_Y = 0
                baseFld.Description = "Direccion"
                baseFld.Documentation = "Nombre Fiscal del Cliente"
                baseFld.FieldName = "Direccion"
                baseFld.FieldType = "titulo"
                baseFld.isMandatory = False
                baseFld.Length = 50
                baseFld.Letter = String.Empty
                baseFld.Read_Only = False
                baseFld.SectionType = "E"
                baseFld.TabIndex = 65

                baseFld.Width = 112
                baseFld.Hide = True
                tfc.Add(baseFld)

                baseFld = New BusinessLayer.CLS_Template_Fields()
                baseFld.Coord_X = 538
                baseFld.Coord_Y = 20

                baseFld.Description = "Colonia"
                baseFld.Documentation = "Nombre Fiscal del Cliente"
                baseFld.FieldName = "Colonia"
                baseFld.FieldType = "titulo"
                baseFld.isMandatory = False
                baseFld.Length = 50
                baseFld.Letter = String.Empty
                baseFld.Read_Only = False
                baseFld.SectionType = "E"
                baseFld.TabIndex = 70

                baseFld.Width = 112
                baseFld.Hide = True
                tfc.Add(baseFld)

                baseFld = New BusinessLayer.CLS_Template_Fields()
                baseFld.Coord_X = 538
                baseFld.Coord_Y = 40


                ' NumInterior is the only entry with Read_Only True, and it is limited to a Length
                ' of 4.
                baseFld.Description = "NumInterior"
                baseFld.Documentation = "NumeroDireccion"
                baseFld.FieldName = "NumInterior"
                baseFld.FieldType = "titulo"
                baseFld.isMandatory = False

                baseFld.Hide = True
                baseFld.Length = 4
                baseFld.Letter = String.Empty
                baseFld.Read_Only = True
                baseFld.SectionType = "E"
                baseFld.TabIndex = 75

                tfc.Add(baseFld)

                ' Num Exterior is the first "cxcNumerico" entry and sets DefaultValue 0. Unlike
                ' the plain text entries, it has a non-empty Letter.
                baseFld = New BusinessLayer.CLS_Template_Fields()
                baseFld.Coord_X = 538
                baseFld.Coord_Y = 60
                baseFld.DefaultValue = 0
                baseFld.Description = "Num Exterior"
                baseFld.Documentation = "Identificador del Cliente"
                baseFld.DefaultValue = 0
                baseFld.FieldName = "NumExterior"
                baseFld.FieldType = "cxcNumerico"
                baseFld.isMandatory = False
                baseFld.Hide = True
                baseFld.Length = 50
                baseFld.Letter = "a"
                baseFld.Read_Only = False
                baseFld.SectionType = "E"
                baseFld.TabIndex = 80

                tfc.Add(baseFld)

                baseFld = New BusinessLayer.CLS_Template_Fields()
                baseFld.Coord_X = 538
                baseFld.Coord_Y = 80
                baseFld.DefaultValue = 1
                baseFld.Description = "Codigo Postal"
                baseFld.Documentation = "CodPostal"
                baseFld.FieldName = "CodPostal"
                baseFld.FieldType = "cxcNumerico"
                baseFld.isMandatory = False
                baseFld.Hide = True
                baseFld.Length = 50
                baseFld.Letter = "b"
                baseFld.Read_Only = False
                baseFld.SectionType = "E"
                baseFld.TabIndex = 85

                tfc.Add(baseFld)

                ' CodPais and IdEstado are added here without a help. VerifyHelpinFields later
                ' attaches the country and state helps to the saved fields, and for IdEstado it
                ' also sets the parent and filter.
                baseFld = New BusinessLayer.CLS_Template_Fields()
                baseFld.Coord_X = 538
                baseFld.Coord_Y = 100
                baseFld.DefaultValue = 0
                baseFld.Description = "Pais *"
                baseFld.Documentation = "CodPais"
                baseFld.FieldName = "CodPais"
                baseFld.FieldType = "cxcNumerico"
                baseFld.isMandatory = False
                baseFld.Hide = True
                baseFld.Length = 50
                baseFld.Letter = "c"
                baseFld.Read_Only = False
                baseFld.SectionType = "E"
                baseFld.TabIndex = 90

                tfc.Add(baseFld)

                baseFld = New BusinessLayer.CLS_Template_Fields()
                baseFld.Coord_X = 538
                baseFld.Coord_Y = 120
                baseFld.DefaultValue = 0
                baseFld.Description = "Estado *"
                baseFld.Documentation = "IdEstado"
                baseFld.FieldName = "IdEstado"
                baseFld.FieldType = "cxcNumerico"
                baseFld.isMandatory = False
                baseFld.Hide = True
                baseFld.Length = 50
                baseFld.Letter = "d"
                baseFld.Read_Only = False
                baseFld.SectionType = "E"
                baseFld.TabIndex = 95

                tfc.Add(baseFld)


                ' IdMunicipio and IdLocalidad continue the same pattern with Letters "e" and "f",
                ' but nothing in this class attaches a help to them.
                baseFld = New BusinessLayer.CLS_Template_Fields()
                baseFld.Coord_X = 538
                baseFld.Coord_Y = 140
                baseFld.DefaultValue = 0
                baseFld.Description = "Municipio *"
                baseFld.Documentation = "IdMunicipio"
                baseFld.FieldName = "IdMunicipio"
                baseFld.FieldType = "cxcNumerico"
                baseFld.isMandatory = False
                baseFld.Hide = True
                baseFld.Length = 50
                baseFld.Letter = "e"
                baseFld.Read_Only = False
                baseFld.SectionType = "E"
                baseFld.TabIndex = 100
                tfc.Add(baseFld)


                baseFld = New BusinessLayer.CLS_Template_Fields()
                baseFld.Coord_X = 538
                baseFld.Coord_Y = 160
                baseFld.DefaultValue = 0
                baseFld.Description = "Localidad *"
                baseFld.Documentation = "IdLocalidad"
                baseFld.FieldName = "IdLocalidad"
                baseFld.FieldType = "cxcNumerico"
                baseFld.isMandatory = False
                baseFld.Hide = True
                baseFld.Length = 50
                baseFld.Letter = "f"
                baseFld.Read_Only = False
                baseFld.SectionType = "E"
                baseFld.TabIndex = 105
                tfc.Add(baseFld)

                ' The field name NumRegIdTrib differs from both its Description and its
                ' Documentation. Code that looks fields up by FieldName must use NumRegIdTrib.
                baseFld = New BusinessLayer.CLS_Template_Fields()
                baseFld.Coord_X = 538
                baseFld.Coord_Y = 180
                baseFld.Description = "NoHabit"
                baseFld.Documentation = "Residencia Fiscal"
                baseFld.FieldName = "NumRegIdTrib"
                baseFld.FieldType = "cxcNumerico"
                baseFld.isMandatory = False
                baseFld.Hide = True
                baseFld.Length = 100

                baseFld.Letter = "g"
                baseFld.Read_Only = False
                baseFld.SectionType = "E"
                baseFld.TabIndex = 110
                tfc.Add(baseFld)

                baseFld = New BusinessLayer.CLS_Template_Fields()
                baseFld.Coord_X = 538
                baseFld.Coord_Y = 200
                baseFld.Description = "VentasEsperadas"
                baseFld.Documentation = "Residencia Fiscal"


                baseFld.FieldName = "ResidenciaFiscal"
                baseFld.FieldType = "cxcNumerico"
                baseFld.isMandatory = False
                baseFld.Hide = True
                baseFld.Length = 100

                baseFld.Letter = "a"
                baseFld.Read_Only = False
                baseFld.SectionType = "E"
                baseFld.TabIndex = 115

                tfc.Add(baseFld)

                ' UsoCfdi is stored as a hidden plain-text ("titulo") entry in the address column.
                baseFld = New BusinessLayer.CLS_Template_Fields()
                baseFld.Coord_X = 538
                baseFld.Coord_Y = 220
                baseFld.Description = "UsoCfdi"
                baseFld.Documentation = "UsoCfdi"
                baseFld.FieldName = "UsoCfdi"
                baseFld.FieldType = "titulo"
                baseFld.isMandatory = False
                baseFld.Hide = True
                baseFld.Length = 100
                baseFld.Letter = String.Empty
                baseFld.Read_Only = False
                baseFld.SectionType = "E"
                baseFld.TabIndex = 120
                tfc.Add(baseFld)

                baseFld = New BusinessLayer.CLS_Template_Fields()
                baseFld.Coord_X = 538
                baseFld.Coord_Y = 240
                baseFld.Description = "Club"
                baseFld.Documentation = "Club"
                baseFld.FieldName = "Club"
                baseFld.FieldType = "cxcNumerico"
                baseFld.isMandatory = False
                baseFld.Hide = True
                baseFld.Length = 50
                baseFld.Letter = "r"
                baseFld.Read_Only = False
                baseFld.SectionType = "E"
                baseFld.TabIndex = 125
                tfc.Add(baseFld)


                ' This block of hidden entries at Coord_X 538 uses Letter "r" for several fields.
                ' Their TabIndex values repeat 125 and 130 instead of staying unique.
                baseFld = New BusinessLayer.CLS_Template_Fields()
                baseFld.Coord_X = 538
                baseFld.Coord_Y = 400
                baseFld.Description = "Email Bon"
                baseFld.Documentation = "Correo Electronico Facturacion"
                baseFld.FieldName = "Email_bon"
                baseFld.FieldType = "titulo"
                baseFld.isMandatory = False
                baseFld.Hide = True
                baseFld.Length = 50
                baseFld.Letter = "r"
                baseFld.Read_Only = False
                baseFld.SectionType = "E"
                baseFld.TabIndex = 130

                tfc.Add(baseFld)

                baseFld = New BusinessLayer.CLS_Template_Fields()
                baseFld.Coord_X = 538
                baseFld.Coord_Y = 280
                baseFld.Description = "Password Cta"
                baseFld.Documentation = "Password Cta"
                baseFld.FieldName = "WebPassword"
                baseFld.FieldType = "titulo"
                baseFld.isMandatory = False
                baseFld.Hide = True
                baseFld.Length = 50
                baseFld.Letter = "r"
                baseFld.Read_Only = False
                baseFld.SectionType = "E"
                baseFld.TabIndex = 125
                tfc.Add(baseFld)

                baseFld = New BusinessLayer.CLS_Template_Fields()
                baseFld.Coord_X = 538
                baseFld.Coord_Y = 300
                baseFld.Description = "Password Bon"
                baseFld.Documentation = "Password Bon"
                baseFld.FieldName = "PasswordBon"
                baseFld.FieldType = "titulo"
                baseFld.isMandatory = False
                baseFld.Hide = True
                baseFld.Length = 100
                baseFld.Letter = "r"
                baseFld.Read_Only = False
                baseFld.SectionType = "E"
                baseFld.TabIndex = 125
                tfc.Add(baseFld)

                ' TelefonosBon stays visible (Hide False) and is numeric, unlike the hidden
                ' entries around it.
                baseFld = New BusinessLayer.CLS_Template_Fields()
                baseFld.Coord_X = 600
                baseFld.Coord_Y = 0
                baseFld.Description = "Telefonos Bon"
                baseFld.Documentation = "Telefonos Bon"
                baseFld.FieldName = "TelefonosBon"
                baseFld.FieldType = "cxcNumerico"
                baseFld.isMandatory = False
                baseFld.Hide = False
                baseFld.Length = 50
                baseFld.Letter = "s"
                baseFld.Read_Only = False
                baseFld.SectionType = "E"
                baseFld.TabIndex = 125
                tfc.Add(baseFld)

                baseFld = New BusinessLayer.CLS_Template_Fields()
                baseFld.Coord_X = 600
                baseFld.Coord_Y = 155
                baseFld.Description = "Activo desde"
                baseFld.Documentation = "Horario"
                baseFld.FieldName = "ActDesde"
                baseFld.FieldType = "titulo"
                baseFld.isMandatory = False
                baseFld.Hide = True
                baseFld.Length = 50
                baseFld.Width = 200
                baseFld.Letter = String.Empty
                baseFld.Read_Only = False
                baseFld.SectionType = "E"
                baseFld.TabIndex = 120
                tfc.Add(baseFld)

                ' The Banco help is resolved now, while the collection is built. If the
                ' "eBancosSAT" book is missing, GetHelpCatalogoBancosSAT returns 0 and the field
                ' is added without a help.
                baseFld = New BusinessLayer.CLS_Template_Fields()
                baseFld.Coord_X = 600
                baseFld.Coord_Y = 175
                baseFld.Description = "Banco"
                baseFld.Documentation = "Banco"
                baseFld.FieldName = "Banco"
                baseFld.FieldType = "titulo"
                baseFld.isMandatory = False
                baseFld.Hide = True
                baseFld.Length = 50
                baseFld.Letter = "r"
                baseFld.Read_Only = False
                baseFld.SectionType = "E"
                baseFld.TabIndex = 125
                baseFld.HelpId = Client.GetHelpCatalogoBancosSAT()
                tfc.Add(baseFld)

                ' The field named Desbanco carries the label "Sucursal", and it is also one of the
                ' columns selected by the Banco help query.
                baseFld = New BusinessLayer.CLS_Template_Fields()
                baseFld.Coord_X = 600
                baseFld.Coord_Y = 195
                baseFld.Description = "Sucursal"
                baseFld.Documentation = "Sucursal"

                baseFld.FieldName = "Desbanco"
                baseFld.FieldType = "titulo"
                baseFld.isMandatory = False
                baseFld.Hide = True
                baseFld.Length = 150
                baseFld.Width = 300
                baseFld.Letter = String.Empty
                baseFld.Read_Only = False
                baseFld.SectionType = "E"
                baseFld.TabIndex = 120
                tfc.Add(baseFld)

                baseFld = New BusinessLayer.CLS_Template_Fields()
                baseFld.Coord_X = 601
                baseFld.Coord_Y = 93
                baseFld.Description = "Tel. facturación"
                baseFld.Documentation = "Tel. facturación"
                baseFld.FieldName = "TelFact"
                baseFld.FieldType = "titulo"
                baseFld.isMandatory = False
                baseFld.Hide = True
                baseFld.Length = 50

                baseFld.Letter = "v"
                baseFld.Read_Only = False
                baseFld.SectionType = "E"
                baseFld.TabIndex = 145

                tfc.Add(baseFld)

                baseFld = New BusinessLayer.CLS_Template_Fields()
                baseFld.Coord_X = 601
                baseFld.Coord_Y = 114
                baseFld.Description = "Fax"
                baseFld.Documentation = "Fax"
                baseFld.FieldName = "Fax"

                baseFld.FieldType = "titulo"
                baseFld.isMandatory = False
                baseFld.Hide = True
                baseFld.Length = 50
                baseFld.Letter = "w"
                baseFld.Read_Only = False
                baseFld.SectionType = "E"
                baseFld.TabIndex = 150
                tfc.Add(baseFld)

                baseFld = New BusinessLayer.CLS_Template_Fields()
                baseFld.Coord_X = 601
                baseFld.Coord_Y = 134
                baseFld.Description = "E-Mail Bon"
                baseFld.Documentation = "E-Mail Bon"
                baseFld.FieldName = "EmailBon"

                baseFld.FieldType = "titulo"
                baseFld.isMandatory = False

                baseFld.Hide = True
                baseFld.Length = 50
                baseFld.Letter = String.Empty
                baseFld.Read_Only = False
                baseFld.SectionType = "E"
                baseFld.TabIndex = 155
                tfc.Add(baseFld)

                ' UseAlternateAddress is a visible entry with Length 10 at (600,80). Its
                ' Documentation describes it as the switch for an alternate address.
                baseFld = New BusinessLayer.CLS_Template_Fields()
                baseFld.Coord_X = 600
                baseFld.Coord_Y = 80
                baseFld.Description = "UseAlternateAddress"
                baseFld.Documentation = "Activa y desactiva dirección Alternativa"
                baseFld.FieldName = "UseAlternateAddress"
                baseFld.FieldType = "titulo"
                baseFld.isMandatory = False
                baseFld.Hide = False
                baseFld.Length = 10
                baseFld.Read_Only = False
                baseFld.SectionType = "E"
                baseFld.TabIndex = 160
                tfc.Add(baseFld)

                ' cxcProgramDescription is the only entry with FieldType "Bool". Its default is
                ' the text "FALSE", not a Boolean value.
                baseFld = New BusinessLayer.CLS_Template_Fields()

                baseFld.Coord_X = 600
                baseFld.Coord_Y = 123
                baseFld.Description = "Desc.Programa"
                baseFld.Documentation = "desc"
                baseFld.FieldName = "cxcProgramDescription"
                baseFld.FieldType = "Bool"
                baseFld.DefaultValue = "FALSE"
                baseFld.isMandatory = False
                baseFld.Hide = False
                baseFld.Length = 10
                baseFld.Read_Only = False
                baseFld.SectionType = "E"
                baseFld.TabIndex = 165
                tfc.Add(baseFld)

                ' CLABE and It_CuentaBancaria both set DefaultValue to an empty string and share
                ' TabIndex 165.
                baseFld = New BusinessLayer.CLS_Template_Fields()
                baseFld.Coord_X = 600
                baseFld.Coord_Y = 101
                baseFld.Description = "Clabe Bancaria"
                baseFld.Documentation = "Clabe Bancaria"
                baseFld.FieldName = "CLABE"
                baseFld.FieldType = "titulo"
                baseFld.DefaultValue = ""
                baseFld.isMandatory = False
                baseFld.Hide = False
                baseFld.Length = 10
                baseFld.Read_Only = False
                baseFld.SectionType = "E"
                baseFld.TabIndex = 165
                tfc.Add(baseFld)
                baseFld = New BusinessLayer.CLS_Template_Fields()
                baseFld.Coord_X = 601

                baseFld.Coord_Y = 214
                baseFld.Description = "cuenta Bancaria"
                baseFld.Documentation = "cuenta Bancaria"
                baseFld.FieldName = "It_CuentaBancaria"
                baseFld.FieldType = "titulo"
                baseFld.DefaultValue = ""
                baseFld.isMandatory = False
                baseFld.Hide = False
                baseFld.Length = 10
                baseFld.Read_Only = False
                baseFld.SectionType = "E"
                baseFld.TabIndex = 165
                tfc.Add(baseFld)

                ' Observaciones sets only layout, type and length. isMandatory, Hide and Letter
                ' keep the CLS_Template_Fields defaults.
                baseFld = New BusinessLayer.CLS_Template_Fields()
                baseFld.Description = "Observaciones"
                baseFld.SectionType = "E"
                baseFld.FieldType = "titulo"
                baseFld.Length = 50
                baseFld.TabIndex = 304
                baseFld.FieldName = "Observaciones"
                baseFld.Coord_X = 597
                baseFld.Coord_Y = 334
                baseFld.Width = 112
                tfc.Add(baseFld)


                baseFld = New BusinessLayer.CLS_Template_Fields()
                baseFld.Coord_X = 538
                baseFld.Coord_Y = 400
                baseFld.Description = "EmailFacB"
                baseFld.Documentation = "EmailFacB"
                baseFld.FieldName = "EmailFacB"
                baseFld.FieldType = "titulo"
                baseFld.isMandatory = False
                baseFld.Hide = True
                baseFld.Length = 50
                baseFld.Letter = "r"
                baseFld.Read_Only = False
                baseFld.SectionType = "E"
                baseFld.TabIndex = 130
                tfc.Add(baseFld)
                ' cuentaB is the only entry whose Letter has two characters.
                baseFld = New BusinessLayer.CLS_Template_Fields()
                baseFld.Coord_X = 538
                baseFld.Coord_Y = 400
                baseFld.Description = "cuentaB"
                baseFld.Documentation = "cuentaB"
                baseFld.FieldName = "cuentaB"
                baseFld.FieldType = "titulo"
                baseFld.isMandatory = False
                baseFld.Hide = True
                baseFld.Length = 50
                baseFld.Letter = "He"

                baseFld.Read_Only = False
                baseFld.SectionType = "E"
                baseFld.TabIndex = 130
                tfc.Add(baseFld)

                ' This is the first of two entries named cuentaContable. cxcCampo_CveCtaContable
                ' updates only the first field that FindBy returns for that name.
                baseFld = New BusinessLayer.CLS_Template_Fields()

                baseFld.Description = "cuentaContable"
                baseFld.SectionType = "E"
                baseFld.FieldType = "titulo"
                baseFld.Length = 100

                baseFld.TabIndex = 134
                baseFld.FieldName = "cuentaContable"

                baseFld.Coord_X = 538
                baseFld.Coord_Y = 421
                baseFld.Width = 112

                tfc.Add(baseFld)


                ' The second cuentaContable entry sets every property explicitly through an object
                ' initializer: it is mandatory, a key field, bound to cuentaContable and placed at
                ' (955,2). Its HelpId comes from
                ' CLS_EjecutivoVentasBAL.GetOrCreateHelpCveEjecutivo, which is called while the
                ' collection is being built.
                baseFld = New BusinessLayer.CLS_Template_Fields() With {.FieldName = "cuentaContable",
                    .Description = "Cuenta Contable",
                    .isMandatory = True,
                    .SectionType = "E",
                    .ParentField = String.Empty,
                    .FilterField = String.Empty,
                    .BindingField = "cuentaContable",
                    .isKeyField = True,
                    .FieldType = "titulo",
                    .Hide = False,
                    .ActualizaChecka = True,
                    .isPassword = False,
                    .PasswordTable = 0,
                    .Length = 50,
                    .Validation = String.Empty,
                    .TabIndex = 152,
                    .BaseField = 0,
                    .WebService = String.Empty,
                    .Unique = False,
                    .Multiple = False,
                    .Formula = String.Empty,
                    .Letter = String.Empty,
                    .CalculationOrder = 0,
                    .Read_Only = False,
                    .Definitive = False,
                    .Documentation = String.Empty,
                    .SpecialValidation = String.Empty,
                    .SpecialFunction = String.Empty,
                    .AutomaticSpecialFunction = False,
                    .View = 0,
                    .DefaultValue = String.Empty,
                    .HourType = False,
                    .PageIndex = 0,
                    .Coord_X = 955,
                    .Coord_Y = 2,
                    .Width = 112,
                    .isTotalizable = False,
                    .MultiLine = False,
                    .HelpId = LORVAVEX.MINETRA.CoreFoundation.eBOOK.BusinessLayer.DefaultBooks.CLS_EjecutivoVentasBAL.GetOrCreateHelpCveEjecutivo
                    }

                tfc.Add(baseFld)

                ' The collection is returned in the order the entries were added. No sorting by
                ' TabIndex or by coordinates takes place here.
                Return tfc
            Catch ex As Exception
                Dim Message As String = String.Format("Error al Definir Coleccion de Campos del Maestro de Clientes. Detalles:{0}", ex.Message)
                Console.WriteLine(Message)
                Throw New Exception(Message)
            End Try

        End Function
        ''' <summary>
        ''' Returns the Id of the "Banco Cliente" help, which lists the banks from the "eBancosSAT"
        ''' book. The help is created on first use. The method returns 0 when that book cannot be
        ''' found or has an Id of 0 or less. Unlike the client helps, it creates the record with
        ''' Save, marks it Active, and uses the book's own HeaderTableName. Errors are rethrown with
        ''' Throw ex, which keeps the exception type and message but starts the stack trace here.
        ''' </summary>
        Public Shared Function GetHelpCatalogoBancosSAT() As Integer
            Try
                Dim clientBook As New eBOOK.BusinessLayer.CLS_Book
                Dim clientB As EntityObjects.CLS_BookInfo = clientBook.GetBook("eBancosSAT")

                If Not clientB Is Nothing Then
                    If clientB.Id > 0 Then
                        Dim tabest As New eBook.DataLayer.CLS_HELP
                        Dim tabestI As New EntityObjects.CLS_TabEstInfo
                        tabestI.Description = "Banco Cliente"
                        ' Only the Description is searched. The same object is then completed and
                        ' saved, so later calls find the record by "Banco Cliente".
                        Dim tabestRS = tabest.FindBy(tabestI)
                        If Not tabestRS Is Nothing AndAlso tabestRS.Count > 0 Then
                            Return tabestRS(0).Id
                        Else
                            tabestI.Field1 = "NumInterior"
                            tabestI.Field2 = "Descripcion"
                            tabestI.Header1 = "NumInterior"
                            tabestI.Header2 = "Descripcion"
                            tabestI.TableName = clientB.HeaderTableName
                            ' The query text is built by string concatenation with the bank book's
                            ' numeric id. For example, an id of 7 ends the text with "FROM 7".
                            tabestI.Code = "SELECT Id, Name, Name as Banco, Desbanco FROM " & clientB.Id.ToString
                            tabestI.Status = EntityObjects.CLS_TabEstInfo.eStatus.Active
                            Return tabest.Save(tabestI)
                        End If
                    End If

                End If

                Return 0

            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Assembles everything needed to create the client book: the book record, whose folios
        ''' both start at 1, and a template whose Fields come from ClientsFieldCollection. Because
        ''' that collection resolves help ids, building the structure can create help records.
        ''' AssemblyName is passed through unchanged to CLS_BookStructure. Failures are rewrapped
        ''' with the "Estructura del Libro" message.
        ''' </summary>
        Public Function GetClientsBookStructure(ByVal AssemblyName As String) As CLS_BookStructure
            Try

                Dim cBook As String = "eClient"

                Dim bInfo As New EntityObjects.CLS_BookInfo
                bInfo.ActualFolio = 1
                bInfo.InitialFolio = 1
                ' The last-user value is read from the global current-user object. If that object
                ' is not set, reading Login throws, and the Catch rewraps the error.
                bInfo.LastUser = Global.LORVAVEX.EVRERA.GLOBAL.gUsuario.Login
                bInfo.Name = "eClient"
                bInfo.Description = "Maestro de Cliente"
                bInfo.HeaderTableName = "eClient"
                bInfo.Status = EntityObjects.CLS_BookInfo.eStatus.Active
                bInfo.MandatoryProcess = "example"
                ' MandatoryProcess and MandatoryParameters are stored as literal text. Their
                ' format is interpreted by whatever code consumes the book info.
                bInfo.MandatoryParameters = "validEmail; expression; 1=1"

                Dim clientTemplate As New CLS_Template
                clientTemplate.Description = "eClient"
                clientTemplate.Fields = ClientsFieldCollection()
                clientTemplate.Version = "4.7.0.7"

                ' The book name is passed separately from bInfo.Name, but both hold "eClient".
                Return New CLS_BookStructure(AssemblyName, bInfo, cBook, clientTemplate)
            Catch ex As Exception
                Dim message As String = String.Format("Error al Crear Estructura del Libro. Detalles:{0}", ex.Message)
                Console.WriteLine(message)
                Throw New Exception(message)
            End Try
        End Function

        ''' <summary>
        ''' Forwarder; the DataTable layout is defined by the DAL.
        ''' </summary>
        Public Function GetSimpleHelpTable() As DataTable
            Return Me.m_DAL.GetSimpleHelpTable
        End Function


        ''' <summary>
        ''' Forwarder; matching by Clave is done entirely in the DAL.
        ''' </summary>
        Public Function GetClientsByClave(ByVal Clave As String) As DataTable
            Return Me.m_DAL.GetClientsByClave(Clave)
        End Function

        ''' <summary>
        ''' Finds clients using a CLS_ClientInfo as the search example. Errors are written to the
        ''' console and rethrown with Throw ex, so callers get the original exception type, unlike
        ''' Save, which wraps errors in a new Exception. Whatever the DAL returns, including
        ''' Nothing, is passed back as it is.
        ''' </summary>
        Public Function FindBy(ByVal Client As EntityObjects.DefaultBooks.CLS_ClientInfo) As List(Of EntityObjects.DefaultBooks.CLS_ClientInfo)
            Dim cc As List(Of EntityObjects.DefaultBooks.CLS_ClientInfo) = Nothing
            Try
                cc = Me.m_DAL.FindBy(Client)
            Catch ex As Exception
                Console.WriteLine(String.Format("Error al Obtener Clientes.{0}", ex.Message))
                Throw ex
            End Try
            Return cc
        End Function


        ''' <summary>
        ''' Same as the overload above, but runs the query inside the caller's transaction, so the
        ''' query runs on that transaction rather than outside it.
        ''' </summary>
        Public Function FindBy(ByVal Client As EntityObjects.DefaultBooks.CLS_ClientInfo, ByVal Transaction As EVRERA.DataAccess.CLS_SqlCommandWithTransaction) As List(Of EntityObjects.DefaultBooks.CLS_ClientInfo)
            Dim cc As List(Of EntityObjects.DefaultBooks.CLS_ClientInfo) = Nothing
            Try
                cc = Me.m_DAL.FindBy(Client, Transaction)
            Catch ex As Exception
                Console.WriteLine(String.Format("Error al Obtener Clientes.{0}", ex.Message))
                Throw ex
            End Try
            Return cc
        End Function

        ''' <summary>
        ''' Sends the given rows to the DAL and returns its Boolean result unchanged.
        ''' </summary>
        Public Function UpdateClientTree(ByVal Rows() As DataRow) As Boolean
            Return Me.m_DAL.UpdateClientTree(Rows)
        End Function

        ''' <summary>
        ''' Computes the next four-digit client code from the last key stored for "eClient", read
        ''' through the system connection string rather than m_DAL. A DBNull key gives "0001". A
        ''' numeric key gives the next value padded to four digits, so 41 gives "0042". A key of
        ''' 9999 or more, or a non-numeric key, leaves Result as Nothing, which is returned. A
        ''' Nothing result throws and is rewrapped with the "Siguiente Código" message.
        ''' </summary>
        Public Shared Function GetNextClientCode() As String
            Dim Result$ = Nothing
            ' Declared without As, so rs is an Object. That lets the method test it for Nothing,
            ' DBNull and numeric content before converting it.
            Dim rs
            Try
                rs = Global.LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer.DataAccess.SQL.SQLFunctions.GetLastAssignedKey("CODIGO_SECUENCIAL", "codigointerno1", "eClient", Global.LORVAVEX.EVRERA.GLOBAL.CONFIG.SystemConnectionString)
                If rs Is Nothing Then Throw New Exception("No Fue posible obtener Siguiente Clave de Cliente.")
                If Not IsDBNull(rs) Then
                    ' The bound check uses the incremented value. For example, 9998 becomes 9999
                    ' and passes, while 9999 becomes 10000 and fails, so a code never grows past
                    ' four digits.
                    If IsNumeric(rs) AndAlso (CInt(rs) + 1) < 10000 Then
                        Result = (CInt(rs) + 1).ToString("0000")
                    End If
                Else
                    Return "0001"
                End If

            Catch ex As Exception
                Dim message As String = String.Format("Error al Obtener Siguiente Código de Cliente. Detalles:{0}", ex.Message)
                Console.WriteLine(message)
                Throw New Exception(message)
            End Try

            Return Result

        End Function

        ''' <summary>
        ''' All twelve filters are passed by position, so this parameter order must match the DAL
        ''' method's order. How zero ids or empty strings are treated as filters is decided in the
        ''' DAL.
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
            Return Me.m_DAL.GetSimpleSearchTable(ComercialName, RFC, Code, CoreBusinessId, ExecutiveId, MarketSegmentId, StatusId, ContactName, CountryId, StateId, Phone, CampainId)
        End Function

        ''' <summary>
        ''' Forwards the hotel id and the date range unchanged. Whether the end date is inclusive is
        ''' decided by the DAL query.
        ''' </summary>
        Public Function GetClientTreeProduction(ByVal HotelId As Integer,
                                                ByVal InitialDate As Date,
                                                ByVal FinalDate As Date) As DataTable
            Return Me.m_DAL.GetClientTreeProduction(HotelId, InitialDate, FinalDate)
        End Function

        ''' <summary>
        ''' Forwarder with no parameters.
        ''' </summary>
        Public Function GetSimpleTreeReport() As DataTable
            Return Me.m_DAL.GetSimpleTreeReport
        End Function

        ''' <summary>
        ''' Forwards the close date, hotel and both statistic codes unchanged.
        ''' </summary>
        Public Function GetStatisticReport(ByVal CloseDate As Date,
                                           ByVal HotelId As Integer,
                                           ByVal StatCode1 As String,
                                           ByVal StatCode2 As String) As DataTable
            Return Me.m_DAL.GetStatisticReport(CloseDate, HotelId, StatCode1, StatCode2)
        End Function

        ''' <summary>
        ''' Returns the integrator stored under m_DefaultIntegradorCode, accepting it only if its Id
        ''' is greater than 0. Otherwise, provided "eClient" exists, it creates the integrator and
        ''' links the default schedule, the default subset and a contacts tab to it. It returns
        ''' Nothing when the client book is not registered. The schedule and subset are fetched or
        ''' created before the links that need their ids.
        ''' </summary>
        Public Function GetOrCreateDefaultIntegrador() As EntityObjects.InternalBooks.CLS_IntegradorConfigInfo
            Dim returnValue As EntityObjects.InternalBooks.CLS_IntegradorConfigInfo = Nothing
            Dim integBALc As New BusinessLayer.InternalBooks.CLS_IntegradorConfigBAL
            Dim integInfo As EntityObjects.InternalBooks.CLS_IntegradorConfigInfo = integBALc.GetEntityObject(m_DefaultIntegradorCode)
            If Not integInfo Is Nothing Then
                If integInfo.Id > 0 Then
                    returnValue = integInfo
                End If
            End If
            If returnValue Is Nothing Then
                Dim clientBook As New eBOOK.BusinessLayer.CLS_Book
                Dim clientId As Integer = clientBook.GetId("eClient")
                If clientId > 0 Then
                    ' The schedule is resolved first because its Id and presence decide ScheduleId
                    ' and UsarAgenda below. It is Nothing when the "eTenant" book is missing.
                    Dim defaultSchedule As EntityObjects.InternalBooks.CLS_ScheduleConfigInfo = GetOrCreateDefaultSchedule()
                    ' If the lookup returned an object with an Id of 0 or less, that object is
                    ' reused and filled in, so any other values it carried are saved along with
                    ' the new ones.
                    If integInfo Is Nothing Then integInfo = New EntityObjects.InternalBooks.CLS_IntegradorConfigInfo()
                    integInfo.BookId = clientId
                    integInfo.Clave = m_DefaultIntegradorCode
                    integInfo.Descripcion = "Integrador para el Maestro de Clientes"
                    integInfo.Nombre = "Maestro de Clientes"
                    If Not defaultSchedule Is Nothing Then integInfo.ScheduleId = defaultSchedule.Id
                    ' The calendar is switched on only when a schedule was found or created.
                    ' Without one, ScheduleId is left as it was and UsarAgenda is False.
                    integInfo.UsarAgenda = Not defaultSchedule Is Nothing
                    ' The Id returned by Save is stored back into integInfo because the subset
                    ' link and the contacts tab below both refer to it.
                    integInfo.Id = integBALc.Save(integInfo)
                    '* CREA LOS SUBCONJUNTOS BASES
                    Dim defaultSubSet As EntityObjects.InternalBooks.CLS_SubsetInfo = GetOrCreateDefaultSubset()
                    Dim subSetConf As New BusinessLayer.InternalBooks.CLS_SubConjuntosIntegradorBAL
                    Dim subsetEntity As New EntityObjects.InternalBooks.CLS_SubConjuntosIntegradorInfo With {.IntegradorId = integInfo.Id, .SubconjuntoId = defaultSubSet.Id, .SubconjuntoName = defaultSubSet.Title}
                    subSetConf.Save(subsetEntity)
                    '* CREA EL INTEGRACION DEL MAESTRO DE CONTACTOS 
                    Dim contactBookId As Integer = clientBook.GetId("eContactoCliente")
                    If contactBookId > 0 Then
                        Dim bpb As New BusinessLayer.InternalBooks.CLS_IntegradorPestanasBAL
                        Dim integradorPestanasRS As List(Of EntityObjects.InternalBooks.CLS_IntegradorPestanasInfo)
                        Dim integradorPestanasI As New EntityObjects.InternalBooks.CLS_IntegradorPestanasInfo With {.BookId = contactBookId, .IdConfiguracion = integInfo.Id}
                        ' Searches by contact book and integrator id first, so running this again
                        ' for the same integrator does not add a second contacts tab.
                        integradorPestanasRS = bpb.FindBy(integradorPestanasI)

                        If integradorPestanasRS Is Nothing OrElse integradorPestanasRS.Count <= 0 Then
                            integradorPestanasI.BookId = contactBookId
                            integradorPestanasI.IdConfiguracion = integInfo.Id
                            integradorPestanasI.OrderIndex = 1
                            integradorPestanasI.PageDescription = "Contactos Adicionales del Cliente"
                            integradorPestanasI.PageName = "Contactos"
                            ' Contacts are related to the client through the ClienteId field of
                            ' the contact book, using the Members relation type.
                            integradorPestanasI.RelationFieldName = "ClienteId"
                            integradorPestanasI.RelationType = EntityObjects.InternalBooks.CLS_IntegradorPestanasInfo.eRelationType.Members
                            bpb.Save(integradorPestanasI)
                        End If
                    End If

                    returnValue = integInfo
                End If
            End If
            Return returnValue
        End Function

        ''' <summary>
        ''' Returns the schedule stored under m_DefaultScheduleCode. Any object the lookup returns
        ''' is accepted as it is; there is no Id check like the one in GetOrCreateDefaultIntegrador.
        ''' If none exists and the "eTenant" book is registered, a new schedule is saved under that
        ''' book, with the client help from GetOrCreateHelp as its first help. Otherwise Nothing is
        ''' returned.
        ''' </summary>
        Public Function GetOrCreateDefaultSchedule() As EntityObjects.InternalBooks.CLS_ScheduleConfigInfo
            Dim result As EntityObjects.InternalBooks.CLS_ScheduleConfigInfo = Nothing
            Dim sconfBal As New BusinessLayer.InternalBooks.CLS_ScheduleConfigBAL()
            Dim scheduleEntity As EntityObjects.InternalBooks.CLS_ScheduleConfigInfo = sconfBal.GetScheduleConfig(m_DefaultScheduleCode)

            If Not scheduleEntity Is Nothing Then
                result = scheduleEntity
            Else
                Dim tenantBookId As Integer = (New eBOOK.BusinessLayer.CLS_Book).GetId("eTenant")

                If tenantBookId > 0 Then
                    scheduleEntity = New EntityObjects.InternalBooks.CLS_ScheduleConfigInfo
                    scheduleEntity.BookId = tenantBookId
                    scheduleEntity.Code = m_DefaultScheduleCode
                    scheduleEntity.Description = "Agenda Base para la Gestion de CRM."
                    ' GetOrCreateHelp can return 0 if the client book is missing, in which case
                    ' the schedule is saved with Help1Id 0.
                    scheduleEntity.Help1Id = GetOrCreateHelp()
                    scheduleEntity.Name = "Agenda de CRM"
                    ' EsAvanzada is assigned the text "0", not a number or a Boolean.
                    scheduleEntity.EsAvanzada = "0"
                    ' Save returns the new Id, which is copied onto the entity so the integrator
                    ' can store it as ScheduleId.
                    scheduleEntity.Id = sconfBal.Save(scheduleEntity)
                    result = scheduleEntity
                End If
            End If

            Return result
        End Function

        ''' <summary>
        ''' Returns the subset stored under m_DefaultSubsetCode, or creates one sourced from the
        ''' client book with editing, new-record and export buttons enabled. It returns Nothing when
        ''' neither the subset nor the "eClient" book exists.
        ''' </summary>
        Public Function GetOrCreateDefaultSubset() As EntityObjects.InternalBooks.CLS_SubsetInfo
            Dim result As EntityObjects.InternalBooks.CLS_SubsetInfo = Nothing
            Dim subsetBal As New BusinessLayer.InternalBooks.CLS_SubSet
            Dim subsetEntity As EntityObjects.InternalBooks.CLS_SubsetInfo = subsetBal.GetSubSetConfiguration(m_DefaultSubsetCode)

            If Not subsetEntity Is Nothing Then
                result = subsetEntity
            Else
                Dim clientBookId As Integer = (New eBOOK.BusinessLayer.CLS_Book).GetId("eClient")
                If clientBookId > 0 Then
                    subsetEntity = New EntityObjects.InternalBooks.CLS_SubsetInfo
                    subsetEntity.AllowEdit = True
                    subsetEntity.AllowNew = True
                    subsetEntity.Code = m_DefaultSubsetCode
                    subsetEntity.DisplayEmailButton = True
                    subsetEntity.DisplayExcelButton = True
                    subsetEntity.DisplayPreviewButton = True
                    subsetEntity.SourceId = clientBookId
                    ' SourceId holds the client book id, and SourceType IntegradorAd tells the
                    ' subset how to interpret that id.
                    subsetEntity.SourceType = EntityObjects.InternalBooks.CLS_SubsetInfo.eSubSetSourceType.IntegradorAd
                    subsetEntity.Title = "CXC - Subconjunto de Clientes"
                    subsetEntity.Id = subsetBal.Save(subsetEntity)
                    result = subsetEntity
                End If
            End If

            Return result
        End Function

        ''' <summary>
        ''' RFC-plus-id overload. Both values go to the DAL, which decides how they are combined.
        ''' </summary>
        Public Function GetClient(ByVal RFC As String, ByVal ID As Integer) As EntityObjects.DefaultBooks.CLS_ClientInfo
            Return Me.m_DAL.GetClient(RFC, ID)
        End Function

#Region " Campos Calculados "


#Region "Campos No Asignados "

        ''' <summary>
        ''' Attaches an existing "Cuentas Contables" help to the first cuentaContable field of
        ''' section "E" and makes the field visible. The help is never created here; if it is not
        ''' found, Help stays 0 and nothing changes. Unlike VerifyHelpinFields, an existing HelpId
        ''' is overwritten. Errors from the book lookup and the help search escape to the caller.
        ''' Errors inside the Try, including a missing book when TemplateId is read, are caught and
        ''' discarded, so such calls end quietly.
        ''' </summary>
        Public Shared Sub cxcCampo_CveCtaContable()
            Dim clientBook As New eBOOK.BusinessLayer.CLS_Book
            Dim clientB As EntityObjects.CLS_BookInfo = clientBook.GetBook("eClient")
            Dim fld As New BusinessLayer.CLS_Template_Fields

            Dim rsH As List(Of EntityObjects.CLS_TabEstInfo), Help As Integer = 0
            Dim rs As CLS_Template_Field_Collection
            Dim tabEst As New EntityObjects.CLS_TabEstInfo
            Dim Hlp As New eBook.DataLayer.CLS_HELP

            tabEst.Description = "Cuentas Contables"
            ' Only the Description is searched, and only the first match's Id is used, even if
            ' several helps share that description.
            rsH = Hlp.FindBy(tabEst)

            If Not rsH Is Nothing Then
                If rsH.Count > 0 Then Help = rsH(0).Id
            End If

            Try
                If Help > 0 Then

                    fld.FieldName = "cuentaContable"
                    fld.SectionType = "E"
                    fld.TemplateId = clientB.TemplateId
                    ' The search is limited to this template's section "E", and only the first
                    ' cuentaContable field found is updated.
                    rs = BusinessLayer.CLS_Template_Fields.FindBy(fld)

                    If Not rs Is Nothing Then

                        If rs.Count > 0 Then
                            fld = rs.Item(0)
                            fld.HelpId = Help
                            fld.Hide = False ' Mostrar este campo a nivel general
                            fld.Save()
                        End If
                    End If

                End If

            Catch ex As Exception

            End Try


        End Sub

#End Region

        ''' <summary>
        ''' Shared forwarder to the static DAL query, so no Client instance or m_DAL connection
        ''' string is involved.
        ''' </summary>
        Public Shared Function cxc_ObtenClientesSinCuenta() As DataTable
            Return DataLayer.DefaultBooks.CLS_ClientDAL.cxc_ObtenClientesSinCuenta()
        End Function
#End Region

    End Class

End Namespace
