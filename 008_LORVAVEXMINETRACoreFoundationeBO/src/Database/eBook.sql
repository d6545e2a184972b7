-- eBook database: the books registry, templates and their fields, helps (Tab_Est), attachments,
-- the internal configuration books and the lock-to-document relations. Run by the code that creates
-- a project's databases and by the tests (batches split on GO lines).
-- A book's own header and detail tables (LI_HDRE<Id>/LI_DETE<Id> or its own names) are created by
-- CLS_MAESTRA from the book's template when the book is created.

CREATE TABLE [Templates] (
    [Id] INT IDENTITY(1,1) PRIMARY KEY,
    [Description] NVARCHAR(200) NOT NULL,
    [Version] NVARCHAR(50) NULL
)
GO

CREATE TABLE dbo.PRODUCTOS_SATELITE (
    NUM_DOC INT IDENTITY(1,1) PRIMARY KEY,
    Name NVARCHAR(100) NOT NULL,
    Version NVARCHAR(50) NULL,
    Description NVARCHAR(400) NULL,
    URL NVARCHAR(400) NULL,
    ExeFile NVARCHAR(200) NULL,
    Icon NVARCHAR(MAX) NULL,
    ExpirationDate DATETIME NULL,
    InstallationDate DATETIME NULL,
    ProductLicense NVARCHAR(100) NULL
)
GO
CREATE PROCEDURE dbo.usp_sistema_tamino_DB @plsNombre_DB NVARCHAR(128) AS
SELECT @plsNombre_DB AS nombre_db, SUM(size * 8) AS size_kb FROM sys.database_files WHERE type_desc = 'ROWS';
SELECT CAST(SUM(size * 8) AS NVARCHAR(30)) AS size_lng FROM sys.database_files WHERE type_desc = 'ROWS'
GO
CREATE TABLE [Conf_Bloq] (
    [Id] INT IDENTITY(1,1) PRIMARY KEY,
    [Name] NVARCHAR(500) NULL,
    [Description] NVARCHAR(500) NULL,
    [TemplateId] INT NULL,
    [CreateDate] DATETIME NULL,
    [CloseDate] DATETIME NULL,
    [InitialFolio] INT NULL,
    [ActualFolio] INT NULL,
    [Status] INT NULL,
    [LastUser] NVARCHAR(500) NULL,
    [LastModification] DATETIME NULL,
    [Report1] NVARCHAR(500) NULL,
    [Position] INT NULL,
    [isMonthlyBook] BIT NULL,
    [Report2] NVARCHAR(500) NULL,
    [OptionalProcess] NVARCHAR(500) NULL,
    [OptionalParameters] NVARCHAR(500) NULL,
    [MandatoryProcess] NVARCHAR(500) NULL,
    [MandatoryParameters] NVARCHAR(500) NULL,
    [IsVirtualBook] BIT NULL,
    [IsWorkSpace] BIT NULL,
    [IsInternalBook] BIT NULL,
    [IsExcelBook] BIT NULL,
    [PartialName1] NVARCHAR(500) NULL,
    [PartialName2] NVARCHAR(500) NULL,
    [PartialName3] NVARCHAR(500) NULL,
    [PartialName4] NVARCHAR(500) NULL,
    [PartialName5] NVARCHAR(500) NULL,
    [TaskList1] INT NULL,
    [TaskList2] INT NULL,
    [Folder] NVARCHAR(500) NULL,
    [HeaderTableName] NVARCHAR(500) NULL,
    [DetailTableName] NVARCHAR(500) NULL,
    [IsForModule] BIT NULL,
    [ModuleName] NVARCHAR(500) NULL,
    [IdObjetoObligatorio] INT NULL,
    [projectId] INT NULL,
    [sobrenombre] NVARCHAR(500) NULL
)
GO

CREATE TABLE [Template_Fields] (
    [Id] INT IDENTITY(1,1) PRIMARY KEY,
    [Description] NVARCHAR(500) NULL,
    [SectionType] NCHAR(1) NULL,
    [IsMandatory] BIT NULL,
    [HelpId] INT NULL,
    [HelpName] NVARCHAR(500) NULL,
    [ParentField] NVARCHAR(500) NULL,
    [FilterField] NVARCHAR(500) NULL,
    [BindingTable] INT NULL,
    [BindingBookName] NVARCHAR(500) NULL,
    [BindingField] NVARCHAR(500) NULL,
    [IsKeyField] BIT NULL,
    [TemplateId] INT NULL,
    [FieldType] NVARCHAR(500) NULL,
    [Hide] BIT NULL,
    [ActualizaChecka] BIT NULL,
    [IsPassword] BIT NULL,
    [PasswordTable] INT NULL,
    [Length] INT NULL,
    [Validation] NVARCHAR(500) NULL,
    [TabIndex] INT NULL,
    [BaseField] INT NULL,
    [WebService] NVARCHAR(500) NULL,
    [Unique] BIT NULL,
    [Multiple] BIT NULL,
    [Formula] NVARCHAR(MAX) NULL,
    [Letter] NVARCHAR(500) NULL,
    [CalculationOrder] INT NULL,
    [ReadOnly] BIT NULL,
    [Definitive] BIT NULL,
    [FieldName] NVARCHAR(500) NULL,
    [Documentation] NVARCHAR(MAX) NULL,
    [SpecialValidation] NVARCHAR(500) NULL,
    [SpecialFunction] NVARCHAR(500) NULL,
    [AutomaticSpecialFunction] BIT NULL,
    [LinkToBook] INT NULL,
    [UseColor] BIT NULL,
    [LinkToBookName] NVARCHAR(500) NULL,
    [View] INT NULL,
    [DefaultValue] NVARCHAR(500) NULL,
    [HourType] BIT NULL,
    [PageIndex] INT NULL,
    [Coord_X] INT NULL,
    [Coord_Y] INT NULL,
    [Width] INT NULL,
    [IsTotalizable] BIT NULL,
    [MultiLine] BIT NULL,
    [IsEmail] BIT NULL,
    [EnvironmentVariable] INT NULL,
    [DisplayFormat] NVARCHAR(500) NULL,
    [FunctionInParameters] NVARCHAR(500) NULL,
    [FunctionOutParameters] NVARCHAR(500) NULL
)
GO

CREATE TABLE [Tab_Est] (
    [Tab_id] INT IDENTITY(1,1) PRIMARY KEY,
    [Clave] NVARCHAR(MAX) NULL,
    [Descrip] NVARCHAR(500) NULL,
    [TabNom] NVARCHAR(500) NULL,
    [Campo1] NVARCHAR(500) NULL,
    [Campo2] NVARCHAR(500) NULL,
    [Campo3] NVARCHAR(500) NULL,
    [Campo4] NVARCHAR(500) NULL,
    [Campo5] NVARCHAR(500) NULL,
    [Campo6] NVARCHAR(500) NULL,
    [Header1] NVARCHAR(500) NULL,
    [Header2] NVARCHAR(500) NULL,
    [Header3] NVARCHAR(500) NULL,
    [Header4] NVARCHAR(500) NULL,
    [Header5] NVARCHAR(500) NULL,
    [Header6] NVARCHAR(500) NULL,
    [BLQMulti] INT NULL,
    [FilterId] INT NULL,
    [Estatus] INT NULL
)
GO

CREATE TABLE [FileAttach] (
    [Id] INT IDENTITY(1,1) PRIMARY KEY,
    [FileName] NVARCHAR(500) NULL,
    [FileData] VARBINARY(MAX) NULL,
    [FileSize] INT NULL,
    [AttachDate] DATETIME NULL,
    [ContentType] NVARCHAR(500) NULL,
    [ProgramSec] NVARCHAR(500) NULL,
    [IdSec] INT NULL
)
GO

CREATE TABLE [FileFieldAttach] (
    [Id] INT IDENTITY(1,1) PRIMARY KEY,
    [FileName] NVARCHAR(500) NULL,
    [FileSize] DECIMAL(18,4) NULL,
    [FileData] VARBINARY(MAX) NULL,
    [UploadDate] DATETIME NULL,
    [ContentType] NVARCHAR(500) NULL,
    [BookId] INT NULL,
    [SectionType] NVARCHAR(500) NULL,
    [RowId] INT NULL,
    [UserInitials] NVARCHAR(500) NULL,
    [FieldName] NVARCHAR(500) NULL
)
GO

CREATE TABLE [BOOK_GLOBALVARS] (
    [Id] INT IDENTITY(1,1) PRIMARY KEY,
    [BOOK_Id] INT NULL,
    [Book_Field] NVARCHAR(500) NULL
)
GO

CREATE TABLE [eControlLayout] (
    [NUM_DOC] INT IDENTITY(1,1) PRIMARY KEY,
    [FormName] NVARCHAR(500) NULL,
    [LayoutName] NVARCHAR(500) NULL,
    [ExtraKey] NVARCHAR(500) NULL,
    [LayoutXml] NVARCHAR(MAX) NULL,
    [IsDefault] BIT NULL,
    [UserLogin] NVARCHAR(100) NULL,
    [Fha_cambio] DATETIME NULL
)
GO

CREATE TABLE [BookTreeStruct_Field] (
    [num_doc] INT IDENTITY(1,1) PRIMARY KEY,
    [TreeCfgId] INT NULL,
    [FieldName] NVARCHAR(500) NULL,
    [FieldDesc] NVARCHAR(500) NULL,
    [ColOrder] INT NULL
)
GO

CREATE TABLE [BookSpecialEvent] (
    [Id] INT IDENTITY(1,1) PRIMARY KEY,
    [OutParameters] NVARCHAR(500) NULL,
    [InParameters] NVARCHAR(500) NULL,
    [BookId] INT NULL,
    [ViewId] INT NULL,
    [EventTypeId] INT NULL,
    [xBookDelegateName] NVARCHAR(500) NULL
)
GO

CREATE TABLE [iProcess] (
    [num_doc] INT IDENTITY(1,1) PRIMARY KEY,
    [eProgramName] NVARCHAR(500) NULL,
    [IdConfiguracion] INT NULL,
    [eProgramSectionName] NVARCHAR(500) NULL,
    [eOrder] INT NULL,
    [ExeFullPath] NVARCHAR(500) NULL,
    [StoredProcedure] NVARCHAR(500) NULL,
    [ePrompt] NVARCHAR(500) NULL,
    [eDescription] NVARCHAR(500) NULL,
    [eProcessType] INT NULL,
    [eIconPath] NVARCHAR(500) NULL,
    [ExeParameters] NVARCHAR(500) NULL,
    [MinetraOptionType] INT NULL,
    [OptionTypeId] NVARCHAR(500) NULL,
    [MinetraParameters] NVARCHAR(500) NULL,
    [UpdateAfterExecution] BIT NULL,
    [Enabled] BIT NULL,
    [GroupKey] NVARCHAR(500) NULL,
    [Code] NVARCHAR(500) NULL
)
GO

-- A deleted policy configuration keeps its key negated, so the key is not identity.
CREATE TABLE [Polizas] (
    [Num_doc] INT NOT NULL PRIMARY KEY,
    [Code] NVARCHAR(500) NULL,
    [Nombre] NVARCHAR(500) NULL,
    [Estatus] INT NULL,
    [Book] INT NULL,
    [Plantilla] INT NULL,
    [FolioAct_Grupo] BIGINT NULL,
    [AccountingSystemId] INT NULL
)
GO

CREATE TABLE [Polizas_Campos] (
    [Num_doc] INT IDENTITY(1,1) PRIMARY KEY,
    [IdCaptura] INT NULL,
    [NombreCampo] NVARCHAR(500) NULL,
    [TipoCampo] NVARCHAR(500) NULL,
    [Seccion] NVARCHAR(500) NULL,
    [IsGroup] BIT NULL,
    [IsCharge] BIT NULL,
    [IsCredit] BIT NULL,
    [IsIdCaptura] BIT NULL
)
GO

CREATE TABLE [iMatriculaConfig] (
    [Id] INT IDENTITY(1,1) PRIMARY KEY,
    [Serie] NVARCHAR(500) NULL,
    [Descripcion] NVARCHAR(500) NULL,
    [NextFol] INT NULL
)
GO

CREATE TABLE [iAppExtAssemblyConfig] (
    [AssemblyName] NVARCHAR(200) NOT NULL PRIMARY KEY,
    [InstallDate] DATETIME NULL
)
GO

CREATE TABLE [TiposAct_Sistema] (
    [NUM_DOC] INT IDENTITY(1,1) PRIMARY KEY,
    [DescrTipo] NVARCHAR(500) NULL
)
GO

CREATE TABLE [VariblesProcCONTA] (
    [Num_doc] INT IDENTITY(1,1) PRIMARY KEY,
    [ProgramName] NVARCHAR(500) NULL,
    [SectionName] NVARCHAR(500) NULL,
    [VariableName] NVARCHAR(500) NULL,
    [VariableType] NVARCHAR(500) NULL,
    [ValueType] NVARCHAR(500) NULL,
    [ClaveValue] NVARCHAR(500) NULL,
    [TextoValue] NVARCHAR(500) NULL,
    [NumeroValue] DECIMAL(18,4) NULL,
    [FechaValue] DATETIME NULL,
    [FileValue] NVARCHAR(500) NULL
)
GO

CREATE TABLE [iIntegradorPestanas] (
    [Id] INT IDENTITY(1,1) PRIMARY KEY,
    [IdConfiguracion] INT NULL,
    [BookId] INT NULL,
    [OrderIndex] INT NULL,
    [PageName] NVARCHAR(500) NULL,
    [PageDescription] NVARCHAR(500) NULL,
    [RelationFieldName] NVARCHAR(500) NULL,
    [RelationType] INT NULL,
    [ParentRelationFieldName] NVARCHAR(500) NULL
)
GO

CREATE TABLE [iDirectoryConfig] (
    [NUM_DOC] INT IDENTITY(1,1) PRIMARY KEY,
    [Code] NVARCHAR(500) NULL,
    [Name] NVARCHAR(500) NULL,
    [Description] NVARCHAR(500) NULL,
    [BookId] INT NULL,
    [IsPublic] BIT NULL
)
GO

CREATE TABLE [Dashboards] (
    [num_doc] INT IDENTITY(1,1) PRIMARY KEY,
    [name] NVARCHAR(500) NULL,
    [description] NVARCHAR(500) NULL,
    [XMLContent] NVARCHAR(MAX) NULL,
    [XMLName] NVARCHAR(500) NULL,
    [UpdateByChk] BIT NULL,
    [DashboardType] INT NULL,
    [ReloadInterval] INT NULL
)
GO

CREATE TABLE [Dashboards_Preguntas] (
    [ID] INT IDENTITY(1,1) PRIMARY KEY,
    [VARIABLE] NVARCHAR(500) NULL,
    [FilterPrompt] NVARCHAR(500) NULL,
    [TIPO_DATO] NVARCHAR(500) NULL,
    [TABLADATO] NVARCHAR(500) NULL,
    [CAMPO] NVARCHAR(500) NULL,
    [CompareOperator] NVARCHAR(500) NULL,
    [DEFVALUE] NVARCHAR(500) NULL,
    [ID_CONF] INT NULL,
    [HELPID] INT NULL,
    [EnvironmentVariable] INT NULL,
    [SoloLectura] BIT NULL,
    [Obligatorio] BIT NULL,
    [FiltroPadre] NVARCHAR(500) NULL,
    [AyudaMultiple] BIT NULL
)
GO

CREATE TABLE [iIntegradorConfig] (
    [Id] INT IDENTITY(1,1) PRIMARY KEY,
    [BookId] INT NULL,
    [Clave] NVARCHAR(MAX) NULL,
    [Nombre] NVARCHAR(500) NULL,
    [Descripcion] NVARCHAR(500) NULL,
    [ScheduleId] INT NULL,
    [UsarAgenda] BIT NULL,
    [ViewKey] NVARCHAR(500) NULL,
    [ShowEmailButton] BIT NULL,
    [SummaryTypeNum] BIT NULL,
    [RefreshDataTime] INT NULL
)
GO

CREATE TABLE [iSubConjuntosIntegrador] (
    [num_doc] INT IDENTITY(1,1) PRIMARY KEY,
    [IntegradorId] INT NULL,
    [SubconjuntoId] INT NULL,
    [SubconjuntoName] NVARCHAR(500) NULL
)
GO

CREATE TABLE [iScheduleConfig] (
    [NUM_DOC] INT IDENTITY(1,1) PRIMARY KEY,
    [Code] NVARCHAR(500) NULL,
    [Name] NVARCHAR(500) NULL,
    [Description] NVARCHAR(500) NULL,
    [BookId] INT NULL,
    [Help1Id] INT NULL,
    [Help2Id] INT NULL,
    [Help3Id] INT NULL,
    [IsPublic] BIT NULL,
    [ViewName] NVARCHAR(500) NULL,
    [SeguimientoAlTerminar] BIT NULL,
    [Notificar] BIT NULL,
    [CampoFiltroHelp2] NVARCHAR(500) NULL,
    [ValorFiltroHelp2] NVARCHAR(500) NULL,
    [FiltroCadenaHelp2] NVARCHAR(500) NULL,
    [ReportId1] INT NULL,
    [ReportId2] INT NULL,
    [ReportId3] INT NULL,
    [MailTemplateId1] INT NULL,
    [MailTemplateId2] INT NULL,
    [MailTemplateId3] INT NULL,
    [EsAvanzada] NVARCHAR(500) NULL
)
GO

CREATE TABLE [iSubSet] (
    [Id] INT IDENTITY(1,1) PRIMARY KEY,
    [Code] NVARCHAR(500) NULL,
    [Title] NVARCHAR(500) NULL,
    [SourceId] INT NULL,
    [SourceType] INT NULL,
    [AllowEdit] BIT NULL,
    [AllowNew] BIT NULL,
    [DisplayEmailButton] BIT NULL,
    [DisplayExcelButton] BIT NULL,
    [DisplayPreviewButton] BIT NULL
)
GO

CREATE TABLE [Reportes] (
    [ID] INT IDENTITY(1,1) PRIMARY KEY,
    [NOMBRE] NVARCHAR(500) NULL,
    [CADENA] NVARCHAR(MAX) NULL,
    [IsBasic] BIT NULL,
    [SENTENCIASQL] NVARCHAR(MAX) NULL,
    [REPORTEX] BIT NULL,
    [TABLERO] INT NULL,
    [STOREDPROC] NVARCHAR(500) NULL,
    [ESTATUS] BIT NULL,
    [COMMON_TEMPLATE] BIT NULL,
    [GENERATEXLS] BIT NULL,
    [GENERATEXML] BIT NULL,
    [IdMailHelp] INT NULL,
    [Description] NVARCHAR(500) NULL,
    [ReportType] INT NULL,
    [ActualizarPorChk] BIT NULL
)
GO

CREATE TABLE [Reportes_Preguntas] (
    [ID] INT IDENTITY(1,1) PRIMARY KEY,
    [VARIABLE] NVARCHAR(500) NULL,
    [FilterPrompt] NVARCHAR(500) NULL,
    [TIPO_DATO] NVARCHAR(500) NULL,
    [TABLADATO] NVARCHAR(500) NULL,
    [CAMPO] NVARCHAR(500) NULL,
    [CompareOperator] NVARCHAR(500) NULL,
    [DEFVALUE] NVARCHAR(500) NULL,
    [ID_CONF] INT NULL,
    [HELPID] INT NULL,
    [EnvironmentVariable] INT NULL,
    [SoloLectura] BIT NULL,
    [Obligatorio] BIT NULL,
    [FiltroPadre] NVARCHAR(500) NULL,
    [AyudaMultiple] BIT NULL
)
GO

CREATE TABLE [dbEf_TempCrystal] (
    [Id] INT IDENTITY(1,1) PRIMARY KEY,
    [FileData] VARBINARY(MAX) NULL
)
GO

-- The last key handed out per sequence (Tabla), read by SQLFunctions.GetLastAssignedKey.
CREATE TABLE [codigointerno1] (
    [Tabla] NVARCHAR(100) NOT NULL,
    [CODIGO_SECUENCIAL] INT NULL
)
GO

-- Which document of a book each lock (bloqueo) belongs to.
CREATE TABLE [ID_RELACIA_BLOQUEO] (
    [CVE_ENC] INT IDENTITY(1,1) PRIMARY KEY,
    [CVE_BLOQ] INT NOT NULL,
    [NUM_DOC] INT NOT NULL
)
GO

CREATE PROCEDURE G_ID_RELACIA_BLOQUEO_A @CVE_BLOQ INT, @NUM_DOC INT
AS
INSERT INTO ID_RELACIA_BLOQUEO (CVE_BLOQ, NUM_DOC) VALUES (@CVE_BLOQ, @NUM_DOC)
GO

CREATE PROCEDURE u_ID_RELACIA_BLOQUEO_a @CVE_ENC_BLOQ INT, @NUM_DOC INT, @CVE_ENC INT
AS
UPDATE ID_RELACIA_BLOQUEO SET CVE_BLOQ = @CVE_ENC_BLOQ, NUM_DOC = @NUM_DOC WHERE CVE_ENC = @CVE_ENC
GO

CREATE TABLE [iProceduresDb] (
    [Id] INT IDENTITY(1,1) PRIMARY KEY,
    [Code] NVARCHAR(100) NULL,
    [Name] NVARCHAR(200) NULL,
    [Description] NVARCHAR(500) NULL,
    [StoredProcedure] NVARCHAR(200) NULL,
    [InteractiveMode] BIT NULL,
    [ConfirmationMenssage] NVARCHAR(500) NULL
)
GO

CREATE TABLE [iProgramParameters] (
    [Id] INT IDENTITY(1,1) PRIMARY KEY,
    [ProcedureId] INT NULL,
    [Type] NVARCHAR(50) NULL,
    [Name] NVARCHAR(100) NULL,
    [Description] NVARCHAR(200) NULL,
    [FieldType] NVARCHAR(50) NULL,
    [Comparator] NVARCHAR(20) NULL,
    [DefaultValue] NVARCHAR(500) NULL,
    [EnvironmentVariable] INT NULL,
    [IdHelp] INT NULL,
    [Mandatory] BIT NULL,
    [Read_Only] BIT NULL,
    [FatherField] NVARCHAR(100) NULL
)
GO

-- The OLAP cubes: a report as data source, and the layout of each of its fields.
CREATE TABLE [OLAPCube] (
    [num_doc] INT IDENTITY(1,1) PRIMARY KEY,
    [name] NVARCHAR(500) NULL,
    [description] NVARCHAR(500) NULL,
    [reportsourceid] INT NULL,
    [LayoutFileName] NVARCHAR(500) NULL,
    [AllowPrintPreview] BIT NULL,
    [AllowExportExcel] BIT NULL
)
GO

-- The countries and states that the helps "Paises" and "Estados" list (the eClient book's CodPais and IdEstado).
CREATE TABLE [eCountry] (
    [Id] INT IDENTITY(1,1) PRIMARY KEY,
    [Name] NVARCHAR(500) NULL
)
GO

CREATE TABLE [eState] (
    [Id] INT IDENTITY(1,1) PRIMARY KEY,
    [Name] NVARCHAR(500) NULL,
    [CountryId] INT NULL
)
GO

-- The sales executives that the help "Ejecutivos de Ventas" lists (the eClient book's cuentaContable).
CREATE TABLE [eEjecutivoVentas] (
    [CveEjecutivo] NVARCHAR(50) PRIMARY KEY,
    [Nombre] NVARCHAR(500) NULL
)
GO

CREATE TABLE [OLAPCubeFieldsCfg] (
    [num_doc] INT IDENTITY(1,1) PRIMARY KEY,
    [OLAPCubeId] INT NULL,
    [fieldname] NVARCHAR(200) NULL,
    [caption] NVARCHAR(200) NULL,
    [width] INT NULL,
    [formatString] NVARCHAR(100) NULL,
    [formatType] INT NULL,
    [area] INT NULL
)
GO
