Namespace CRM.BusinessLayer
    ''' <summary>The CRM's general configuration: the document of its book (CLS_GeneralConfigInfo.BookName).</summary>
    Public Class CLS_GeneralConfigBAL
        ''' <summary>The configuration as captured; a new record (Id 0) while none is.</summary>
        Public Shared Function GetEntityObject() As Global.LORVAVEX.MINETRA.CoreFoundation.CRM.EntityObjects.CLS_GeneralConfigInfo
            Return Global.LORVAVEX.MINETRA.CoreFoundation.Common.DataLayer.GeneralConfigDocument.Read(Of Global.LORVAVEX.MINETRA.CoreFoundation.CRM.EntityObjects.CLS_GeneralConfigInfo)(Global.LORVAVEX.MINETRA.CoreFoundation.CRM.EntityObjects.CLS_GeneralConfigInfo.BookName)
        End Function
    End Class
End Namespace
