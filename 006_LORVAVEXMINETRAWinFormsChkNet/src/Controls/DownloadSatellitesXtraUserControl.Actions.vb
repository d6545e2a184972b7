#Region " Imports "

Imports System.IO
Imports System.Net
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid.Columns
Imports Ionic.Zip
Imports LORVAVEX.MINETRA.CoreFoundation.Chk_Net.BusinessLayer
Imports LORVAVEX.MINETRA.CoreFoundation.CHK_NET.EntityObjects
Imports LORVAVEX.MINETRA.WinForms.Chk_Net.Classes
Imports LORVAVEX.MINETRA.WinForms.Chk_Net.Forms
Imports LORVAVEX.EVRERA
Imports LORVAVEX.EVRERA.BackgroundTask
Imports LORVAVEX.EVRERA.BusinessLayer.CLS_WebService
Imports LORVAVEX.EVRERA.DataAccess
Imports Application = System.Windows.Forms.Application

#End Region

Namespace Controls

	Partial Public Class DownloadSatellitesXtraUserControl
		Inherits XtraUserControl

#Region " Fields "

		Private XtraLayoutViewColumn As LayoutViewColumn
		Private IsOnClick As Boolean
		Private URLFILE As String
		Private tmpURLFILE As String
		Private tmpURLLogFile As String
		Private BackgroundCallBack As CLS_BackgroundCallBack

#End Region

#Region " Private Methods "

#Region " Assemblys "

		''' <summary>
		''' Asignar la Version de CHK_NET disponible en el servidor remoto.
		''' </summary>
		Private Sub DoGetActualAssemblies()
			Try
				' Mensaje
				Me.BackgroundCallBack.FireEvent(New CLS_BackgroundResponseInfo With {.StepCustom = "GetActualAssemblies"})

				' Mensaje
				Me.BackgroundCallBack.FireEvent(New CLS_BackgroundResponseInfo With {.StepCustom = ".", .MssgGral = "Checking for available updates...", .MssgDet = String.Empty})

				' Acceso
				If Not CLS_ProductsProcess.IsConectedToInternet() Then
					Throw New Exception("No Internet connection available.")
				End If

				' Archivos de Trabajo
				Dim tmpTempFolder As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "GAIA_temp", "GMMv3_temp", "SATELLITEMANAGERv4_temp")
				Dim tmpZipFolder As String = Path.Combine(tmpTempFolder, "GMMv3_temp")
				Dim tmpActualAssembly As String = Application.StartupPath

				' Archivo Comprimido de la Distribucion
				Dim tmpZipFile As String = Path.Combine(tmpTempFolder, "CHK_NET_Date.txt")

				'Download the file
				Dim tmpRemoteAssemblyVersion As Version = GetVersionFromRemoteURL(tmpTempFolder, BackgroundCallBack)

				' Obtener la version Actual del Ensamblado que Contiene a este Manejador
				Dim tmpCurrentLocalAssemblyInfo As String = CLS_ProductsProcess.GetAssemblyVersion("SATELLITEMANAGERv4.exe")
				Dim tmpCurrentLocalAssemblyVersion As Version = New Version(CStr(If(String.IsNullOrEmpty(tmpCurrentLocalAssemblyInfo), "0.0.0.0", tmpCurrentLocalAssemblyInfo.Trim)))

				'Compare the version numbers. If the remote version is a newer version than the one installed
				If tmpCurrentLocalAssemblyVersion < tmpRemoteAssemblyVersion Then
					' Mensaje
					Me.BackgroundCallBack.FireEvent(New CLS_BackgroundResponseInfo With {.StepCustom = ".", .MssgGral = "New update available, attempting to download ...", .MssgDet = "Please wait..."})

					' Intentar 5 veces
					Dim j As Integer = 0
					Dim tmpDescargaExitosa As Boolean = False
					While ((j < 5) AndAlso (Not tmpDescargaExitosa))
						Try
							j += 1
							If File.Exists(tmpZipFile) Then
								File.Delete(tmpZipFile)
							End If

							' Mensaje
							If (j > 1) Then
								Me.BackgroundCallBack.FireEvent(New CLS_BackgroundResponseInfo With {.StepCustom = ".", .MssgGral = String.Format("The attempt number {0}. New update available, attempting to download ...", (j - 1)), .MssgDet = "Please wait..."})
							End If

							' Download the file
							Dim tmpWebClient As New WebClient
							tmpWebClient.Credentials = New NetworkCredential("YOUR_USER_NAME", "YOUR_PASSWORD")

							Dim tmpUrl As New Uri(tmpURLFILE)
							tmpWebClient.DownloadFile(tmpUrl, tmpZipFile)

							' Success
							tmpDescargaExitosa = True
						Catch ex As System.Exception

						End Try
					End While

					' Mensaje
					Me.BackgroundCallBack.FireEvent(New CLS_BackgroundResponseInfo With {.StepCustom = ".", .MssgGral = "Extracting the downloaded update...", .MssgDet = "Please wait while the files are extracted..."})

					'Extract the file
					If File.Exists(tmpZipFile) Then
						Using ziparchive As ZipFile = ZipFile.Read(tmpZipFile)
							ziparchive.ExtractAll(tmpZipFolder, ExtractExistingFileAction.OverwriteSilently)
							ziparchive.Dispose()
						End Using
					Else
						Throw New Exception("The update file could not be downloaded.")
					End If

					' Mensaje
					Me.BackgroundCallBack.FireEvent(New CLS_BackgroundResponseInfo With {.StepCustom = ".", .MssgGral = "replacing the current file, please wait...", .MssgDet = "Please wait without close the application..."})

					' Replace the files
					Dim tmpInfo As New DirectoryInfo(tmpZipFolder)
					For Each tmpFile As FileInfo In tmpInfo.GetFiles
						Dim targetPath As String = Path.Combine(tmpActualAssembly, tmpFile.Name)
						If tmpFile.Name.ToLower.Contains("satellitemanagerv4") AndAlso File.Exists(targetPath) Then
							File.Delete(targetPath)
						End If

						If Not File.Exists(targetPath) Then
							File.Move(tmpFile.FullName, targetPath)
						Else
							File.Delete(tmpFile.FullName)
						End If
					Next

					' Eliminar Directorio de Manejo de Descargas
					tmpInfo.Delete(True)
				End If

				' Mensaje
				Me.BackgroundCallBack.FireEvent(New CLS_BackgroundResponseInfo With {.StepCustom = "FIN"})
			Catch ex As Exception
				Me.BackgroundCallBack.FireEvent(New CLS_BackgroundResponseInfo With {.StepCustom = "ERR", .MssgGral = ex.Message})
			Finally
				Me.BackgroundCallBack.FireEvent(New CLS_BackgroundResponseInfo With {.StepCustom = "END"})
			End Try
		End Sub

		''' <summary>
		''' Descargar el Archivo de Version del Servidor Remoto y Ubicarlo en la Carpeta Temporal de SatelliteManager4
		''' </summary>
		''' <param name="pDirectoryPath">Carpeta donde se Guarda el Archivo Descargado.</param>
		''' <param name="pBackgroundCallBack">Objeto para el Manejo de Respuestas del Background.</param>
		Private Function GetVersionFromRemoteURL(pDirectoryPath As String,
												 ByRef pBackgroundCallBack As CLS_BackgroundCallBack) As Version
			Try
				' Mensaje
				pBackgroundCallBack.FireEvent(New CLS_BackgroundResponseInfo With {.StepCustom = ".", .MssgGral = "Getting Actual GMM Version from remote server...", .MssgDet = "Please wait..."})

				' Intentar 5 veces
				Dim j As Integer = 0
				Dim tmpDescargaExitosa As Boolean = False
				Dim tmpRemoteFilePath As String = Path.Combine(pDirectoryPath, "SATELLITEMANAGERv4_Date.txt")
				While ((j < 5) AndAlso (Not tmpDescargaExitosa))
					Try
						j += 1
						If File.Exists(tmpRemoteFilePath) Then
							File.Delete(tmpRemoteFilePath)
						End If

						' Mensaje
						If (j > 1) Then
							pBackgroundCallBack.FireEvent(New CLS_BackgroundResponseInfo With {.StepCustom = ".", .MssgGral = String.Format("The attempt number {0}. Getting Actual GMM Version from remote server...", (j - 1)), .MssgDet = "Please wait..."})
						End If

						'Download the file
						Dim tmpWebClient As New WebClient
						tmpWebClient.Credentials = New NetworkCredential("YOUR_USER_NAME", "YOUR_PASSWORD")

						Dim tmpUrl As New Uri(tmpURLLogFile)
						tmpWebClient.DownloadFile(tmpUrl, tmpRemoteFilePath)

						'Finish process
						tmpDescargaExitosa = True
					Catch ex As System.Exception

					End Try
				End While

				' Controlar Excepciones
				Dim tmpVersion As String = If(File.Exists(tmpRemoteFilePath), File.ReadAllLines(tmpRemoteFilePath)(0), "0.0.0.0")

				'Return the version from remote server
				GetVersionFromRemoteURL = New Version(tmpVersion)
			Catch ex As Exception
				Throw New Exception(String.Format("Error encountered while trying to download or extract updates: {0}", ex.Message))
			End Try
		End Function

#End Region

#Region " Download "

		''' <summary>
		''' Descargar el Producto Seleccionado.
		''' </summary>
		Private Sub OpenProDownloadDialog()
			Using StartApp As New Process
				' Open FileInfo
				Dim SourceInfo As Object = New FileInfo(String.Format("{0}\{1}", Path.GetFullPath(Application.StartupPath), "SATELLITEMANAGERv4.exe"))

				' Create a ProcessStartInfo object to set the file to execute
				Dim StartAppInfo As Object
				StartAppInfo = New ProcessStartInfo

				' Set the arguments and the working directory
				StartAppInfo.Arguments = SourceInfo.ToString()
				StartAppInfo.WorkingDirectory = System.Environment.CurrentDirectory

				' Set the file to execute with the value of the focused product
				StartAppInfo.FileName = String.Format("{0}", Me.XtraLayoutView.GetFocusedRowCellValue(Me.Column_ProductName))

				' Set the starting information
				StartApp.StartInfo = StartAppInfo

				' Specifies whether the process should be started with the operating
				' systems shell, which defaults to True for .NET applications. To start
				' some processes like a bat file, you must set UseShellExecute to false
				StartApp.StartInfo.UseShellExecute = False
				StartApp.StartInfo.RedirectStandardOutput = False

				' Start the application
				StartApp.Start()
			End Using
		End Sub

		''' <summary>
		''' Permite validar si hay disponibilidad de recursos en el servidor remoto.
		''' </summary>
		''' <returns>Boolean</returns>
		Private Function CheckWebService() As Boolean
			Try
				' Obtener el Codigo del Usuario para tener accesos a las actualizaciones
				Dim tmpLicenceCode As Int32 = CInt([GLOBAL].CONFIG.LicenseCode)

				' Instanciar 
				Dim tmpSoapWsLicenseControl As New SOAP("http://securelicense.example/GMMv3_LicenseControl.asmx")

				' Verificar Conexcion
				Dim tmpSoapResponseInfo As SOAP.WsResponseInfo
				Dim tmpSoapRequestInfo As New SOAP.WsRequestInfo
				With tmpSoapRequestInfo
					.SoapAction = "http://securelicense.example/psGetPathOfActualVersionFile"
					.MethodName = "psGetPathOfActualVersionFile"
					.Params = New Dictionary(Of String, String)
					.Params.Add("pCodigoLicencia", CStr(tmpLicenceCode))
				End With
				tmpSoapResponseInfo = tmpSoapWsLicenseControl.Invoke(tmpSoapRequestInfo)

				If (tmpSoapResponseInfo Is Nothing) OrElse (String.IsNullOrWhiteSpace(tmpSoapResponseInfo.ResponseString)) Then
					Return False
				End If

				' Validar respuesta
				If tmpSoapResponseInfo.ResponseExceptionInfo IsNot Nothing Then
					Throw New Exception(String.Format("Excepcion Controlada: {0}-{1}", tmpSoapResponseInfo.ResponseExceptionInfo.Status, tmpSoapResponseInfo.ResponseExceptionInfo.Message))
				Else
					Using DS As New DataSet

						Using reader As New StringReader(tmpSoapResponseInfo.ResponseString)
							DS.ReadXml(reader)
						End Using

						If DS IsNot Nothing Then
							If DS.Tables.Contains("qrProductsDownloadListByLicenseCodeForWs") AndAlso DS.Tables("qrProductsDownloadListByLicenseCodeForWs").Columns.Contains("productId") Then
								Return False
							End If
						End If
					End Using
				End If
				Return True
			Catch ex As Exception
			End Try
		End Function

#End Region

#Region " Events "

		''' <summary>
		''' Descargar Update del Producto Seleccionado
		''' </summary>
		''' <param name="sender"></param>
		''' <param name="e"></param>
		Private Sub XtraRepositoryItemHyperLinkEdit_InstallClick(ByVal sender As Object, ByVal e As EventArgs)
			' Validacion del Evento y los datos requeridos
			If IsOnClick Then
				IsOnClick = False

				Try
					MessageBox.Show("Don't miss this opportunity to start your satellite investigation with Gold Database." & vbCrLf & "The application will open a link in your browser for you to place your order and download your product.")

					Dim tmpCurrentFocusedRow As Object = Me.XtraLayoutView.GetFocusedRow

					' Obtener la Url del Producto
					If (tmpCurrentFocusedRow IsNot Nothing) AndAlso (Not String.IsNullOrEmpty(Me.XtraLayoutView.GetFocusedRowCellValue(Me.Column_ProductDownloadUrl))) Then
						SetProgramMessage("Update Started, please wait...")

						' Abrir la Ventana de Descarga de Actualizaciones
						Process.Start(Me.XtraLayoutView.GetFocusedRowCellValue(Me.Column_ProductDownloadUrl))
					End If
				Catch ex As Exception
					MessageBox.Show(ex.Message)
				Finally
					SetProgramMessage(String.Empty)

					Me.Cursor = Cursors.Default
					IsOnClick = True
				End Try
			End If
		End Sub

		''' <summary>
		''' Asociar un Serial al Producto Seleccionado
		''' </summary>
		''' <param name="sender"></param>
		''' <param name="e"></param>
		Private Sub XtraRepositoryItemHyperLinkEditSerialKey_InstallClick(ByVal sender As Object, ByVal e As EventArgs)
			' Validacion del Evento y los datos requeridos
			If IsOnClick Then
				IsOnClick = False

				Try
					Dim tmpHyperLinkEdit As HyperLinkEdit = TryCast(sender, HyperLinkEdit)

					If tmpHyperLinkEdit IsNot Nothing AndAlso String.IsNullOrEmpty(tmpHyperLinkEdit.EditValue) Then Return

					' Obtener la Url del Producto
					If Me.Project IsNot Nothing Then
						Dim tmpCurrentFocusedRow As Object = Me.XtraLayoutView.GetFocusedRow
						If (tmpCurrentFocusedRow IsNot Nothing) Then
							Dim tmaSerialKey As String = Me.XtraLayoutView.GetFocusedRowCellValue(Me.Column_ProductSerialKey).ToString().Trim()

							SetProgramMessage(String.Format("Verifying Serial Key: {0}", Me.XtraLayoutView.GetFocusedRowCellValue(Me.Column_ProductName)))

							' Load Value
							Using tmpDialog As New xCNC240010 With {
								.ProjectId = Me.Project.Id,
								.ProgramCode = CStr(Me.XtraLayoutView.GetFocusedRowCellValue(Me.Column_ProductCode)),
								.LicenseServiceProxy = Me.LicenseServiceProxy,
								.ProductUrl = CStr(Me.XtraLayoutView.GetFocusedRowCellValue(Me.Column_ProductDownloadUrl))
							}
								tmpDialog.ProjectId = Me.Project.Id
								tmpDialog.ProgramCode = CStr(Me.XtraLayoutView.GetFocusedRowCellValue(Me.Column_ProductCode))
								tmpDialog.LicenseServiceProxy = Me.LicenseServiceProxy
								tmpDialog.ProductUrl = URLFILE

								If tmpDialog.ShowDialog(Me.FindForm) = System.Windows.Forms.DialogResult.OK Then
									' Actualizar los Elementos
									GetActualSerialKeys()

									' Borrar el serial del producto actualizado
									Me.XtraLayoutView.SetFocusedRowCellValue(Me.Column_ProductSerialKey, String.Empty)

									' Mensaje al Usuario
									MessageBox.Show("Your product was successfully updated.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Information)
								End If
							End Using
						End If
					Else
						MessageBox.Show("This operation is available for customers who have purchased this product. If you have purchased an account or a launch plan, please log in to the application using your product serial key to start.")
					End If
				Catch ex As Exception
					MessageBox.Show(ex.Message)
				Finally
					SetProgramMessage(String.Empty)

					Me.Cursor = Cursors.Default
					IsOnClick = True
				End Try
			End If
		End Sub

		''' <summary>
		''' Descargar Update del Producto Seleccionado
		''' </summary>
		''' <param name="sender"></param>
		''' <param name="e"></param>
		Private Sub XtraRepositoryItemHyperLinkEdit_DeleteClick(ByVal sender As Object, ByVal e As EventArgs)
			' Validacion del Evento y los datos requeridos
			If IsOnClick Then
				IsOnClick = False

				Try
					Dim tmpHyperLinkEdit As HyperLinkEdit = TryCast(sender, HyperLinkEdit)

					If tmpHyperLinkEdit IsNot Nothing AndAlso String.IsNullOrEmpty(tmpHyperLinkEdit.EditValue) Then Return

					' Obtener el Nombre del Producto
					Dim tmpProductName As String = Me.XtraLayoutView.GetFocusedRowCellValue(Me.Column_ProductName)

					SetProgramMessage("Searching the selected product, please wait...")

					' Desinstalar
					Dim tmpProduct As CoreFoundation.CHK_NET.EntityObjects.CLS_SatelliteInfo = New CLS_SatelliteBAL().GetSatellite(tmpProductName)
					If tmpProduct IsNot Nothing Then
						' Opcion
						Dim tmpAskForUninstalling As DialogResult
						tmpAskForUninstalling = MessageBox.Show(String.Format("Are you sure of uninstall product {0}?", tmpProductName), "Unistalling Product", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
						If tmpAskForUninstalling = DialogResult.Yes Then
							SetProgramMessage(String.Format("Uninstalling Product {0}, please wait...", tmpProductName))

							If Me.UnInstallSatellite(tmpProduct) Then
								LoadData()
								' Mensaje al Usuario
								MessageBox.Show("Your product was successfully updated.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Information)
							End If
						End If
					End If
				Catch ex As Exception
					MessageBox.Show(String.Format("Error has occurred when updating a satellite, Msg: {0}. Please Contact to Minetra Technical Support.", ex.Message), "Warning", MessageBoxButtons.OK, MessageBoxIcon.Information)
				Finally
					SetProgramMessage(String.Empty)

					Me.Cursor = Cursors.Default
					IsOnClick = True
				End Try
			End If
		End Sub

#End Region

#Region " UserControls "

		''' <summary>
		''' Enviar Mensaje al Usuario al Contenedor del User Control.
		''' </summary>
		''' <param name="pMssg">Mensaje por Enviar.</param>
		Private Sub SetProgramMessage(pMssg As String)
			Dim tmpEBookGeneralRibbonForm As eBookGeneralRibbonForm = TryCast(Me.FindForm(), eBookGeneralRibbonForm)
			If (tmpEBookGeneralRibbonForm IsNot Nothing) Then
				tmpEBookGeneralRibbonForm.SetProgramMessage(pMssg)
			End If
		End Sub

#End Region

#Region " Render Methods "

		''' <summary>
		''' Loads the data from the data source
		''' </summary>
		Public Sub LoadData()
			Try
				If Not String.IsNullOrEmpty([GLOBAL].CONFIG.SystemConnectionString) AndAlso SqlHelper.VerifyDatabaseConnection([GLOBAL].CONFIG.SystemConnectionString) Then
					' Asociar la Fuente de Datos
					Me.XtraGridControl.DataSource = CLS_ProductsProcess.getProductos()

					' Actualizar los Ensamblados
					GetActualAssemblies()

					' Actualizar los Productos
					GetActualSerialKeys()
				End If

			Catch ex As Exception
				MessageBox.Show(String.Format(String.Format("Operation get actual satellite information has generated the following error: {0}. Please contact the Technical Support of Minetra.", ex.Message)))
			End Try
		End Sub

#End Region

#End Region

	End Class

End Namespace
