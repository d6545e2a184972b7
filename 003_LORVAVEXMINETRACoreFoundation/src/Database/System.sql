-- System/Estuder database of a project: configuration, menus, ribbon, bitacora and the usage
-- statistics queue, task lists and their sessions, add-ons (satellites) and the local licence.
-- Plain T-SQL; batches are separated by GO lines.

CREATE TABLE dbo.CONFIG99 (
    Id INT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Nombre NVARCHAR(200) NULL,
    Direccion NVARCHAR(400) NULL,
    Empresa NVARCHAR(200) NULL,
    NombreImg NVARCHAR(400) NULL,
    Imagen VARBINARY(MAX) NULL,
    SmtpServer NVARCHAR(200) NULL,
    SmtpPort INT NULL,
    SmtpLogin NVARCHAR(200) NULL,
    SmtpPass NVARCHAR(200) NULL,
    SmtpSSL BIT NULL,
    AdminEmail NVARCHAR(200) NULL,
    RespAvisos BIT NULL,
    RespDias INT NULL,
    RespDirect NVARCHAR(400) NULL,
    BackupFrecuency INT NULL,
    LogoFileName NVARCHAR(400) NULL,
    LogoFileData VARBINARY(MAX) NULL,
    IsProxy BIT NULL,
    ProxyServer NVARCHAR(200) NULL,
    ProxyPort INT NULL,
    ProxyDomain NVARCHAR(200) NULL,
    ProxyLogin NVARCHAR(200) NULL,
    ProxyPass NVARCHAR(200) NULL,
    IsTraining BIT NULL,
    LastProductionProjectId INT NULL,
    OptionTypeId INT NULL,
    UserName NVARCHAR(100) NULL,
    CultureFormat NVARCHAR(20) NULL,
    BitacoraDays INT NULL,
    BitacoraStorage INT NULL
)
GO
CREATE PROCEDURE dbo.usp_sistema_tamino_DB @plsNombre_DB NVARCHAR(128) AS
SELECT @plsNombre_DB AS nombre_db, SUM(size * 8) AS size_kb FROM sys.database_files WHERE type_desc = 'ROWS';
SELECT CAST(SUM(size * 8) AS NVARCHAR(30)) AS size_lng FROM sys.database_files WHERE type_desc = 'ROWS'
GO
CREATE TABLE dbo.ProductInfo (
    Id INT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    EstuderVersion NVARCHAR(50) NULL
)
GO
CREATE TABLE dbo.NIVMEN00 (
    Id INT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    IdPadre00 INT NOT NULL,
    Claves00 NVARCHAR(50) NULL,
    Opcion00 NVARCHAR(200) NULL,
    Descri00 NVARCHAR(400) NULL,
    Activa00 BIT NULL,
    ProgramCode00 NVARCHAR(50) NULL,
    UniqueName00 NVARCHAR(200) NULL
)
GO
CREATE TABLE dbo.FILE01 (
    Id INT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    IdPadre01 INT NOT NULL,
    Tipo01 INT NULL,
    DescCt01 NVARCHAR(200) NULL,
    DescLg01 NVARCHAR(400) NULL,
    Param01 NVARCHAR(400) NULL,
    UrlDocumentation NVARCHAR(400) NULL,
    archivo01 NVARCHAR(400) NULL,
    ProgramCode NVARCHAR(50) NULL,
    Clave01 NVARCHAR(50) NULL,
    Icon01 VARBINARY(MAX) NULL,
    Datos01 VARBINARY(MAX) NULL,
    FhaArch01 DATETIME NULL,
    TamArch01 INT NULL
)
GO
CREATE TABLE dbo.EXEC02 (
    Id INT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    tipo02 NVARCHAR(50) NOT NULL,
    ruta02 NVARCHAR(400) NULL,
    icon02 NVARCHAR(400) NULL
)
GO
CREATE TABLE dbo.MENU_PERMITIONS (
    Id INT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    HolderType CHAR(1) NOT NULL,
    Code NVARCHAR(50) NOT NULL,
    MenuId INT NOT NULL,
    Taskbar INT NULL,
    Favoritos NVARCHAR(50) NULL
)
GO
CREATE TABLE dbo.RibbonConfiguration (
    Id INT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    ParentId INT NOT NULL,
    Description NVARCHAR(200) NULL,
    MenuOptionId INT NULL,
    [Order] INT NULL,
    ItemType INT NOT NULL,
    ProgramCode NVARCHAR(50) NULL
)
GO
CREATE TABLE dbo.dbRibbonConfiguration (
    Id INT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    ParentId INT NOT NULL,
    Description NVARCHAR(200) NOT NULL,
    MenuOptionId BIGINT NULL,
    [Order] INT NULL,
    ItemType INT NOT NULL
)
GO
CREATE TABLE dbo.Bitacora (
    Id INT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    UserBita INT NULL,
    FhaBita DATETIME NOT NULL,
    TipoBita INT NOT NULL,
    DescBita NVARCHAR(MAX) NULL,
    NetBita NVARCHAR(100) NULL,
    ModuBita NVARCHAR(100) NULL,
    FormBita NVARCHAR(200) NULL,
    UsriniBita NVARCHAR(20) NULL,
    ElmtBita INT NULL,
    Version NVARCHAR(50) NULL,
    UsrNameBita NVARCHAR(100) NULL
)
GO
CREATE TABLE dbo.BitacoraEstadisticas (
    Id INT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    UserId INT NULL,
    CreationDate DATETIME NOT NULL,
    LogType INT NOT NULL,
    Message NVARCHAR(MAX) NULL,
    Station NVARCHAR(100) NULL,
    ModuBita NVARCHAR(100) NULL,
    FormBita NVARCHAR(200) NULL,
    ElmtBita INT NULL,
    Version NVARCHAR(50) NULL,
    UsrNameBita NVARCHAR(100) NULL,
    ProjectId INT NULL,
    License NVARCHAR(100) NULL,
    SentAttempt INT NOT NULL
)
GO
CREATE TABLE dbo.TASKLIST_HDR (
    TaskList_Id INT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Code NVARCHAR(50) NOT NULL,
    TaskList_Name NVARCHAR(200) NOT NULL,
    Description NVARCHAR(400) NULL,
    Enabled_Status BIT NULL,
    Create_Date DATETIME NULL,
    Create_User NVARCHAR(20) NULL,
    Current_Step INT NULL,
    Silence_Mode BIT NULL
)
GO
CREATE TABLE dbo.TASKLIST_DET (
    TaskList_Id INT NOT NULL,
    Item_Id INT NULL,
    Item_Desc NVARCHAR(200) NULL,
    ItemTypeId INT NULL,
    ItemParam NVARCHAR(400) NULL,
    Item_Order INT NOT NULL,
    Next_Item_Succ INT NULL,
    Next_Item_Fail INT NULL,
    EnabledStatus INT NULL,
    Run_Status INT NULL,
    Pre_Proc NVARCHAR(MAX) NULL,
    Post_Proc NVARCHAR(MAX) NULL,
    Last_Run DATETIME NULL,
    PRIMARY KEY (TaskList_Id, Item_Order)
)
GO
CREATE TABLE dbo.TASKLIST_LOG (
    Id INT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    TaskList_Id INT NULL,
    TaskList_Name NVARCHAR(200) NULL,
    Item_Id INT NULL,
    Item_Desc NVARCHAR(200) NULL,
    Item_Order INT NULL,
    Event_Type INT NULL,
    Event_Date DATETIME NULL,
    Event_User NVARCHAR(20) NULL,
    Event_Desc NVARCHAR(400) NULL,
    Event_Result INT NULL
)
GO
CREATE TABLE dbo.SESS_HDR (
    Sess_Id INT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Start_Date DATETIME NOT NULL,
    End_Date DATETIME NULL,
    Sess_User NVARCHAR(20) NULL,
    Closed BIT NOT NULL
)
GO
CREATE TABLE dbo.SESS_VARS (
    Sess_Id INT NOT NULL,
    Var_Name NVARCHAR(100) NOT NULL,
    Var_Value NVARCHAR(MAX) NULL,
    PRIMARY KEY (Sess_Id, Var_Name)
)
GO
CREATE TABLE dbo.SESS_VARS_CAT (
    MODULE_NAME NVARCHAR(100) NOT NULL,
    VAR_NAME NVARCHAR(100) NOT NULL,
    VAR_DESC NVARCHAR(400) NULL,
    VAR_TYPE NVARCHAR(50) NULL,
    CREATE_DATE DATETIME NULL,
    VAR_MODE NVARCHAR(20) NULL,
    PRIMARY KEY (MODULE_NAME, VAR_NAME)
)
GO
CREATE TABLE dbo.SATELLITES (
    ProgramCode NVARCHAR(50) NOT NULL PRIMARY KEY,
    SerialKey NVARCHAR(100) NULL,
    CreationDate DATETIME NULL,
    IsActive BIT NULL,
    ExpirationDate DATETIME NULL,
    Version NVARCHAR(50) NULL,
    FIELD06 DATETIME NULL,
    FIELD07 BIT NULL
)
GO
CREATE TABLE dbo.LOCALLICENSE (
    FIELD01 INT NOT NULL PRIMARY KEY,
    FIELD02 INT NULL,
    FIELD03 INT NULL,
    FIELD04 INT NULL,
    FIELD05 NVARCHAR(200) NULL,
    FIELD06 DATETIME NULL,
    FIELD07 INT NULL,
    FIELD08 INT NULL,
    FIELD09 INT NULL,
    FIELD10 DATETIME NULL,
    FIELD11 INT NULL,
    FIELD12 NVARCHAR(100) NULL,
    FIELD13 BIT NULL,
    FIELD14 NVARCHAR(50) NULL,
    FIELD15 NVARCHAR(100) NULL,
    FIELD16 BIT NULL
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
