' Holds the metadata of one field definition as an entry in a WinForms ListView. The metadata
' comes either from a CLS_Controles or from a CLS_TextBoxColumn, and each source has its own copy
' method that also sets TipoSec to "Control" or "Columna". The constructor fills in defaults
' first, so anything a copy method skips keeps its default. addItem reads Descripcion, TipoCampo
' and TipoSec, so one of the copy methods, or direct property assignment, must run before addItem
' for the row to show the field's name, icon and kind.
Imports LORVAVEX.MINETRA.WinForms.eBook

Namespace eBOOK
Public Class CLS_ListViewItem
Inherits ListViewItem
    ''' <summary>
    ''' This stays Nothing until addItem stores the ListView that the item was added to.
    ''' </summary>
    Private ParentListView As ListView
    Public Property ID As Integer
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
    Public Property TipoSec As String = String.Empty
    Public Property Oculto As String = String.Empty
    Public Property Password As String = String.Empty
    Public Property TablaPassword As Integer
    Public Property Longitud As Integer
    Public Property Validacion As String = String.Empty
    Public Property TabIndex As Integer
    Public Property ID_Datos As Integer
    Public Property NombreColumna As String = String.Empty

    Public Property WebService As String      ''*** webService
    Public Property Duplicado As String
    Public Property Multiple As String
    Public Property Formula As String
    Public Property Letra As String = String.Empty
    Public Property Documentacion As String

    Public Property OrdenCalculo As Integer
    Public Property Width As Integer                    ''*** Ancho del control
    Public Property SoloLectura As String = String.Empty
    Public Property EsCampoBase As String


    Public Property Relacional As String
    Public Property idMaximo As Integer
    Public Property Nombre As String
    Public Property ValidacionEspecial As String
    Public Property FuncionEspecial As String
    Public Property FuncionAutomatica As String
    Public Property LinkaVista As Integer
    Public Property Multilinea As Boolean

    Public Property HourType As Boolean = False
    Public Property FieldIsEmail As Integer = 0
    Public Property LinkToBook As Integer
    Public Property UseColor As Boolean


    ''' <summary>
    ''' Sets the defaults that a new item starts with: flag-like strings start as
    ''' ObjectBaseValues.NO and text settings start empty. Longitud starts at 50 and Width at 112.
    ''' The esVista argument is not read here.
    ''' </summary>
    Public Sub New(ByVal esVista As Boolean)
        Obligatorio = ObjectBaseValues.NO
        EsCampoBase = ObjectBaseValues.NO
        Oculto = String.Empty
        SoloLectura = String.Empty
        Relacional = ObjectBaseValues.NO
        Longitud = 50
        WebService = String.Empty
        Duplicado = ObjectBaseValues.NO
        Multiple = ObjectBaseValues.NO
        Formula = String.Empty
        Documentacion = String.Empty
        ValidacionEspecial = String.Empty
        FuncionEspecial = String.Empty
        FuncionAutomatica = String.Empty
        Width = 112
        LinkaVista = 0
        Multilinea = False
        FieldIsEmail = 0
    End Sub

    ''' <summary>
    ''' Records lstView as the parent and fills in the visible parts of the row. The caption is
    ''' Descripcion, and the icon depends on TipoCampo. TipoSec goes into the second column.
    ''' </summary>
    Public Sub addItem(ByVal lstView As ListView)

        ParentListView = lstView

        Me.ImageIndex = 0
        Me.Text = Me.Descripcion
        ' The value is trimmed before it is matched, so " Check " gives ImageIndex 1. An empty
        ' string or any type not listed, such as "Fecha", gives 4. Trim needs TipoCampo to be
        ' non-Nothing, and it starts as String.Empty.
        Select Case Me.TipoCampo.Trim
            Case "Text" : Me.ImageIndex = 0
            Case "Check" : Me.ImageIndex = 1
            Case "Combo" : Me.ImageIndex = 2
            Case "Opcion" : Me.ImageIndex = 3
            Case Else : Me.ImageIndex = 4
        End Select

        ' The item is added to the list first, and then the TipoSec subitem is appended. That
        ' subitem becomes the text shown in the ListView's second column.
        Me.ParentListView.Items.Add(Me)

        Me.SubItems.Add(Me.TipoSec.Trim)

    End Sub

    ''' <summary>
    ''' Copies the field metadata from a control definition and marks the item as "Control".
    ''' NombreColumna is not copied, so it keeps its existing value, which on a new item is the
    ''' empty default.
    ''' </summary>
    Public Sub setPropertiesAsThisControl(ByVal Ctrl As CLS_Controles)

        Me.Campo_Filtro = Ctrl.Campo_Filtro
        Me.Campo_Padre = Ctrl.Campo_Padre
        Me.Configuracion = Ctrl.Configuracion
        Me.Descripcion = Ctrl.Descripcion
        Me.Documentacion = Ctrl.Documentacion
        Me.Duplicado = Ctrl.Duplicado
        Me.Es_Campo_Llave_BNG = Ctrl.Es_Campo_Llave_BNG
        Me.EsCampoBase = Ctrl.esCampoBase
        Me.Formula = Ctrl.Formula
        Me.FuncionAutomatica = Ctrl.FuncionAutomatica
        Me.FuncionEspecial = Ctrl.FuncionEspecial
        Me.ID = Ctrl.ID
        Me.ID_Datos = Ctrl.ID_Datos
        Me.ID_Plantilla = Ctrl.ID_Plantilla
        Me.idMaximo = Ctrl.idMaximo
        Me.Letra = Ctrl.Letra
        Me.LinkaVista = Ctrl.LinkaVista
        Me.Longitud = Ctrl.Longitud
        Me.Multiple = Ctrl.Multiple
        Me.Nombre = Ctrl.Nombre
        Me.Nombre_Campo_BNG = Ctrl.Nombre_Campo_BNG
        Me.Obligatorio = Ctrl.Obligatorio
        Me.Oculto = Ctrl.Oculto
        Me.OrdenCalculo = Ctrl.OrdenCalculo
        Me.Password = Ctrl.Password
        Me.Relacional = Ctrl.Relacional
        Me.SoloLectura = Ctrl.SoloLectura
        Me.TabIndex = Ctrl.TabIndex
        Me.Tabla_BNG = Ctrl.Tabla_BNG
        Me.TablaPassword = Ctrl.TablaPassword
        Me.TipoCampo = Ctrl.TipoCampo
        ' This value is fixed rather than taken from Ctrl. addItem shows it in the second column,
        ' which marks the entry as coming from a control.
        Me.TipoSec = "Control"
        Me.Validacion = Ctrl.Validacion
        Me.ValidacionEspecial = Ctrl.ValidacionEspecial
        Me.WebService = Ctrl.WebService
        Me.Width = Ctrl.Width
        Me.Multilinea = Ctrl.Multilinea
        Me.HourType = Ctrl.HourType

    End Sub
    ''' <summary>
    ''' Copies the field metadata from a grid column definition, including NombreColumna, and marks
    ''' the item as "Columna". EsCampoBase and Multilinea are not copied from col, so on a new item
    ''' they keep the constructor values ObjectBaseValues.NO and False.
    ''' </summary>
    Public Sub setPropertiesAsThisColumn(ByVal col As CLS_TextBoxColumn)

        Me.Campo_Filtro = col.Campo_Filtro
        Me.Campo_Padre = col.Campo_Padre
        Me.Configuracion = col.Configuracion
        Me.Descripcion = col.Descripcion
        Me.Documentacion = col.Documentacion
        Me.Duplicado = col.Duplicado
        Me.Es_Campo_Llave_BNG = col.Es_Campo_Llave_BNG
        Me.Formula = col.Formula
        Me.FuncionAutomatica = col.FuncionAutomatica
        Me.FuncionEspecial = col.FuncionEspecial
        Me.ID = col.ID
        Me.ID_Datos = col.ID_Datos
        Me.ID_Plantilla = col.ID_Plantilla
        Me.idMaximo = col.idMaximo
        Me.Letra = col.Letra
        Me.LinkaVista = col.LinkaVista
        Me.Longitud = col.Longitud
        Me.Multiple = col.Multiple
        Me.Nombre = col.Nombre
        Me.Nombre_Campo_BNG = col.Nombre_Campo_BNG
        Me.NombreColumna = col.NombreColumna
        Me.Obligatorio = col.Obligatorio
        Me.Oculto = col.Oculto
        Me.OrdenCalculo = col.OrdenCalculo
        Me.Password = col.Password
        Me.Relacional = col.Relacional
        Me.SoloLectura = col.SoloLectura
        Me.TabIndex = col.TabIndex
        Me.Tabla_BNG = col.Tabla_BNG
        Me.TablaPassword = col.TablaPassword
        Me.TipoCampo = col.TipoCampo
        ' This value is fixed rather than taken from col, and addItem shows it in the second
        ' column.
        Me.TipoSec = "Columna"
        Me.Validacion = col.Validacion
        Me.ValidacionEspecial = col.ValidacionEspecial
        Me.WebService = col.WebService
        Me.Width = col.Width
        Me.HourType = col.HourType

    End Sub


End Class

End Namespace
