' Holds the link between an integrator id and a subset id, plus the subset's name. ComponentModel
' attributes control how property grids and data binding present each property. FieldName supplies
' the string key for each property.
Imports System.ComponentModel
Namespace eBook.EntityObjects.InternalBooks
Public Class CLS_SubConjuntosIntegradorInfo
#Region "Variables Globales"
#End Region
#Region "Propiedades"
    ''' <summary>
    ''' Browsable(False) hides Id from property grids, while Bindable(True) keeps it available for
    ''' binding. ReadOnly(True) only blocks editing in designers, and code can still set the value.
    ''' </summary>
    <Browsable(False), Bindable(True), DesignOnly(False), [ReadOnly](True), Category("Datos")> _
    <Description("Indica el...")> _
    Public Property Id() As Integer
#End Region
#Region "Propiedades Integrador"
    <Browsable(True), Bindable(True), DesignOnly(False), [ReadOnly](True), Category("Datos")> _
    <Description("Indica el...")> _
    Public Property IntegradorId() As Integer
#End Region
#Region "Propiedades Subconjunto"
    <Browsable(False), Bindable(True), DesignOnly(False), [ReadOnly](True), Category("Datos")> _
    <Description("Indica el...")> _
    Public Property SubconjuntoId() As Integer

    ''' <summary>
    ''' DisplayName changes the grid label to "SubConjunto". Of the four properties, only
    ''' IntegradorId and SubconjuntoName are Browsable.
    ''' </summary>
    <Browsable(True), Bindable(True), DesignOnly(False), [ReadOnly](True), Category("Datos")> _
    <Description("Indica el..."), DisplayName("SubConjunto")> _
    Public Property SubconjuntoName() As String

#End Region
#Region "Clase Field"
    Public Class FieldName
#Region "Miembros de Integrador"
        ''' <summary>
        ''' The key here is lowercase "num_doc", while the semaphore class uses "NUM_DOC", so a
        ''' case-sensitive lookup treats the two differently.
        ''' </summary>
        Public Const Id As String = "num_doc"
#End Region
#Region "Miembros de Subconjunto Integrador"
        Public Const IntegradorId As String = "IntegradorId"
        Public Const SubconjuntoId As String = "SubconjuntoId"
        Public Const SubconjuntoName As String = "SubconjuntoName"
#End Region
    End Class
#End Region
End Class
End Namespace
