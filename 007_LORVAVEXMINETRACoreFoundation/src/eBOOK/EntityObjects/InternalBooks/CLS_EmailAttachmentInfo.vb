' Describes one email attachment, using System.ComponentModel attributes to control how each
' property shows in a designer property grid, and a nested class naming the stored columns.
Imports System.ComponentModel

Namespace eBook.EntityObjects.InternalBooks
    Public Class CLS_EmailAttachmentInfo

#Region "Enumerations"

        ''' <summary>
        ''' The explicit values fix the integer each name converts to: None is 0, the default for an
        ''' unassigned field, and Report is 1.
        ''' </summary>
        Enum eAttachmentType
            None = 0
            Report = 1
        End Enum

#End Region

        ''' <summary>
        ''' Browsable(False) hides Id and TemplateId from the property grid, and ReadOnly(True)
        ''' blocks edits there; ContentId and FileName are shown and editable.
        ''' </summary>
        <DesignOnly(False), Bindable(False), Browsable(False), [ReadOnly](True), Category("Datos"), Description("Indicates the control's id assigned in database.")> Public Property Id As Integer

        <DesignOnly(False), Bindable(False), Browsable(False), [ReadOnly](True), Category("Datos"), Description("Indicates the number id of the template assigned.")> Public Property TemplateId As Integer

        <DesignOnly(False), Bindable(False), Browsable(True), [ReadOnly](False), Category("Datos"), Description("Indica el nombre de la pestaña de encabezado.")> Public Property ContentId As Integer

        <DesignOnly(False), Bindable(False), Browsable(True), [ReadOnly](False), Category("Datos"), Description("Indica la descripción larga de la página de encabezado.")> Public Property FileName As String = String.Empty

        Public Class FieldName
            Public Const Id As String = "num_doc"
            Public Const TemplateId As String = "TemplateId"
            Public Const AttachmentType As String = "AttachmentType"
            Public Const ContentId As String = "ContentId"
            Public Const FileName As String = "FileName"
        End Class

    End Class
End Namespace
