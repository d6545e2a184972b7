Imports LORVAVEX.EVRERA.DataAccess
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects

Namespace eBOOK.Controls
    ''' <summary>
    ''' A report page: runs the report's stored procedure with the values given for its parameters
    ''' and shows the rows it returns in a grid. The parameters panel shows the values used.
    ''' </summary>
    Public Class CTRL_ReportViewer
        Inherits UserControl

        Public ReadOnly Property Report As CLS_ReportInfo
        ''' <summary>The answers given to the report's questions before it opens.</summary>
        Public ReadOnly Property Answers As ArrayList
        Public ReadOnly Property ParametersPanel As New FlowLayoutPanel() With {.Name = "ParametersPanel", .Dock = DockStyle.Top, .Height = 28}
        Public ReadOnly Property ResultGrid As New DataGridView() With {.Name = "ResultGrid", .Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False, .AllowUserToDeleteRows = False}

        Public Sub New(ByVal Report As CLS_ReportInfo, ByVal Answers As ArrayList)
            Me.Report = Report
            Me.Answers = Answers
            Controls.Add(ResultGrid)
            Controls.Add(ParametersPanel)
        End Sub

        ''' <summary>Runs the report's stored procedure with Parameters (name → value) and shows its first result.</summary>
        Public Sub LoadReportData(ByVal Parameters As Hashtable)
            Dim values As New Hashtable()
            ParametersPanel.Controls.Clear()
            If Parameters IsNot Nothing Then
                For Each entry As DictionaryEntry In Parameters
                    Dim name As String = CStr(entry.Key)
                    values(If(name.StartsWith("@"), name, "@" & name)) = entry.Value
                    ParametersPanel.Controls.Add(New Label() With {.AutoSize = True, .Text = String.Format("{0}: {1}", name, entry.Value)})
                Next
            End If
            Dim result As DataSet = SqlHelper.GetDataSetFromStoredProcedure(Report.StoredProcedure.Trim, values, LORVAVEX.EVRERA.GLOBAL.CONFIG.SystemConnectionString, 0)
            ResultGrid.DataSource = If(result.Tables.Count > 0, result.Tables(0), New DataTable())
        End Sub
    End Class
End Namespace
