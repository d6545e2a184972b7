' Describes the integrator-tab book: it declares the nine-field entry form for a tab and passes
' reads, lookups and saves to its data-access object. Every data method, and the connection string
' itself, goes through the single private dal, so the string set on ConnectionString is the one
' all queries use. Save is the only data method here with its own rules: it chooses between insert
' and update and wraps any failure. GetTemplateFieldStruct builds the form layout and does not
' touch the database.
Imports LORVAVEX.MINETRA.CoreFoundation.eBOOK.DataLayer.InternalBooks
Imports LORVAVEX.MINETRA.CoreFoundation.EntityObjects
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects.InternalBooks


Namespace eBook.BusinessLayer.InternalBooks
    ''' <summary>
    ''' Book for integrator tabs: the base class supplies shared book behaviour and the interface
    ''' members below expose name, description, version, layout and connection.
    ''' </summary>
    Public Class CLS_IntegradorPestanasBAL
        Inherits LORVAVEX.MINETRA.CoreFoundation.eBOOK.BusinessLayer.CLS_InternalBook
        Implements LORVAVEX.MINETRA.CoreFoundation.eBOOK.BusinessLayer.IInternalBook

        ''' <summary>
        ''' Same text that BookName returns.
        ''' </summary>
        Public Const m_BookName As String = "iIntegradorPestanas"
        Public Const m_BookDescription As String = "Pestañas del Integrador"

        ''' <summary>
        ''' Each instance owns its own data-access object, so connection strings are not shared
        ''' between instances.
        ''' </summary>
        Private dal As New CLS_IntegradorPestanasDAL

        ''' <summary>
        ''' Not read in this class; FixedHeaderTable returns its own literal True.
        ''' </summary>
        Public Const m_FixedTableName As Boolean = True

        Public ReadOnly Property BookName As String Implements LORVAVEX.MINETRA.CoreFoundation.eBOOK.BusinessLayer.IInternalBook.BookName
            Get
                Return m_BookName
            End Get
        End Property

        Public ReadOnly Property BookDescription As String Implements LORVAVEX.MINETRA.CoreFoundation.eBOOK.BusinessLayer.IInternalBook.BookDescription
            Get
                Return m_BookDescription
            End Get
        End Property

        ''' <summary>
        ''' Stores nothing locally: get and set both go straight to dal.ConnectionString.
        ''' </summary>
        Public Property ConnectionString As String Implements LORVAVEX.MINETRA.CoreFoundation.eBOOK.BusinessLayer.IInternalBook.ConnectionString
            Get
                Return dal.ConnectionString
            End Get
            Set(value As String)
                dal.ConnectionString = value
            End Set
        End Property

        ''' <summary>
        ''' The DAL decides what comes back for an Id that does not exist.
        ''' </summary>
        Public Function GetEntityObject(Id As Integer) As CLS_IntegradorPestanasInfo
            Return dal.GetEntityObject(Id)
        End Function


        ''' <summary>
        ''' Looks up the tab's integer id from the pair of integrator id and tab name.
        ''' </summary>
        Public Function GetTabId_ByIntregadorIdAndTabName(idIntegrador As Integer, PageName As String) As Integer
            Return dal.GetTabId_ByIntregadorIdAndTabName(idIntegrador, PageName)
        End Function

        ''' <summary>
        ''' Upserts on the entity's Id: 0 means a new row and is inserted, any other value updates
        ''' that row. The returned integer is whatever the DAL's Insert or Update returns.
        ''' </summary>
        Public Function Save(Additional As CLS_IntegradorPestanasInfo) As Integer
            Try
                If Not Additional Is Nothing Then
                    If Additional.Id = 0 Then
                        Return dal.Insert(Additional)
                    Else
                        Return dal.Update(Additional)
                    End If
                Else
                    ' Raised inside the Try, so a null argument also reaches the Catch below and
                    ' gets the prefix added.
                    Throw New Exception("El objeto Puesto suplementario esta vacio.")
                End If
            Catch ex As Exception
                Console.WriteLine(String.Format("BAL Error - Tab Integrador {0}", ex.Message))
                Throw New Exception(String.Format("BAL Error - Tab Integrador {0}", ex.Message))
            End Try
        End Function

        ''' <summary>
        ''' The DAL decides which properties of the example object act as filters.
        ''' </summary>
        Public Function FindBy(Additional As CLS_IntegradorPestanasInfo) As List(Of CLS_IntegradorPestanasInfo)
            Return dal.FindBy(Additional)
        End Function

        Public Function GetSimpleReport() As DataTable
            Return dal.GetSimpleReport()
        End Function


        ''' <summary>
        ''' Same report as GetSimpleReport, narrowed to a single configuration id.
        ''' </summary>
        Public Function GetSimpleReportByIdConfig(idConfig As Integer) As DataTable
            Return dal.GetSimpleReportByIdConfig(idConfig)
        End Function

        Public ReadOnly Property Version As String Implements LORVAVEX.MINETRA.CoreFoundation.eBOOK.BusinessLayer.IInternalBook.Version
            Get
                Return "5.07.10.18"
            End Get
        End Property

        Public ReadOnly Property FixedHeaderTable As Boolean Implements LORVAVEX.MINETRA.CoreFoundation.eBOOK.BusinessLayer.IInternalBook.FixedHeaderTable
            Get
                Return True
            End Get
        End Property

        ''' <summary>
        ''' Builds the nine fields in a fixed order and adds each one as soon as it is filled in.
        ''' goStruct is set only after the last Add, and any exception is rethrown, so callers
        ''' either get the whole collection or an exception, never a partial list or Nothing.
        ''' </summary>
        Public Function GetTemplateFieldStruct() As CLS_Template_Field_Collection Implements LORVAVEX.MINETRA.CoreFoundation.eBOOK.BusinessLayer.IInternalBook.GetTemplateFieldStruct
            Dim goStruct As CLS_Template_Field_Collection = Nothing

            Try
                Dim oStructColl As LORVAVEX.MINETRA.CoreFoundation.eBOOK.BusinessLayer.CLS_Template_Field_Collection
                oStructColl = New LORVAVEX.MINETRA.CoreFoundation.eBOOK.BusinessLayer.CLS_Template_Field_Collection

                ' Fields are stacked in one column: Coord_X is always 5 and Coord_Y goes up by 20
                ' (5, 25, 45 … 165), while TabIndex goes up by 5 (0 … 40), so tab order matches
                ' the order on screen.
                Dim oStruct As New CLS_Template_Fields
                With oStruct
                    .BaseField = 1
                    .Coord_X = 5
                    .Coord_Y = 5
                    .Description = "Id Integrador"
                    .Documentation = "Indica el Identificador del integrador al que pretencen la pestaña"
                    .FieldName = "Integrador"
                    ' External-table fields set Letter; plain string fields leave it empty.
                    .FieldType = ENUM_Template_Field_Type.ENUM_EXTERNAL_TABLES
                    .isMandatory = True
                    .Length = 50
                    .Letter = "iFormsDb"
                    .Read_Only = False
                    .SectionType = "E"c
                    .TabIndex = 0
                    oStructColl.Add(oStruct)
                End With

                Dim oStruct2nd As New CLS_Template_Fields
                With oStruct2nd
                    .BaseField = 2
                    .Coord_X = 5
                    .Coord_Y = 25
                    .Description = "Nombre de la pestaña"
                    .Documentation = "Indica el nombre de la pestaña en el formulario"
                    .FieldName = "Nombre de la pestaña"
                    .FieldType = ENUM_Template_Field_Type.ENUM_STRING
                    .isMandatory = True
                    .Length = 50
                    .Letter = String.Empty
                    .Read_Only = False
                    .SectionType = "E"c
                    .TabIndex = 5
                    oStructColl.Add(oStruct2nd)
                End With

                Dim oStruct3rd As New CLS_Template_Fields
                With oStruct3rd
                    ' BaseField is 1, 2, 0 and 3 on the first four fields; the remaining fields
                    ' leave it at its default.
                    .BaseField = 0
                    .Coord_X = 5
                    .Coord_Y = 45
                    .Description = "Valor de la consulta"
                    .Documentation = "Indica el valor de la consulta en caso de que el valor de clave identicador de la pestaña seleccionado en el integrador sea un entero, se preguntaran estos valores para establecer una relacion si es string se preguntara este valor ademas del campo de caracteres"
                    .FieldName = "Nombre de Mostrar"
                    .FieldType = ENUM_Template_Field_Type.ENUM_STRING
                    .isMandatory = False
                    ' This is the only field with Length 500 and an explicit Width (300). All the
                    ' others use Length 50.
                    .Length = 500
                    .Letter = String.Empty
                    .Read_Only = False
                    .SectionType = "E"c
                    .TabIndex = 10
                    .Width = 300
                    oStructColl.Add(oStruct3rd)
                End With


                Dim oStruct4th As New CLS_Template_Fields
                With oStruct4th
                    .BaseField = 3
                    .Coord_X = 5
                    .Coord_Y = 65
                    .Description = "Query De configuracion"
                    .Documentation = "Indica el nombre de la pestaña en el formulario"
                    ' The field name holds a sample query that shows the expected shape: columns
                    ' aliased Id and Name, and optional @Id and @Name parameters.
                    .FieldName = "Query de configuracion SELECT Campo As Id, Campo As Name frOm Catalogo WHere (Id=@Id or @Id Is Null) And Name=@Name and (Name=@Name or @Name Is Null)"
                    .FieldType = ENUM_Template_Field_Type.ENUM_STRING
                    .isMandatory = True
                    .Length = 50
                    .Letter = String.Empty
                    .Read_Only = False
                    .SectionType = "E"c
                    .TabIndex = 15
                    oStructColl.Add(oStruct4th)
                End With

                Dim oStruct5th As New CLS_Template_Fields
                With oStruct5th
                    .Coord_X = 5
                    .Coord_Y = 85
                    .Description = "Servidor de configuracion"
                    .Documentation = "Indica el servidor de las tablas a las que se quiere mandar a llamar"
                    .FieldName = "Tabla configuracion"
                    .FieldType = ENUM_Template_Field_Type.ENUM_EXTERNAL_TABLES
                    .isMandatory = True
                    .Length = 50
                    .Letter = "IDbServers"
                    .Read_Only = False
                    .SectionType = "E"c
                    .TabIndex = 20
                    oStructColl.Add(oStruct5th)
                End With


                Dim oStruct6th As New CLS_Template_Fields
                With oStruct6th
                    .Coord_X = 5
                    .Coord_Y = 105
                    .Description = "Pestaña de configuracion"
                    .Documentation = "Indica la tabla donde se encuentra alojada la configuracion para generar el form"
                    .FieldName = "Pestaña de configuracion"
                    .FieldType = ENUM_Template_Field_Type.ENUM_EXTERNAL_TABLES
                    .isMandatory = True
                    .Length = 50
                    .Letter = "iTemplates"
                    .Read_Only = False
                    .SectionType = "E"c
                    .TabIndex = 25
                    oStructColl.Add(oStruct6th)
                End With

                Dim oStruct7o As New CLS_Template_Fields
                With oStruct7o
                    .Coord_X = 5
                    .Coord_Y = 125
                    .Description = "Query Parametros Replace"
                    ' Its value is a comma-separated list of parameters, matched against the
                    ' placeholders in the configuration query field.
                    .Documentation = "Indica los parametros que se enviaran para reemplazar los valores en la Query de configuracion separados por comas"
                    .FieldName = "Parametros de Reemplazo"
                    .FieldType = ENUM_Template_Field_Type.ENUM_STRING
                    .isMandatory = True
                    .Length = 50
                    .Letter = String.Empty
                    .Read_Only = False
                    .SectionType = "E"c
                    .TabIndex = 30
                    oStructColl.Add(oStruct7o)
                End With

                Dim oStruct8vo As New CLS_Template_Fields
                With oStruct8vo
                    .Coord_X = 5
                    .Coord_Y = 145
                    .Description = "Query Obtener reemplazos"
                    ' Also comma-separated; this query supplies the values for the replacement
                    ' parameters above.
                    .Documentation = "Query desde el integrador que se utilizara para poder obtener los campos desde el que se van a remplazar los parametros en la query de configuracion separados por comas"
                    .FieldName = "Query de Reemplazos"
                    .FieldType = ENUM_Template_Field_Type.ENUM_EXTERNAL_TABLES
                    .isMandatory = True
                    .Length = 50
                    .Letter = "iTemplates"
                    .Read_Only = False
                    .SectionType = "E"c
                    .TabIndex = 35
                    oStructColl.Add(oStruct8vo)
                End With

                Dim oStruct9th As New CLS_Template_Fields
                With oStruct9th
                    .Coord_X = 5
                    .Coord_Y = 165
                    .Description = "Website (Liga)"
                    .Documentation = "Formato a seguir en la ventana abierta para el detalle. Se utiliza el formato HTML"
                    .FieldName = "Website (Liga)"
                    .FieldType = ENUM_Template_Field_Type.ENUM_STRING
                    .isMandatory = True
                    .Length = 50
                    .Letter = String.Empty
                    .Read_Only = False
                    .SectionType = "E"c
                    .TabIndex = 40
                    oStructColl.Add(oStruct9th)
                End With

                goStruct = oStructColl
            Catch ex As Exception
                ' Logs to the console and rethrows, so goStruct is never returned on failure.
                Console.WriteLine(String.Format("BAL Error - initializing book configuration structure... {0}", ex.Message))
                Throw ex
            End Try
            Return goStruct
        End Function
    End Class
End Namespace
