' Describes a named group of buttons with an id, key, name and description. The attributes set how
' these appear in a property grid, and FieldName gives their storage names.
Imports System.ComponentModel

Namespace eBOOK.EntityObjects.InternalBooks
    Public Class CLS_ButtonsGroup_Info

#Region " Properties "

        <Description("Identificador único del grupo"), Browsable(True), _
            Category("Datos"), DisplayName("Id"), Bindable(True), [ReadOnly](True), DesignOnly(False)> _
        Public Property Id() As Integer
        ''' <summary>
        ''' Clave, Nombre and Descripcion have no initializer, so they start as Nothing, unlike the
        ''' empty-string defaults in CLS_ButtonInfo.
        ''' </summary>
        <Description("Clave única del grupo"), DisplayName("Clave"), Browsable(True), Bindable(True), _
            Category("Datos"), [ReadOnly](True), DesignOnly(False)> _
        Public Property Clave() As String
        <Description("Nombre del grupo"), DisplayName("Nombre"), Browsable(True), Bindable(True), _
            Category("Datos"), [ReadOnly](True), DesignOnly(False)> _
        Public Property Nombre() As String
        <Description("Descripción del grupo"), DisplayName("Descripción"), Browsable(True), Bindable(True), _
            Category("Datos"), [ReadOnly](True), DesignOnly(False)> _
        Public Property Descripcion() As String

#End Region

#Region " Class Fields Names "

        ''' <summary>
        ''' Id maps to "NUM_DOC", which differs only in letter case from CLS_ButtonInfo's "num_doc".
        ''' Any case-sensitive lookup treats the two as different fields.
        ''' </summary>
        Public Class FieldName
            Public Const Id As String = "NUM_DOC"
            Public Const Clave As String = "Clave"
            Public Const Nombre As String = "Nombre"
            Public Const Descripcion As String = "Descripcion"
        End Class

#End Region

    End Class
End Namespace
