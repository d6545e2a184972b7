Imports LORVAVEX.EVRERA.Data
Imports LORVAVEX.MINETRA.CoreFoundation.Chk_Net.BusinessLayer

Namespace eBook.BusinessLayer.InternalBooks
    ''' <summary>
    ''' The base of an app-extension book: a class of an extension's assembly that builds the
    ''' extension's books in the project (GLOBAL.CONFIG) and records the extension as installed
    ''' (CLS_AppExtAssemblyBookConfig), reporting its steps in ProgressTable.
    ''' </summary>
    Public MustInherit Class CLS_AssemblyStructure

        Public Property ProgressTable As GeneralTables.ProgressTableDataTable = New GeneralTables.ProgressTableDataTable()

        ''' <summary>The short name of the extension, under which it is installed and registered.</summary>
        Public MustOverride Function GetAssemblyName() As String
        Public MustOverride Function GetAssemblyDescription() As String
        Public MustOverride Function GetAssemblyIcon() As System.Drawing.Image
        Public MustOverride Function GetAssemblyUrl() As String

        ''' <summary>Creates the extension's books in the project of GLOBAL.CONFIG.</summary>
        Protected MustOverride Sub CreateBookStructure()

        Protected Sub SetProgress(ByVal Title As String, ByVal Percentage As Integer)
            Dim Row As GeneralTables.ProgressTableRow
            If ProgressTable.Rows.Count = 0 Then
                Row = ProgressTable.NewProgressTableRow()
                ProgressTable.Rows.Add(Row)
            Else
                Row = CType(ProgressTable.Rows(0), GeneralTables.ProgressTableRow)
            End If
            Row.Titulo = Title
            Row.Porcentaje = Percentage
        End Sub

        ''' <summary>Builds the extension's books and records the extension as installed in the project.</summary>
        Public Sub ExecuteAssemblyBookStructure()
            SetProgress(String.Format("Instalando {0}", GetAssemblyName()), 0)
            CreateBookStructure()
            Call New CLS_AppExtAssemblyBookConfig().SaveAssemblyInformation(GetAssemblyName())
            SetProgress(String.Format("{0} instalado", GetAssemblyName()), 100)
        End Sub

        ''' <summary>
        ''' Removes the extension from the project: its installed record, its local add-on
        ''' registration and its registration in the licence service (whose answer is returned).
        ''' </summary>
        Public Function UnInstallSatellite(ByVal ProjectId As Integer) As Boolean
            Call New CLS_AppExtAssemblyBookConfig().DeleteAssemblyInformation(GetAssemblyName())
            Call New CLS_SatelliteBAL().UnregisterSatellite(GetAssemblyName())
            Dim LicenseService As New CLS_LicenseServiceProxy()
            LicenseService.LicenseServiceActive()
            Return LicenseService.UnregisterSatellite(ProjectId, GetAssemblyName())
        End Function
    End Class
End Namespace
