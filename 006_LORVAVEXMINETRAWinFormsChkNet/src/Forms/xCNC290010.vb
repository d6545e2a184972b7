' Shows a read-only history of bulletin versions in a vertical grid, using version records fetched
' for the satellite name and version range held in the three properties. On load, LoadData builds
' one category row per version, each holding a date row, an HTML-cleaned memo row and a hyperlink
' row. The helper functions only build rows and editors, and LoadData attaches them to the grid.
' Each method wraps any failure in a new exception whose message is prefixed with a method label,
' and Form_Load turns it into a message box.
Imports DevExpress.Utils
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraVerticalGrid.Rows
Imports LORVAVEX.MINETRA.WinForms.Chk_Net.ProductsService
Namespace Forms

Public Class xCNC290010

    ''' <summary>
    ''' These three properties are passed to GetVersiones, so they need to be set before the form
    ''' loads.
    ''' </summary>
    Public Property SatelliteName As String
    Public Property OldVersion As String
    Public Property NewVersion As String

    ''' <summary>
    ''' Builds a detached row carrying the caption and value; the caller must add it to a category
    ''' or to the grid.
    ''' </summary>
    Private Function AddVGridRow(ByVal bAllowEdit As Boolean, ByVal sCaption As String, ByVal oValue As Object) As EditorRow
        Try
            Dim rRowFile As New EditorRow()
            rRowFile.Properties.Caption = sCaption
            rRowFile.Properties.Value = oValue
            rRowFile.Properties.AllowEdit = bAllowEdit
            Return rRowFile
        Catch ex As Exception
            Throw New Exception(String.Format("LORVAVEX.MINETRA.WinForms.Chk_Net.Forms.xCNC290010.AddVGridRow: {0}", ex.Message))
        End Try
    End Function

    Private Function CreateVGridMemoEdit(ByVal sMemoTexto As Object) As EditorRow
        Try
            ' Strips tags made only of letters, digits, slashes or ā between angle brackets, such
            ' as <b> or </p>; a tag with spaces or attributes does not match and stays in the
            ' text.
            sMemoTexto = System.Text.RegularExpressions.Regex.Replace(CStr(sMemoTexto), "<[A-Za-z0-9/ā]*>", String.Empty)
            ' Replaces a fixed set of named HTML entities with their characters, for example
            ' "&euro;" becomes "€"; entities outside this list are left unchanged.
            Dim sMemoTexto1 As String = sMemoTexto.ToString.Replace("&Ntilde;", "Ñ").Replace("&agrave;", "à").Replace("&euro;", ChrW(&H20AC))
            sMemoTexto1 = sMemoTexto1.Replace("&pound;", "£").Replace("&yen;", "¥")
            sMemoTexto1 = sMemoTexto1.Replace("&Icirc;", "Î").Replace("&Ucirc;", "Û")
            sMemoTexto1 = sMemoTexto1.Replace("&Aring;", "Å").Replace("&Igrave;", "Ì")
            sMemoTexto1 = sMemoTexto1.Replace("&Ograve;", "Ò").Replace("&Yacute;", "Ý")
            sMemoTexto1 = sMemoTexto1.Replace("&Auml;", "Ä").Replace("&Euml;", "Ë")
            sMemoTexto1 = sMemoTexto1.Replace("&Ouml;", "Ö").Replace("&Uuml;", "Ü")
            Dim rRowFile As EditorRow = AddVGridRow(False, "Histórico", sMemoTexto1)
            ' Every call registers a new memo editor in the grid's repository, so each version row
            ' gets its own editor instance.
            Dim rItemHtex As RepositoryItemMemoEdit = CType(VGC_VentanaRevision.RepositoryItems.Add("MemoEdit"), RepositoryItemMemoEdit)
            rItemHtex.AllowHtmlDraw = DevExpress.Utils.DefaultBoolean.True
            rItemHtex.WordWrap = True
            rItemHtex.ReadOnly = True
            rItemHtex.AutoHeight = True
            rItemHtex.Appearance.TextOptions.WordWrap = CType(-1, WordWrap)
            rRowFile.Properties.RowEdit = rItemHtex
            Return rRowFile
        Catch ex As Exception
            Throw New Exception(String.Format("LORVAVEX.MINETRA.WinForms.Chk_Net.Forms.xCNC290010.CreateVGridMemoEdit: {0}", ex.Message))
        End Try
    End Function

    Private Function AddVGridLinkRow(ByVal oValue As Object) As EditorRow
        Try
            ' This row allows editing, unlike the other rows, so the hyperlink editor can take
            ' clicks.
            Dim rRowFile As EditorRow = AddVGridRow(True, "Url Boletín", oValue)
            Dim rItemHtex As RepositoryItemHyperLinkEdit = CType(VGC_VentanaRevision.RepositoryItems.Add("HyperLinkEdit"), RepositoryItemHyperLinkEdit)
            rItemHtex.AutoHeight = True
            rRowFile.Properties.RowEdit = rItemHtex
            Return rRowFile
        Catch ex As Exception
            Throw New Exception(String.Format("LORVAVEX.MINETRA.WinForms.Chk_Net.Forms.xCNC290010.AddVGridRow: {0}", ex.Message))
        End Try
    End Function

    Public Sub LoadData()
        Try
            Dim oVersiones As CLS_VersionBoletinInfo() = Classes.CLS_ProductsProcess.GetVersiones(SatelliteName, OldVersion, NewVersion)
            ' Reverses the order returned by the service, so the grid lists the versions in the
            ' opposite order.
            oVersiones = oVersiones.Reverse.ToArray
            ' With no versions, the grid keeps its default dock and width and no rows are added.
            If oVersiones.Length > 0 Then
                For index As Integer = 0 To oVersiones.Length - 1
                    Dim oVersion As CLS_VersionBoletinInfo = oVersiones(index)
                    Dim crCategoria As New CategoryRow("Versión: " & oVersion.Version)
                    crCategoria.ChildRows.Add(AddVGridRow(False, "Fecha", oVersion.Fecha.ToString("yyyy-MM-dd")))
                    crCategoria.ChildRows.Add(CreateVGridMemoEdit(oVersion.Boletin))
                    crCategoria.ChildRows.Add(AddVGridLinkRow(oVersion.URLBoletin))
                    VGC_VentanaRevision.Rows.Add(crCategoria)
                Next
                VGC_VentanaRevision.Dock = DockStyle.Fill
                VGC_VentanaRevision.BestFit()
                ' Set after BestFit, so this fixed width replaces the width BestFit computed.
                VGC_VentanaRevision.RecordWidth = 620
            End If
        Catch ex As Exception
            Throw New Exception(String.Format("LORVAVEX.MINETRA.WinForms.Chk_Net.Forms.xCNC230070.LoadData: {0}", ex.Message))
        End Try
    End Sub

    Private Sub Form_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The flag is cleared while loading and set again in Finally, so a failed load still turns
        ' events back on and restores the cursor.
        If Not bEnableEvents Then
            Exit Sub
        End If
        bEnableEvents = False
        Cursor = Cursors.WaitCursor
        Try
            FormNameBarStaticItem.Caption = Name
            LoadData()
        Catch ex As Exception
            MessageBox.Show(String.Format("{0}", ex.Message), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Finally
            bEnableEvents = True
            Cursor = Cursors.Default
        End Try
    End Sub

End Class
End Namespace
