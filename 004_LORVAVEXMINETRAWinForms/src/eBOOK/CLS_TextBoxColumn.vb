Namespace eBOOK
    ''' <summary>
    ''' A text column of a template designer's detail grid that carries its field's settings (the
    ''' values that CLS_ListViewItem.setPropertiesAsThisColumn copies; Width is the column's own).
    ''' </summary>
    Public Class CLS_TextBoxColumn
        Inherits DataGridTextBoxColumn

        ''' <summary>
        ''' Integer properties such as ID start at 0, so a column whose settings were never copied
        ''' in reads 0 for each of them.
        ''' </summary>
        Public Property ID As Integer
        ''' <summary>
        ''' String properties initialised to String.Empty read as empty rather than Nothing until a
        ''' caller assigns Nothing, so string calls on them do not fail on a missing value.
        ''' </summary>
        Public Property Descripcion As String = String.Empty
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
        Public Property TabIndex As Integer
        Public Property ID_Datos As Integer
        Public Property NombreColumna As String = String.Empty
        ''' <summary>
        ''' WebService and the later String properties without an initialiser start as Nothing,
        ''' unlike the ones above; code reading them has to allow for Nothing.
        ''' </summary>
        Public Property WebService As String
        Public Property Duplicado As String
        Public Property Multiple As String
        Public Property Formula As String
        ''' <summary>
        ''' Letra and SoloLectura keep the String.Empty default among the properties that start as
        ''' Nothing.
        ''' </summary>
        Public Property Letra As String = String.Empty
        Public Property Documentacion As String
        Public Property OrdenCalculo As Integer
        Public Property SoloLectura As String = String.Empty
        Public Property Relacional As String
        Public Property idMaximo As Integer
        Public Property Nombre As String
        Public Property ValidacionEspecial As String
        Public Property FuncionEspecial As String
        Public Property FuncionAutomatica As String
        Public Property LinkaVista As Integer
        ''' <summary>
        ''' HourType is the only Boolean property and starts False.
        ''' </summary>
        Public Property HourType As Boolean
    End Class
End Namespace
