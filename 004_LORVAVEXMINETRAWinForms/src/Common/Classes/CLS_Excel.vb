Imports DevExpress.XtraGrid.GridControl
Imports System.IO
Imports DevExpress.XtraPrinting


Namespace Common.Classes
    ''' <summary>
    ''' Shared helpers that write DevExpress grids, pivot grids, tree lists and WinForms
    ''' DataGridViews to Excel files. The ExportAndOpen overloads ask for the file name first and
    ''' return Nothing when the user cancels.
    ''' </summary>
    Public Class CLS_Excel


        ''' <summary>
        ''' Este es el metodo principal que exporta un grid a un archivo Excel
        ''' Es el unico metodo publico y hay que llamarlo externamente.
        ''' Exporta el GridControl a excel usando las propiedes porefinidas del gridview y su propio estilo
        ''' </summary>
        ''' <param name="GridControl"></param>
        ''' <param name="FileName"></param>
        ''' <remarks></remarks>
        Public Overloads Shared Sub ExportDx2ExcelFile(ByVal GridControl As DevExpress.XtraGrid.GridControl, _
                                               ByVal FileName As String)

            ' GridControl.DataSource must be set, because its type is read before anything is
            ' exported and GetType on Nothing throws.
            Dim Dv As DevExpress.XtraGrid.Views.Grid.GridView
            Dim i As Integer
            Dim rowCount As Int32 = 0
            Dim exportOptions As XlsxExportOptionsEx
            Dim colCount As Integer = 0
            'Primero verificamos que los parametros de entrada son correctos 
            If GridControl Is Nothing Then
                Throw New Exception("No hay ningún GridControl para exportar.")
            End If
            If String.IsNullOrEmpty(FileName) Then
                Throw New Exception("No se ha indicado el fichero que ha de generarse.")
            End If
            ' miramos si se trata de una dataView
            If GridControl.DataSource.GetType() Is GetType(DataView) Then
                ' The type check is an exact match, so subclasses fall through to the view's row
                ' count. For a DataView this counts every row of the underlying table, not only
                ' the rows its filter lets through. Only a DataTable sets colCount, so for other
                ' sources only the row limit can force xlsx.
                rowCount = CType(GridControl.DataSource, DataView).Table.Rows.Count
            ElseIf GridControl.DataSource.GetType() Is GetType(DataTable) Then
                rowCount = CType(GridControl.DataSource, DataTable).Rows.Count
                colCount = CType(GridControl.DataSource, DataTable).Columns.Count
            Else
                ' For any other source the count comes from the default view, and colCount stays
                ' 0.
                rowCount = GridControl.DefaultView.RowCount
            End If


            'Creamos un GridView auxiliar
            Dv = New DevExpress.XtraGrid.Views.Grid.GridView
            ' From here on the settings are made on the control's live default view, which must be
            ' a GridView. Apart from ColumnAutoWidth, they stay on the on-screen grid after the
            ' export.
            Dv = GridControl.DefaultView

            'Ponemos las propiedades DevExpress.XtraGrid.Views.Grid.GridView a utilizar para la exportación a Excel
            Dv.OptionsPrint.PrintFooter = False
            Dv.OptionsPrint.UsePrintStyles = False
            Dv.OptionsPrint.ExpandAllDetails = True
            Dv.OptionsPrint.ExpandAllGroups = True
            Dv.OptionsPrint.PrintDetails = True
            Dv.OptionsPrint.AutoWidth = False
            Dv.OptionsBehavior.AutoPopulateColumns = True
            Dv.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.Flat

            'Definimos las opciones de impresión del archivo de Excel
            Dim options As New XlsExportOptions
            options.FitToPrintedPageWidth = True
            ' This later assignment is the one in effect when the export runs.
            Dv.OptionsPrint.UsePrintStyles = True
            ' Auto width is turned off so the explicit widths below are kept. It is set back at
            ' the end only when the export returns normally.
            Dv.OptionsView.ColumnAutoWidth = False
            For i = 0 To Dv.Columns.Count - 1
                ' Adds 70 to each best width, for example 120 becomes 190. The widths also remain
                ' on screen.
                Dv.Columns(i).Width = Dv.Columns(i).GetBestWidth + 70
            Next
            ' The 65000 rows and 255 columns stay under the .xls limits of 65,536 rows and 256
            ' columns. Above either limit the content is xlsx whatever extension FileName has. The
            ' ".xlsx" test ignores case and looks at the end of the file name.
            If rowCount > 65000 OrElse colCount > 255 OrElse FileName.EndsWith(".xlsx", StringComparison.OrdinalIgnoreCase) Then
                'Exportando a .xlsx
                exportOptions = New XlsxExportOptionsEx
                ' The xlsx path exports through the GridControl, while the xls path below exports
                ' through Dv with the options built above.
                exportOptions.ExportType = DevExpress.Export.ExportType.WYSIWYG
                ' Cells are written as their displayed text rather than as typed values.
                exportOptions.TextExportMode = TextExportMode.Text

                ' Export the GridControl.
                GridControl.ExportToXlsx(FileName, exportOptions)
            Else
                ' "Generamos el Excel"
                Dv.ExportToXls(FileName, options)
            End If

            ' Restablecemos las propiedades
            Dv.OptionsView.ColumnAutoWidth = True

        End Sub

        ''' <summary>
        ''' Abre el dialogo que permite al usuario elegir un archivo Excel y poner el nombre que mas le convenga y
        ''' devuelve el path y el nombre del archivo seleccionado
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function AskForExcelFileNameToSave() As String
            ' The name is read back without checking the dialog result. Cancel leaves it empty,
            ' and callers take that as "no file".
            Dim SaveFileDialog1 As New System.Windows.Forms.SaveFileDialog()

            Dim dlgResult As DialogResult

            With SaveFileDialog1
                .DefaultExt = ".xls"
                ' A single filter entry accepts both formats, and .xls is added when the user
                ' types no extension.
                .Filter = "Excel files|*.xls;*.xlsx"
                .RestoreDirectory = True
                .Title = "Donde desea guardar el fichero?"
            End With

            dlgResult = SaveFileDialog1.ShowDialog
            Return SaveFileDialog1.FileName

        End Function
        ''' <summary>
        ''' Offers only .xlsx. It is used when the data exceeds the .xls limits.
        ''' </summary>
        Public Shared Function AskForExcelFileNameToSave2() As String
            Dim SaveFileDialog1 As New System.Windows.Forms.SaveFileDialog()

            Dim dlgResult As DialogResult

            With SaveFileDialog1
                .DefaultExt = ".xlsx"
                .Filter = "Excel files|*.xlsx"
                .RestoreDirectory = True
                .Title = "Donde desea guardar el fichero?"
            End With

            dlgResult = SaveFileDialog1.ShowDialog
            Return SaveFileDialog1.FileName

        End Function


        ''' <summary>
        ''' Exporta un DevExpress.XtraGrid.GridControl a Excel, Abre el excel, y devuelve el nombre del fichero generado
        ''' </summary>
        ''' <param name="GridControl"></param>
        ''' <returns>Devuelve el nombre del fichero generado 
        ''' Nothing si no se generó el fichero</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ExportAndOpenExcelFile(ByVal GridControl As DevExpress.XtraGrid.GridControl) As String


            ' Stays Nothing unless a file name was chosen and the export ran.
            Dim ExcelFile As String = Nothing
            Dim ExcelFileToOpen As String = String.Empty


            Dim rowCount As Int32 = 0
            Dim colCount As Integer = 0

            If GridControl.DataSource.GetType() Is GetType(DataView) Then
                rowCount = CType(GridControl.DataSource, DataView).Table.Rows.Count
            ElseIf GridControl.DataSource.GetType() Is GetType(DataTable) Then
                rowCount = CType(GridControl.DataSource, DataTable).Rows.Count
                colCount = CType(GridControl.DataSource, DataTable).Columns.Count
            Else
                rowCount = GridControl.DefaultView.RowCount
            End If

            ' Keep these thresholds in step with ExportDx2ExcelFile. That method counts again and
            ' chooses the format again, so for small data the extension picked here decides
            ' between xls and xlsx.
            If rowCount > 65000 OrElse colCount > 255 Then
                ExcelFileToOpen = AskForExcelFileNameToSave2()
            Else


                'Pedimos el nombre del fichero excel que el usuario quiere crear
                ExcelFileToOpen = AskForExcelFileNameToSave()
            End If

            'Si se ha filtrado un nombre de fichero 
            If Not String.IsNullOrEmpty(ExcelFileToOpen) Then
                ' An exception here propagates, and the file is not opened.
                ExportDx2ExcelFile(GridControl, ExcelFileToOpen)

                'Abrimos el fichero que acabamos de generar
                EVRERA.BusinessLayer.CLS_Excel.OpenExcelFile(ExcelFileToOpen)
                ExcelFile = ExcelFileToOpen

            End If

            Return ExcelFile

        End Function

        ''' <summary>
        ''' Exporta un DevExpress.XtraGrid.GridControl a Excel, Abre el excel, y devuelve el nombre del fichero generado
        ''' </summary>
        ''' <param name="GridControl"></param>
        ''' <param name="DataView"></param>
        ''' <param name="DetailDataView"></param>
        ''' <returns>Devuelve el nombre del fichero generado 
        ''' Nothing si no se generó el fichero</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ExportAndOpenExcelFile(ByVal GridControl As DevExpress.XtraGrid.GridControl, _
                                                                ByVal DataView As DevExpress.XtraGrid.Views.Grid.GridView, _
                                                                ByVal DetailDataView As DevExpress.XtraGrid.Views.Grid.GridView _
                                                                ) As String


            Dim ExcelFile As String = Nothing
            Dim ExcelFileToOpen As String = String.Empty

            Dim rowCount As Int32 = 0
            Dim colCount As Integer = 0
            ' This overload has no Else branch, so other sources keep a row count of 0 and are
            ' offered both formats.
            If GridControl.DataSource.GetType() Is GetType(DataView) Then
                rowCount = CType(GridControl.DataSource, DataView).Table.Rows.Count
            ElseIf GridControl.DataSource.GetType() Is GetType(DataTable) Then
                rowCount = CType(GridControl.DataSource, DataTable).Rows.Count
                colCount = CType(GridControl.DataSource, DataTable).Columns.Count
            End If

            If rowCount > 65000 OrElse colCount > 255 Then
                ExcelFileToOpen = AskForExcelFileNameToSave2()
            Else


                'Pedimos el nombre del fichero excel que el usuario quiere crear
                ExcelFileToOpen = AskForExcelFileNameToSave()
            End If

            'Si se ha filtrado un nombre de fichero 
            If Not String.IsNullOrEmpty(ExcelFileToOpen) Then

                ' Exportamos el grid a excel
                EVRERA.BusinessLayer.CLS_Excel.ExportToExcel(ExcelFileToOpen, DataView, DetailDataView, GridControl, False)

                ' Unlike the other overloads, this one does not call OpenExcelFile itself. The
                ' name is returned once ExportToExcel returns.
                ExcelFile = ExcelFileToOpen
            End If

            Return ExcelFile

        End Function

#Region "Exportación de controles pivot"


        ''' <summary>
        ''' Este es el metodo principal que exporta un GridControl a un archivo Excel, EL grid HA DE SER UNA PIVOT
        ''' Es un metodo publico Sobrecargado y hay que llamarlo externamente.
        ''' Exporta el GridControl a excel usando las propiedades porefinidas del gridview y su propio estilo
        ''' </summary>
        ''' <param name="GridControl"></param>
        ''' <param name="FileName"></param>
        ''' <remarks></remarks>
        Public Overloads Shared Sub ExportDx2ExcelFile(ByVal GridControl As DevExpress.XtraPivotGrid.PivotGridControl, _
                                           ByVal FileName As String)

            'Primero verificamos que los parametros de entrada son correctos 
            If GridControl Is Nothing Then
                Throw New Exception("No hay ningún GridControl para exportar.")
            End If
            If String.IsNullOrEmpty(FileName) Then
                Throw New Exception("No se ha indicado el fichero que ha de generarse.")
            End If

            'Definimos las opciones de exportación a excel
            Dim exportOptions As New XlsExportOptionsEx()
            ' Always writes the xls format, whatever extension FileName has.
            exportOptions.ExportType = DevExpress.Export.ExportType.WYSIWYG

            'Exportamos
            GridControl.ExportToXls(FileName, exportOptions)

        End Sub

        ''' <summary>
        ''' Writes xlsx with the library's default options.
        ''' </summary>
        Public Overloads Shared Sub ExportDx2XslxFile(ByVal GridControl As DevExpress.XtraPivotGrid.PivotGridControl, _
                                   ByVal FileName As String)

            'Primero verificamos que los parametros de entrada son correctos 
            If GridControl Is Nothing Then
                Throw New Exception("No hay ningún GridControl para exportar.")
            End If
            If String.IsNullOrEmpty(FileName) Then
                Throw New Exception("No se ha indicado el fichero que ha de generarse.")
            End If


            GridControl.ExportToXlsx(FileName)

        End Sub

        ''' <summary>
        ''' Exporta un DevExpress.XtraPivotGrid.PivotGridControl a Excel, 
        ''' Abre el excel, y devuelve el nombre del fichero generado
        ''' </summary>
        ''' <param name="GridControl"></param>
        ''' <returns>Devuelve el nombre del fichero generado 
        ''' Nothing si no se generó el fichero</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ExportAndOpenExcelFile(ByVal GridControl As DevExpress.XtraPivotGrid.PivotGridControl) As String

            ' Pivot grids get no size check, so the user's chosen extension alone picks the
            ' format.
            Dim ExcelFile As String = Nothing
            Dim ExcelFileToOpen As String = String.Empty
            'Pedimos el nombre del fichero excel que el usuario quiere crear
            ExcelFileToOpen = AskForExcelFileNameToSave()
            'Si se ha filtrado un nombre de fichero 

            If Not String.IsNullOrEmpty(ExcelFileToOpen) Then
                ' Needs at least two fields, since index 1 is the second one. The width is fitted
                ' before the export so the file gets it.
                GridControl.Fields(1).BestFit()


                ' InStr returns a 1-based position and 0 when ".xlsx" is absent anywhere in the
                ' path.
                If InStr(ExcelFileToOpen, ".xlsx") > 0 Then
                    ExportDx2XslxFile(GridControl, ExcelFileToOpen)
                Else
                    'Exportamos el control a excel
                    ExportDx2ExcelFile(GridControl, ExcelFileToOpen)
                End If

                'Abrimos el fichero que acabamos de generar
                EVRERA.BusinessLayer.CLS_Excel.OpenExcelFile(ExcelFileToOpen)
                ' After the export the on-screen field goes back to a fixed width of 140.
                GridControl.Fields(1).Width = 140
                ExcelFile = ExcelFileToOpen

            End If

            Return ExcelFile

        End Function

#End Region

#Region "Exportación de controles TreeView"
        ''' <summary>
        ''' Este es el método principal que exporta un TreeList a un archivo Excel
        ''' Es un método público Sobrecargado y hay que llamarlo externamente.
        ''' </summary>
        ''' <param name="TreeList"></param>
        ''' <param name="FileName"></param>
        Public Overloads Shared Sub ExportDx2ExcelFile(ByVal TreeList As DevExpress.XtraTreeList.TreeList, _
                                                         ByVal FileName As String)

            'Primero verificamos que los parametros de entrada son correctos 
            If TreeList Is Nothing Then
                Throw New Exception("No hay ningún GridControl para exportar.")
            End If
            If String.IsNullOrEmpty(FileName) Then
                Throw New Exception("No se ha indicado el fichero que ha de generarse.")
            End If

            ' Writes the xlsx format when the chosen name ends in .xlsx, otherwise xls.
            If FileName.EndsWith(".xlsx", StringComparison.OrdinalIgnoreCase) Then
                TreeList.ExportToXlsx(FileName)
            Else
                TreeList.ExportToXls(FileName)
            End If
        End Sub


        ''' <summary>
        ''' Exporta un DevExpress.XtraTreeList.TreeList a Excel, Abre el excel, y devuelve el nombre del fichero generado
        ''' </summary>
        ''' <param name="TreeList"></param>
        ''' <returns>Devuelve el nombre del fichero generado 
        ''' Nothing si no se generó el fichero</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ExportAndOpenExcelFile(ByVal TreeList As DevExpress.XtraTreeList.TreeList) As String

            Dim ExcelFile As String = Nothing
            Dim ExcelFileToOpen As String = String.Empty
            'Pedimos el nombre del fichero excel que el usuario quiere crear
            ExcelFileToOpen = AskForExcelFileNameToSave()
            'Si se ha filtrado un nombre de fichero 
            If Not String.IsNullOrEmpty(ExcelFileToOpen) Then
                'Exportamos el control a excel
                ExportDx2ExcelFile(TreeList, ExcelFileToOpen)
                'Abrimos el fichero que acabamos de generar
                EVRERA.BusinessLayer.CLS_Excel.OpenExcelFile(ExcelFileToOpen)
                ExcelFile = ExcelFileToOpen
            End If
            Return ExcelFile

        End Function

#End Region

#Region "Exportación de controles DataGridView"


        ''' <summary>
        ''' Exporta un System.Windows.Forms.DataGridView a un fichero Excel
        ''' </summary>
        ''' <param name="dgvData"></param>
        ''' <param name="Filename"></param>
        ''' <remarks></remarks>
        Public Shared Function Export2ExcelFile(ByVal dgvData As System.Windows.Forms.DataGridView, _
                                        ByVal Filename As String) As Integer
            Try

                Dim oDt As DataTable
                ' A missing grid or file name raises the exception below. The Catch logs it and
                ' throws it again.
                If Not dgvData Is Nothing AndAlso Not String.IsNullOrEmpty(Filename) Then
                    oDt = New DataTable
                    If dgvData.DataSource IsNot Nothing Then
                        ' Exact type match. For a bound DataTable only visible columns are kept,
                        ' and each keeps its source column's type.
                        If GetType(DataTable).Equals(dgvData.DataSource.GetType) Then
                            For Each oColumn As DataGridViewColumn In dgvData.Columns
                                If oColumn.Visible Then
                                    ' A DataPropertyName that is missing from the table gives an
                                    ' untyped String column. A blank name is auto-named, for
                                    ' example "Column1". Two visible columns with the same name
                                    ' make Add throw.
                                    If ((Not oColumn.DataPropertyName Is Nothing) AndAlso ((oColumn.DataPropertyName.Trim() <> String.Empty))) AndAlso _
                                                                CType(dgvData.DataSource, DataTable).Columns.Contains(oColumn.DataPropertyName) Then
                                        oDt.Columns.Add(oColumn.DataPropertyName, CType(dgvData.DataSource, DataTable).Columns.Item(oColumn.DataPropertyName).DataType)
                                    Else
                                        oDt.Columns.Add(oColumn.DataPropertyName)
                                    End If
                                End If
                            Next
                            For Each oRow As DataGridViewRow In dgvData.Rows
                                If oRow.Visible Then
                                    If (Not IsNothing(oRow.DataBoundItem)) Then
                                        ' Rows without a bound item, such as the new-row
                                        ' placeholder, are skipped. ImportRow copies the source
                                        ' row into the narrower column set.
                                        oDt.ImportRow(CType(oRow.DataBoundItem, DataRowView).Row)
                                    End If
                                End If
                            Next
                            ' Jumps past the generic cell-copy path to the save step.
                            GoTo FromFor
                        End If
                    End If
                    ' For other or missing sources, only visible columns with a non-blank
                    ' DataPropertyName are exported, all as untyped columns.
                    For Each oColumn As DataGridViewColumn In dgvData.Columns
                        If (Not oColumn.DataPropertyName Is Nothing) AndAlso ((oColumn.DataPropertyName.Trim() <> String.Empty)) AndAlso oColumn.Visible Then oDt.Columns.Add(oColumn.DataPropertyName)
                    Next
                    For Each oRow As DataGridViewRow In dgvData.Rows
                        If oRow.Visible Then
                            Dim oNewRow As DataRow
                            oNewRow = oDt.NewRow
                            For Each oColumn As DataColumn In oDt.Columns
                                Try
                                    ' The cell is taken from the visible grid column whose
                                    ' DataPropertyName matches. Any lookup or conversion failure is
                                    ' swallowed, and that cell stays DBNull.
                                    For Each oGridColumn As DataGridViewColumn In dgvData.Columns
                                        If oGridColumn.Visible AndAlso oGridColumn.DataPropertyName = oColumn.ColumnName Then oNewRow.Item(oColumn.ColumnName) = oRow.Cells(oGridColumn.Index).Value
                                    Next
                                Catch
                                End Try
                            Next
                            ' The row is added even when every cell failed.
                            oDt.Rows.Add(oNewRow)
                        End If
                    Next
FromFor:
                    If Not oDt Is Nothing Then
                        EVRERA.BusinessLayer.CLS_Excel.Save2ExcelFile(oDt, Filename, True)
                    End If
                Else
                    Throw New Exception("No hay ningún Grid para exportar.")
                End If
            Catch exGetEace As Exception
                ' The error is written to the console and then thrown again. Throwing the caught
                ' variable resets its stack trace to this point.
                Console.WriteLine(String.Format("Error al exportar el Grid a Excel. Error: {0}", exGetEace.Message))
                Throw exGetEace
            End Try
        End Function


        ''' <summary>
        ''' DataGridViews get no size check, and the user's chosen name is passed on as it is.
        ''' </summary>
        Public Overloads Shared Function ExportAndOpenExcelFile(ByVal dgvData As System.Windows.Forms.DataGridView) As String


            Dim ExcelFile As String = Nothing
            Dim ExcelFileToOpen As String = String.Empty


            'Pedimos el nombre del fichero excel que el usuario quiere crear
            ExcelFileToOpen = AskForExcelFileNameToSave()

            'Si se ha filtrado un nombre de fichero 
            If Not String.IsNullOrEmpty(ExcelFileToOpen) Then
                Export2ExcelFile(dgvData, ExcelFileToOpen)

                'Abrimos el fichero que acabamos de generar
                EVRERA.BusinessLayer.CLS_Excel.OpenExcelFile(ExcelFileToOpen)
                ExcelFile = ExcelFileToOpen

            End If

            Return ExcelFile

        End Function
#End Region

    End Class
End Namespace
