Imports System.IO
Imports NPOI.HSSF.UserModel
Imports NPOI.SS.UserModel
Imports NPOI.XSSF.UserModel

Namespace BusinessLayer
    ''' <summary>
    ''' Writes tables and grid views to Excel workbooks (.xlsx when the name ends so, else the .xls
    ''' format) and opens a workbook with the program the system associates with it.
    ''' </summary>
    Public Class CLS_Excel

        ''' <summary>Opens FileName with the program associated with its extension.</summary>
        Public Shared Sub OpenExcelFile(ByVal FileName As String)
            Process.Start(New ProcessStartInfo(FileName) With {.UseShellExecute = True})
        End Sub

        ''' <summary>
        ''' Writes the rows of Table to FileName, one row a line, with the column names as the first
        ''' line when ColumnHeaders is True.
        ''' </summary>
        Public Shared Sub Save2ExcelFile(ByVal Table As DataTable, ByVal FileName As String, ByVal ColumnHeaders As Boolean)
            Dim captions As List(Of String) = Table.Columns.Cast(Of DataColumn)().Select(Function(c) c.ColumnName).ToList()
            Dim rows As IEnumerable(Of Object()) = Table.Rows.Cast(Of DataRow)().Where(Function(r) r.RowState <> DataRowState.Deleted).Select(Function(r) r.ItemArray)
            Dim book As IWorkbook = NewWorkbook(FileName)
            WriteSheet(book, If(String.IsNullOrEmpty(Table.TableName), "Hoja1", Table.TableName), If(ColumnHeaders, captions, Nothing), rows)
            SaveWorkbook(book, FileName)
        End Sub

        ''' <summary>
        ''' Writes the visible columns and rows of DataView (the grid's main view) to the first sheet
        ''' of FileName and, when DetailDataView is given, those of the detail view to a second sheet;
        ''' opens the file afterwards when OpenFile is True.
        ''' </summary>
        Public Shared Sub ExportToExcel(ByVal FileName As String, ByVal DataView As DevExpress.XtraGrid.Views.Grid.GridView,
                                        ByVal DetailDataView As DevExpress.XtraGrid.Views.Grid.GridView,
                                        ByVal GridControl As DevExpress.XtraGrid.GridControl, ByVal OpenFile As Boolean)
            Dim master As DevExpress.XtraGrid.Views.Grid.GridView = DataView
            If master Is Nothing AndAlso GridControl IsNot Nothing Then master = TryCast(GridControl.DefaultView, DevExpress.XtraGrid.Views.Grid.GridView)
            If master Is Nothing Then Throw New ArgumentNullException(NameOf(DataView))
            Dim book As IWorkbook = NewWorkbook(FileName)
            WriteView(book, "Hoja1", master)
            If DetailDataView IsNot Nothing Then WriteView(book, "Hoja2", DetailDataView)
            SaveWorkbook(book, FileName)
            If OpenFile Then OpenExcelFile(FileName)
        End Sub

        Private Shared Sub WriteView(ByVal book As IWorkbook, ByVal SheetName As String, ByVal View As DevExpress.XtraGrid.Views.Grid.GridView)
            Dim columns = View.VisibleColumns.ToList()
            Dim rows As New List(Of Object())
            For handle As Integer = 0 To View.RowCount - 1
                Dim h As Integer = handle
                rows.Add(columns.Select(Function(c) View.GetRowCellValue(h, c)).ToArray())
            Next
            WriteSheet(book, SheetName, columns.Select(Function(c) c.GetCaption()).ToList(), rows)
        End Sub

        Private Shared Function NewWorkbook(ByVal FileName As String) As IWorkbook
            If FileName.EndsWith(".xlsx", StringComparison.OrdinalIgnoreCase) Then Return New XSSFWorkbook()
            Return New HSSFWorkbook()
        End Function

        Private Shared Sub WriteSheet(ByVal book As IWorkbook, ByVal SheetName As String, ByVal Captions As IList(Of String), ByVal Rows As IEnumerable(Of Object()))
            Dim sheet As ISheet = book.CreateSheet(SheetName)
            Dim r As Integer = 0
            If Captions IsNot Nothing Then
                Dim header As IRow = sheet.CreateRow(r)
                For c As Integer = 0 To Captions.Count - 1
                    header.CreateCell(c).SetCellValue(Captions(c))
                Next
                r += 1
            End If
            For Each values As Object() In Rows
                Dim row As IRow = sheet.CreateRow(r)
                For c As Integer = 0 To values.Length - 1
                    SetCell(row.CreateCell(c), values(c))
                Next
                r += 1
            Next
        End Sub

        Private Shared Sub SetCell(ByVal Cell As ICell, ByVal Value As Object)
            If Value Is Nothing OrElse TypeOf Value Is DBNull Then Return
            Select Case Type.GetTypeCode(Value.GetType())
                Case TypeCode.Byte, TypeCode.SByte, TypeCode.Int16, TypeCode.UInt16, TypeCode.Int32, TypeCode.UInt32,
                     TypeCode.Int64, TypeCode.UInt64, TypeCode.Single, TypeCode.Double, TypeCode.Decimal
                    Cell.SetCellValue(Convert.ToDouble(Value))
                Case TypeCode.Boolean
                    Cell.SetCellValue(CBool(Value))
                Case TypeCode.DateTime
                    Cell.SetCellValue(CDate(Value).ToString("yyyy-MM-dd HH:mm:ss"))
                Case Else
                    Cell.SetCellValue(Convert.ToString(Value))
            End Select
        End Sub

        Private Shared Sub SaveWorkbook(ByVal book As IWorkbook, ByVal FileName As String)
            Using stream As New FileStream(FileName, FileMode.Create, FileAccess.Write)
                book.Write(stream)
            End Using
        End Sub
    End Class
End Namespace
