' Manages dashboard definitions through two data-access objects: one for the dashboard record and
' one for its question (variable) rows. Save validates a dashboard and inserts or updates it, then
' rewrites its question rows under the resulting id. DownloadContentAsXMLFile re-reads the stored
' XML content and writes it to a temp file. CheckParametersStatus parses the same content and
' compares each report's parameter count with that report's variables. Both data-access objects
' share one connection string, set by the constructor or by the ConnectionString property, and the
' IBook members describe the book and its template field layout.
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.DataLayer
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects.InternalBooks
Imports LORVAVEX.MINETRA.CoreFoundation.eBOOK.DataLayer.InternalBooks
Imports LORVAVEX.Minetra

Imports LORVAVEX.MINETRA.CoreFoundation.eBOOK.BusinessLayer
Imports LORVAVEX.MINETRA.CoreFoundation.eBOOK.BusinessLayer.InternalBooks
Imports System.Data.SqlClient
Imports LORVAVEX.EVRERA
Imports System.IO
Imports System.Text.RegularExpressions
Imports System.Windows.Forms
Imports System.Xml

Namespace eBook.BusinessLayer.InternalBooks

    ''' <summary>
    ''' Book for dashboard definitions; every data operation is delegated to the two data-access
    ''' fields below, so both must point at the same database.
    ''' </summary>
    Public Class CLS_DashboardBAL : Inherits CLS_InternalBook : Implements IInternalBook

#Region " Atributos "

    ''' <summary>
    ''' Data Access object
    ''' </summary>
    ''' <remarks></remarks>
        Dim m_CLS_DashboardDAL As New CLS_DashboardDAL
        ''' <summary>
        ''' Handles the question rows, which are linked to a dashboard through their ReportId value.
        ''' </summary>
        Dim m_CLS_DashboardQuestionDAL As New CLS_DashboardQuestionDAL
        Public Const m_FixedTableName As Boolean = True
        ''' <summary>
        ''' Root element name that CheckParametersStatus expects at the top of a dashboard's
        ''' XMLContent.
        ''' </summary>
        Private Shared m_XMLContentNode As String = "ReportXMLDefinition"

#End Region

#Region " Constructores "

    ''' <summary>
    ''' Constructor overload
    ''' </summary>
    ''' <remarks></remarks>
        Public Sub New()
            ' Leaves both data-access objects as the default instances created by the field
            ' initializers.
            MyBase.New()

        End Sub

    ''' <summary>
    ''' Constructor overload
    ''' </summary>
    ''' <remarks></remarks>
        Public Sub New(ByVal ConnectionString As String)
            MyBase.New()

            ' Replaces the field-initialized instances: the dashboard object gets the connection
            ' string through its constructor and the question object through its property.
            m_CLS_DashboardDAL = New CLS_DashboardDAL(ConnectionString)
            m_CLS_DashboardQuestionDAL = New CLS_DashboardQuestionDAL With {.ConnectionString = ConnectionString}
        End Sub

#End Region

#Region " Propiedades "

        Public ReadOnly Property BookDescription() As String Implements IBook.BookDescription
            Get
                Return "Definiciones para la creación de Reportes a través de Dashboards"
            End Get
        End Property

        Public ReadOnly Property BookName() As String Implements IBook.BookName
            Get
                Return "Dashboards"
            End Get
        End Property

        Public Property ConnectionString() As String Implements IBook.ConnectionString
            Get
                ' Reads the value from the dashboard data-access object only, and returns an empty
                ' string if that object is Nothing.
                Return If(m_CLS_DashboardDAL IsNot Nothing, m_CLS_DashboardDAL.ConnectionString, String.Empty)
            End Get
            Set(value As String)
                ' Pushes the value to both data-access objects so dashboard and question rows are
                ' read and written on the same connection.
                If m_CLS_DashboardDAL IsNot Nothing Then m_CLS_DashboardDAL.ConnectionString = value
                If m_CLS_DashboardQuestionDAL IsNot Nothing Then m_CLS_DashboardQuestionDAL.ConnectionString = value
            End Set
        End Property

#End Region

#Region " Métodos "
        ''' <summary>
        ''' Obtiene una informacion de definicion de un Dashboard a partir de su identificador
        ''' </summary>
        ''' <param name="Id">Identificador</param>
        ''' <returns>Objeto CLS_DashboardInfo</returns>
        Public Function [GetEntityObject](ByVal [Id] As Integer) As CLS_DashboardInfo
            Return m_CLS_DashboardDAL.GetEntityObject(Id)
        End Function

        ''' <summary>
        ''' Returns the id of the saved dashboard. If DashboardCfg is Nothing, nothing is written
        ''' and the function returns the Integer default of 0.
        ''' </summary>
        Public Function Save(ByVal DashboardCfg As CLS_DashboardInfo, ByVal DashboardQuestionList As List(Of CLS_DashboardQuestionInfo)) As Integer
            Dim oBook As CLS_DashboardInfo
            Try
                If DashboardCfg IsNot Nothing Then
                    oBook = DashboardCfg
                    ' Validate returns True or throws, and a throw ends up in the Catch below.
                    If Validate(DashboardCfg) Then
                        ' An Id of 0 marks a new dashboard; for example, if Insert returns 42, the
                        ' record and each question in the list are given 42.
                        If oBook.Id = 0 Then
                            oBook.Id = m_CLS_DashboardDAL.Insert(DashboardCfg)

                            If DashboardQuestionList IsNot Nothing Then
                                For Each rp As CLS_DashboardQuestionInfo In DashboardQuestionList
                                    ' Each question is bound to the parent id before insertion,
                                    ' which overwrites any ReportId it already carried.
                                    rp.ReportId = oBook.Id
                                    m_CLS_DashboardQuestionDAL.Insert(rp)
                                Next
                            End If
                        Else
                            m_CLS_DashboardDAL.Update(DashboardCfg)
                            ' Existing questions are cleared before reinsertion, so the passed
                            ' list becomes the complete set; passing Nothing leaves the dashboard
                            ' with no questions.
                            m_CLS_DashboardQuestionDAL.ClearQuestions(DashboardCfg)

                            If DashboardQuestionList IsNot Nothing Then
                                For Each rp As CLS_DashboardQuestionInfo In DashboardQuestionList
                                    rp.ReportId = oBook.Id
                                    m_CLS_DashboardQuestionDAL.Insert(rp)
                                Next
                            End If
                        End If
                        Save = oBook.Id
                    Else
                        oBook = Nothing
                    End If
                End If

            Catch ex As Exception
                ' Any failure from validation or data access is rethrown as a new Exception whose
                ' message embeds the original message.
                Dim msg As String = String.Format("Error al intentar salvar la plantilla," & " detalles: {0}", ex.Message)
                Console.WriteLine(msg)
                Throw New Exception(msg)
            End Try
        End Function

        ''' <summary>
        ''' Requires Name, XMLName and XMLContent to be non-empty, throwing on the first empty one.
        ''' A Nothing argument passes without checks.
        ''' </summary>
        Private Function Validate(ByVal DashboardInfo As CLS_DashboardInfo) As Boolean
            Try


                If DashboardInfo IsNot Nothing Then
                    With DashboardInfo
                        If String.IsNullOrEmpty(.Name) Then Throw New Exception("Debe especificar un nombre de reporte")
                        If String.IsNullOrEmpty(.XMLName) Then Throw New Exception("Debe especificar un nombre para el reporte")
                        If String.IsNullOrEmpty(.XMLContent) Then Throw New Exception("Debe especificar un nombre para el reporte")
                    End With
                End If
                Return True
            Catch ex As Exception
                ' The check's own message is wrapped once here, and Save wraps it again.
                Dim msg As String = String.Format("Error al validar la informacion de Dashboard," & " detalles: {0}", ex.Message)
                Console.WriteLine(msg)
                Throw New Exception(msg)
            End Try
        End Function

        ''' <summary>
        ''' Passes the id straight to the dashboard data-access object and returns its result.
        ''' </summary>
        Public Function [Delete]([Id] As Integer) As Boolean
            Return m_CLS_DashboardDAL.Delete(Id)
        End Function

        Public Function FindBy(ByVal DashboardCfgInfo As CLS_DashboardInfo) As List(Of CLS_DashboardInfo)
            Return m_CLS_DashboardDAL.FindBy(DashboardCfgInfo)
        End Function

        ''' <summary>
        ''' Only Dashboard.Id is used: the record is re-read from storage, so unsaved changes on the
        ''' argument are not written. Returns the full path of the created file.
        ''' </summary>
        Public Function DownloadContentAsXMLFile(ByVal Dashboard As CLS_DashboardInfo, ByVal TempDirectory As String) As String
            Try
                Dim oReporte As CLS_DashboardInfo
                oReporte = m_CLS_DashboardDAL.GetEntityObject(Dashboard.Id)

                ' An unknown id stops the export before any folder or file is created.
                If oReporte Is Nothing Then Throw New Exception(String.Format("El Dashboard con Id ({0}), no ha sido encontrado", Dashboard.Id))

                ' The file goes under a MINETRA-TEMP subfolder of TempDirectory, which is created
                ' if it is missing.
                Dim sOutputDir As String = String.Format("{0}MINETRA-TEMP\", Funciones.mod_path_(TempDirectory))

                If Not Directory.Exists(sOutputDir) Then
                    Directory.CreateDirectory(sOutputDir)
                End If

                ' The file name comes from XMLName, so two dashboards with the same XMLName write
                ' to the same path. StreamWriter opened on a path replaces any existing file.
                Dim sOutputFile As String = String.Format("{0}{1}.xml", sOutputDir, oReporte.XMLName)
                Dim ss As New XmlDocument

                Dim xml_cont As String = oReporte.XMLContent.Trim
                ' Removes the XML declaration; the lazy match stops at the first "?>", so "<?xml
                ' version="1.0"?><ReportXMLDefinition>…" becomes "<ReportXMLDefinition>…".
                xml_cont = Regex.Replace(xml_cont, "<[?]xml.*?[?]>", "", RegexOptions.None)


                ' StreamWriter with only a path writes UTF-8 without a byte order mark.
                Dim sw As New StreamWriter(sOutputFile)
                sw.Write(xml_cont)
                ' Closing flushes the buffered text to disk before the path is returned.
                sw.Close()

                Return sOutputFile

            Catch ex As Exception
                Dim msg As String = String.Format("Error al intentar obtener la informacion de Dashboard," & " detalles: {0}", ex.Message)
                Console.WriteLine(msg)
                Throw New Exception(msg)
            End Try
        End Function

        ''' <summary>
        ''' Returns the dashboard data-access object's help table unchanged.
        ''' </summary>
        Public Function GetSimpleHelpTable() As DataTable
            Return m_CLS_DashboardDAL.GetSimpleHelpTable
        End Function

        ''' <summary>
        ''' Looks up a dashboard id by its name through the data-access object.
        ''' </summary>
        Public Function GetId(ByVal DashboardName As String) As Integer
            Return m_CLS_DashboardDAL.GetId(DashboardName)
        End Function

        ''' <summary>
        ''' Deletes a single question row by its own id rather than by dashboard id.
        ''' </summary>
        Public Function DeleteQuestion(QuestionId As Integer) As Integer
            Return m_CLS_DashboardQuestionDAL.Delete(QuestionId)
        End Function

        ''' <summary>
        ''' Obtiene todas las variables para un Dashboard indicado
        ''' </summary>
        ''' <param name="DashboardId">Identificador de Dashboard</param>
        ''' <returns></returns>
        Public Function GetDashboardsVariables(ByVal DashboardId As Integer) As List(Of CLS_DashboardQuestionInfo)
            ' Queries with a template that carries only ReportId, which is how question rows are
            ' tied to a dashboard.
            Return m_CLS_DashboardQuestionDAL.FindBy(New CLS_DashboardQuestionInfo With {.ReportId = DashboardId})
        End Function

        ''' <summary>
        ''' Copies fifteen properties one by one into a report question, including Id and ReportId
        ''' unchanged. Any property not listed here is not carried over.
        ''' </summary>
        Public Shared Function GetAsReportQuestion(ByVal DashQuestion As CLS_DashboardQuestionInfo) As CLS_ReportQuestionInfo
            Dim RepQuestion = New CLS_ReportQuestionInfo
            With RepQuestion
                .AyudaMultiple = DashQuestion.AyudaMultiple
                .CompareOperator = DashQuestion.CompareOperator
                .DefaultValue = DashQuestion.DefaultValue
            End With
            RepQuestion.EnvironmentVariable = DashQuestion.EnvironmentVariable
            RepQuestion.FieldName = DashQuestion.FieldName
            RepQuestion.FieldTable = DashQuestion.FieldTable
            RepQuestion.FieldType = DashQuestion.FieldType
            RepQuestion.FilterName = DashQuestion.FilterName
            RepQuestion.FilterPrompt = DashQuestion.FilterPrompt
            RepQuestion.FiltroPadre = DashQuestion.FiltroPadre
            RepQuestion.HelpId = DashQuestion.HelpId
            RepQuestion.Id = DashQuestion.Id
            RepQuestion.Obligatorio = DashQuestion.Obligatorio
            RepQuestion.ReportId = DashQuestion.ReportId
            RepQuestion.SoloLectura = DashQuestion.SoloLectura

            Return RepQuestion
        End Function

        ''' <summary>
        ''' Exact inverse of GetAsReportQuestion over the same fifteen properties, so a round trip
        ''' keeps those values.
        ''' </summary>
        Public Shared Function GetAsDashboardQuestion(ByVal RepQuestion As CLS_ReportQuestionInfo) As CLS_DashboardQuestionInfo
            Dim DashQuestion = New CLS_DashboardQuestionInfo
            With DashQuestion
                .AyudaMultiple = RepQuestion.AyudaMultiple
                .CompareOperator = RepQuestion.CompareOperator
                .DefaultValue = RepQuestion.DefaultValue
            End With
            DashQuestion.EnvironmentVariable = RepQuestion.EnvironmentVariable
            DashQuestion.FieldName = RepQuestion.FieldName
            DashQuestion.FieldTable = RepQuestion.FieldTable
            DashQuestion.FieldType = RepQuestion.FieldType
            DashQuestion.FilterName = RepQuestion.FilterName
            DashQuestion.FilterPrompt = RepQuestion.FilterPrompt
            DashQuestion.FiltroPadre = RepQuestion.FiltroPadre
            DashQuestion.HelpId = RepQuestion.HelpId
            DashQuestion.Id = RepQuestion.Id
            DashQuestion.Obligatorio = RepQuestion.Obligatorio
            DashQuestion.ReportId = RepQuestion.ReportId
            DashQuestion.SoloLectura = RepQuestion.SoloLectura

            Return DashQuestion
        End Function

        ''' <summary>
        ''' Returns True only when every REPORT element that declares parameters matches its
        ''' report's variable count. The function ends without a Return and yields False when the
        ''' dashboard is not found, its Id is not positive, or its variable list is Nothing.
        ''' </summary>
        Public Function CheckParametersStatus(ByVal dashboardId As Integer) As Boolean
            Dim oDashboradInfo As CLS_DashboardInfo
            Try
                oDashboradInfo = GetEntityObject(dashboardId)

                If oDashboradInfo IsNot Nothing Then
                    ' Parsing fails on empty or malformed content, and that exception is wrapped
                    ' by the Catch below.
                    Dim oXMLDoc = XDocument.Parse(oDashboradInfo.XMLContent)

                    ' An empty variables list still passes this check; only Nothing skips the
                    ' report loop.
                    If oDashboradInfo.Id > 0 AndAlso GetDashboardsVariables(oDashboradInfo.Id) IsNot Nothing Then
                        Dim oReportBAL = New CLS_ReportBAL
                        ' Expects ReportXMLDefinition/REPORTS/REPORT. A missing
                        ' ReportXMLDefinition or REPORTS element causes a null reference that the
                        ' Catch wraps.
                        For Each dataSetTagElement In oXMLDoc.Element(m_XMLContentNode).Element("REPORTS").Elements("REPORT")
                            Dim reportName As String
                            ' Counts every DPARAM under the report's DPARAMS element; a REPORT
                            ' without DPARAMS fails here.
                            Dim DSVarCount = dataSetTagElement.Element("DPARAMS").Descendants("DPARAM").Count

                            If DSVarCount > 0 Then
                                ' Takes the name from a REPORT_NAME child element and falls back
                                ' to a REPORT_NAME attribute when the child is missing or empty.
                                ' IIf evaluates both branches, and the ?. operators keep a missing
                                ' node from throwing.
                                reportName = IIf(String.IsNullOrEmpty(dataSetTagElement.Element("REPORT_NAME")?.Value), dataSetTagElement.Attribute("REPORT_NAME")?.Value, dataSetTagElement.Element("REPORT_NAME")?.Value)
                                ' IIf evaluates both branches, so GetId is called even when
                                ' reportName is empty; the expression still yields 0 in that case.
                                Dim repId As Integer = IIf(String.IsNullOrEmpty(reportName), 0, oReportBAL.GetId(reportName))

                                Dim reportVarsList = oReportBAL.GetReportVariables(repId)

                                ' For example, 3 DPARAM entries against 2 report variables shows
                                ' the message and returns False. A Nothing variable list skips the
                                ' comparison for that report.
                                If reportVarsList IsNot Nothing AndAlso reportVarsList.Count <> DSVarCount Then
                                    MessageBox.Show($"Reporte {reportName} parece necesitar alguna variable de entorno", "Parametros no establecidos", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Return False
                                End If
                            End If
                        Next

                        ' Reached when no report showed a count mismatch.
                        Return True
                    End If

                End If
            Catch ex As Exception
                ' Parse, navigation and lookup errors all surface as one exception with this
                ' prefix.
                Throw New Exception(String.Format("Error al chequear las variables de entorno, detalles: {0}", ex.Message))
            End Try
        End Function

#End Region

#Region "IBook Interfaz"
        ''' <summary>
        ''' Always True for this book.
        ''' </summary>
        Public ReadOnly Property FixedHeaderTable As Boolean Implements IBook.FixedHeaderTable
            Get
                Return True
            End Get
        End Property

        Public ReadOnly Property Version() As String Implements IBook.Version
            Get
                Return "1.0.0.0"
            End Get

        End Property

        ''' <summary>
        ''' Builds seven field descriptors stacked at X=5, with Y rising by 20 from 5 to 125 and
        ''' TabIndex rising by 4 from 0 to 24. The field order follows the Y order: Id, Name,
        ''' Description, XMLName, XMLContent, Deleted, ExportTime.
        ''' </summary>
        Public Function GetTemplateFieldStruct() As CLS_Template_Field_Collection Implements IBook.GetTemplateFieldStruct
            Dim CLS_Template_Fields_Info_List As CLS_Template_Field_Collection = Nothing
            Try
                Dim oCLS_Template_Fields_Info_List As New CLS_Template_Field_Collection
                Dim CLS_Template_Fields_Info As New CLS_Template_Fields

                With CLS_Template_Fields_Info
                    .Coord_X = 5
                    .Coord_Y = 5
                    .Description = "Identificador del Dashboard"
                    .FieldName = "Id"
                    .FieldType = "TEXT"
                    .isMandatory = True
                    .Letter = ""
                    .Length = 50
                    ' Id is the only descriptor explicitly set as editable; Name through Deleted
                    ' are set read-only, and ExportTime leaves Read_Only at its default.
                    .Read_Only = False
                    .SectionType = "E"c
                    .TabIndex = 0
                    oCLS_Template_Fields_Info_List.Add(CLS_Template_Fields_Info)
                End With

                Dim CLS_Template_Fields_Info2 As New CLS_Template_Fields
                With CLS_Template_Fields_Info2
                    .Coord_X = 5
                    .Coord_Y = 25
                    .Description = "Nombre del Dashboard"
                    .FieldName = "Name"
                    .FieldType = "TEXT"
                    .isMandatory = True
                    .Length = 200
                    .Letter = ""
                    .Read_Only = True
                    .SectionType = "E"c
                    .TabIndex = 4
                    oCLS_Template_Fields_Info_List.Add(CLS_Template_Fields_Info2)
                End With

                Dim CLS_Template_Fields_Info3 As New CLS_Template_Fields
                With CLS_Template_Fields_Info3
                    .Coord_X = 5
                    .Coord_Y = 45
                    .Description = "Descripcion del Dashboard"
                    .FieldName = "Description"
                    .FieldType = "TEXT"
                    .isMandatory = True
                    .Length = 5000
                    .Letter = ""
                    .Read_Only = True
                    .SectionType = "E"c
                    .TabIndex = 8
                    oCLS_Template_Fields_Info_List.Add(CLS_Template_Fields_Info3)
                End With

                Dim CLS_Template_Fields_Info4 As New CLS_Template_Fields
                With CLS_Template_Fields_Info4
                    .Coord_X = 5
                    .Coord_Y = 65
                    .Description = "Nombre del archivo XML a Exportar"
                    .FieldName = "XMLName"
                    .FieldType = "TEXT"
                    .isMandatory = True
                    .Length = 4000
                    .Letter = ""
                    .Read_Only = True
                    .SectionType = "E"c
                    .TabIndex = 12
                    oCLS_Template_Fields_Info_List.Add(CLS_Template_Fields_Info4)
                End With

                Dim CLS_Template_Fields_Info5 As New CLS_Template_Fields
                With CLS_Template_Fields_Info5
                    .Coord_X = 5
                    .Coord_Y = 85
                    .Description = "Bytecode asociado al reporte"
                    .FieldName = "XMLContent"
                    .FieldType = "IM"
                    ' Unlike the TEXT fields, XMLContent and Deleted set no Length.
                    .isMandatory = True
                    .Letter = ""
                    .Read_Only = True
                    .SectionType = "E"c
                    .TabIndex = 16
                    oCLS_Template_Fields_Info_List.Add(CLS_Template_Fields_Info5)
                End With

                Dim CLS_Template_Fields_Info6 As New CLS_Template_Fields
                With CLS_Template_Fields_Info6
                    .Coord_X = 5
                    .Coord_Y = 105
                    .Description = "Bytecode asociado al reporte"
                    .FieldName = "Deleted"
                    .FieldType = "LG"
                    .isMandatory = True
                    .Letter = "D"
                    .Read_Only = True
                    .SectionType = "E"c
                    .TabIndex = 20
                    oCLS_Template_Fields_Info_List.Add(CLS_Template_Fields_Info6)
                End With

                Dim CLS_Template_Fields_Info7 As New CLS_Template_Fields
                With CLS_Template_Fields_Info7
                    .Coord_X = 5
                    .Coord_Y = 125
                    ' The description lists the allowed values 0, 1 and 2, and DefaultValue sets
                    ' 0.
                    .Description = "Punto de Exportacion PRE (0), POST (1), 2 (AGENDA)"
                    .FieldName = "ExportTime"
                    .FieldType = "LG"
                    .DefaultValue = 0
                    .SectionType = "E"c
                    .TabIndex = 24
                    oCLS_Template_Fields_Info_List.Add(CLS_Template_Fields_Info7)
                End With
                GetTemplateFieldStruct = oCLS_Template_Fields_Info_List
            Catch ex As Exception
                ' Logs the failure to the console and rethrows the same exception object.
                Console.WriteLine(String.Format("Error al obtener la estructura de la plantilla. {0}", ex.Message))
                Throw ex
            End Try
        End Function

#End Region

    End Class
End Namespace
