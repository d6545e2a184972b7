' Holds a configuration record made of integer ids. BookName and the Field_ constants give the
' string names that match each property.
Namespace Front.EntityObjects
    Public Class CLS_GeneralConfigInfo
        Public Const BookName As String = "iFrontGeneralConfig"
        Public Const Field_Id As String = "num_doc"

        ''' <summary>
        ''' Each of these eight constants equals its property's name exactly, unlike Field_Id, which
        ''' maps Id to "num_doc".
        ''' </summary>
        Public Const Field_Tab_EstBookId As String = "Tab_EstBookId"
        Public Const Field_Tabcia73BookId As String = "Tabcia73BookId"
        Public Const Field_Db_DatosBookId As String = "Db_DatosBookId"
        Public Const Field_Db_CapctBookId As String = "Db_CapctBookId"
        Public Const Field_Tab_tcBookId As String = "Tab_tcBookId"
        Public Const Field_Tab_htBookId As String = "Tab_htBookId"
        Public Const Field_TabConfBookId As String = "TabConfBookId"
        Public Const Field_FR240010BookId As String = "FR240010BookId"

        ''' <summary>
        ''' All properties are Integer and start at 0 until a value is assigned.
        ''' </summary>
        Public Property Id As Integer
        Public Property Tab_EstBookId As Integer
        Public Property Tabcia73BookId As Integer
        Public Property Db_DatosBookId As Integer
        Public Property Db_CapctBookId As Integer
        Public Property Tab_tcBookId As Integer
        Public Property Tab_htBookId As Integer
        Public Property TabConfBookId As Integer
        Public Property FR240010BookId As Integer
    End Class
End Namespace
