Namespace eBook.EntityObjects.InternalBooks

''' <summary>
''' Record for one header page of a book template, edited through a property grid. The attributes
''' decide what the grid shows and whether a value can be changed there.
''' </summary>
Public Class CLS_TemplateHeaderPageInfo

#Region "Fields"

    ''' <summary>
    ''' Indicates the control's id assigned in database.
    ''' </summary>
    ''' <value>The id.</value>
    <System.ComponentModel.Bindable(False)>
    <System.ComponentModel.Browsable(False)>
    <System.ComponentModel.DesignOnly(False)>
    <System.ComponentModel.Category("Datos")>
    <System.ComponentModel.ReadOnly(True)>
    <System.ComponentModel.Description("Indicates the control's id assigned in database.")>
    Public Property Id() As Integer

    ''' <summary>
    ''' Indicates the number id of the template assigned.
    ''' </summary>
    ''' <value>The template id.</value>
    <System.ComponentModel.Browsable(False)>
    <System.ComponentModel.Category("Datos")>
    <System.ComponentModel.Bindable(False)>
    <System.ComponentModel.ReadOnly(True)>
    <System.ComponentModel.DesignOnly(False)>
    <System.ComponentModel.Description("Indicates the number id of the template assigned.")>
    Public Property TemplateId() As Integer

    ''' <summary>
    ''' Indica el nombre de la pestaña de encabezado.
    ''' </summary>
    ''' <value>The name.</value>
    <System.ComponentModel.Browsable(True)>
    <System.ComponentModel.Bindable(False)>
    <System.ComponentModel.ReadOnly(False)>
    <System.ComponentModel.DesignOnly(False)>
    <System.ComponentModel.Category("Datos")>
    <System.ComponentModel.DefaultValue("Nombre")>
    <System.ComponentModel.Description("Indica el nombre de la pestaña de encabezado.")>
    Public Property Name() As String = String.Empty

    ''' <summary>
    ''' Indica la descripción larga de la página de encabezado.
    ''' </summary>
    ''' <value>The description.</value>
    <System.ComponentModel.Browsable(True)>
    <System.ComponentModel.Bindable(False)>
    <System.ComponentModel.ReadOnly(False)>
    <System.ComponentModel.DesignOnly(False)>
    <System.ComponentModel.Category("Datos")>
    <System.ComponentModel.DefaultValue("Descripción")>
    <System.ComponentModel.Description("Indica la descripción larga de la página de encabezado.")>
    Public Property Description() As String = String.Empty

    ''' <summary>
    ''' Indica el orden asignado a la página.
    ''' </summary>
    ''' <value>The order.</value>
    <System.ComponentModel.Browsable(True)>
    <System.ComponentModel.DesignOnly(False)>
    <System.ComponentModel.Category("Datos")>
    <System.ComponentModel.Bindable(False)>
    <System.ComponentModel.ReadOnly(True)>
    <System.ComponentModel.DefaultValue(0)>
    <System.ComponentModel.Description("Indica el orden asignado a la página.")>
    Public Property Order() As Integer


    ''' <summary>
    ''' Database column names for this record. They do not follow the property names, so map columns
    ''' through these constants.
    ''' </summary>
    Public Class FieldName
        ''' <summary>
        ''' Id is stored in the num_doc column, not in a column called Id.
        ''' </summary>
        Public Const Id As String = "num_doc"
        Public Const TemplateId As String = "TemplateId"
        ''' <summary>
        ''' Holds the Name property, and PageDescription holds Description.
        ''' </summary>
        Public Const PageName As String = "PageName"
        Public Const PageDescription As String = "PageDescription"
        ''' <summary>
        ''' Holds Order, which the grid shows as read-only, so users cannot change it there.
        ''' </summary>
        Public Const PageOrder As String = "PageOrder"
    End Class

#End Region

End Class

End Namespace
