Imports System.Data.SqlClient
Imports LORVAVEX.EVRERA.DataAccess
Imports LORVAVEX.EVRERA.GLOBAL
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects

Namespace eBOOK
    ''' <summary>
    ''' The window the menu elements show their data in (a subset, a report, a cube, a schedule):
    ''' a plain read-only grid of the rows under the element's title. As an MDI child it opens
    ''' beside the others; otherwise it opens as a dialog.
    ''' </summary>
    Friend Module CLS_ElementWindow

        Friend Function CreateWindow(ByVal Name As String, ByVal Title As String, ByVal Data As DataTable) As Form
            Dim window As New Form With {.Name = Name, .Text = Title, .Size = New Size(720, 480), .StartPosition = FormStartPosition.CenterParent}
            Dim grid As New DataGridView With {.Name = "DataGrid", .Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False,
                                               .AllowUserToDeleteRows = False, .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells,
                                               .DataSource = Data}
            window.Controls.Add(grid)
            Return window
        End Function

        Friend Sub ShowWindow(ByVal Window As Form, ByVal MdiParent As Form)
            If MdiParent IsNot Nothing AndAlso MdiParent.IsMdiContainer Then
                Window.MdiParent = MdiParent
                Window.Show()
            Else
                Using Window
                    Window.ShowDialog()
                End Using
            End If
        End Sub

        ''' <summary>The columns of a book's header table.</summary>
        Friend Function HeaderColumns(ByVal Book As CLS_BookInfo) As List(Of String)
            Return SqlHelper.ExecuteDatatable(String.Format("SELECT * FROM [{0}] WHERE 1 = 0", CLS_Conf_Bloq.HeaderTableOf(Book)), CONFIG.SystemConnectionString).Columns.Cast(Of DataColumn)().Select(Function(c) c.ColumnName).ToList()
        End Function

        ''' <summary>The header rows of a book whose fields hold the given values (fields the header lacks are left out).</summary>
        Friend Function BookDocuments(ByVal Book As CLS_BookInfo, ByVal Values As IEnumerable(Of KeyValuePair(Of String, Object))) As DataTable
            Dim columns As List(Of String) = HeaderColumns(Book)
            Dim where As New List(Of String)
            Dim parameters As New List(Of SqlParameter)
            For Each value As KeyValuePair(Of String, Object) In Values
                Dim column As String = columns.FirstOrDefault(Function(c) String.Equals(c, value.Key, StringComparison.OrdinalIgnoreCase))
                If column Is Nothing Then Continue For
                where.Add(String.Format("[{0}] = @p{1}", column, parameters.Count))
                parameters.Add(New SqlParameter("@p" & parameters.Count, If(value.Value, DBNull.Value)))
            Next
            Dim sql As String = String.Format("SELECT * FROM [{0}]{1} ORDER BY NUM_DOC", CLS_Conf_Bloq.HeaderTableOf(Book), If(where.Count = 0, String.Empty, " WHERE " & String.Join(" AND ", where)))
            Return SqlHelper.ExecuteDatatable(sql, CONFIG.SystemConnectionString, parameters.ToArray())
        End Function

    End Module
End Namespace
