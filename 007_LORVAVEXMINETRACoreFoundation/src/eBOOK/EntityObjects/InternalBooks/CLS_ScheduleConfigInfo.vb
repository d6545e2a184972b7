' Holds one schedule configuration record as plain properties, and a nested class of string
' constants naming the database column for each property. Every constant except Id has the same
' text as its member name. String properties start either as String.Empty or as Nothing, depending
' on whether they have an initializer. ToString exposes only Name.
Imports System.ComponentModel

Namespace eBook.EntityObjects.InternalBooks
    Public Class CLS_ScheduleConfigInfo
        ''' <summary>
        ''' The Id constant is the one whose column text differs from its member name, so column
        ''' names cannot be derived from property names for that field.
        ''' </summary>
        Public Class DatabaseFieldName
            ''' <summary>
            ''' The Id property is read from and written to the NUM_DOC column, not a column called
            ''' Id.
            ''' </summary>
            Public Const Id As String = "NUM_DOC"
            Public Const Code As String = "Code"
            Public Const Name As String = "Name"
            Public Const Description As String = "Description"
            Public Const BookId As String = "BookId"
            Public Const Help1Id As String = "Help1Id"
            Public Const Help2Id As String = "Help2Id"
            Public Const Help3Id As String = "Help3Id"
            Public Const IsPublic As String = "IsPublic"
            Public Const ViewName As String = "ViewName"
            Public Const SeguimientoAlTerminar As String = "SeguimientoAlTerminar"
            Public Const Notificar As String = "Notificar"
            Public Const CampoFiltroHelp2 As String = "CampoFiltroHelp2"
            Public Const ValorFiltroHelp2 As String = "ValorFiltroHelp2"
            Public Const FiltroCadenaHelp2 As String = "FiltroCadenaHelp2"
            Public Const ReportId1 As String = "ReportId1"
            Public Const ReportId2 As String = "ReportId2"
            Public Const ReportId3 As String = "ReportId3"
            Public Const MailTemplateId1 As String = "MailTemplateId1"
            Public Const MailTemplateId2 As String = "MailTemplateId2"
            Public Const MailTemplateId3 As String = "MailTemplateId3"
            Public Const EsAvanzada As String = "EsAvanzada"
        End Class
#Region "Propiedades"
        ''' <summary>
        ''' These attributes show Id in a designer property grid under the Datos category with the
        ''' given description, and leave it editable there.
        ''' </summary>
        <Bindable(False), DesignOnly(False), [ReadOnly](False), Browsable(True), Category("Datos"), Description("Indica el id de la configuracion de la agenda."), DisplayName("Id")>
        Public Property Id As Integer
        ''' <summary>
        ''' Code, Name, Description and ViewName start as String.Empty, so a new instance never
        ''' holds Nothing in these four strings.
        ''' </summary>
        Public Property Code As String = String.Empty
        Public Property Name As String = String.Empty
        Public Property Description As String = String.Empty
        Public Property BookId As Integer
        Public Property Help1Id As Integer
        Public Property Help2Id As Integer
        Public Property Help3Id As Integer
        Public Property IsPublic As Boolean
        Public Property ViewName As String = String.Empty
        Public Property SeguimientoAlTerminar As Boolean
        Public Property Notificar As Boolean
        ''' <summary>
        ''' These three Help2 filter strings have no initializer, so they stay Nothing until
        ''' assigned, unlike the strings above.
        ''' </summary>
        Public Property CampoFiltroHelp2 As String
        Public Property ValorFiltroHelp2 As String
        Public Property FiltroCadenaHelp2 As String
        Public Property ReportId1 As Integer
        Public Property ReportId2 As Integer
        Public Property ReportId3 As Integer
        Public Property MailTemplateId1 As Integer
        Public Property MailTemplateId2 As Integer
        Public Property MailTemplateId3 As Integer
        ''' <summary>
        ''' EsAvanzada is typed String rather than Boolean, and starts as Nothing.
        ''' </summary>
        Public Property EsAvanzada As String
#End Region
        ''' <summary>
        ''' Returns Name, so a list or combo box bound to these objects shows each configuration by
        ''' its name; a fresh instance shows an empty string.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return Me.Name
        End Function
    End Class

End Namespace
