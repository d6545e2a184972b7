' Fills the satellite grid from the satellites registered for the current project, and uninstalls
' one satellite. The three public methods follow the same path. They resolve [GLOBAL].CONFIG from
' Project and return quietly when no system connection string results. They then load satellites
' through CLS_SatelliteBAL.GetSatellites and, for each one, write cells of the first grid row
' whose code name matches its ProgramCode. GetActualAssemblies sets the selection, versions,
' expiration dates and new-version flags, GetActualSatelites only sets the new-version flag, and
' GetActualSerialKeys fills the serial key column. UnInstallSatellite removes the satellite's
' menu, book data, registrations and DLL files in a fixed order.
Imports System.IO

Imports LORVAVEX.EVRERA
Imports LORVAVEX.MINETRA.CoreFoundation.Estuder.DataLayer.DataModel
Imports LORVAVEX.MINETRA.CoreFoundation.Estuder.DataLayer
Imports LORVAVEX.MINETRA.CoreFoundation.Estuder.BusinessLayer
Imports LORVAVEX.MINETRA.CoreFoundation.Chk_Net.BusinessLayer
Imports LORVAVEX.MINETRA.CoreFoundation.Chk_Net.BusinessLayer.Classes
Imports LORVAVEX.MINETRA.CoreFoundation.Chk_Net.EntityObjects
Imports LORVAVEX.MINETRA.WinForms.Chk_Net.Classes

Namespace Controls
Partial Public Class DownloadSatellitesXtraUserControl
    Inherits DevExpress.XtraEditors.XtraUserControl

    Private p As DevExpress.XtraGrid.Columns.LayoutViewColumn

#Region " Methods "

    ''' <summary>
    ''' Match Versiones from Server and Select Rows
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub GetActualAssemblies()

        ' Any exception in the matching below ends the whole pass and is reported in the message
        ' box at the end.
        Try

            Dim mBP As New LORVAVEX.MINETRA.CoreFoundation.Chk_Net.BusinessLayer.CLS_Project

            ' Unlike the other two public methods, a missing Project stops here before
            ' [GLOBAL].CONFIG is touched.
            If Project Is Nothing Then Exit Sub

            ' Overwrites the shared [GLOBAL].CONFIG with this project's connection strings before
            ' the satellites are queried.
            [GLOBAL].CONFIG = mBP.GetConnectionStringsObject(Project)

            If [GLOBAL].CONFIG Is Nothing OrElse String.IsNullOrEmpty([GLOBAL].CONFIG.SystemConnectionString) Then Exit Sub
            ' Without a bound data source there are no rows to match.
            If GridSatellites.DataSource Is Nothing Then Exit Sub

            If Not Project Is Nothing Then

                Dim mSatellites As List(Of LORVAVEX.MINETRA.CoreFoundation.Chk_Net.EntityObjects.CLS_SatelliteInfo) = (New LORVAVEX.MINETRA.CoreFoundation.Chk_Net.BusinessLayer.CLS_SatelliteBAL()).GetSatellites()

                If Not mSatellites Is Nothing Then

                    If mSatellites.Count > 0 Then

                        Dim mSatelliteTmp As LORVAVEX.MINETRA.CoreFoundation.Chk_Net.EntityObjects.CLS_SatelliteInfo
                        ' For each registered satellite, only the first matching grid row is
                        ' updated, because every path through the match leaves the row loop with
                        ' Exit For.
                        For Each item As LORVAVEX.MINETRA.CoreFoundation.Chk_Net.EntityObjects.CLS_SatelliteInfo In mSatellites

                            mSatelliteTmp = item
                            ' A Nothing entry stops the outer loop, so the satellites after it are
                            ' never matched.
                            If mSatelliteTmp Is Nothing Then Exit For

                            Dim mIndex As Integer
                            Dim mRowCount As Integer = GridSatellites.RowCount - 1
                            For mIndex = 0 To mRowCount

                                ' Both sides are trimmed and compared without regard to case, so a
                                ' grid value of " sat1 " matches a ProgramCode of "SAT1".
                                If (String.Compare(GridSatellites.GetDataRow(mIndex)(GridLayoutSateliteColumnCodeNameSatelite.FieldName).ToString().Trim().ToUpper(), mSatelliteTmp.ProgramCode.Trim().ToUpper(), True) = 0) Then

                                    ' The registered version is written before the checks below,
                                    ' so the row shows it even when a later check leaves the loop.
                                    GridSatellites.SetRowCellValue(mIndex, GridLayoutViewColumnAssemblyProyectVersion, mSatelliteTmp.Version)

                                    ' A row with no version name stays unselected, and matching
                                    ' moves on to the next satellite.
                                    If String.IsNullOrEmpty(GridSatellites.GetDataRow(mIndex)(GridLayoutSateliteColumnVersionNameSatelite.FieldName).ToString()) Then Exit For

                                    GridSatellites.SetRowCellValue(mIndex, GridLayoutSateliteColumnSelect, True)

                                    If Not String.IsNullOrEmpty(mSatelliteTmp.SerialKey) Then
                                        ' The expiration date is shown only for satellites that
                                        ' have a serial key. It is formatted as a short date in
                                        ' the current culture.
                                        GridSatellites.SetRowCellValue(mIndex, GridLayoutSateliteColumnExpirationdate, String.Format("{0:d}", mSatelliteTmp.ExpirationDate()))
                                    End If

                                    ' Equal version strings, compared without case, need no
                                    ' numeric comparison.
                                    If (String.Compare(GridSatellites.GetDataRow(mIndex)(GridLayoutSateliteColumnAssemblyVersion.FieldName).ToString().Trim(), GridSatellites.GetDataRow(mIndex)(GridLayoutSateliteColumnVersionNameSatelite.FieldName).ToString().Trim(), True) = 0) Then Exit For
                                    ' System.Version throws on text such as "abc" or a single
                                    ' number like "1". That lands in the outer Catch and abandons
                                    ' the remaining rows.
                                    Dim mVersionServer As System.Version = New System.Version(GridSatellites.GetDataRow(mIndex)(GridLayoutSateliteColumnVersionNameSatelite.FieldName).ToString().Trim())
                                    Dim mVersionLocal As System.Version = New System.Version(GridSatellites.GetDataRow(mIndex)(GridLayoutSateliteColumnAssemblyVersion.FieldName).ToString().Trim())

                                    If (mVersionServer < mVersionLocal) Then
                                        GridSatellites.SetRowCellValue(mIndex, GridLayoutSateliteColumnNewVersion, True)
                                    End If

                                    Exit For
                                End If

                            Next

                        Next

                    End If

                End If


                ' A second pass handles the "Democ" row whether or not it appeared in the
                ' registered list, and it runs even when that list was empty.
                For mIndex As Integer = 0 To GridSatellites.RowCount - 1

                    'Case Democ.dll, always selected
                    If (String.Compare(GridSatellites.GetDataRow(mIndex)(GridLayoutSateliteColumnCodeNameSatelite.FieldName).ToString().Trim().ToUpper(), "Democ".Trim().ToUpper(), True) = 0) Then

                        GridSatellites.SetRowCellValue(mIndex, GridLayoutSateliteColumnSelect, True) 'selected

                        'Get actual version of Estuder
                        Dim mProduct As New LORVAVEX.MINETRA.CoreFoundation.Estuder.DataLayer.CLS_ProductInfo
                        ' The assembly version column is replaced with EstuderVersion, so the
                        ' comparison below uses that value rather than the grid's original one.
                        Dim actualVersionDemoc As String = mProduct.GetEntityObject.EstuderVersion
                        GridSatellites.SetRowCellValue(mIndex, GridLayoutSateliteColumnAssemblyVersion, actualVersionDemoc)

                        If (String.Compare(GridSatellites.GetDataRow(mIndex)(GridLayoutSateliteColumnVersionNameSatelite.FieldName).ToString().Trim(), GridSatellites.GetDataRow(mIndex)(GridLayoutSateliteColumnAssemblyVersion.FieldName).ToString().Trim(), True) <> 0) AndAlso GridSatellites.GetDataRow(mIndex)(GridLayoutSateliteColumnVersionNameSatelite.FieldName).ToString() <> String.Empty AndAlso GridSatellites.GetDataRow(mIndex)(GridLayoutSateliteColumnAssemblyVersion.FieldName) <> String.Empty Then

                            Dim mVersionServer As System.Version = New System.Version(GridSatellites.GetDataRow(mIndex)(GridLayoutSateliteColumnAssemblyVersion.FieldName).ToString().Trim())
                            Dim mVersionLocal As System.Version = New System.Version(GridSatellites.GetDataRow(mIndex)(GridLayoutSateliteColumnVersionNameSatelite.FieldName).ToString().Trim())

                            If (mVersionServer < mVersionLocal) Then
                                GridSatellites.SetRowCellValue(mIndex, GridLayoutSateliteColumnNewVersion, True)
                            End If

                        End If

                        ' Only the first "Democ" row is handled.
                        Exit For
                    End If
                Next


            End If

        Catch ex As Exception

            ' The exception text is appended to the message. The error is not rethrown, so the
            ' caller cannot tell that the pass failed.
            MessageBox.Show(String.Format("Error al cargar los ensambles, comuníquese con el Administrador. {0}", ex.Message))

        End Try

    End Sub

    ''' <summary>
    ''' Match Versiones from Server and Select Rows
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub GetActualSatelites()

        Try

            Dim mBP As New LORVAVEX.MINETRA.CoreFoundation.Chk_Net.BusinessLayer.CLS_Project

            ' With no Project, the existing [GLOBAL].CONFIG is kept. The Project check below then
            ' skips all matching anyway.
            If Not Project Is Nothing Then [GLOBAL].CONFIG = mBP.GetConnectionStringsObject(Project)

            If [GLOBAL].CONFIG Is Nothing OrElse String.IsNullOrEmpty([GLOBAL].CONFIG.SystemConnectionString) Then Exit Sub
            If GridSatellites.DataSource Is Nothing Then Exit Sub

            If Not Project Is Nothing Then

                Dim mSatellites As List(Of LORVAVEX.MINETRA.CoreFoundation.Chk_Net.EntityObjects.CLS_SatelliteInfo) = (New LORVAVEX.MINETRA.CoreFoundation.Chk_Net.BusinessLayer.CLS_SatelliteBAL()).GetSatellites()

                If Not mSatellites Is Nothing Then

                    If mSatellites.Count > 0 Then

                        Dim mSatelliteTmp As LORVAVEX.MINETRA.CoreFoundation.Chk_Net.EntityObjects.CLS_SatelliteInfo
                        For Each item As LORVAVEX.MINETRA.CoreFoundation.Chk_Net.EntityObjects.CLS_SatelliteInfo In mSatellites

                            mSatelliteTmp = item

                            If mSatelliteTmp Is Nothing Then Exit For

                            Dim mIndex As Integer
                            Dim mRowCount As Integer = GridSatellites.RowCount - 1
                            For mIndex = 0 To mRowCount

                                ' The grid value is only trimmed, but the comparison ignores case,
                                ' so upper-casing ProgramCode does not change the result.
                                If (String.Compare(GridSatellites.GetDataRow(mIndex)(GridLayoutSateliteColumnCodeNameSatelite.FieldName).ToString().Trim(), mSatelliteTmp.ProgramCode.Trim().ToUpper(), True) = 0) Then

                                    ' This method only sets the new-version flag on the first
                                    ' matching row. It does not touch selection or versions.
                                    GridSatellites.SetRowCellValue(mIndex, GridLayoutSateliteColumnNewVersion, True)
                                    Exit For

                                End If

                            Next

                        Next

                    End If

                End If

            End If

        Catch ex As Exception

            ' Failures are reported the same way as in GetActualAssemblies, with a
            ' product-specific message.
            MessageBox.Show(String.Format("Error al cargar los productos, comuníquese con el Administrador. {0}", ex.Message))

        End Try

    End Sub

    ''' <summary>
    ''' Get Daa Actual Serial Key
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub GetActualSerialKeys()

        ' The Catch at the end is empty, so any exception here ends the fill without a message.
        Try
            Dim mBP As New LORVAVEX.MINETRA.CoreFoundation.Chk_Net.BusinessLayer.CLS_Project

            If Not Project Is Nothing Then [GLOBAL].CONFIG = mBP.GetConnectionStringsObject(Project)

            If [GLOBAL].CONFIG Is Nothing OrElse String.IsNullOrEmpty([GLOBAL].CONFIG.SystemConnectionString) Then Exit Sub

            Dim mSatellites As List(Of LORVAVEX.MINETRA.CoreFoundation.Chk_Net.EntityObjects.CLS_SatelliteInfo) = (New LORVAVEX.MINETRA.CoreFoundation.Chk_Net.BusinessLayer.CLS_SatelliteBAL()).GetSatellites()

            If Not mSatellites Is Nothing Then

                If mSatellites.Count > 0 Then

                    For Each item As LORVAVEX.MINETRA.CoreFoundation.Chk_Net.EntityObjects.CLS_SatelliteInfo In mSatellites

                        ' There is no data source check here. With zero grid rows the inner loop
                        ' simply does not run.
                        For mRowIndex As Integer = 0 To GridSatellites.RowCount - 1

                            Dim mSerialKey As String = item.SerialKey
                            ' A satellite without a serial key shows the text "SIN LLAVE" instead
                            ' of an empty cell.
                            If String.IsNullOrEmpty(mSerialKey) Then
                                mSerialKey = "SIN LLAVE"
                            End If
                            ' Codes are trimmed on both sides and compared without case, and only
                            ' the first matching row gets the key.
                            If (String.Compare(GridSatellites.GetDataRow(mRowIndex)(GridLayoutSateliteColumnCodeNameSatelite.FieldName).ToString().Trim(), item.ProgramCode.Trim(), True) = 0) Then
                                GridSatellites.SetRowCellValue(mRowIndex, GridLayoutSateliteColumnActualSerialKey, mSerialKey)

                                Exit For
                            End If

                        Next

                    Next

                End If

            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Metodo que desinstala un satelite y limpia la lista de satelites
    ''' </summary>
    ''' <param name="pSateliteInfo"></param>
    ''' <returns></returns>
    Private Function UnInstallSatellite(ByVal pSateliteInfo As CoreFoundation.CHK_NET.EntityObjects.CLS_SatelliteInfo) As Boolean
        ' The steps run in order: menu, default option, books, local registration, license
        ' service, then files. A failure in any step except the license call stops the later steps
        ' and is rethrown with a Spanish message.
        Try
            'Menu
            Dim mMenuBL As New CLS_MENU
            mMenuBL.DeleteSatelliteMenu(pSateliteInfo.ProgramCode)

            'Default Option
            Dim mOptioBLl As New CLS_ClientConfiguration
            ' This runs after the menu deletion. When the stored option type is positive and
            ' GetIdNIVMEN00 returns 0 for it, UpdateOptionTypeId is called.
            Dim mOptio As Integer = mOptioBLl.GetOptionType()
            If mOptio > 0 Then
                If mMenuBL.GetIdNIVMEN00(mOptio) = 0 Then
                    mOptioBLl.UpdateOptionTypeId()
                End If
            End If

            'eBooks
            Dim ebook As New LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer.InternalBooks.CLS_AppExtAssemblyBookConfig
            ebook.DeleteAssemblyInformation(pSateliteInfo.ProgramCode)

            'Deleting actualization from satellite registry
            Dim mSatelliteBAL As New CLS_SatelliteBAL()
            mSatelliteBAL.UnregisterSatellite(pSateliteInfo.ProgramCode)

            'Unregister Satellite in the License Service
            Try
                ' The license service is called inside its own Try with an empty Catch. Any
                ' failure there, including one from a Nothing Project, does not stop the
                ' uninstall.
                Dim mLicenseProxy As New CLS_LicenseServiceProxy
                mLicenseProxy.LicenseServiceActive()
                mLicenseProxy.UnregisterSatellite(Project.Id, pSateliteInfo.ProgramCode)
            Catch
            End Try

            'Delete Satelites
            Dim mSatelites As List(Of CLS_ProductsDLL.SateliteInfo) = CLS_ProductsDLL.LoadXML()

            ' The XML list is edited only when it loads and contains an entry named "Democ".
            ' Otherwise the web-service branch below decides whether to delete the DLL.
            If mSatelites IsNot Nothing AndAlso mSatelites.Any(Function(ByVal a As CLS_ProductsDLL.SateliteInfo) a.NameSatelite = "Democ") Then
                Dim mSatelitesBorrar As List(Of CLS_ProductsDLL.SateliteInfo) = mSatelites.FindAll(Function(ByVal a As CLS_ProductsDLL.SateliteInfo) a.NameSatelite = pSateliteInfo.ProgramCode)
                For Each item As CLS_ProductsDLL.SateliteInfo In mSatelitesBorrar
                    ' The loop item is copied so that the lambda below captures a per-iteration
                    ' value rather than the loop variable.
                    Dim itemCopy As CLS_ProductsDLL.SateliteInfo = item
                    ' A DLL is kept when another satellite's entry names the same file. For
                    ' example, if two satellites list "Common.dll", uninstalling one leaves it on
                    ' disk.
                    If mSatelites.Find(Function(ByVal a As CLS_ProductsDLL.SateliteInfo) a.NameSatelite <> pSateliteInfo.ProgramCode AndAlso a.NameDll = itemCopy.NameDll) Is Nothing Then
                        ' DLL paths are resolved against the application's startup folder.
                        Dim mFullname = Path.Combine(Application.StartupPath, itemCopy.NameDll)
                        If File.Exists(mFullname) Then
                            File.Delete(mFullname)
                        End If
                    End If
                Next
                ' All of this satellite's entries are removed before the list is saved back,
                ' including those whose DLL was kept.
                mSatelites.RemoveAll(Function(ByVal a As CLS_ProductsDLL.SateliteInfo) a.NameSatelite = pSateliteInfo.ProgramCode)
                CLS_ProductsDLL.SaveXML(mSatelites)
            Else
                ' OrElse short-circuits, so the web service is called only when connected. The
                ' local file is deleted only when offline or when DeleteProductoByWs returns
                ' False.
                If (Not CLS_ProductsProcess.IsConectedToInternet() OrElse Not CLS_ProductsProcess.DeleteProductoByWs(pSateliteInfo.ProgramCode, pSateliteInfo.Version, String.Empty)) Then
                    ' In this branch the file name is assumed to be the ProgramCode followed by
                    ' ".dll".
                    Dim mFullname = Path.Combine(Application.StartupPath, pSateliteInfo.ProgramCode & ".dll")
                    If File.Exists(mFullname) Then
                        File.Delete(mFullname)
                    End If
                End If
            End If

            ' True is the only return value. Every failure surfaces as an exception instead.
            Return True
        Catch ex As Exception
            ' Only the original message text is carried into the new exception.
            Throw New Exception(String.Format("Error al desisnstalar producto. {0}", ex.Message))
        End Try
    End Function

#End Region

End Class
End Namespace
