Option Strict Off
Option Explicit On

Namespace Chk_Net.BusinessLayer

    ''' <summary>
    ''' The licence object that the CHK_NET windows (the projects manager, the licence control)
    ''' create beside the licence service; they call nothing on it but its constructor.
    ''' </summary>
    Public Class CLS_License
    End Class

End Namespace
