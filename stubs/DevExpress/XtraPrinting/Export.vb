' Stand-in for DevExpress.XtraPrinting export options (the DevExpress WinForms suite is not served
' here), and the writer the stand-in grids use to export their rows to Excel files.
Imports System.IO
Imports System.IO.Compression
Imports System.Security

Namespace DevExpress.XtraPrinting
    ''' <summary>
    ''' The option classes here only carry settings, and the grids' exports hand their rows to
    ''' ExcelWriter. ExcelWriter writes the captions row first and then each data row, either as a
    ''' zipped .xlsx package or as a single Excel XML file. It reads only TextExportMode and
    ''' SheetName, so FitToPrintedPageWidth, ShowGridLines and ExportType change nothing here,
    ''' unlike in the suite's exporters. With TextExportMode.Text, every cell is written as a
    ''' string, numbers included.
    ''' </summary>
    Public Enum TextExportMode
        Value
        Text
    End Enum

    Public Class ExportOptionsBase
        Public Property TextExportMode As TextExportMode = TextExportMode.Value
        Public Property SheetName As String = "Sheet"
    End Class

    Public Class XlsExportOptions
        Inherits ExportOptionsBase

        Public Sub New()
        End Sub

        Public Sub New(ByVal textExportMode As TextExportMode)
            Me.TextExportMode = textExportMode
        End Sub

        Public Property FitToPrintedPageWidth As Boolean
        Public Property ShowGridLines As Boolean = True
    End Class

    Public Class XlsExportOptionsEx
        Inherits XlsExportOptions

        Public Property ExportType As DevExpress.Export.ExportType = DevExpress.Export.ExportType.Default
    End Class

    Public Class XlsxExportOptions
        Inherits XlsExportOptions
    End Class

    Public Class XlsxExportOptionsEx
        Inherits XlsxExportOptions

        Public Property ExportType As DevExpress.Export.ExportType = DevExpress.Export.ExportType.Default
    End Class

    ''' <summary>Writes a table of captions and rows as an .xlsx workbook or as an Excel XML
    ''' spreadsheet (the .xls exports).</summary>
    Public NotInheritable Class ExcelWriter
        Private Sub New()
        End Sub

        Private Shared Function Esc(ByVal value As Object) As String
            Return SecurityElement.Escape(If(value Is Nothing OrElse IsDBNull(value), "", value.ToString()))
        End Function

        ''' <summary>
        ''' Only the listed numeric types become number cells. Dates, Booleans and every other type
        ''' become text cells, so a DateTime is exported as its ToString text, whereas the suite
        ''' writes a date cell.
        ''' </summary>
        Private Shared Function IsNumber(ByVal value As Object) As Boolean
            Return TypeOf value Is Integer OrElse TypeOf value Is Long OrElse TypeOf value Is Short OrElse TypeOf value Is Decimal OrElse
                   TypeOf value Is Double OrElse TypeOf value Is Single OrElse TypeOf value Is Byte
        End Function

        Private Shared Function Num(ByVal value As Object) As String
            Return Convert.ToDouble(value).ToString(Globalization.CultureInfo.InvariantCulture)
        End Function

        Public Shared Sub WriteXlsx(ByVal path As String, ByVal captions As IList(Of String), ByVal rows As IEnumerable(Of Object()),
                                    ByVal options As ExportOptionsBase)
            Dim asText = options IsNot Nothing AndAlso options.TextExportMode = TextExportMode.Text
            Dim sheet As New Text.StringBuilder()
            sheet.Append("<?xml version=""1.0"" encoding=""UTF-8"" standalone=""yes""?><worksheet xmlns=""http://schemas.openxmlformats.org/spreadsheetml/2006/main""><sheetData>")
            Dim r = 1
            Dim writeRow = Sub(values As IList(Of Object))
                               sheet.Append("<row r=""").Append(r).Append(""">")
                               For Each v In values
                                   If Not asText AndAlso IsNumber(v) Then
                                       sheet.Append("<c><v>").Append(Num(v)).Append("</v></c>")
                                   Else
                                       sheet.Append("<c t=""inlineStr""><is><t>").Append(Esc(v)).Append("</t></is></c>")
                                   End If
                               Next
                               sheet.Append("</row>")
                               r += 1
                           End Sub
            writeRow(captions.Cast(Of Object)().ToList())
            For Each row In rows
                writeRow(row)
            Next
            sheet.Append("</sheetData></worksheet>")
            If File.Exists(path) Then File.Delete(path)
            Using zip = ZipFile.Open(path, ZipArchiveMode.Create)
                Dim put = Sub(name As String, text As String)
                              Using w As New StreamWriter(zip.CreateEntry(name).Open(), New Text.UTF8Encoding(False))
                                  w.Write(text)
                              End Using
                          End Sub
                put("[Content_Types].xml", "<?xml version=""1.0"" encoding=""UTF-8""?><Types xmlns=""http://schemas.openxmlformats.org/package/2006/content-types""><Default Extension=""rels"" ContentType=""application/vnd.openxmlformats-package.relationships+xml""/><Default Extension=""xml"" ContentType=""application/xml""/><Override PartName=""/xl/workbook.xml"" ContentType=""application/vnd.openxmlformats-officedocument.spreadsheetml.sheet.main+xml""/><Override PartName=""/xl/worksheets/sheet1.xml"" ContentType=""application/vnd.openxmlformats-officedocument.spreadsheetml.worksheet+xml""/></Types>")
                put("_rels/.rels", "<?xml version=""1.0"" encoding=""UTF-8""?><Relationships xmlns=""http://schemas.openxmlformats.org/package/2006/relationships""><Relationship Id=""rId1"" Type=""http://schemas.openxmlformats.org/officeDocument/2006/relationships/officeDocument"" Target=""xl/workbook.xml""/></Relationships>")
                put("xl/workbook.xml", "<?xml version=""1.0"" encoding=""UTF-8""?><workbook xmlns=""http://schemas.openxmlformats.org/spreadsheetml/2006/main"" xmlns:r=""http://schemas.openxmlformats.org/officeDocument/2006/relationships""><sheets><sheet name=""" & Esc(If(options Is Nothing, "Sheet", options.SheetName)) & """ sheetId=""1"" r:id=""rId1""/></sheets></workbook>")
                put("xl/_rels/workbook.xml.rels", "<?xml version=""1.0"" encoding=""UTF-8""?><Relationships xmlns=""http://schemas.openxmlformats.org/package/2006/relationships""><Relationship Id=""rId1"" Type=""http://schemas.openxmlformats.org/officeDocument/2006/relationships/worksheet"" Target=""worksheets/sheet1.xml""/></Relationships>")
                put("xl/worksheets/sheet1.xml", sheet.ToString())
            End Using
        End Sub

        Public Shared Sub WriteXls(ByVal path As String, ByVal captions As IList(Of String), ByVal rows As IEnumerable(Of Object()),
                                   ByVal options As ExportOptionsBase)
            Dim asText = options IsNot Nothing AndAlso options.TextExportMode = TextExportMode.Text
            Using w As New StreamWriter(path, False, New Text.UTF8Encoding(False))
                w.Write("<?xml version=""1.0""?><?mso-application progid=""Excel.Sheet""?><Workbook xmlns=""urn:schemas-microsoft-com:office:spreadsheet"" xmlns:ss=""urn:schemas-microsoft-com:office:spreadsheet""><Worksheet ss:Name=""")
                w.Write(Esc(If(options Is Nothing, "Sheet", options.SheetName)))
                w.Write("""><Table>")
                Dim writeRow = Sub(values As IList(Of Object))
                                   w.Write("<Row>")
                                   For Each v In values
                                       If Not asText AndAlso IsNumber(v) Then
                                           w.Write("<Cell><Data ss:Type=""Number"">" & Num(v) & "</Data></Cell>")
                                       Else
                                           w.Write("<Cell><Data ss:Type=""String"">" & Esc(v) & "</Data></Cell>")
                                       End If
                                   Next
                                   w.Write("</Row>")
                               End Sub
                writeRow(captions.Cast(Of Object)().ToList())
                For Each row In rows
                    writeRow(row)
                Next
                w.Write("</Table></Worksheet></Workbook>")
            End Using
        End Sub
    End Class
End Namespace
