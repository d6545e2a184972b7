' Describes one module variable as editable properties, with FieldName holding the column name for
' each one. The System.ComponentModel attributes feed property-grid style editors. DisplayName and
' Description give the caption and help text. Category groups CreateDate under Fecha and the rest
' under Datos. Browsable(True) shows each property and ReadOnly(False) keeps each one editable.
Imports System.ComponentModel

Namespace Estuder.EntityObjects
Public Class CLS_ModuleVariablesInfo
    ''' <summary>
    ''' Sets nothing, so every string property starts as Nothing and CreateDate starts as the
    ''' default Date value.
    ''' </summary>
    Public Sub New()
    End Sub

    Public Class FieldName
        Public Const ModuleName As String = "MODULE_NAME"
        Public Const VariableName As String = "VAR_NAME"
        Public Const Description As String = "VAR_DESC"
        Public Const Type As String = "VAR_TYPE"
        Public Const CreateDate As String = "CREATE_DATE"
        Public Const Mode As String = "VAR_MODE"
    End Class

    <Description("Indica el nombre del modulo de minetra."), _
     DisplayName("Nombre del Modulo"), Browsable(True), Category("Datos"), _
     [ReadOnly](False), Bindable(False), DesignOnly(False)> _
    Public Property ModuleName() As String
    <Description("Indica el nombre de la variable para minetra."), _
     [ReadOnly](False), Bindable(False), Browsable(True), DesignOnly(False), Category("Datos"), _
     DisplayName("Nombre de Variable")> _
    Public Property VariableName() As String
    <Description("Indica la descripcion de la variable."), _
     DisplayName("Descripcion"), Browsable(True), Category("Datos"), [ReadOnly](False), Bindable(False), DesignOnly(False)> _
    Public Property Description() As String
    <[ReadOnly](False), Bindable(False), Browsable(True), DesignOnly(False), Category("Datos"), _
      Description("Indica el tipo de dato de la variable de minetra."), _
      DisplayName("Tipo de dato")> _
    Public Property Type() As String
    <DisplayName("Fecha de creacion"), _
    Description("indica la fecha de creacion del regitro."), _
    [ReadOnly](False), Bindable(False), Browsable(True), DesignOnly(False), Category("Fecha")> _
    Public Property CreateDate() As Date
    <Category("Datos"), _
     Description("Indica si l a variable es de entrada o salida"), _
     Bindable(False), Browsable(True), DisplayName("Modalidad"), _
     [ReadOnly](False), DesignOnly(False)> _
    Public Property Mode() As String

End Class
End Namespace
