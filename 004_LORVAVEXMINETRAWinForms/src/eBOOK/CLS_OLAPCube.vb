Imports LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects.InternalBooks
Imports LORVAVEX.MINETRA.CoreFoundation.eBOOK.DataLayer.InternalBooks

Namespace eBOOK
    ''' <summary>
    ''' Shows an OLAP cube (book OLAPCube) as a menu element: the data of its source report, asked
    ''' for the report's questions, in a grid whose columns take the captions and widths of the
    ''' cube's field layout.
    ''' </summary>
    Public Class CLS_OLAPCube

        ''' <summary>The window the cube opens in as an MDI child; without one it opens as a dialog.</summary>
        Public Property MdiParent As Form
        Public Property OlapCubeId As Integer

        ''' <summary>Shows cube OlapCubeId; nothing when the cube or its report is not stored or the questions are cancelled.</summary>
        Public Sub PerformOlapCube()
            Dim cube As CLS_OLAPCubeInfo = New CLS_OLAPCubeDAL().GetEntityObject(OlapCubeId)
            If cube Is Nothing Then Return
            Dim bal As New CLS_ReportBAL
            Dim report As CLS_ReportInfo = bal.GetReport(cube.ReportSourceId)
            If report Is Nothing Then Return
            Dim allAnswered As Boolean = True
            Dim answers As Hashtable = CLS_Report.LoadReportAnswers(MdiParent, bal.GetReportVariables(report.Id), New ArrayList, allAnswered)
            If answers Is Nothing Then Return

            Dim window As Form = CreateWindow("OLAPCubeForm", If(String.IsNullOrEmpty(cube.Description), cube.Name, cube.Description), CLS_Report.GetReportData(report, answers))
            Dim grid As DataGridView = CType(window.Controls("DataGrid"), DataGridView)
            Dim fields As List(Of CLS_OLAPCubeFieldsCfgInfo) = New CLS_OLAPCubeFieldsCfgDAL().GetByCube(cube.Id)
            AddHandler grid.DataBindingComplete, Sub()
                                                     For Each field As CLS_OLAPCubeFieldsCfgInfo In fields
                                                         Dim column As DataGridViewColumn = grid.Columns(field.FieldName)
                                                         If column Is Nothing Then Continue For
                                                         If Not String.IsNullOrEmpty(field.Caption) Then column.HeaderText = field.Caption
                                                         column.AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                                                         column.Width = field.Width
                                                         If Not String.IsNullOrEmpty(field.formatString) Then column.DefaultCellStyle.Format = field.formatString
                                                     Next
                                                 End Sub
            ShowWindow(window, MdiParent)
        End Sub

    End Class
End Namespace
