Imports LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects.InternalBooks
Imports LORVAVEX.MINETRA.CoreFoundation.eBOOK.BusinessLayer.InternalBooks
Imports LORVAVEX.MINETRA.CoreFoundation.eBOOK.DataLayer.InternalBooks
Imports LORVAVEX.MINETRA.CoreFoundation.Estuder.DataLayer

Namespace eBOOK
    ''' <summary>
    ''' Shows a subset (book iSubSet) as a menu element: the documents of its source (a book, or
    ''' the book of an integrator) narrowed to the given values of the header's fields.
    ''' </summary>
    Public Class CLS_Subset

        ''' <summary>
        ''' Shows subset SubSetId; each parameter named after a header field keeps only the documents
        ''' with that value. AllowEditLayout lets the user reorder the columns. False when the subset
        ''' or its source is not stored.
        ''' </summary>
        Public Function PerformSubSet(ByVal SubSetId As Integer, ByVal ParameterValues As Hashtable, ByVal AllowEditLayout As Boolean) As Boolean
            Dim subset As CLS_SubsetInfo = New CLS_SubSetDAL().GetEntityObject(SubSetId)
            If subset Is Nothing Then Return False
            Dim book As CLS_BookInfo = SourceBook(subset)
            If book Is Nothing Then Return False

            Dim values As New List(Of KeyValuePair(Of String, Object))
            If ParameterValues IsNot Nothing Then
                For Each key As Object In ParameterValues.Keys
                    values.Add(New KeyValuePair(Of String, Object)(CStr(key), ParameterValues(key)))
                Next
            End If
            Dim data As DataTable = BookDocuments(book, values)

            Dim window As Form = CreateWindow("SubsetForm", If(String.IsNullOrEmpty(subset.Title), subset.Code, subset.Title), data)
            CType(window.Controls("DataGrid"), DataGridView).AllowUserToOrderColumns = AllowEditLayout
            ShowWindow(window, Nothing)
            Return True
        End Function

        ''' <summary>Shows subset SubSetId narrowed to the header fields that session SessionId holds a value for.</summary>
        Public Function PerformSubSet(ByVal SubSetId As Integer, ByVal SessionId As Integer, ByVal AllowEditLayout As Boolean) As Boolean
            Dim values As New Hashtable
            Dim subset As CLS_SubsetInfo = New CLS_SubSetDAL().GetEntityObject(SubSetId)
            Dim book As CLS_BookInfo = If(subset Is Nothing, Nothing, SourceBook(subset))
            If book IsNot Nothing AndAlso SessionId > 0 Then
                Dim session As New CLS_SESS_VARS(SessionId)
                If session.getSessionId <> 0 Then
                    For Each column As String In HeaderColumns(book)
                        Dim found As Boolean
                        Dim value As String = session.getVar(column, found)
                        If found Then values(column) = value
                    Next
                End If
            End If
            Return PerformSubSet(SubSetId, values, AllowEditLayout)
        End Function

        Private Shared Function SourceBook(ByVal Subset As CLS_SubsetInfo) As CLS_BookInfo
            If Subset.SourceType = CLS_SubsetInfo.eSubSetSourceType.IntegradorAd Then
                Dim integrator As CLS_IntegratorConfig_Info = New CLS_IntegratorConfig_BAL().GetIntegratorConfig(Subset.SourceId)
                If integrator Is Nothing OrElse String.IsNullOrEmpty(integrator.BookName) Then Return Nothing
                Return New CLS_Book().GetBook(integrator.BookName)
            End If
            Return New CLS_Book().GetBook(Subset.SourceId)
        End Function

    End Class
End Namespace
