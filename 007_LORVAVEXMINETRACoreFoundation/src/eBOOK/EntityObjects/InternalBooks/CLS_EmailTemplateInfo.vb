' Holds one email template: sender, display name, subject, body, send option, file paths and
' recipients. ComponentModel attributes set how each property appears in a property grid, with
' DisplayName giving the label, Browsable deciding visibility and ReadOnly(True) blocking edits on
' every attributed property.
Imports System.ComponentModel

Namespace eBook.EntityObjects.InternalBooks
''' <summary>
''' Represents email template table data.
''' </summary>
Public Class CLS_EmailTemplateInfo

#Region "Enumerations"

    ''' <summary>
    ''' Numbering starts at 1, so a MailTypes field left at its default of 0 holds no named value.
    ''' </summary>
    Enum MailTypes
        Minetra = 1
        Integrador = 2
        ValidaNET = 3
        ReciboNET = 4
    End Enum

#End Region

    ''' <summary>
    ''' Id has no attributes, so a property grid shows it with default settings and allows editing,
    ''' unlike the attributed properties below.
    ''' </summary>
    Property Id As Integer

    <DesignOnly(False), Bindable(True), Browsable(True), [ReadOnly](True), DisplayName("Nombre"), Category("Datos"), Description("Nombre")>
    Public Property Name As String = String.Empty

    <DesignOnly(False), Bindable(True), Browsable(True), [ReadOnly](True), DisplayName("Remitente"), Category("Datos"), Description("Remitente")>
    Public Property EmailSender As String = String.Empty

    <DesignOnly(False), Bindable(True), Browsable(True), [ReadOnly](True), DisplayName("Nombre a Mostrar"), Category("Datos"), Description("Nombre a Mostrar")>
    Public Property DisplayName As String = String.Empty

    <DesignOnly(False), Bindable(True), Browsable(True), [ReadOnly](True), DisplayName("Asunto"), Category("Datos"), Description("Asunto")>
    Public Property Subject As String = String.Empty

    <DesignOnly(False), Bindable(True), Browsable(False), [ReadOnly](True), DisplayName("Cuerpo del correo"), Category("Datos"), Description("Cuerpo")>
    Public Property Body As String = String.Empty

    ''' <summary>
    ''' DesignOnly(True) marks ProgramSec and IdSec as design-time properties; ProgramSec has no
    ''' initializer, so it starts as Nothing rather than String.Empty.
    ''' </summary>
    <DesignOnly(True), Bindable(True), Browsable(False), [ReadOnly](True), DisplayName("Seccion del programa"), Category("Datos"), Description("Seccion del programa")>
    Public Property ProgramSec As String

    <DesignOnly(True), Bindable(True), Browsable(False), [ReadOnly](True), DisplayName("Id de la seccion"), Category("Datos"), Description("Id de la seccion")>
    Public Property IdSec As Integer


    <DesignOnly(False), Bindable(True), Browsable(True), [ReadOnly](True), DisplayName("Enviar x WebService"), Category("Datos"), Description("Indica si el correo debe usarse mediante el webservice de minetra.")>
    Public Property SendViaMinetraWebService As Boolean

    ''' <summary>
    ''' Both lists start as Nothing, so a list must be assigned before items are added.
    ''' </summary>
    Public Property FilesPath As List(Of String)

    Public Property Destinatarios As List(Of String)


End Class
End Namespace
