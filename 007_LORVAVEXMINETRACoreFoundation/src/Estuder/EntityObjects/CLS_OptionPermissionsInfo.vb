Namespace Estuder.EntityObjects
    ''' <summary>
    ''' The permissions a menu option grants (the numbers of CLS_PERMISOS's flags that
    ''' HasPermission reads) which the capture windows check before they offer saving.
    ''' </summary>
    Public Class CLS_OptionPermissionsInfo

        Public Enum eOptionPermission
            Can_Add_Rows_And_Columns = 1
            Can_Edit_Cells = 2
            Must_Sign = 3
        End Enum

    End Class
End Namespace
