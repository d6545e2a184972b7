Namespace eBOOK
    ''' <summary>
    ''' A capture control of a template designer that carries its field's settings (the values that
    ''' CLS_ListViewItem.setPropertiesAsThisControl copies; TabIndex and Width are the control's own).
    ''' </summary>
    Public Class CLS_Controles
        Inherits TextBox

        ''' <summary>
        ''' Integer settings start at 0, and string settings with an initializer start empty, so a
        ''' new control holds no Nothing in those.
        ''' </summary>
        Public Property ID As Integer
        Public Property Descripcion As String = String.Empty
        ''' <summary>
        ''' Obligatorio, Oculto, Password, SoloLectura and similar settings are held as String text,
        ''' not Boolean.
        ''' </summary>
        Public Property Obligatorio As String = String.Empty
        Public Property Configuracion As Integer
        Public Property Campo_Padre As String = String.Empty
        Public Property Campo_Filtro As String = String.Empty
        Public Property Tabla_BNG As Integer
        Public Property Nombre_Campo_BNG As String = String.Empty
        Public Property Es_Campo_Llave_BNG As String = String.Empty
        Public Property ID_Plantilla As Integer
        Public Property TipoCampo As String = String.Empty
        Public Property Oculto As String = String.Empty
        Public Property Password As String = String.Empty
        Public Property TablaPassword As Integer
        Public Property Longitud As Integer
        Public Property Validacion As String = String.Empty
        Public Property ID_Datos As Integer
        ''' <summary>
        ''' Unlike the initialized strings, WebService, Duplicado, Multiple, Formula, Documentacion,
        ''' esCampoBase, Relacional, Nombre, ValidacionEspecial, FuncionAutomatica and
        ''' FuncionEspecial start as Nothing, so readers must allow for it.
        ''' </summary>
        Public Property WebService As String
        Public Property Duplicado As String
        Public Property Multiple As String
        Public Property Formula As String
        Public Property Letra As String = String.Empty
        Public Property Documentacion As String
        Public Property OrdenCalculo As Integer
        Public Property SoloLectura As String = String.Empty
        Public Property esCampoBase As String
        Public Property Relacional As String
        Public Property idMaximo As Integer
        ''' <summary>
        ''' Nombre is a separate property; setting it does not change the inherited Control.Name.
        ''' </summary>
        Public Property Nombre As String
        Public Property ValidacionEspecial As String
        Public Property FuncionAutomatica As String
        Public Property FuncionEspecial As String
        Public Property LinkaVista As Integer
        ''' <summary>
        ''' Multilinea and HourType are the only Boolean settings and default to False; Multilinea
        ''' does not change the inherited TextBox.Multiline.
        ''' </summary>
        Public Property Multilinea As Boolean
        Public Property HourType As Boolean
    End Class
End Namespace
