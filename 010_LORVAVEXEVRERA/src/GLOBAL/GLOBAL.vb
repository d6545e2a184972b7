''' <summary>
''' The process-wide state of an EVRERA application: the configuration of the open project and the
''' user who works in it.
''' </summary>
Public Module [GLOBAL]
    Public Property CONFIG As BusinessLayer.CLS_Config99
    Public Property gUsuario As Classes.CLS_USUARIO
    ''' <summary>The corporate DbMinetra connection, kept in the ConfigCorp file.</summary>
    Public Property CONFIG_CORP As BusinessLayer.CLS_ConfigCorp
    ''' <summary>The add-on (satellite) program running, or empty / "NULL" for the main product.</summary>
    Public Property SateliteProductName As String = String.Empty
    Public Property SateliteProductVersion As String = String.Empty
    ''' <summary>When True the system configuration is read from the corporate DbMinetra.</summary>
    Public Property LoadFromDbMinetra As Boolean
    ''' <summary>Prefix that names a field in a parameter string: prefix, field name, "*", value (up to ";").</summary>
    Public Const GS_BCParser_ReferenceByName As String = "@"
    ''' <summary>Key of a menu element's parameter values that names the one document to open.</summary>
    Public Const c_ACTIONDOCFILTER As String = "ACTIONDOCFILTER"
    ''' <summary>Caption of the messages of procedure runs.</summary>
    Public Const c_EXECPROC As String = "Ejecutar procedimiento"

    ''' <summary>The file of the corporate DbMinetra connection (CLS_ConfigCorp), beside the program unless set.</summary>
    Public Property MinetraConfigPath As String = System.IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, BusinessLayer.CLS_ConfigCorp.DefaultFileName)
End Module
