Namespace CRM.EntityObjects
    ''' <summary>
    ''' The general configuration of the CRM: the one document of its book, as the Front's general
    ''' configuration (Front.EntityObjects.CLS_GeneralConfigInfo) is the document of its own.
    ''' </summary>
    Public Class CLS_GeneralConfigInfo
        Public Const BookName As String = "iCRMGeneralConfig"
        ''' <summary>
        ''' Stored key field. It maps to Id even though the names differ.
        ''' </summary>
        Public Const Field_Id As String = "num_doc"

        ''' <summary>
        ''' The number of the configuration document; 0 while none has been captured.
        ''' </summary>
        Public Property Id As Integer
    End Class
End Namespace
