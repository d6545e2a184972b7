' Stand-in for DevExpress.XtraTreeList.TreeList (the DevExpress WinForms suite is not served here):
' a tree view whose nodes export to a spreadsheet, one row per node, indented by level.
Namespace DevExpress.XtraTreeList
    Public Class TreeList
        Inherits TreeView

        Private Sub Collect(ByVal nodes As TreeNodeCollection, ByVal level As Integer, ByVal rows As List(Of Object()))
            For Each n As TreeNode In nodes
                rows.Add(New Object() {New String(" "c, level * 4) & n.Text})
                Collect(n.Nodes, level + 1, rows)
            Next
        End Sub

        Public Sub ExportToXls(ByVal filePath As String)
            Dim rows As New List(Of Object())
            Collect(Nodes, 0, rows)
            DevExpress.XtraPrinting.ExcelWriter.WriteXls(filePath, New List(Of String) From {Name}, rows, Nothing)
        End Sub

        Public Sub ExportToXlsx(ByVal filePath As String)
            Dim rows As New List(Of Object())
            Collect(Nodes, 0, rows)
            DevExpress.XtraPrinting.ExcelWriter.WriteXlsx(filePath, New List(Of String) From {Name}, rows, Nothing)
        End Sub
    End Class
End Namespace
