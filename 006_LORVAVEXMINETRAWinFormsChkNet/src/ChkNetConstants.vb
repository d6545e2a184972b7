''' <summary>
''' Message codes and fixed words of the CHK_NET project controls. A message whose code does not
''' say its text is given as its code, followed by the values it is formatted with.
''' </summary>
Public Module ChkNetConstants

    Public Const CNC2000001 As String = "CNC2000001"
    Public Const CNC2000002 As String = "CNC2000002"
    Public Const CNC2000003 As String = "CNC2000003"
    Public Const CNC2000004 As String = "CNC2000004"
    Public Const CNC2000007 As String = "CNC2000007"
    Public Const CNC2000008 As String = "CNC2000008: {0}"
    Public Const CNC2000009 As String = "CNC2000009: {0}"
    Public Const CNC2000010 As String = "CNC2000010: {0}"
    Public Const CNC2000013 As String = "CNC2000013"
    Public Const CNC2000014 As String = "CNC2000014"
    Public Const CNC2000015 As String = "CNC2000015"
    Public Const CNC2000016 As String = "CNC2000016"
    Public Const CNC2000017 As String = "CNC2000017"
    Public Const CNC2000018 As String = "CNC2000018"
    Public Const CNC2000019 As String = "CNC2000019"
    Public Const CNC2000020 As String = "CNC2000020"
    Public Const CNC2000023 As String = "CNC2000023: {0}"
    Public Const CNC2000024 As String = "CNC2000024: {0}"

    Public Const WINFORMS_CHK_NET_STR010 As String = "WINFORMS_CHK_NET_STR010: {0}"
    Public Const WINFORMS_STR_GLOBAL_GENERIC_TITLE As String = "CHK_NET"

    Public Const STR_GLOBAL_GENERIC_TITLE As String = "CHK_NET"
    Public Const STR_GLOBAL_GENEREIC_ERROR As String = "Error: {0}"
    Public Const STR_GLOBAL_NEW_PROJECT_WORD As String = "Nuevo proyecto"
    Public Const STR_LOADING As String = "Cargando..."
    ''' <summary>Database names suggested for a new project: {0} the licence serial's first four characters, {1} four random digits.</summary>
    Public Const STR_GLOBAL_PASSEVRERA As String = "{0}_PASSEVRERA_{1}"
    Public Const STR_GLOBAL_MINETRA As String = "{0}_MINETRA_{1}"
    Public Const STR_GLOBAL_INTERNALBOOKS As String = "{0}_INTERNALBOOKS_{1}"
    ''' <summary>The server names that mean this machine.</summary>
    Public Const STR_GLOBAL_LOCAL As String = "(local)"
    Public Const STR_GLOBAL_LOCAL_HOST As String = "localhost"
    ''' <summary>The program code of the satellite a new local project registers.</summary>
    Public Const STR_GLOBAL_WELCOME As String = "WELCOME"
    ''' <summary>The program version a new project records.</summary>
    Public Const STR_GLOBAL_EXPRESSION As String = "EXPRESSION"
    ''' <summary>The caption of an error message box.</summary>
    Public Const CaptionError As String = "Error"

End Module
