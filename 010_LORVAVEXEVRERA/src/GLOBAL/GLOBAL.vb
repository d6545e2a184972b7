''' <summary>
''' The process-wide state of an EVRERA application: the configuration of the open project and the
''' user who works in it.
''' </summary>
Public Module [GLOBAL]
    Public Property CONFIG As BusinessLayer.CLS_Config99
    Public Property gUsuario As Classes.CLS_USUARIO
End Module
