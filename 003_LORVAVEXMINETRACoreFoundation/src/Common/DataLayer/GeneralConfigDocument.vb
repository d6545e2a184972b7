Imports LORVAVEX.EVRERA.DataAccess
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.DataLayer
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects

Namespace Common.DataLayer
    ''' <summary>
    ''' A module's general configuration kept as the first document of a book of the project
    ''' (GLOBAL.CONFIG): each property of the record is read from the column its Field_ constant
    ''' names, or from the column of its own name.
    ''' </summary>
    Friend Module GeneralConfigDocument
        ''' <summary>The record of the book's first document; a new record when the book or the document is missing.</summary>
        Function Read(Of T As New)(ByVal BookName As String) As T
            Dim result As New T
            Dim registry As New CLS_Conf_Bloq(LORVAVEX.EVRERA.GLOBAL.CONFIG.SystemConnectionString)
            Dim book As CLS_BookInfo = registry.GetBook(BookName)
            If book Is Nothing Then Return result
            Dim docs As DataTable = SqlHelper.ExecuteDatatable(String.Format("SELECT TOP 1 * FROM [{0}] ORDER BY NUM_DOC", CLS_Conf_Bloq.HeaderTableOf(book)), registry.ConnectionString)
            If docs.Rows.Count = 0 Then Return result
            For Each p As Reflection.PropertyInfo In GetType(T).GetProperties()
                Dim f As Reflection.FieldInfo = GetType(T).GetField("Field_" & p.Name)
                Dim column As String = If(f Is Nothing, p.Name, CStr(f.GetRawConstantValue()))
                If p.CanWrite AndAlso docs.Columns.Contains(column) AndAlso Not IsDBNull(docs.Rows(0)(column)) Then
                    p.SetValue(result, Convert.ChangeType(docs.Rows(0)(column), p.PropertyType), Nothing)
                End If
            Next
            Return result
        End Function
    End Module
End Namespace
