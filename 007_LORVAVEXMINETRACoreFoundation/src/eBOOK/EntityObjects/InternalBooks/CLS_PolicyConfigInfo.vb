' Holds one policy configuration record: which book it captures, which template it uses and the
' folio it has reached, plus a code, a name and an on/off status. The nested FieldName class gives
' the column name for each property, so table code can use these constants instead of literal
' strings. The attributes only shape how designers and property grids show the properties.
Imports System.ComponentModel

Namespace eBook.EntityObjects.InternalBooks
Public Class CLS_PolicyConfigInfo
#Region " Declaraciones de Variables "

#End Region

#Region " Declaraciones de Tipos "

    ''' <summary>
    ''' The members have fixed values 0 and 1; casting any other integer to eStatus still succeeds
    ''' but matches neither name.
    ''' </summary>
    Enum eStatus

        Inactivo = 0
        Activo = 1

    End Enum

#End Region

#Region " Propiedades "


    ''' <summary>
    ''' ReadOnly(True), here and on the other properties, only locks the value in a property grid;
    ''' code can still assign it through the public setter.
    ''' </summary>
    <Description("Indica el id de la configuración.")> _
    <Browsable(True), Bindable(True), [ReadOnly](True), DesignOnly(False)> _
    <Category("Datos")> _
    Public Property Id As Integer

    <Description("Indica la clave de la configuración.")> _
    <Browsable(True), Bindable(True), [ReadOnly](True), DesignOnly(False)> _
    <Category("Datos")> _
    Public Property Code As String = String.Empty

    <DisplayName("Nombre")> _
    <Description("Indica el id de la configuración.")> _
    <Browsable(True), Bindable(True), [ReadOnly](True), DesignOnly(False)> _
    <Category("Datos")> _
    Public Property Name As String = String.Empty

    <DisplayName("Estatus")> _
    <Description("Indica el estatus de la configuración.")> _
    <Browsable(True), Bindable(True), [ReadOnly](True), DesignOnly(False)> _
    <Category("Datos")> _
    Public Property Status As eStatus


    <DisplayName("IdBook")> _
    <Description("Indica el id del book que se captura en esta configuración.")> _
    <Browsable(True), Bindable(True), [ReadOnly](True), DesignOnly(False)> _
    <Category("Datos")> _
    Public Property BookId As Integer

    <DisplayName("IdPlantilla")> _
    <Description("Indica el id de la plantilla que usa esta configuración.")> _
    <Browsable(True), Bindable(True), [ReadOnly](True), DesignOnly(False)> _
    <Category("Datos")> _
    Public Property TemplateId As Integer

    <DisplayName("SiguienteFolio")> _
    <Description("Indica el folio actual que lleva la configuracion.")> _
    <Browsable(True), Bindable(True), [ReadOnly](True), DesignOnly(False)> _
    <Category("Datos")> _
    Public Property ActualFolio As Long

    ''' <summary>
    ''' With no attributes, this property shows in a property grid with default settings, outside
    ''' the Datos category.
    ''' </summary>
    Public Property AccountingSystemId As Integer


#End Region

#Region "Estructura de la tabla"

    Public Class FieldName

        ''' <summary>
        ''' Only Code and AccountingSystemId use their property names as column names; Id maps to
        ''' Num_doc and the rest use Spanish names.
        ''' </summary>
        Public Const Id As String = "Num_doc"
        Public Const Code As String = "Code"
        Public Const Name = "Nombre"
        Public Const Status = "Estatus"
        Public Const BookId = "Book"
        Public Const TemplateId = "Plantilla"
        Public Const ActualFolio As String = "FolioAct_Grupo"
        Public Const AccountingSystemId As String = "AccountingSystemId"

    End Class
#End Region

End Class
End Namespace
