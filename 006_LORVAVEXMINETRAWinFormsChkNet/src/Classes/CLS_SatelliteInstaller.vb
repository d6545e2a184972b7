Imports System.IO
Imports System.IO.Pipes
Imports System.Net
Imports System.Reflection
Imports System.Text
Imports System.Threading
Imports CHK_NETCore.CoreFoundation
Imports Ionic.Zip
Imports LORVAVEX.MINETRA.Chk_Net.BusinessLayer
Imports LORVAVEX.MINETRA.CoreFoundation.Chk_Net.BusinessLayer
Imports LORVAVEX.MINETRA.CoreFoundation.CHK_NET.EntityObjects
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects.InternalBooks
Imports LORVAVEX.MINETRA.WinForms.Chk_Net.Controls
Imports LORVAVEX.MINETRA.WinForms.Chk_Net.Forms
Imports LORVAVEX.MINETRA.WinForms.Chk_Net.ProductsService
Imports LORVAVEX.EVRERA.BackgroundTask

Namespace Classes

    ''' <summary>Actualiza los satelites</summary>
    Public Class CLS_SatelliteInstaller

        Public Property ProductsList() As List(Of CLS_ProductoSatelliteInfo)

        Public Property SatelliteName As String

        Public Property SatelliteVersion As String

        Public Property KeepDownloadedFile() As Boolean

        ''' <summary> Callback del proceso </summary>
        Public Property CallBack As CLS_BackgroundCallBack

        Public Property ProjectsList() As List(Of LORVAVEX.MINETRA.CoreFoundation.CHK_NET.EntityObjects.CLS_ProjectInfo)
        Public Property Installations() As New List(Of CLS_InstalacionInfo)
        Public Property ProyectINFOInstall As LORVAVEX.MINETRA.CoreFoundation.CHK_NET.EntityObjects.CLS_ProjectInfo
        Public Property installComplete As Boolean
        Public Property VerifyComplete As Boolean
        Public Property isInstallProcess As Boolean
        ''' <summary>
        ''' Si es TRUE, solo actualizar los DLL y no ejecuta CHK Solo Depende de Installer
        ''' </summary>
        Public Property OnlyUpdateDlls As Boolean

        Public Property backupSize As Double

        Public Property doBackup As Boolean = True


        Public Sub VerifyRequirement(Optional ByVal ListProjectInfo As List(Of CLS_SatelliteInstaller.CLS_ProjectInfo) = Nothing)
            Try
                ' This process object keeps its doBackup at the default False, so the DiskSpace
                ' call below reports enough space without measuring any database backup size.
                ' VerifyRequirementInstall copies the class's doBackup across for that reason.
                Dim Process As New CLS_Processes
                ' Every check reports pass or fail through CallBack as a "StatusVerify" event and
                ' returns False only when it threw. The chain therefore normally runs all four
                ' checks, and any exception that escapes is swallowed by the empty Catch.
                ' CheckConnection has to come first because it seeds the completion flag that the
                ' later checks only AND into.
                Process.CallBack = CallBack
                ''Verifica Internet
                If Not Process.CheckConnection() Then
                    Exit Sub
                End If

                ''Verifica Escritura 
                If Not Process.DiskPermission Then
                    Exit Sub
                End If

                ''VerificaEspacio
                If Not If(ListProjectInfo Is Nothing, Process.DiskSpace(), Process.DiskSpace(ListProjectInfo)) Then
                    Exit Sub
                End If

                ''Verifica si puede Bajar Backup DB
                If Not Process.BackupPermission(ListProjectInfo) Then
                    Exit Sub
                End If

            Catch ex As Exception

            End Try

        End Sub

        ''' <summary>
        ''' Verifica los requisitos para actualizar los satelites
        ''' </summary>
        Public Sub VerifyRequirements(ByVal ProjectsList As List(Of CLS_ProjectInfo))
            ' CallBack must be set before calling this, because PostCallbackString dereferences it
            ' with no check. The Exit post runs in Finally whatever happens, so listeners always
            ' get Initialize followed by Exit, with Completed or Exception between them. Passing
            ' the project list makes DiskSpace and BackupPermission work per project, and
            ' BackupPermission stores each project's result on that project.
            Try
                PostCallbackString(CallBack, EVRERA.MINETRA.Consts.gConst.[Step].Initialize, Nothing)
                VerifyRequirement(ProjectsList)
                PostCallbackString(CallBack, EVRERA.MINETRA.Consts.gConst.[Step].Completed, Nothing)
            Catch ex As Exception
                PostCallbackString(CallBack, EVRERA.MINETRA.Consts.gConst.[Step].Exception, ex.Message)
            Finally
                PostCallbackString(CallBack, EVRERA.MINETRA.Consts.gConst.[Step].Exit, Nothing)
            End Try
        End Sub

        ''' <summary>
        ''' Descarga nueo satelite
        ''' </summary>
        ''' <param name="ProductInfo">INFO</param>
        Public Sub DownloadSatellite(ByVal ProductInfo As CLS_ProductInfo)
            ' Runs the file half of an update in a fixed order: search, download, close running
            ' copies, copy the current files aside, zip that copy, extract the download, then move
            ' the files into place. Each step reports its own status and rollback and returns
            ' False, and the first False ends the method. No database backup or CHK run happens
            ' here. The inner process keeps KeepDownloadedFile at False, so a rollback from the
            ' unzip step also deletes the downloaded zip.
            Try
                Dim Satellite As New CLS_Processes
                Satellite.CallBack = CallBack
                Satellite.SatelliteName = ProductInfo.Name
                Satellite.OldVersion = ProductInfo.Version
                Satellite.NewVersion = ProductInfo.NewVersion


                'Inicializar rutas y validar
                Satellite.Initialize()

                'Buscar actualización
                If Not Satellite.FindSatellite(True) Then
                    Exit Sub
                End If

                ' The entry is added straight after a successful search and before the download.
                ' It therefore exists even when a later step fails. UpdateSatellite(ProjectInfo)
                ' looks it up by product name and new version so it can reuse the installation
                ' info instead of fetching it again.
                Me.Installations.Add(Satellite.InstalacionInfo)

                'Descargar actualización
                If Not Satellite.DownloadVersion() Then
                    Exit Sub
                End If

                'Matar Procesos
                If Not Satellite.KillProcess() Then
                    Exit Sub
                End If

                'Hacer Bakcup
                If Not Satellite.BackCurrentVersion() Then
                    Exit Sub
                End If

                If Not Satellite.CompressBackupFiles() Then
                    Exit Sub
                End If

                'UnZipFile
                If Not Satellite.unZipFile() Then
                    Exit Sub
                End If

                'MoveFiles
                If Not Satellite.MoveFiles() Then
                    Exit Sub
                End If

                'Eliminar Archivos
                If Not KeepDownloadedFile Then Satellite.DeleteZip()


            Catch ex As Exception
                ' Failures are only written to the console, so DownloadSatellites carries on with
                ' the next product and still posts Successful.
                Console.WriteLine(String.Format("Error:{0}", ex.Message))
            End Try
        End Sub

        ''' <summary>
        ''' Descarga nueo satelite
        ''' </summary>
        ''' <param name="ProductsList">INFO</param>
        Public Sub DownloadSatellites(ByVal ProductsList As List(Of CLS_ProductInfo))
            ' Products are handled one after another on the calling thread. Because
            ' DownloadSatellite catches its own exceptions, one failing product never stops the
            ' rest. Successful is posted even when single steps reported errors, so per-product
            ' outcomes are only visible in the "Status" events.
            Try
                PostCallbackString(CallBack, EVRERA.MINETRA.Consts.gConst.[Step].Initialize, Nothing)
                For Each product As CLS_ProductInfo In ProductsList
                    DownloadSatellite(product)
                Next
                PostCallbackString(CallBack, EVRERA.MINETRA.Consts.gConst.[Step].Successful, Nothing)
            Catch ex As Exception
                PostCallbackString(CallBack, EVRERA.MINETRA.Consts.gConst.[Step].Exception, ex.Message)
            Finally
                PostCallbackString(CallBack, EVRERA.MINETRA.Consts.gConst.[Step].Exit, Nothing)
            End Try
        End Sub

        ''' <summary>Actualiza el satelite a la última version</summary>
        ''' <param name="ProjectInfo">INFO con Satelite a actualizar</param>
        Public Sub UpdateSatellite(ByVal ProjectInfo As CLS_ProjectInfo)

            ' A project is skipped unless BackupPermission is True. That flag is False by default
            ' and is only set by CLS_Processes.BackupPermission, so the verification must have run
            ' on this same project object first. Projects with no permission are left with every
            ' product's UpdateCompleted unchanged.
            Try
                If Not ProjectInfo.BackupPermission Then Exit Sub

                ' '' ''proyecto para recargarlo
                Dim dataBases As EVRERA.BusinessLayer.CLS_Config99
                ' The project's connection strings are loaded and saved again under the default
                ' project file name before any backup or CHK run. The steps below and the CHK
                ' executable then find the configuration where they expect it.
                Dim project As New LORVAVEX.MINETRA.CoreFoundation.Chk_Net.BusinessLayer.CLS_Project
                dataBases = project.GetConnectionStringsObject(ProjectInfo)
                dataBases.LoadXMLSchema()
                dataBases.ConfigFileName = EVRERA.MINETRA.Consts.gConst.ProjectDefaultFileName
                dataBases.Save()

                ' One process object serves every product of this project. The database backup
                ' runs once, before any product, using the project's own DoBackup. If that backup
                ' fails, no product of the project is processed. Initialize is called here while
                ' SatelliteName is still Nothing, so these first steps use paths built from empty
                ' names.
                Dim Satellite As New CLS_Processes With {.CallBack = CallBack, .ProyectInfo = ProjectInfo}

                'Inicializar rutas y validar
                Satellite.Initialize()
                'Backup
                If Not Satellite.BackupDB(ProjectInfo.DoBackup) Then
                    Exit Sub
                End If
                'Actualizando Productos
                Dim ProductsListNewVersions As List(Of CLS_ProductoSatelliteInfo) = CLS_ProductsProcess.GetProducts(ProjectInfo)
                ' The server's product list is fetched once per project. Each installed product is
                ' matched by name without regard to case. Products the server does not list are
                ' skipped and keep their previous UpdateCompleted.
                For Each product As CLS_ProductInfo In ProjectInfo.ProductsListInfo

                    ' A local copy is used so that the lambda and the Catch message refer to this
                    ' iteration's product.
                    Dim ProjectInfoProduct = product
                    Try

                        Dim ProductoSatelliteInfo As CLS_ProductoSatelliteInfo = ProductsListNewVersions.Find(Function(p) p.Name.Equals(ProjectInfoProduct.Name, StringComparison.OrdinalIgnoreCase))

                        If ProductoSatelliteInfo IsNot Nothing Then
                            Satellite.SatelliteName = ProjectInfoProduct.Name
                            Satellite.OldVersion = ProjectInfoProduct.Version
                            Satellite.NewVersion = ProductoSatelliteInfo.Version

                            If Me.Installations IsNot Nothing Then
                                ' Unlike the name match above, this lookup compares product and
                                ' version with case-sensitive Equals. When nothing matches,
                                ' InstalacionInfo becomes Nothing, replacing the previous
                                ' product's info, and ExecuteCHK then fetches it by name and
                                ' version.
                                Satellite.InstalacionInfo = Me.Installations.Find(Function(p) p.Producto.Equals(Satellite.SatelliteName) AndAlso p.Version.Equals(Satellite.NewVersion))
                            End If

                            ' Initialize is repeated because every path, and the log file
                            ' timestamp, depends on the name and versions just assigned. Without
                            ' this call the previous product's paths would be used.
                            Satellite.Initialize()

                            ' Only the CHK runs on this path; the files are expected to be in
                            ' place already from DownloadSatellite. The value is 2 on success and
                            ' 3 on failure, and CLS_ProjectInfo.UpdateCompleted reports 2 only
                            ' when every product is 2.
                            ProjectInfoProduct.UpdateCompleted = If(Satellite.ExecuteCHK(), 2, 3)
                        End If
                    Catch ex As Exception
                        ' This per-product Catch keeps the loop going, so one broken product does
                        ' not block the others of the same project.
                        Console.WriteLine(String.Format("Error actualizando satelite {0}, Message:{1}", ProjectInfoProduct.Name, ex.Message))
                    End Try
                Next

            Catch ex As Exception
                Console.WriteLine(String.Format("Error Actualizar Satelite. Message: {0}", ex.Message))
            End Try
        End Sub

        ''' <summary>Actualiza los satelites a la última version</summary>
        ''' <param name="ProjectsProductsList"></param>
        Public Sub UpdateSatellites(ByVal ProjectsProductsList As List(Of CLS_ProjectInfo))
            ' Projects are updated in list order. Each UpdateSatellite call catches its own
            ' errors, so Successful is posted even when some products ended with 3.
            Try
                PostCallbackString(CallBack, EVRERA.MINETRA.Consts.gConst.[Step].Initialize, Nothing)

                For Each projectINFO As CLS_ProjectInfo In ProjectsProductsList
                    UpdateSatellite(projectINFO)
                Next

                PostCallbackString(CallBack, EVRERA.MINETRA.Consts.gConst.[Step].Successful, Nothing)
            Catch ex As Exception
                PostCallbackString(CallBack, EVRERA.MINETRA.Consts.gConst.[Step].Exception, ex.Message)
            Finally
                PostCallbackString(CallBack, EVRERA.MINETRA.Consts.gConst.[Step].Exit, Nothing)
            End Try
        End Sub

        ''' <summary>Devulve la lista de los satelites que se pueden actualizar</summary>
        ''' <returns>Lista con satelites y verisones para actualizar</returns>
        Public Shared Function GetAllSatellitesUpdates(ProjectsList As List(Of CLS_ProjectInfo)) As List(Of CLS_ProductInfo)
            ' Builds one list of products that have a newer server version across all projects,
            ' with no duplicates by name and new version. It also writes NewVersion onto the
            ' callers' product objects. Any failure is rethrown as a new exception carrying only
            ' the original message.
            Dim ProductsListToUpdate As List(Of CLS_ProductInfo)

            Try
                ProductsListToUpdate = CType(New List(Of CLS_ProductInfo), List(Of CLS_ProductInfo))


                For Each ProjectInfo As CLS_ProjectInfo In ProjectsList
                    ' The server is queried once per project, so N projects cost N calls even when
                    ' they share products.
                    Dim ProductsListNewVersions As List(Of CLS_ProductoSatelliteInfo) = CLS_ProductsProcess.GetProducts(ProjectInfo)

                    If ProjectInfo.ProductsListInfo IsNot Nothing Then
                        For Each product As CLS_ProductInfo In ProjectInfo.ProductsListInfo
                            Dim productNewVersion As CLS_ProductoSatelliteInfo = ProductsListNewVersions.Find(Function(p) p.Name.Equals(product.Name, StringComparison.OrdinalIgnoreCase))

                            If productNewVersion IsNot Nothing Then
                                ' NewVersion is set on every matched product, including those not
                                ' added below. Every project's objects are therefore updated and
                                ' can be passed on to DownloadSatellite or UpdateSatellite.
                                product.NewVersion = productNewVersion.Version

                                ' Example: projects A and B both have "Sat" installed and the
                                ' server offers 2.0 to both. A's product is added, and B's is
                                ' found as a duplicate by name and version, ignoring case. The
                                ' list then holds a single "Sat" 2.0 object, the one belonging to
                                ' A.
                                If ProductsListToUpdate.Find(Function(p) p.Name.Equals(productNewVersion.Name, StringComparison.OrdinalIgnoreCase) AndAlso p.NewVersion.Equals(productNewVersion.Version, StringComparison.OrdinalIgnoreCase)) Is Nothing Then
                                    ProductsListToUpdate.Add(product)
                                End If
                            End If

                        Next
                    End If
                Next

            Catch ex As Exception
                Throw New Exception(String.Format("Error al obtener la lista con las actualizaciones. Message: {0}", ex.Message))
            End Try

            Return ProductsListToUpdate
        End Function

        ''' <summary>
        ''' Wraps a step name and an optional text in a response object and fires it on the given
        ''' callback. A Nothing callback throws here.
        ''' </summary>
        Public Shared Sub PostCallbackString(ByVal Callback As CLS_BackgroundCallBack, ByVal StepCustom As String, ByVal str As String)
            Callback.FireEvent(New CLS_BackgroundResponseInfo With {.StepCustom = StepCustom, .StrValue = str})
        End Sub

        ''' <summary>
        ''' Verifica los requisitos para instalar o actualizar un satelite
        ''' </summary>
        Public Sub VerifyRequirementInstall(Optional ByVal ListProjectInfo As List(Of CLS_SatelliteInstaller.CLS_ProjectInfo) = Nothing)
            ' Checks everything needed for a single-product install or update, in order:
            ' connection, write permission, disk space, database backup permission, then
            ' dependency rules. Results reach the UI as "StatusVerify" events, and each check
            ' returns False only if it threw. Exceptions are swallowed by the empty Catch.
            Try
                Dim Process As New CLS_Processes
                Process.CallBack = CallBack
                ' Copying doBackup is what lets DiskSpace actually measure the database backup
                ' size. With False it reports success at once.
                Process.doBackup = doBackup
                ''Verifica Internet
                If Not Process.CheckConnection() Then
                    Exit Sub
                End If

                ''Verifica Escritura 
                If Not Process.DiskPermission() Then
                    Exit Sub
                End If

                ''VerificaEspacio
                If Not If(ListProjectInfo Is Nothing, Process.DiskSpace(), Process.DiskSpace(ListProjectInfo)) Then
                    Exit Sub
                End If

                ' The size estimate is taken after DiskSpace has filled it and before the
                ' permission check, so the caller can show how much space the backup needs.
                backupSize = Process.backupSize

                ''Verifica si puede Bajar Backup DB
                If Not Process.BackupPermission(ListProjectInfo) Then
                    Exit Sub
                End If

                ' The dependency rules are read for SatelliteName and SatelliteVersion. If either
                ' is Nothing, the check reports an error status because its flag stays False, but
                ' it still returns True.
                If Not Process.CheckRulesDependencia(SatelliteName, SatelliteVersion) Then Exit Sub

                ' Reached only when every check ran without throwing. It means the checks
                ' completed, not that they passed; pass or fail is carried by each check's status
                ' event.
                VerifyComplete = True


            Catch ex As Exception

            End Try

        End Sub

        ''' <summary>
        ''' Verifica los requisitos para instalar o actualizar un satelite
        ''' </summary>
        Public Sub VerifyRequirementstInstall()
            ' No project list is passed, so DiskSpace measures from the current global
            ' configuration and BackupPermission tests permission only once.
            Try
                PostCallbackString(CallBack, EVRERA.MINETRA.Consts.gConst.[Step].Initialize, Nothing)
                VerifyRequirementInstall()
                PostCallbackString(CallBack, EVRERA.MINETRA.Consts.gConst.[Step].Completed, Nothing)
            Catch ex As Exception
                PostCallbackString(CallBack, EVRERA.MINETRA.Consts.gConst.[Step].Exception, ex.Message)
            Finally
                PostCallbackString(CallBack, EVRERA.MINETRA.Consts.gConst.[Step].Exit, Nothing)
            End Try
        End Sub

        ''' <summary>
        ''' Updates one installed product end to end. The order is: search, download, close running
        ''' copies, copy the current files aside, zip that copy, database backup, extract, move
        ''' files, run the CHK, then clean the download. installComplete becomes True only when
        ''' every step succeeded. The inner process gets ProyectINFOInstall for the database work.
        ''' </summary>
        Public Sub UpdateSatellite(ByVal ProductInfo As CLS_ProductInfo)

            Try
                Dim Satellite As New CLS_Processes()
                Satellite.CallBack = CallBack
                Satellite.SatelliteName = ProductInfo.Name
                Satellite.OldVersion = ProductInfo.Version
                Satellite.NewVersion = ProductInfo.NewVersion
                Satellite.ProyectInfo = ProyectINFOInstall
                ' ProcessToPerform selects the shorter install rollback chain over the full update
                ' rollback chain when unzip, move or CHK fails.
                Satellite.ProcessToPerform = isInstallProcess

                ' The inner process keeps the downloaded zip when a rollback happens, so a later
                ' attempt can reuse it. That is separate from this class's KeepDownloadedFile,
                ' which decides whether DeleteZip runs at the end.
                Satellite.KeepDownloadedFile = True
                'Inicializar rutas y validar
                Satellite.Initialize()
                'Buscar actualización
                If Not Satellite.FindSatellite(True) Then
                    Exit Sub
                End If


                ' The found installation info is recorded for later lookups by product and
                ' version, whatever happens to the remaining steps.
                Me.Installations.Add(Satellite.InstalacionInfo)

                'Descargar actualización
                If Not Satellite.DownloadVersion() Then
                    Exit Sub
                End If

                'Matar Procesos
                If Not Satellite.KillProcess() Then
                    Exit Sub
                End If
                'Hacer Bakcup
                If Not Satellite.BackCurrentVersion() Then
                    Exit Sub
                End If
                'ZIP
                If Not Satellite.CompressBackupFiles() Then
                    Exit Sub
                End If


                ' The installation info is fetched again only to read its rules. Any rule with
                ' action 3 turns off the database backup. For example, with doBackup True,
                ' OnlyUpdateDlls False and no action-3 rule, backupFlag stays True; any one of the
                ' three conditions below makes it False.
                Dim XCLParam As CLS_InstalacionInfo = CLS_ProductsProcess.GetURLBySatelliteVersion(ProductInfo.Name, ProductInfo.NewVersion)

                Dim backupFlag As Boolean = True

                If XCLParam.Reglas IsNot Nothing AndAlso XCLParam.Reglas.Any(Function(p) p.Accion = 3) Then
                    backupFlag = False
                End If

                If OnlyUpdateDlls Then backupFlag = False

                ' The database backup runs after the file backup and before anything is extracted.
                ' If it fails, the BackupDB rollback case restores the saved files before any new
                ' file has been placed.
                If Not doBackup Then
                    backupFlag = False
                End If



                'Backup de DB
                If Not Satellite.BackupDB(backupFlag) Then
                    Exit Sub
                End If

                'UnZipFile
                If Not Satellite.unZipFile() Then
                    Exit Sub
                End If

                'MoveFiles
                If Not Satellite.MoveFiles() Then
                    Exit Sub
                End If

                'Ejecutar CHK
                If Not OnlyUpdateDlls Then
                    ' When only DLLs are updated, the CHK is skipped, and the update counts as
                    ' complete once the files are moved.
                    If Not Satellite.ExecuteCHK() Then
                        Exit Sub
                    End If
                End If
                'Eliminar Archivos
                If Not KeepDownloadedFile Then
                    If Not Satellite.DeleteZip() Then
                        Exit Sub
                    End If
                End If
                ' Nothing ever resets this flag, so an instance reused after a success keeps
                ' reporting True.
                installComplete = True
            Catch ex As Exception
                ' Exceptions end the method with only a console message. installComplete then
                ' stays as it was, and NewInstallSatellites still posts Successful.
                Console.WriteLine(String.Format("Error:{0}", ex.Message))
            End Try
        End Sub

#Region "Nueva instalacion"

        ''' <summary>
        ''' Installs a product that is not yet present. There is nothing to close or back up, so the
        ''' kill, file backup and compress steps are left out, and the database backup runs after
        ''' the files are moved. Failures in unzip, move or CHK use the rollback chain chosen by
        ''' ProcessToPerform.
        ''' </summary>
        Public Sub NewInstallSatellite(ByVal ProductInfo As CLS_ProductInfo)
            Try
                Dim Satellite As New CLS_Processes()
                Satellite.CallBack = CallBack
                Satellite.SatelliteName = ProductInfo.Name
                Satellite.OldVersion = ProductInfo.Version
                Satellite.NewVersion = ProductInfo.NewVersion
                Satellite.ProyectInfo = ProyectINFOInstall
                Satellite.ProcessToPerform = isInstallProcess
                ' The downloaded zip is kept through any rollback, as in UpdateSatellite.
                Satellite.KeepDownloadedFile = True
                'Inicializar rutas y validar
                Satellite.Initialize()
                'Buscar actualización
                If Not Satellite.FindSatellite(True) Then
                    Exit Sub
                End If


                Me.Installations.Add(Satellite.InstalacionInfo)

                'Descargar actualización
                If Not Satellite.DownloadVersion() Then
                    Exit Sub
                End If

                'UnZipFile
                If Not Satellite.unZipFile() Then
                    Exit Sub
                End If

                'MoveFiles
                If Not Satellite.MoveFiles() Then
                    Exit Sub
                End If

                ' The rules are read here to decide on the database backup, with the same three
                ' conditions as in the update path.
                Dim XCLParam As CLS_InstalacionInfo = CLS_ProductsProcess.GetURLBySatelliteVersion(ProductInfo.Name, ProductInfo.NewVersion)

                Dim backupFlag As Boolean = True

                If XCLParam.Reglas IsNot Nothing AndAlso XCLParam.Reglas.Any(Function(p) p.Accion = 3) Then
                    backupFlag = False
                End If

                If OnlyUpdateDlls Then backupFlag = False

                If Not doBackup Then
                    backupFlag = False
                End If

                'Backup de DB
                If Not Satellite.BackupDB(backupFlag) Then
                    ' A failed database backup stops the install after the files are already in
                    ' place, so the CHK is not run for them.
                    Exit Sub
                End If

                'Ejecutar CHK
                If Not OnlyUpdateDlls Then
                    If Not Satellite.ExecuteCHK() Then
                        Exit Sub
                    End If
                End If
                'Eliminar Archivos
                If Not KeepDownloadedFile Then
                    If Not Satellite.DeleteZip() Then
                        Exit Sub
                    End If
                End If
                ' This is set only after every step, including DeleteZip when it applies, returned
                ' True.
                installComplete = True
            Catch ex As Exception
                Console.WriteLine(String.Format("Error al instalar satelite [Nuevo]:{0}", ex.Message))
            End Try
        End Sub

        ''' <summary>
        ''' Posts Initialize, then either installs or updates depending on isInstallProcess, then
        ''' posts Successful, with Exit always posted from Finally. Both inner methods catch their
        ''' own errors, so the Exception post is reached only if the callback itself throws.
        ''' </summary>
        Public Sub NewInstallSatellites(ByVal ProductInfo As CLS_ProductInfo)
            Try
                PostCallbackString(CallBack, EVRERA.MINETRA.Consts.gConst.[Step].Initialize, Nothing)
                If isInstallProcess Then
                    NewInstallSatellite(ProductInfo)
                Else
                    UpdateSatellite(ProductInfo)
                End If
                PostCallbackString(CallBack, EVRERA.MINETRA.Consts.gConst.[Step].Successful, Nothing)
            Catch ex As Exception
                PostCallbackString(CallBack, EVRERA.MINETRA.Consts.gConst.[Step].Exception, ex.Message)
            Finally
                PostCallbackString(CallBack, EVRERA.MINETRA.Consts.gConst.[Step].Exit, Nothing)
            End Try
        End Sub

#End Region
#Region "Class Processes"
        ''' <summary>Procesos - Ejecuta los procesos, mantiene la config de las propiedades y ejecuta eventos</summary>
        Partial Public Class CLS_Processes
            ''' <summary>
            ''' SatelliteName, OldVersion and NewVersion feed Initialize, which builds every file
            ''' path from them. Set them before calling Initialize, and call Initialize again
            ''' whenever they change.
            ''' </summary>
            Public Property SatelliteName As String
            Public Property OldVersion As String
            Public Property NewVersion As String
            Public Property ProyectInfo As LORVAVEX.MINETRA.CoreFoundation.CHK_NET.EntityObjects.CLS_ProjectInfo
            ''' <summary>
            ''' Filled by FindSatellite or CheckRulesDependencia, by ExecuteCHK when it is still
            ''' Nothing, or by the caller. DownloadVersion takes the URL from it, ExecuteCHK its
            ''' rules and UpdateOperations its file list. DeleteZip fails if it is Nothing.
            ''' </summary>
            Property InstalacionInfo As CLS_InstalacionInfo
            Property Automatic As Boolean
            ''' <summary>
            ''' Status and verification events are dropped silently when this is Nothing.
            ''' FindSatellite's bulletin event uses it without a check, and InstallDependency
            ''' replaces it with a new instance.
            ''' </summary>
            Property CallBack As CLS_BackgroundCallBack
            ''' <summary>
            ''' Read only by BorrarDescarga during rollback. When True, the downloaded zip survives
            ''' a failed unzip, move or CHK.
            ''' </summary>
            Property KeepDownloadedFile As Boolean

            Property ProcessToPerform As Boolean

            ''' <summary>
            ''' In the project-list case DiskSpace adds to this value without resetting it. A second
            ''' DiskSpace call on the same instance therefore adds on top of the first total.
            ''' </summary>
            Public Property backupSize As Double

            ''' <summary>
            ''' The default is False. While it stays False, DiskSpace skips measuring and reports
            ''' enough space.
            ''' </summary>
            Public Property doBackup As Boolean

            ''' <summary>
            ''' Holds the names of the files and folders MoveFiles actually placed in MainPath.
            ''' MassiveDeleteFiles moves exactly these back during rollback, so names of files that
            ''' were skipped never end up here.
            ''' </summary>
            Dim ListProductosCopiados As New List(Of String)        'archivos copiados
            ''' <summary>
            ''' Left at 1, which keeps the plain download message without a step number.
            ''' </summary>
            Private VersionSteps As Integer = 1
            Dim ProductsErrors As New List(Of String)

            Dim ServidorOcupado As Boolean = False
            ''' <summary>
            ''' When True, every file step throws at its start, which sends it straight into its
            ''' rollback chain.
            ''' </summary>
            Dim erroresVerificacion As Boolean = False
            ''' <summary>
            ''' Set by the download-completed handler. DownloadVersion waits on it to turn the
            ''' asynchronous download into a blocking call, and it must be Reset before the next
            ''' download or the next Wait returns at once.
            ''' </summary>
            Dim blockFinished As New ManualResetEventSlim(False)
            ''' <summary>
            ''' Stays Nothing until Initialize runs. Almost every step dereferences it, so calling
            ''' any step first throws inside that step's Try and reports an error.
            ''' </summary>
            Dim PathsCar As CLS_PathFiles = Nothing
            Private webClientDownload As WebClient

            Public Sub New()
            End Sub

            ''' <summary>
            ''' Verifica si se haya instalado o actualizado completo
            ''' </summary>
            Private installFullComplete As Boolean = False


            ''' <summary>
            ''' Verifica si se puede actualizar el equipo
            ''' </summary>
            Public Sub StartVerify()
                ' Runs only the connection check. The other checks are started by the installer's
                ' Verify methods.
                CheckConnection()
            End Sub

            ''' <summary>
            ''' Reports whether the internet is reachable but returns True either way, as its own
            ''' comment states. It is the first check and sets installFullComplete outright. The
            ''' later checks only AND into that flag, so CheckConnection must run before them.
            ''' </summary>
            Public Function CheckConnection() As Boolean
                Dim status As New StatusVerifyStep()
                Dim message As String

                Try
                    status.CurrentStep = CLS_Process.VerifySteps.Connection
                    status.Status = CLS_Process.StatusStepType._Waiting
                    status.Message = "Verificando la conexión a Internet"
                    SetRequirementStatus(status)

                    message = String.Empty

                    ' The same connectivity call is used again by FindSatellite, which there
                    ' throws when there is no connection.
                    Dim iSeriveStarted As Boolean = CLS_ProductsProcess.IsConectedToInternet()
                    message = IIf(iSeriveStarted, "Completado", "No se detectó conexión a internet")
                    installFullComplete = iSeriveStarted
                    status.Status = If(iSeriveStarted, CLS_Process.StatusStepType._Completed, CLS_Process.StatusStepType._Error)
                    status.Message = message
                    SetRequirementStatus(status)

                    Return True 'Aquí no importa si hay conexión a internet, lo que importa es que se pueda iniciar la actualización
                Catch ex As Exception
                    status.CurrentStep = CLS_Process.VerifySteps.Connection
                    status.Message = (String.Format("Error al verificar los requisitos. Message: {0}", ex.Message))
                    status.Status = CLS_Process.StatusStepType._Error
                    SetRequirementStatus(status)
                    Return False
                End Try
            End Function


            ''' <summary>
            ''' Treats a successful read of the startup folder's access control list as permission,
            ''' and any exception in that read as no permission. The result goes into the status
            ''' event and installFullComplete. The method returns False only if something outside
            ''' that inner Try throws.
            ''' </summary>
            Public Function DiskPermission() As Boolean

                Dim status As New StatusVerifyStep()
                Dim message As String

                Try
                    status.CurrentStep = CLS_Process.VerifySteps.PermissionFolder
                    status.Status = CLS_Process.StatusStepType._Waiting
                    status.Message = "Verificando permisos de escritura..."
                    SetRequirementStatus(status)

                    Dim flagPermission As Boolean = False
                    Try
                        System.IO.Directory.GetAccessControl(Application.StartupPath)

                        flagPermission = True
                    Catch
                        flagPermission = False
                    End Try


                    message = IIf(flagPermission, "Completado", "No tiene permisos")

                    ' IIf(a, b, a) is a AND b, so once any check sets the flag to False it stays
                    ' False. For example, True then False then True gives False.
                    installFullComplete = IIf(installFullComplete, flagPermission, installFullComplete)

                    status.Status = If(flagPermission, CLS_Process.StatusStepType._Completed, CLS_Process.StatusStepType._Error)
                    status.Message = message
                    SetRequirementStatus(status)

                    Return True
                Catch ex As Exception
                    status.CurrentStep = CLS_Process.VerifySteps.PermissionFolder
                    status.Message = (String.Format("Error al verificar los requisitos. Message: {0}", ex.Message))
                    status.Status = CLS_Process.StatusStepType._Error
                    SetRequirementStatus(status)
                    Return False
                End Try

            End Function

            ''' <summary>
            ''' Verifica si hay suficiente espacio
            ''' </summary>
            ''' <returns></returns>
            Public Function DiskSpace(Optional ByVal ProjectList As List(Of CLS_ProjectInfo) = Nothing) As Boolean
                ' Estimates the database backup size and compares it with the free space, in whole
                ' gigabytes, on the drive the application runs from. With doBackup False it
                ' reports success without measuring. The estimate accumulates in backupSize. The
                ' result is reported through the status event, and the method returns False only
                ' on an exception.
                Dim status As New StatusVerifyStep()

                Try
                    status.CurrentStep = CLS_Process.VerifySteps.AvaliableSpace
                    status.Status = CLS_Process.StatusStepType._Waiting
                    status.Message = "Verificando espacio disponible..."
                    SetRequirementStatus(status)

                    If Not doBackup Then
                        status.Status = CLS_Process.StatusStepType._Completed
                        status.Message = "Tiene Espacio suficiente"
                        SetRequirementStatus(status)
                        Return True
                    End If

                    'Si Existen BBDD, filtra los Proyectos Activos.
                    If ProjectList IsNot Nothing AndAlso ProjectList.Count > 0 Then

                        Dim project As New LORVAVEX.MINETRA.CoreFoundation.Chk_Net.BusinessLayer.CLS_Project

                        For Each p As CLS_ProjectInfo In ProjectList
                            ' The shared global configuration is pointed at each project just
                            ' before its size is taken. The two calls must stay together in this
                            ' order inside the loop.
                            EVRERA.[GLOBAL].CONFIG = project.GetConnectionStringsObject(p)
                            'verificar el espacio que ocupan las bases
                            If p.DoBackup Then
                                backupSize += CLS_ProductsProcess.CheckSizeBackupDB()
                            End If
                        Next
                    Else

                        ' With no project list, the size is assigned rather than added, so this
                        ' path replaces any earlier total.
                        backupSize = CLS_ProductsProcess.CheckSizeBackupDB()
                    End If

                    Dim startupDrive As String
                    ' The drive letter is the first character of the startup path. A path that
                    ' does not start with a drive letter makes DriveInfo throw, which lands in the
                    ' Catch and reports an error.
                    startupDrive = Application.StartupPath.Substring(0, 1)

                    Dim drive As New DriveInfo(startupDrive)

                    Dim canUpdate As Boolean = False
                    Dim message1 As String = String.Empty
                    If drive.IsReady Then
                        ' Dividing by 1073741824 (2^30) converts bytes to gigabytes, and CLng
                        ' rounds to the nearest whole number. For example, 1.4 GB free becomes 1,
                        ' which fails the check below, while 5.6 GB becomes 6.
                        Dim gigabytesFree As Long = CLng(drive.AvailableFreeSpace / 1073741824)
                        If gigabytesFree > 1 Then
                            canUpdate = True
                        Else
                            message1 = "No hay suficiente espacio para realizar el backup de la base de datos."
                        End If

                        ' When the backup estimate exceeds free space, a local database blocks the
                        ' update. Otherwise only a warning is set and canUpdate keeps its earlier
                        ' value. For example, with 6 GB free, an 8 GB estimate and a remote
                        ' database, the update continues without the backup guarantee.
                        If gigabytesFree < backupSize Then

                            If CLS_ProductsProcess.IsLocalDB() Then

                                canUpdate = False
                                message1 = String.Format("No hay suficiente espacio para realizar el backup de la base de datos ({0} GB) previo a la instalación.", backupSize)

                            Else

                                message1 = String.Format("No hay suficiente espacio para realizar el backup de la base de datos ({0} GB). El proceso para incluir la nueva versión del satélite continuará sin el BackUp, <<La base quedará inhabilitada para Reversión de la versión>>", backupSize)

                            End If

                        End If

                    End If

                    ' This step's result is ANDed into the overall flag, as in the other checks.
                    installFullComplete = IIf(installFullComplete, canUpdate, installFullComplete)

                    status.Status = If(canUpdate, CLS_Process.StatusStepType._Completed, CLS_Process.StatusStepType._Error)
                    status.Message = If(String.IsNullOrEmpty(message1), "Completado", message1)
                    SetRequirementStatus(status)
                    Return True
                Catch ex As Exception
                    status.CurrentStep = CLS_Process.VerifySteps.AvaliableSpace
                    status.Message = (String.Format("Error al verificar los requisitos. Message: {0}", ex.Message))
                    status.Status = CLS_Process.StatusStepType._Error
                    SetRequirementStatus(status)
                    Return False
                End Try
            End Function


            ''' <summary>
            ''' verifica los permisos para hacer el backup
            ''' </summary>
            ''' <param name="ProjectList"></param>
            ''' <returns></returns>
            Public Function BackupPermission(Optional ByVal ProjectList As List(Of CLS_ProjectInfo) = Nothing) As Boolean
                ' Decides whether each project's databases can be backed up and stores the answer
                ' on the project, where UpdateSatellite(ProjectInfo) requires it. With no list, it
                ' tests once against the current configuration. The outcome goes to the status
                ' event, and the method returns False only on an exception.
                Dim status As New StatusVerifyStep()
                Dim message As String
                Dim Active As Boolean

                Try
                    status.CurrentStep = CLS_Process.VerifySteps.BackupPermission
                    status.Status = CLS_Process.StatusStepType._Waiting
                    status.Message = "Verificando permisos para Backup de la Base de Datos eBook..."
                    SetRequirementStatus(status)

                    message = String.Empty

                    If ProjectList IsNot Nothing AndAlso ProjectList.Count > 0 Then
                        Dim project As New LORVAVEX.MINETRA.CoreFoundation.Chk_Net.BusinessLayer.CLS_Project

                        For Each p As CLS_ProjectInfo In ProjectList

                            ' The global configuration is switched to this project before
                            ' HasBackupPermission runs, the same pattern as in DiskSpace.
                            EVRERA.[GLOBAL].CONFIG = project.GetConnectionStringsObject(p)

                            'SI está Inhabilitada la bbdd, No realizar Backup.
                            If Not p.DoBackup Then
                                ' A project with backup turned off counts as permitted, since no
                                ' backup will be attempted for it.
                                Active = True
                            Else
                                'verificar acceso a la base.
                                Active = CLS_ProductsProcess.HasBackupPermission()
                            End If

                            p.BackupPermission = Active

                            ' Checking stops at the first project without permission. Projects
                            ' after it keep whatever BackupPermission they already had, which is
                            ' False by default, so UpdateSatellite skips them.
                            If Not p.BackupPermission Then
                                Exit For
                            End If
                        Next


                    Else
                        'verificar acceso a la base.
                        Active = CLS_ProductsProcess.HasBackupPermission()
                    End If

                    ' The reported result is the last value evaluated, which is the failing
                    ' project when the loop exited early, or the last project otherwise.
                    message = IIf(Active, "Completado", "No se tiene Privilegios para hacer backup de la Base de Datos, Recomendamos deshabilitar la BackUp de su Proyecto e intente nuevamente para continuar la actualización.")

                    installFullComplete = IIf(installFullComplete, Active, installFullComplete)

                    status.Status = If(Active, CLS_Process.StatusStepType._Completed, CLS_Process.StatusStepType._Error)
                    status.Message = message

                    SetRequirementStatus(status)


                    Return True
                Catch ex As Exception
                    status.CurrentStep = CLS_Process.VerifySteps.BackupPermission
                    status.Message = (String.Format("Error al verificar los requisitos. Message: {0}", ex.Message))
                    status.Status = CLS_Process.StatusStepType._Error
                    SetRequirementStatus(status)
                    Return False
                End Try
            End Function


            ''' <summary>
            ''' Verifica si tiene el Satelite Descargado, es uno nuevo y si tiene dependencia
            ''' </summary>
            ''' <param name="SatelliteName"></param>
            ''' <param name="NewVersion"></param>
            Public Function CheckRulesDependencia(ByVal SatelliteName As String, ByVal NewVersion As String) As Boolean

                ' Checks whether a new satellite version needs other satellites that are not
                ' installed. It reads the version's rules and compares each dependency rule,
                ' action 1, against the installed list. It reports through the status event,
                ' setting ProductName to the missing dependency, and returns True unless it
                ' throws.
                Dim status As New StatusVerifyStep()
                Dim flagDependency As Boolean
                Dim message, message1 As String
                Dim ProductName As String

                Try

                    status.CurrentStep = CLS_Process.VerifySteps.Dependence
                    status.Status = CLS_Process.StatusStepType._Waiting
                    status.Message = "Verificar si el Satelite requiere Instalar una nueva aplicacion "
                    SetRequirementStatus(status)

                    message = String.Empty
                    message1 = String.Empty
                    ProductName = String.Empty

                    If Not SatelliteName Is Nothing Then
                        If Not NewVersion Is Nothing Then
                            ' As a side effect, this overwrites the process's InstalacionInfo with
                            ' the info for the new version.
                            InstalacionInfo = CLS_ProductsProcess.GetURLBySatelliteVersion(SatelliteName, NewVersion)

                            ' The flag starts True only when both name and version are given. With
                            ' either one Nothing it stays at its default False, and the check
                            ' reports an error with an empty message.
                            flagDependency = True

                            message1 = "Existe Dependencia"

                            If Not InstalacionInfo Is Nothing Then
                                If Not InstalacionInfo.Reglas Is Nothing Then
                                    If InstalacionInfo.Reglas.Any(Function(s) s.Accion = 1) Then
                                        Dim satellitesListDependency As List(Of CoreFoundation.CHK_NET.EntityObjects.CLS_SatelliteInfo) = (New CLS_SatelliteBAL).GetSatellites()

                                        Dim i As Integer = 0
                                        For i = 0 To InstalacionInfo.Reglas.Length - 1
                                            ' A rule counts as an unmet dependency when its action
                                            ' is 1, its parameter is not empty, and no installed
                                            ' satellite has that program code. The comparison
                                            ' uppercases both sides and trims the parameter, so
                                            ' for example " sat2 " matches an installed "SAT2".
                                            If InstalacionInfo.Reglas(i).Accion = 1 AndAlso Not String.IsNullOrEmpty(InstalacionInfo.Reglas(i).Parametros) AndAlso satellitesListDependency.Find(Function(s) s.ProgramCode.ToUpper() = InstalacionInfo.Reglas(i).Parametros.ToUpper.Trim) Is Nothing Then
                                                flagDependency = False
                                                ' When several dependencies are missing, the last
                                                ' one in rule order sets the message and
                                                ' ProductName.
                                                message1 = String.Format("Satelite '{0}' necesita instalar ''{1}'', Deplegue futuro", SatelliteName, InstalacionInfo.Reglas(i).Parametros.Trim, "Boletin:")
                                                ProductName = InstalacionInfo.Reglas(i).Parametros.Trim
                                            End If
                                        Next
                                    End If
                                End If
                            End If

                        End If
                    End If
                    '***************************************************
                    message = IIf(flagDependency, message1, message1)
                    ' The dependency result joins the overall completion flag like the other
                    ' checks.
                    installFullComplete = IIf(installFullComplete, flagDependency, installFullComplete)
                    Dim p1 As New CLS_Processes
                    With status
                        .Status = If(flagDependency, CLS_Process.StatusStepType._Completed, CLS_Process.StatusStepType._Error)
                        .Message = message
                        .ProductName = ProductName
                    End With
                    SetRequirementStatus(status)
                    Return True
                Catch ex As Exception
                    status.CurrentStep = CLS_Process.VerifySteps.Dependence
                    status.Message = String.Format("Error al verificar los requisitos. Message: {0}", ex.Message)
                    status.Status = CLS_Process.StatusStepType._Error
                    SetRequirementStatus(status)
                    Return False
                End Try

            End Function

            ''' <summary>
            ''' Instalar Dependencia
            ''' </summary>
            ''' <param name="ProyectInfo"></param>
            ''' <param name="NameProduct"></param>
            ''' <param name="NameForm"></param>
            ''' <param name="processToPerform"></param>
            ''' <returns></returns>
            Public Function InstallDependency(ProyectInfo As LORVAVEX.MINETRA.CoreFoundation.CHK_NET.EntityObjects.CLS_ProjectInfo, NameProduct As String, NameForm As Object, processToPerform As Boolean) As Boolean

                ' Shows a modal form to install a dependency product for the given project. If the
                ' form reports success, it registers the product and reloads a download control.
                ' It then hides the caller's form and closes it on a new thread. It returns the
                ' form's result only when the product is found on the server; otherwise, or after
                ' an error, it returns False.
                Dim status As New StatusVerifyStep()


                Try
                    If ProyectInfo IsNot Nothing Then

                        If NameProduct IsNot Nothing Then

                            Dim productsProcess As New CLS_ProductsProcess()
                            ' The product is matched by exact, case-sensitive name in the
                            ' project's server product list.
                            Dim productSatelliteInfo As CLS_ProductoSatelliteInfo = CLS_ProductsProcess.GetProducts(ProyectInfo).Find(Function(p) p.Name = NameProduct)

                            Dim flagInstall As Boolean = False
                            If productSatelliteInfo IsNot Nothing Then


                                ' The form gets the product's server name and version together
                                ' with the project, and ShowDialog blocks until the user closes
                                ' it.
                                Using xCNC270010Form = New xCNC270010() With {.SatelliteName = productSatelliteInfo.Name, .SatelliteVersion = productSatelliteInfo.Version, .ProyectName = ProyectInfo}
                                    xCNC270010Form.NameForm = xCNC270010Form
                                    xCNC270010Form.EnableForm = True
                                    xCNC270010Form.ShowDialog()
                                    flagInstall = xCNC270010Form.Result
                                End Using

                                ' Registration uses the server's name and version. The control is
                                ' created only to call LoadData and is not shown here.
                                If flagInstall Then
                                    Dim ObjCWCSatellite As New CLS_SatelliteBAL
                                    ObjCWCSatellite.RegisterSatellite(productSatelliteInfo.Name, productSatelliteInfo.Version)
                                    Dim ucDownload As New DownloadSatellitesXtraUserControl

                                    ucDownload.LoadData()
                                End If

                                ' NameForm is typed Object, so Hide and Close_Form are resolved at
                                ' run time; the caller must pass a form that exposes both.
                                NameForm.Hide()

                                ' CallBack is replaced, so any later status event from this
                                ' process object goes to the new callback instead of the one the
                                ' installer set.
                                CallBack = New CLS_BackgroundCallBack()
                                CallBack.RunMethod(New Threading.Thread(Sub() NameForm.Close_Form()))

                                Return flagInstall

                            End If
                        End If
                    End If
                Catch ex As Exception
                    status.CurrentStep = CLS_Process.VerifySteps.Dependence
                    status.Message = (String.Format("Error al Verificar si el Satelite tiene Dependencia: Message: {0}", ex.Message))
                    status.Status = CLS_Process.StatusStepType._Error
                    SetRequirementStatus(status)
                End Try

            End Function

            ''' <summary>
            ''' Busca el Satellite
            ''' </summary>
            ''' <param name="CompleteInstall"></param>
            ''' <returns></returns>
            Public Function FindSatellite(ByVal CompleteInstall As Boolean) As Boolean

                ' Looks up the download info for SatelliteName and NewVersion and reports progress
                ' at 0, 40, 80 and 100. It throws into its Catch when there is no connection or no
                ' download URL. When the version carries a bulletin, it fires a separate
                ' "BoletinInstalacion" event, whose BoolValue says whether a bulletin URL exists.
                Dim status As New StatusStep With {.CurrentStep = CLS_Process.StepTypeUpdate.SearchSatellite,
                                                    .Status = CLS_Process.StatusStepType._Waiting,
                                                    .ProgressAmount = 0,
                                                    .Message = "Verificando conexión a internet ..."}


                Try
                    SetProgressStatus(status, "Verificando conexión a internet ...")

                    Dim iSeriveStarted As Boolean = CLS_ProductsProcess.IsConectedToInternet()
                    ' Unlike CheckConnection, a missing connection is a hard failure here, because
                    ' nothing can be downloaded.
                    If Not iSeriveStarted Then Throw New Exception("No tiene conexion al servidor.")

                    status.ProgressAmount = 40

                    SetProgressStatus(status)

                    'Busca la Url
                    InstalacionInfo = CLS_ProductsProcess.GetURLBySatelliteVersion(SatelliteName, NewVersion)

                    status.ProgressAmount = 80

                    SetProgressStatus(status)

                    ' A version without a download URL is treated the same as one that is not
                    ' found. InstalacionInfo keeps the value just fetched, even when it is
                    ' incomplete.
                    If InstalacionInfo Is Nothing OrElse String.IsNullOrEmpty(InstalacionInfo.URLDescarga) Then
                        Throw New Exception("No se encontró la Url de descarga.")
                    End If


                    ' CallBack is used without a Nothing check here, so a process without a
                    ' callback throws for versions that have a bulletin.
                    If Not String.IsNullOrEmpty(InstalacionInfo.Boletin) Then
                        Me.CallBack.FireEvent(New CLS_BackgroundResponseInfo With {.StepCustom = "BoletinInstalacion", .StrValue = Me.SatelliteName,
                                              .MssgGral = String.Format("{0}{1}", "Boletin:", InstalacionInfo.Boletin), .BoolValue = Not String.IsNullOrEmpty(InstalacionInfo.URLBoletin)})
                    End If

                    status.Status = CLS_Process.StatusStepType._Completed
                    status.ProgressAmount = 100
                    status.Message = "Se encontró actualización."
                    SetProgressStatus(status, "Se encontró actualización.")

                    ' With CompleteInstall False, the step reports success but the function ends
                    ' without a Return, which gives False. Every caller in this class passes True.
                    If CompleteInstall Then Return True

                Catch ex As Exception
                    status.Status = CLS_Process.StatusStepType._Error
                    status.Message = String.Format("Error en el proceso de actualización. Message: {0}", ex.Message)
                    SetProgressStatus(status, status.Message)
                    Return False
                End Try
            End Function

            ''' <summary>
            ''' Makes sure a valid zip for this version exists at DownloadFullFileName and returns
            ''' True. A non-empty file already on disk is reused. Otherwise the file is downloaded
            ''' and the call blocks until it finishes. The result is checked by opening it as a zip.
            ''' An invalid file or any exception goes to RetryDownload, which deletes the file and
            ''' tries again up to the attempt limit.
            ''' </summary>
            Public Function DownloadVersion() As Boolean
                Try
                    Dim status As New StatusStep With {.CurrentStep = CLS_Process.StepTypeUpdate.DownloadSatellite,
                                                        .Status = CLS_Process.StatusStepType._Processing,
                                                        .ProgressAmount = 0,
                                                        .Message = String.Empty}

                    status.Message = If(VersionSteps = 1, "Descargando satélite...", String.Format("Descargando satélite {0}...", VersionSteps))

                    SetProgressStatus(status, "Descargando actualización...")

                    If Not Directory.Exists(PathsCar.DownloadFullFolderName) Then
                        Directory.CreateDirectory(PathsCar.DownloadFullFolderName)
                    End If
                    Dim returnBuleano As Boolean = False

                    ' Reusing a non-empty file lets a download kept from an earlier run, or from a
                    ' rollback with KeepDownloadedFile, skip the network. If such a file is not a
                    ' valid zip, RetryDownload deletes it.
                    If File.Exists(PathsCar.DownloadFullFileName) AndAlso New FileInfo(PathsCar.DownloadFullFileName).Length > 0 Then

                        returnBuleano = True
                    Else

                        ' An empty leftover file is removed first, so the download never writes
                        ' over a zero-length stub.
                        If File.Exists(PathsCar.DownloadFullFileName) Then File.Delete(PathsCar.DownloadFullFileName)

                        Dim webClient As New System.Net.WebClient()

                        ''Asignar el Evento
                        AddHandler webClient.DownloadProgressChanged, AddressOf DescargarArchivoProgressChanged
                        AddHandler webClient.DownloadFileCompleted, AddressOf DescargarArchivoCompletedProcess

                        webClient.Credentials = New NetworkCredential("<download-user>", "<download-password>")
                        ' The progress handler fires as data arrives. Wait then blocks until the
                        ' completed handler sets the event. That handler does not inspect errors
                        ' or cancellation, so a failed download is caught by the zip check below.
                        webClient.DownloadFileAsync(New Uri(InstalacionInfo.URLDescarga), PathsCar.DownloadFullFileName)
                        blockFinished.Wait()
                    End If

                    Try
                        ' The archive is only opened and disposed. Success of Read is the whole
                        ' validity test, and a truncated or non-zip file throws here.
                        Using Zip1 As ZipFile = ZipFile.Read(PathsCar.DownloadFullFileName)

                        End Using

                        returnBuleano = True
                    Catch
                        returnBuleano = False
                    End Try

                    If returnBuleano Then
                        'Tareas para ejecutar cuando se complete la descarga.
                        status.Status = CLS_Process.StatusStepType._Completed
                        status.ProgressAmount = 100
                        status.Message = "Descarga del satélite completada."
                        SetProgressStatus(status, status.Message)
                        Return True
                    End If

                    ' Reached when the zip check failed. This counts as one attempt.
                    Return RetryDownload()

                Catch
                    ' Any exception above, such as a bad URL or a missing directory, also counts
                    ' as one attempt.
                    Return RetryDownload()
                End Try
            End Function
            ''' <summary>
            ''' Forwards the web client's percentage as a download-step status without a message and
            ''' without logging.
            ''' </summary>
            Private Sub DescargarArchivoProgressChanged(ByVal obj As Object, ByVal e As System.Net.DownloadProgressChangedEventArgs)
                Try
                    Dim status As New StatusStep With {.CurrentStep = CLS_Process.StepTypeUpdate.DownloadSatellite,
                                                            .Status = CLS_Process.StatusStepType._Processing,
                                                            .ProgressAmount = e.ProgressPercentage,
                                                            .Message = Nothing}

                    SetProgressStatus(status)

                Catch ex As Exception
                    Console.WriteLine(ex.Message)
                End Try

            End Sub


            ''' <summary>
            ''' Only releases the waiting DownloadVersion call. The outcome of the download is
            ''' judged afterwards by the zip check.
            ''' </summary>
            Private Sub DescargarArchivoCompletedProcess(ByVal obj As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
                blockFinished.[Set]()

            End Sub

            ''' <summary>
            ''' Parar los procesos - Se necesita EspacioEnDisco
            ''' </summary>
            ''' <returns></returns>
            Public Function KillProcess() As Boolean
                ' Closes running copies of the satellite executable from this application's
                ' folder, after the user agrees. Cancelling throws, which reports the error and
                ' runs the KillProcess rollback case. If no matching process is running, the step
                ' completes without asking.
                Dim status As New StatusStep With {.CurrentStep = CLS_Process.StepTypeUpdate.KillProcess,
                                                        .Status = CLS_Process.StatusStepType._Processing,
                                                        .ProgressAmount = 0,
                                                        .Message = String.Empty}

                Try
                    SetProgressStatus(status, "Buscando procesos en ejecución...")

                    If erroresVerificacion Then Throw New Exception("Hay fallos en la verificacion")

                    Dim processList As List(Of System.Diagnostics.Process) = ListaProcesos()


                    If processList IsNot Nothing AndAlso processList.Count > 0 Then

                        ' The user is asked once for all matching processes. OK kills each one and
                        ' waits for it to exit, so the files are unlocked before the backup and
                        ' move steps.
                        If MessageBox.Show(String.Format("Se Cerrara ''{0}'' si esta Abierto, {1}Desea continuar?", SatelliteName, Environment.NewLine), "Cerrar Satélite", MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = DialogResult.OK Then


                            For Each p As System.Diagnostics.Process In processList
                                p.Kill()
                                p.WaitForExit()
                            Next
                        Else
                            Throw New Exception("Se detuvo la actualización por cancelación del usuario.")
                        End If

                    End If

                    status.Status = CLS_Process.StatusStepType._Completed
                    status.ProgressAmount = 100
                    status.Message = "Procesos cerrados con éxito."
                    SetProgressStatus(status, status.Message)

                    Return True
                Catch ex As Exception
                    status.Status = CLS_Process.StatusStepType._Error
                    status.Message = String.Format("Error en el proceso de actualización. Message: {0}", ex.Message)
                    SetProgressStatus(status, status.Message)
                    AddStatusStepError(CLS_Process.StepTypeUpdate.KillProcess)
                    Return False
                End Try
            End Function


            ''' <summary>
            ''' Returns the running processes named after the satellite whose executable is exactly
            ''' MainPath\SatelliteName.exe. Copies started from other folders are left alone. Any
            ''' failure is rethrown with this method's name in the message.
            ''' </summary>
            Private Function ListaProcesos() As List(Of System.Diagnostics.Process)

                'Para tener la lista exacta del nombre del proceso,
                'descargar la aplicación Process Explorer y mirar el nombre exacto sin la extensión .exe
                Dim pList As System.Diagnostics.Process() = Nothing
                Dim list As New List(Of System.Diagnostics.Process)
                Try
                    'Obtiene la lista de procesos en ejecución para el nombre correcto.
                    pList = System.Diagnostics.Process.GetProcessesByName(SatelliteName, Environment.MachineName)

                    If pList Is Nothing Then Return list


                    ' Each candidate's full executable path is compared to the expected one,
                    ' ignoring case.
                    If pList.Length > 0 Then
                        'filtrar los procesos a partir de la ruta en que se esta ejecutando.
                        Dim editorPath As String = Path.GetFullPath(Path.Combine(PathsCar.MainPath, String.Format("{0}.exe", SatelliteName)))

                        For Each p As System.Diagnostics.Process In pList

                            Dim processPath As String

                            Try

                                processPath = Path.GetFullPath(p.MainModule.FileName)
                            Catch
                                ' Processes whose main module cannot be read, for example because
                                ' access is denied, are skipped rather than failing the whole
                                ' list.
                                Continue For
                            End Try

                            If processPath.Equals(editorPath, StringComparison.OrdinalIgnoreCase) Then
                                list.Add(p)
                            End If
                        Next
                    End If
                Catch ex As Exception
                    Throw New Exception(String.Format("[Processes.ListaProcesos] Error Message:{0}", ex.Message))
                End Try

                Return list
            End Function


            ''' <summary>
            ''' Hacer Bakup de la Version
            ''' </summary>
            ''' <returns></returns>
            Public Function BackCurrentVersion() As Boolean

                ' Copies to the backup folder those files in MainPath whose names appear in the
                ' old version's file list. Only files known to belong to the satellite are saved.
                ' When the old version has no file list, nothing is copied and the step still
                ' completes. A failure runs the BackupFiles rollback case.
                Dim status As New StatusStep With {.CurrentStep = CLS_Process.StepTypeUpdate.BackupFiles,
                                                   .Status = CLS_Process.StatusStepType._Processing,
                                                   .ProgressAmount = 0,
                                                   .Message = String.Empty}
                Try
                    SetProgressStatus(status, "Creando copia de seguridad ...")

                    If erroresVerificacion Then Throw New Exception("Hay fallos en la verificacion")

                    ''Sino existe la carpeta se crea 
                    If Not Directory.Exists(PathsCar.BackupSatelliteFullFolderName) Then
                        Directory.CreateDirectory(PathsCar.BackupSatelliteFullFolderName)
                    End If


                    'Obtiene la información de la cartpeta actual
                    Dim serverPathDirectory As New DirectoryInfo(PathsCar.MainPath)

                    'Obtiene la lista de archivos actuales
                    Dim Files As FileInfo() = serverPathDirectory.GetFiles

                    ' The installation info of the old version, not the new one, defines which
                    ' files are backed up.
                    Dim urlXCL As CLS_InstalacionInfo = CLS_ProductsProcess.GetURLBySatelliteVersion(SatelliteName, OldVersion)

                    'Creando una lista con los archivos y la ruta
                    Dim existingServerFiles As New List(Of FileInfo)

                    If urlXCL IsNot Nothing Then
                        If urlXCL.Archivos IsNot Nothing AndAlso urlXCL.Archivos.Length > 0 Then

                            For Each f As FileInfo In Files

                                Dim file As FileInfo = f

                                Dim existFiles = urlXCL.Archivos.Where(Function(p) p.Nombre.Equals(file.Name, StringComparison.OrdinalIgnoreCase)).ToArray

                                If existFiles IsNot Nothing AndAlso existFiles.Length > 0 Then
                                    existingServerFiles.Add(file)
                                End If
                            Next

                        End If
                    End If

                    ' Each copied file adds an equal share of 100. For example, with 3 files,
                    ' progress goes 33.3, 66.7 and 100.0, shown after rounding as 33, 67 and 100.
                    ' With no files, the Max(1, …) avoids dividing by zero.
                    Dim progress As Double = 100.0 / Math.Max(1, existingServerFiles.Count)
                    Dim progresssave As Object = 0

                    For Each file As FileInfo In existingServerFiles

                        ' The two-argument overload copies, so the originals stay in MainPath
                        ' until MoveFiles replaces them.
                        MoveSaveFile(file.FullName, PathsCar.BackupSatelliteFullFolderName)

                        progresssave = progresssave + progress
                        With status
                            .Status = CLS_Process.StatusStepType._Processing
                            .ProgressAmount = Integer.Parse(Math.Round(progresssave))
                            .Message = String.Format("Copiando archivo {0}...", file.Name)
                        End With
                        SetProgressStatus(status)
                    Next

                    status.Status = CLS_Process.StatusStepType._Completed
                    status.ProgressAmount = 100
                    status.Message = "Copia de seguridad completada."
                    SetProgressStatus(status, status.Message)
                    Return True
                Catch ex As Exception
                    status.Status = CLS_Process.StatusStepType._Error
                    status.Message = String.Format("Error en el proceso de actualización. Message: {0}", ex.Message)
                    SetProgressStatus(status, status.Message)
                    AddStatusStepError(CLS_Process.StepTypeUpdate.BackupFiles)
                    Return False
                End Try

            End Function

            ''' <summary>
            ''' Copies a file into the folder, replacing any file of the same name there, and
            ''' creates the folder when needed. Nothing happens when the folder argument is empty,
            ''' the source does not exist, or source and destination are the same path, ignoring
            ''' case.
            ''' </summary>
            Private Sub MoveSaveFile(aOriginPath As String, aBackUpPath As String)
                If Not String.IsNullOrEmpty(aBackUpPath) AndAlso File.Exists(aOriginPath) Then
                    Dim fi As New FileInfo(aOriginPath)
                    If Not Directory.Exists(aBackUpPath) Then
                        Directory.CreateDirectory(aBackUpPath)
                    End If
                    Dim destino = Path.Combine(aBackUpPath, fi.Name)
                    If String.Compare(aOriginPath, destino, True) <> 0 Then
                        If (File.Exists(destino)) Then
                            File.Delete(destino)
                        End If
                        File.Copy(aOriginPath, destino)
                    End If
                End If
            End Sub

            ''' <summary>
            ''' Moves a file into the folder and returns True only when it was actually moved. If a
            ''' file of the same name is already there and aForceDeletion is False, the destination
            ''' is kept, the source is deleted when aMoveFile is True, and False is returned. Empty
            ''' arguments, a missing source or the same path return False.
            ''' </summary>
            Private Function MoveSaveFile(aOriginPath As String, aBackUpPath As String, aMoveFile As Boolean, aForceDeletion As Boolean) As Boolean
                If Not String.IsNullOrEmpty(aBackUpPath) AndAlso File.Exists(aOriginPath) Then
                    Dim fi = New FileInfo(aOriginPath)
                    If Not Directory.Exists(aBackUpPath) Then

                        Directory.CreateDirectory(aBackUpPath)

                    End If

                    Dim destino As String = Path.Combine(aBackUpPath, fi.Name())

                    If String.Compare(aOriginPath, destino, True) <> 0 Then
                        ' Forced deletion clears the destination first, so the move below always
                        ' happens. MoveFiles uses this for .exe files.
                        If aForceDeletion Then

                            File.Delete(destino)

                        End If

                        If Not File.Exists(destino) Then

                            File.Move(aOriginPath, destino)

                            Return True

                        End If

                        ' Here the destination already existed and was kept. Deleting the source
                        ' drops the new copy, and the False result keeps its name out of
                        ' ListProductosCopiados.
                        If aMoveFile Then

                            File.Delete(aOriginPath)

                        End If

                        Return False

                    End If

                End If

            End Function

            ''' <summary>
            ''' Comprime los backup realizados por el sistema en una copia actual del proceso
            ''' </summary>
            ''' <returns></returns>
            Public Function CompressBackupFiles() As Boolean
                ' Zips the satellite's backup folder into BackupFullFileName and then deletes the
                ' folder. If a zip for that old version already exists, a new name with a
                ' yyyyMMdd_HHmmss suffix is used, so earlier backups are not overwritten. A
                ' failure runs the CompressFiles rollback case, which re-extracts the newest
                ' backup zip.
                Dim status As New StatusStep With {.CurrentStep = CLS_Process.StepTypeUpdate.CompressFiles,
                                                               .Status = CLS_Process.StatusStepType._Processing,
                                                               .ProgressAmount = 0,
                                                               .Message = String.Empty}

                Try
                    SetProgressStatus(status, "Compactando copia de seguridad ...")

                    If erroresVerificacion Then Throw New Exception("Hay fallos en la verificacion")

                    'Si el nombre del archivo completo apunta a un archivo existirá entonces,
                    Dim backupFullFileName = PathsCar.BackupFullFileName

                    ' For example, when "Sat_1.0.zip" already exists, the new file is named
                    ' "Sat_1.0_" plus the current date and time in that format, then ".zip".
                    If File.Exists(PathsCar.BackupFullFileName) Then

                        Dim backupFullFileNameFormatMask As String = "{0}_{1}.zip"

                        Dim backupFullFileNameWithoutExtension As String = PathsCar.BackupFullFileName.Replace(".zip", String.Empty)

                        Dim actuallyDateTime As DateTime = DateTime.Now

                        backupFullFileName = String.Format(backupFullFileNameFormatMask, backupFullFileNameWithoutExtension,
                                                           actuallyDateTime.ToString("yyyyMMdd_HHmmss"))

                    End If

                    ''Crear y guardar archivo comrpimido.
                    If Not File.Exists(backupFullFileName) Then


                        ' The zip is created only if the chosen name is still free. A clash within
                        ' the same second skips creating it, and the step still reports success.
                        Using zip As New ZipFile

                            AddHandler zip.SaveProgress, AddressOf SaveProgress

                            ' The folder comes from BackCurrentVersion, which creates it even when
                            ' it copies no files.
                            zip.AddDirectory(PathsCar.BackupSatelliteFullFolderName)
                            zip.Save(backupFullFileName)

                        End Using

                        'Si OK, borrar los archivos que quedaron
                        Try
                            ' Only the zip survives. CleanHistoryVersion re-extracts the newest
                            ' matching zip into this folder when a rollback needs the files back.
                            Dim serverPathDirectory As New DirectoryInfo(PathsCar.BackupSatelliteFullFolderName)
                            serverPathDirectory.Delete(True)
                        Catch ex As Exception
                            Console.WriteLine(ex.Message)
                        End Try

                    End If

                    status.Status = CLS_Process.StatusStepType._Completed
                    status.ProgressAmount = 100
                    status.Message = "Compactación completada."
                    SetProgressStatus(status, status.Message)
                    Return True
                Catch ex As Exception
                    status.Status = CLS_Process.StatusStepType._Error
                    status.Message = String.Format("Error en el proceso de actualización. Message: {0}", ex.Message)
                    SetProgressStatus(status, status.Message)

                    AddStatusStepError(CLS_Process.StepTypeUpdate.CompressFiles)
                    Return False
                End Try
            End Function

            ''' <summary>
            ''' Reports percent done after each entry is written. For example, 3 of 4 entries saved
            ''' gives 75.
            ''' </summary>
            Private Sub SaveProgress(sender As Object, e As SaveProgressEventArgs)
                If e.EventType = ZipProgressEventType.Saving_AfterWriteEntry Then
                    Dim percentage As Integer = CInt(e.EntriesSaved * 100 / e.EntriesTotal)
                    Dim status As New StatusStep With {.CurrentStep = CLS_Process.StepTypeUpdate.CompressFiles,
                                                           .Status = CLS_Process.StatusStepType._Processing,
                                                           .ProgressAmount = percentage,
                                                           .Message = String.Format("Agregando el archivo {0}", If(e.CurrentEntry Is Nothing, Nothing, e.CurrentEntry.FileName))}
                    SetProgressStatus(status)
                End If
            End Sub

            ''' <summary>
            ''' Backup de las BBDD
            ''' </summary>
            ''' <returns></returns>
            Public Function BackupDB(ByVal DoBackup As Boolean) As Boolean
                ' Backs up the project's databases when DoBackup is True. It first checks that the
                ' project is set and its databases are reachable, and asks whether a backup can be
                ' done before running it. When the backup cannot be done, the step still
                ' completes. With DoBackup False it only reports that no backup was made. A
                ' failure runs the BackupDB rollback case.
                Dim status As New StatusStep With {.CurrentStep = CLS_Process.StepTypeUpdate.BackupDB,
                                                   .Status = CLS_Process.StatusStepType._Processing,
                                                   .ProgressAmount = 0,
                                                   .Message = String.Empty}
                Try
                    SetProgressStatus(status, String.Format("Realizando backup de las bases de datos eBook y Estudio..."))

                    If erroresVerificacion Then Throw New Exception("Hay fallos en la verificacion")

                    If DoBackup Then

                        ' Only the backup path needs a project; without backup this step succeeds
                        ' even with no project set.
                        If Me.ProyectInfo Is Nothing Then Throw New Exception("El proyecto suministrado no es Válido.")
                        Dim project As New LORVAVEX.MINETRA.CoreFoundation.Chk_Net.BusinessLayer.CLS_Project


                        'verificar acceso al servidor.
                        Try
                            status.ProgressAmount = 10
                            status.Message = "Verifcando acceso a las bases de datos..."
                            SetProgressStatus(status)

                            ' Any failure reaching the databases is replaced by a single generic
                            ' message.
                            project.VerifyConnectionToProjectDatabases(ProyectInfo)
                        Catch
                            Throw New Exception("No se pudo acceder a las bases de datos del proyecto.")
                        End Try

                        Dim dataBases As EVRERA.BusinessLayer.CLS_Config99 = project.GetConnectionStringsObject(ProyectInfo)

                        ' BackupProject runs only when this check says a backup can be done.
                        If project.BackupCanBeDone(ProyectInfo.PasswordServer, ProyectInfo.PasswordUser, ProyectInfo.PasswordPassword,
                                                   ProyectInfo.EbookDatabase, ProyectInfo.PasswordDatabase, ProyectInfo.EstuderDatabase) Then

                            status.ProgressAmount = 20
                            status.Message = "Verifcando garantías para la realización del backup previo a la actualización..."
                            SetProgressStatus(status)

                            project.BackupProject(dataBases)

                        End If

                    End If

                    status.Status = CLS_Process.StatusStepType._Completed
                    status.ProgressAmount = 100
                    status.Message = "Backup de las bases de datos completado."

                    ' The completed status carries a different message when no backup was
                    ' requested, so the log shows the skip.
                    If Not DoBackup Then status.Message = String.Format("No se realizó backup de bases de datos.")
                    SetProgressStatus(status, status.Message)

                    Return True
                Catch ex As Exception
                    status.Status = CLS_Process.StatusStepType._Error
                    status.Message = String.Format("Error en el proceso de actualización. Message: {0}", ex.Message)
                    SetProgressStatus(status, status.Message)
                    AddStatusStepError(CLS_Process.StepTypeUpdate.BackupDB)
                    Return False
                End Try
            End Function

            ''' <summary>
            ''' DESCOMPRIMIR
            ''' </summary>
            ''' <returns></returns>
            Public Function unZipFile() As Boolean


                ' Extracts the downloaded zip into UncompressedFullFolderName, overwriting files
                ' left there earlier. On failure it runs the install or the update rollback chain,
                ' depending on ProcessToPerform.
                Dim status As New StatusStep With {.CurrentStep = CLS_Process.StepTypeUpdate.UnzipSatellite,
                                                   .Status = CLS_Process.StatusStepType._Processing,
                                                   .ProgressAmount = 0,
                                                   .Message = String.Empty}

                Try
                    SetProgressStatus(status, "Descomprimiendo la actualización ...")

                    If erroresVerificacion Then Throw New Exception("Hay fallos en la verificacion")

                    ' A missing download is a hard failure, since there is nothing to extract.
                    If Not File.Exists(PathsCar.DownloadFullFileName) Then
                        Throw New Exception("El archivo descargado no fue encontrado.")
                    End If

                    'Descomprimir
                    Using Zip As ZipFile = ZipFile.Read(PathsCar.DownloadFullFileName)

                        AddHandler Zip.ExtractProgress, AddressOf ExtractProgress

                        ' Overwriting silently lets a leftover extraction folder from a failed run
                        ' be reused without errors.
                        Zip.ExtractAll(PathsCar.UncompressedFullFolderName, ExtractExistingFileAction.OverwriteSilently)
                        Zip.Dispose()

                    End Using


                    status.Status = CLS_Process.StatusStepType._Completed
                    status.ProgressAmount = 100
                    status.Message = "Descomprección completada."
                    SetProgressStatus(status, status.Message)

                    Return True

                Catch ex As Exception
                    status.Status = CLS_Process.StatusStepType._Error
                    status.Message = String.Format("Error en el proceso de actualización. Message: {0}", ex.Message)
                    SetProgressStatus(status, status.Message)
                    ' The install chain only cleans up the extraction and marks the earlier steps
                    ' as not applicable. The update chain also restores the backed-up files.
                    If ProcessToPerform Then
                        AddStatusStepErrorLast(CLS_Process.StepTypeUpdate.UnzipSatellite)
                    Else
                        AddStatusStepError(CLS_Process.StepTypeUpdate.UnzipSatellite)
                    End If
                    Return False
                End Try
            End Function

            ''' <summary>
            ''' Reports the percent of entries extracted after each entry, using the same formula as
            ''' SaveProgress.
            ''' </summary>
            Private Sub ExtractProgress(sender As Object, e As ExtractProgressEventArgs)
                If e.EventType = ZipProgressEventType.Extracting_AfterExtractEntry Then
                    Dim percentage As Integer = CInt(e.EntriesExtracted * 100 / e.EntriesTotal)
                    Dim status As New StatusStep With {.CurrentStep = CLS_Process.StepTypeUpdate.UnzipSatellite,
                                                           .Status = CLS_Process.StatusStepType._Processing,
                                                           .ProgressAmount = percentage,
                                                           .Message = String.Format("Descomprimiendo el archivo {0}", If(e.CurrentEntry Is Nothing, Nothing, e.CurrentEntry.FileName))}
                    SetProgressStatus(status)
                End If
            End Sub

            ''' <summary>
            ''' Mover los archivos descomprimidos al Servidor 
            ''' </summary>
            ''' <returns></returns>
            Public Function MoveFiles() As Boolean
                ' Moves the extracted root files and then the subfolders into MainPath. Each part
                ' has its own 0 to 100 progress. Only items actually placed are recorded in
                ' ListProductosCopiados, so a rollback moves back exactly those.
                Dim status As New StatusStep With {.CurrentStep = CLS_Process.StepTypeUpdate.MoveFiles,
                                                   .Status = CLS_Process.StatusStepType._Processing,
                                                   .ProgressAmount = 0,
                                                   .Message = "Preparando archivos..."}

                Try
                    'Preparando per hacer trabajo
                    SetProgressStatus(status, "Preparando archivos...")

                    If erroresVerificacion Then Throw New Exception("Hay fallos en la verificacion")


                    Dim downloadDirectory As New DirectoryInfo(PathsCar.UncompressedFullFolderName)
                    Dim rootFiles = downloadDirectory.GetFiles()


                    'Moviendo archivos principales del Satélite
                    Const VALUE_PROGRESS As Double = 100.0
                    ' This is an equal share per root file, computed the same way as in
                    ' BackCurrentVersion.
                    Dim progress As Double = VALUE_PROGRESS / Math.Max(1, rootFiles.Count)
                    Dim progressSaved As Double = 0

                    For Each file As FileInfo In rootFiles
                        'Mover los archivos a la ruta principal, excepto el comprimido del satélite; los ejecutables se reemplazan
                        If Not file.Name = SatelliteName & ".zip" AndAlso MoveSaveFile(file.FullName, PathsCar.MainPath, True, file.Extension = ".exe") Then ListProductosCopiados.Add(file.Name)

                        progressSaved += progress

                        status.Status = CLS_Process.StatusStepType._Processing
                        status.ProgressAmount = progressSaved
                        status.Message = String.Format("Cargando archivo {0}...", file.Name)
                        SetProgressStatus(status, status.Message)
                    Next

                    'Moviendo directorios(Carpetas)
                    Dim fullDirectories = downloadDirectory.GetDirectories()
                    ' Progress restarts at 0 for the folder pass, so the bar runs from 0 to 100
                    ' twice within this step.
                    progress = VALUE_PROGRESS / Math.Max(1, fullDirectories.Count)
                    progressSaved = 0
                    For Each folder As DirectoryInfo In fullDirectories

                        ' A folder that already exists in MainPath is left as it is, and the new
                        ' contents are not merged into it. Only folders that are new are moved and
                        ' recorded.
                        Dim destPath As String = PathsCar.MainPath & "\" & folder.Name

                        If Not Directory.Exists(destPath) Then
                            Microsoft.VisualBasic.FileIO.FileSystem.MoveDirectory(folder.FullName, destPath)

                            ListProductosCopiados.Add(folder.Name)

                        End If

                        progressSaved += progress

                        status.Status = CLS_Process.StatusStepType._Processing
                        status.ProgressAmount = progressSaved
                        status.Message = String.Format("Cargando archivo {0}...", folder.Name)
                        SetProgressStatus(status, status.Message)
                    Next

                    status.Status = CLS_Process.StatusStepType._Completed
                    status.ProgressAmount = 100
                    status.Message = "Movimiento de archivos completado."
                    SetProgressStatus(status, status.Message)


                    Return True
                Catch ex As Exception
                    status.Status = CLS_Process.StatusStepType._Error
                    status.Message = String.Format("Error en el proceso de actualización. Message: {0}", ex.Message)
                    SetProgressStatus(status, status.Message)
                    ' The rollback choice is the same as in unZipFile. A failure here starts the
                    ' chain at the MoveFiles case, which first moves the placed files back.
                    If ProcessToPerform Then
                        AddStatusStepErrorLast(CLS_Process.StepTypeUpdate.MoveFiles)
                    Else
                        AddStatusStepError(CLS_Process.StepTypeUpdate.MoveFiles)
                    End If

                    Return False
                End Try
            End Function


            ''' <summary>Correr Nuevo Chk</summary>
            ''' <returns>True si se completo TRUE</returns>
            Public Function ExecuteCHK() As Boolean

                ' Runs each action-2 rule of the version. The rule parameter may be a deferred
                ' marker, a database verification loop, or an executable with arguments. An
                ' executable is started from MainPath and reports progress over a named pipe as
                ' "{Processing} n" or "{Error} text". Any failure reports the error and starts the
                ' rollback chain chosen by ProcessToPerform.
                Dim status As New StatusStep With {.CurrentStep = CLS_Process.StepTypeUpdate.CHK,
                                                    .Status = CLS_Process.StatusStepType._Processing,
                                                    .ProgressAmount = 0,
                                                    .Message = String.Empty}


                Dim processLauncher As Process
                Dim connectTask As Task = Nothing

                Try
                    SetProgressStatus(status, "Ejecutando CHK ...")

                    If erroresVerificacion Then Throw New Exception("Hay fallos en la verificacion")


                    Dim startInfo As New ProcessStartInfo

                    ' When no caller supplied the installation info, it is fetched here by name
                    ' and new version, so ExecuteCHK also works on the project update path.
                    If InstalacionInfo Is Nothing Then InstalacionInfo = CLS_ProductsProcess.GetURLBySatelliteVersion(SatelliteName, NewVersion)

                    ' A version with no action-2 rule is treated as an error, not as nothing to
                    ' do.
                    If InstalacionInfo.Reglas Is Nothing OrElse Not InstalacionInfo.Reglas.Any(Function(p) p.Accion = 2) Then Throw New Exception("No hay parámetros para ejecutar el CHK.")


                    ' The project's databases must be reachable before any rule runs; otherwise
                    ' the step fails with a message about the project configuration.
                    Try
                        Dim project As New LORVAVEX.MINETRA.CoreFoundation.Chk_Net.BusinessLayer.CLS_Project
                        project.VerifyConnectionToProjectDatabases(ProyectInfo)
                    Catch ex As Exception
                        Throw New Exception("No se ha enontrado conexión con la Base de Datos, Revise la configuración de la CNC100090 del del proyecto a actulaizar")
                    End Try

                    For Each xcl As CLS_ReglaInfo In InstalacionInfo.Reglas

                        ' appPath is the parameter text up to and including ".exe". For example,
                        ' "Tool.exe -x 1" gives appPath "Tool.exe" and arguments "-x 1". Without
                        ' ".exe", IndexOf returns -1, so appPath is just the first three
                        ' characters.
                        If xcl.Accion = 2 Then

                            'Parámetro de la instalación.
                            Dim appPath As String = xcl.Parametros.Substring(0, xcl.Parametros.IndexOf(".exe") + 4)

                            'obliga a mantener el parámetro así.
                            'El nuevo .exe debe leer los parámetros en la Carpeta xclParametros
                            If xcl.Parametros.Trim.Equals("ConvertirEnlacesES") Then

                                ' This marker rule runs nothing. It only reports that the CHK is
                                ' pending for the product, and the loop moves on.
                                status.Status = CLS_Process.StatusStepType._Processing
                                status.ProgressAmount = 0
                                status.Message = String.Format("Se deja la ejecución del CHK pendiente en {0} ...", InstalacionInfo.Producto)
                                SetProgressStatus(status, status.Message)

                            ElseIf appPath.Equals("VerifyDatabases.exe") Then

                                'Verificar las bases de datos del proyecto hasta que el usuario deje de reintentar
                                Dim dbProject As New LORVAVEX.MINETRA.Chk_Net.BusinessLayer.CLS_Project
                                ' Verification is repeated while the user answers Yes. Answering
                                ' No leaves the loop, and the method goes on to the next rule and
                                ' reports completion.
                                Dim errorMessage As String = String.Empty
                                Dim verified As Boolean
                                Do
                                    Try
                                        ' An exception keeps verified at its previous value and
                                        ' keeps its message for the prompt below.
                                        verified = dbProject.VerifyProjectDatabases(ProyectInfo)
                                    Catch ex As Exception
                                        errorMessage = ex.Message
                                    End Try

                                    ' Only the {1} placeholder is used in the prompt, so it shows
                                    ' the last error message.
                                    If verified Then Exit Do
                                Loop While MessageBox.Show(String.Format("No se pudieron verificar las bases de datos del proyecto: {1} ¿Desea intentarlo de nuevo?", "Boletin:", errorMessage), "Verificar bases de datos", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes

                            Else
                                'Reemplazar valores sensibles para W
                                Dim parameter As String = xcl.Parametros.Replace(appPath, String.Empty).Trim

                                ' These defaults are used only when the resolved user has no login
                                ' or no password.
                                Dim lorvavexUser As String = "usuario.demo"
                                Dim lorvavexPassword As String = "<password>"


                                ' This also sets the shared global current user, as a side effect
                                ' that outlives this call. When the fixed login is not found, the
                                ' first user is used.
                                EVRERA.[GLOBAL].gUsuario = EVRERA.Classes.CLS_USUARIO.GetUsuaurioByLogin_("usuario.demo")

                                If EVRERA.[GLOBAL].gUsuario Is Nothing Then EVRERA.[GLOBAL].gUsuario = EVRERA.Classes.CLS_USUARIO.GetFirstUser()
                                If EVRERA.[GLOBAL].gUsuario.Login IsNot Nothing Then lorvavexUser = EVRERA.[GLOBAL].gUsuario.Login
                                If EVRERA.[GLOBAL].gUsuario.Password IsNot Nothing Then lorvavexPassword = EVRERA.[GLOBAL].gUsuario.Password

                                ' The two placeholder tokens in the rule's arguments are replaced
                                ' with the chosen login and password before the process starts.
                                parameter = parameter.Replace("PasswordLorvavexUser", lorvavexUser)
                                parameter = parameter.Replace("PasswordLorvavexPassword", lorvavexPassword)

                                'Esperar si el CHK va a hacer actualizaciones
                                processLauncher = New Process
                                Using processLauncher
                                    With processLauncher
                                        ' The executable path is built from MainPath, while the
                                        ' working directory is the current directory of this
                                        ' process, not the satellite folder.
                                        startInfo.FileName = New FileInfo(String.Format("{0}\{1}", PathsCar.MainPath, appPath)).ToString()
                                        startInfo.WorkingDirectory = Environment.CurrentDirectory
                                        startInfo.Arguments = parameter
                                        .StartInfo = startInfo
                                        ' Standard output is redirected and read asynchronously
                                        ' with no handler attached. The child's output is drained,
                                        ' so it cannot block on a full output buffer.
                                        .StartInfo.UseShellExecute = False
                                        .StartInfo.RedirectStandardOutput = True
                                        .Start()
                                        .BeginOutputReadLine()

                                        Dim cancelTokenSource = New CancellationTokenSource()
                                        Dim cancelToken As CancellationToken
                                        cancelToken = cancelTokenSource.Token

                                        Try
                                            ' The pipe server allows a single instance in message
                                            ' mode. The child must connect as a client to
                                            ' "chk_stream", and this call blocks until something
                                            ' connects.
                                            Using serverPipeStream As New NamedPipeServerStream("chk_stream", PipeDirection.InOut, 1, PipeTransmissionMode.[Message])

                                                ' This is a watchdog. If nothing has connected after
                                                ' ten seconds, this process connects to its own pipe
                                                ' so that WaitForConnection returns instead of
                                                ' blocking forever.
                                                connectTask = Task.Factory.StartNew(Sub()
                                                                                        Thread.Sleep(10000)
                                                                                        If (Not cancelToken.IsCancellationRequested) Then
                                                                                            Me.ConnectToPipe()
                                                                                        End If
                                                                                    End Sub, cancelToken)


                                                serverPipeStream.WaitForConnection()

                                                ' Once a client is connected, the watchdog is
                                                ' cancelled. If it already slept through its ten
                                                ' seconds, it checks this token and skips
                                                ' connecting.
                                                cancelTokenSource.Cancel()

                                                Dim response As String = String.Empty
                                                Dim responseclean As String = String.Empty
                                                ' New Byte(1024) allocates 1025 bytes. A message
                                                ' longer than that arrives in several reads, and
                                                ' only the read that completes it is handled.
                                                Dim bufferByte() As Byte = New Byte(1024) {}
                                                Dim numMessage As Short = 0

                                                While True

                                                    serverPipeStream.Read(bufferByte, 0, bufferByte.Length)

                                                    response = Encoding.UTF8.GetString(bufferByte)
                                                    ' A fresh zeroed buffer of the same length is made
                                                    ' each time, so bytes from a longer earlier message
                                                    ' cannot leak into the next decode.
                                                    bufferByte = New Byte(bufferByte.Length - 1) {}

                                                    numMessage += 1

                                                    ' Partial reads are decoded but not handled; only a
                                                    ' read that completes a message is handled, with its
                                                    ' zero padding stripped. The loop ends only after a
                                                    ' complete message once the child has disconnected,
                                                    ' or when AddStatusValue throws on "{Error}".
                                                    If serverPipeStream.IsMessageComplete Then
                                                        responseclean = response.Replace(ChrW(0), String.Empty)
                                                        AddStatusValue(responseclean, status)

                                                        If Not serverPipeStream.IsConnected Then
                                                            Exit While
                                                        End If
                                                    End If
                                                End While

                                                ' The watchdog task is always set at this point. A
                                                ' conversation of at most one read, which is what
                                                ' the watchdog's empty connection produces, is
                                                ' treated as a lost connection to the CHK process.
                                                If (connectTask IsNot Nothing AndAlso numMessage <= 1) Then
                                                    Throw New Exception("Error de comuniación el proceso CHK. Verifique que no se cerró la ventana o línea de Comandos.")
                                                End If
                                            End Using

                                        Catch exc As Exception
                                            ' The exception is rethrown with only its message,
                                            ' which becomes the reported error. The Finally still
                                            ' runs first.
                                            Throw New Exception(exc.Message)
                                        Finally
                                            ' The child gets ten more seconds to exit and is
                                            ' killed otherwise, so no CHK process is left running
                                            ' after this step.
                                            Dim exited As Boolean = .WaitForExit(10000)

                                            If Not connectTask Is Nothing AndAlso connectTask.IsCompleted Then
                                                connectTask.Dispose()
                                            End If

                                            If Not exited Then
                                                .Kill()
                                            End If
                                        End Try
                                    End With
                                End Using
                            End If

                        End If
                    Next

                    status.Status = CLS_Process.StatusStepType._Completed
                    status.ProgressAmount = 100
                    status.Message = "Ejeccción del CHK completada."
                    SetProgressStatus(status, status.Message)

                    Return True

                Catch ex As Exception
                    status.Status = CLS_Process.StatusStepType._Error
                    status.Message = String.Format("Error en el proceso de actualización. Message: {0}", ex.Message)
                    SetProgressStatus(status, status.Message)
                    If ProcessToPerform Then
                        AddStatusStepErrorLast(CLS_Process.StepTypeUpdate.CHK)
                    Else
                        AddStatusStepError(CLS_Process.StepTypeUpdate.CHK)
                    End If
                    Return False
                End Try
            End Function


            ''' <summary>
            ''' Es un timer que funciona como segundo plano, si luego de 10 segundos el proceso  
            ''' de chk no ha iniciado la conexión vía nominada, se mata para que no quede en 
            ''' segundo plano, puesto está estable que es instantánea y se espera que no tenga 
            ''' bloqueos
            ''' </summary>
            Private Sub ConnectToPipe()
                ' Connects with a one-second timeout and disposes at once. Its only job is to
                ' release the server's WaitForConnection. Any failure is ignored.
                Try
                    Dim namedPipeClient As New NamedPipeClientStream("chk_stream")

                    namedPipeClient.Connect(1000)

                    namedPipeClient.Dispose()
                Catch ex As Exception

                End Try
            End Sub

            ''' <param name="message">mensaje</param>
            ''' <param name="status">status</param>
            Private Sub AddStatusValue(message As String, status As StatusStep)
                'Derivados del proceso de exe
                If message.Contains("{Processing}") Then
                    ' For example, "{Processing} 45" sets progress to 45 with no message, and a
                    ' value of 100 or more adds the completion text. A number that does not parse
                    ' throws, which ends the CHK run as a failure.
                    Dim PercentComplete As Integer = Integer.Parse(message.Replace("{Processing}", String.Empty).Trim)

                    status.Status = CLS_Process.StatusStepType._Processing
                    status.ProgressAmount = PercentComplete
                    status.Message = If(PercentComplete >= 100, "Actualización completada.", Nothing)
                    SetProgressStatus(status)

                ElseIf message.Contains("{Error}") Then
                    ' An error from the child becomes an exception here, which ends the read loop
                    ' and fails the CHK step. Messages with neither token are ignored.
                    Throw New Exception(message.Replace("{Error}", String.Empty).Trim)

                End If
            End Sub

            ''' <summary>
            ''' Borar archivos descargados
            ''' </summary>
            ''' <returns></returns>
            Public Function DeleteZip() As Boolean
                ' Clears the download folder while keeping the newest zip of each satellite. It
                ' also removes every subfolder, including extraction folders, since
                ' UncompressedFullFolderName lies inside it. It then rewrites the DLL registry for
                ' this satellite and reports the old and new versions to the server. It returns
                ' False on any exception, without rollback.
                Dim status As New StatusStep With {.CurrentStep = CLS_Process.StepTypeUpdate.DeleteZip,
                                                   .Status = CLS_Process.StatusStepType._Processing,
                                                   .ProgressAmount = 0,
                                                   .Message = "Borrando archivos descargados..."}
                Try
                    'conprueba que exista la carpeta
                    SetProgressStatus(status, "Borrando archivos descargados...")

                    If Directory.Exists(PathsCar.DownloadFullFolderName) Then
                        ' SortFileArray takes out of the array the newest "name_version.zip" for
                        ' each name, so only the rest is deleted below.
                        Dim downloadDirectory As New DirectoryInfo(PathsCar.DownloadFullFolderName)
                        'Verifica si hay archivos.
                        Dim rootFiles = downloadDirectory.GetFiles
                        'verificar si hay directorios.
                        Dim rootDirectories = downloadDirectory.GetDirectories

                        'Conservar la última versión de cada comprimido.
                        SortFileArray(rootFiles)


                        ' Files and folders share one 0 to 100 range, each item taking an equal
                        ' share.
                        Dim progressCurrent As Double = 100.0 / Math.Max(1, rootFiles.Count + rootDirectories.Count)
                        Dim progressSaved As Object = 0
                        For Each fileItem As FileInfo In rootFiles
                            File.Delete(fileItem.FullName)
                            progressSaved = progressSaved + progressCurrent

                            status.Status = CLS_Process.StatusStepType._Processing
                            status.ProgressAmount = progressSaved
                            status.Message = Nothing

                            SetProgressStatus(status)

                        Next

                        'directorios
                        For Each folder In rootDirectories

                            Directory.Delete(folder.FullName, True)
                            progressSaved = progressSaved + progressCurrent

                            status.Status = CLS_Process.StatusStepType._Processing
                            status.ProgressAmount = progressSaved
                            status.Message = Nothing

                            SetProgressStatus(status)
                        Next

                    End If

                    ' UpdateOperations reads InstalacionInfo, so it must already be set here;
                    ' otherwise the cleanup fails at this point.
                    UpdateOperations()
                    If Not String.IsNullOrWhiteSpace(OldVersion) AndAlso Not String.IsNullOrWhiteSpace(NewVersion) Then

                        ' The server call runs only when both versions are known, which leaves out
                        ' a first install that has no old version. A False answer is shown at 99%
                        ' as a version that was already removed, not as an error.
                        If Not CLS_ProductsProcess.DeleteProductoByWs(SatelliteName, OldVersion, NewVersion) Then

                            status.Status = CLS_Process.StatusStepType._Processing
                            status.ProgressAmount = 99
                            status.Message = "Esta versión ya fue eliminada."

                            SetProgressStatus(status)
                        End If

                    End If

                    status.Status = CLS_Process.StatusStepType._Completed
                    status.ProgressAmount = 100
                    status.Message = "Limpieza completada."

                    SetProgressStatus(status, status.Message)

                    Return True
                Catch ex As Exception
                    status.Status = CLS_Process.StatusStepType._Error
                    status.Message = String.Format("Error en el proceso de actualización. Message: {0}", ex.Message)
                    SetProgressStatus(status, status.Message)
                    Return False
                End Try
            End Function

            ''' <summary>
            ''' Quita del arreglo la última versión de cada archivo comprimido, para no eliminarla.
            ''' </summary>
            ''' <param name="aArray">Archivos a revisar.</param>
            Private Sub SortFileArray(ByRef aArray() As FileInfo)

                ' Takes out of the array the newest zip of each satellite, so DeleteZip keeps it
                ' and deletes the rest. Zip files are grouped by the text before their first "_",
                ' and versions are compared with System.Version. Zip names without "_" stay in the
                ' array and are deleted. A version that does not parse throws a wrapped exception.
                Try

                    If aArray IsNot Nothing AndAlso aArray.Length > 0 Then

                        'Buscar la última versión de los archivos de la lista, para no perderla...
                        Dim array As List(Of FileInfo) = aArray.ToList
                        ' Any name containing ".zip" counts as a zip here, not only names ending
                        ' in it.
                        Dim errorFiles As List(Of FileInfo) = array.FindAll(Function(a) a.Name.Contains(".zip"))


                        If errorFiles IsNot Nothing Then

                            If errorFiles.Count > 0 Then

                                Dim listFiles As New List(Of String)
                                For Each f As FileInfo In errorFiles

                                    If f.Name.Contains("_") Then
                                        Dim splitBefore As String = f.Name.Substring(0, f.Name.IndexOf("_"))
                                        If listFiles.Count > 0 AndAlso listFiles.Any(Function(p) p.Substring(0, p.IndexOf("_")).Equals(splitBefore)) Then

                                            Dim fileString As String = listFiles.First(Function(p) p.Substring(0, p.IndexOf("_")).Equals(splitBefore))
                                            ' For example, "Sat_1.10.0.zip" with prefix "Sat"
                                            ' gives "1.10.0", and "Sat_1.2.0.zip" gives "1.2.0".
                                            ' As Version values, 1.10.0 is greater, so it replaces
                                            ' 1.2.0 as the file to keep, unlike a plain text
                                            ' comparison.
                                            Dim fileVersion As New Version(f.Name.Replace(splitBefore, String.Empty).Replace("_", String.Empty).Replace(".zip", String.Empty))

                                            Dim videteleVersion As New Version(fileString.Replace(splitBefore, String.Empty).Replace("_", String.Empty).Replace(".zip", String.Empty))

                                            If fileVersion > videteleVersion Then
                                                listFiles.Remove(fileString)
                                                listFiles.Add(f.Name)
                                            End If

                                        Else
                                            listFiles.Add(f.Name)
                                        End If
                                    End If

                                Next

                                If listFiles IsNot Nothing AndAlso listFiles.Count > 0 Then

                                    ' Removing the kept names from the array is what protects
                                    ' those files from deletion.
                                    For Each file As String In listFiles
                                        Dim tempFile As String = file
                                        array.RemoveAll(Function(a) a.Name.Equals(tempFile))
                                    Next
                                End If

                                ' aArray is ByRef, so the caller's variable now holds the filtered
                                ' array.
                                aArray = array.ToArray

                            End If

                        End If
                    End If
                Catch ex As Exception
                    Throw New Exception(String.Format("Error al Organizar lista de archivos que no se eliminarán {0}", ex.Message))
                End Try

            End Sub


            ''' <summary>
            ''' Actualiza la lista de DLL del satelite
            ''' </summary>
            Private Sub UpdateOperations()
                ' Rewrites the stored list of DLLs per satellite. Entries for this satellite name
                ' are removed, and one entry is added per file in the installation info, with that
                ' file's name and version. A missing stored list starts empty. Any failure is
                ' rethrown with a wrapped message.
                Try

                    Dim list As List(Of CLS_ProductsDLL.SateliteInfo) = CLS_ProductsDLL.LoadXML()

                    If list Is Nothing Then
                        list = New List(Of CLS_ProductsDLL.SateliteInfo)
                    End If

                    list.RemoveAll(Function(a) a.NameSatelite = SatelliteName)

                    If InstalacionInfo.Archivos IsNot Nothing AndAlso InstalacionInfo.Archivos.Length > 0 Then

                        For Each l As CLS_ArchivoInfo In InstalacionInfo.Archivos


                            ' New entries take their satellite name and version from the
                            ' installation info, while removal above matched on SatelliteName.
                            Dim info As New CLS_ProductsDLL.SateliteInfo With {.NameSatelite = InstalacionInfo.Producto, .VersionSatelite = InstalacionInfo.Version, .NameDll = l.Nombre, .VersionDll = l.Version}
                            list.Add(info)
                        Next
                    End If


                    CLS_ProductsDLL.SaveXML(list)

                Catch ex As Exception
                    Throw New Exception(String.Format("Error Actaulizando las Operaciones. Message: {0}", ex.Message))
                End Try
            End Sub



#Region "Initialize and helper"

            Public Sub Initialize()
                ' A new path object means a new log timestamp, so each Initialize call starts its
                ' own log file.
                PathsCar = New CLS_PathFiles(SatelliteName, OldVersion, NewVersion)
            End Sub

            Public Sub WriteOnLog(ByVal text As String)
                ' Appends one line to the update log and ignores empty text. Any write failure,
                ' such as a missing Versions folder, is swallowed so logging never breaks an
                ' update.
                Try

                    If String.IsNullOrEmpty(text) Then Exit Sub
                    Dim path As String = PathsCar.LogFullFileName

                    Dim msgText As String = String.Format("{0}{1}", text, Environment.NewLine)

                    File.AppendAllText(path, msgText)

                Catch
                End Try

            End Sub

            ''' <summary>
            ''' Stamps each status with product, version and project id and fires it as a "Status"
            ''' event when a callback exists. When a log message is given, it also writes that
            ''' message to the update log with a round-trip ("O") local timestamp.
            ''' </summary>
            Public Sub SetProgressStatus(status As StatusStep, Optional ByVal LogMessage As String = Nothing)
                status.ProductName = SatelliteName
                status.Version = NewVersion


                If Me.ProyectInfo IsNot Nothing Then
                    status.ProyectId = ProyectInfo.Id
                End If


                If Me.CallBack IsNot Nothing Then
                    Me.CallBack.FireEvent(New CLS_BackgroundResponseInfo With {.StepCustom = "Status", .Obj = status})
                End If


                'Agregar log cuando se lanza el evento Progreso y log
                If Not String.IsNullOrWhiteSpace(LogMessage) Then
                    Dim Message As String = String.Format("{0:O} - {1}", DateTime.Now.ToLocalTime, LogMessage)

                    'Escribir Log
                    WriteOnLog(Message)
                End If

            End Sub

            ''' <summary>
            ''' Runs the rollback for a failed update step and walks back through the earlier steps
            ''' by calling itself. For example, a CHK failure moves placed files back, then deletes
            ''' the extraction and download, then re-extracts the newest file backup, then restores
            ''' those files into MainPath, and finally marks the download and search steps as not
            ''' applicable.
            ''' </summary>
            Private Sub AddStatusStepError(aStep As CLS_Process.StepTypeUpdate)
                ServidorOcupado = False
                Select Case aStep

                    ' Moving the placed files back must come first, so the restore further down
                    ' puts back the old files and not a mix of old and new.
                    Case CLS_Process.StepTypeUpdate.MoveFiles, CLS_Process.StepTypeUpdate.CHK
                        MassiveDeleteFiles(ListProductosCopiados)
                        AddStatusStepNotApply(CLS_Process.StepTypeUpdate.MoveFiles)
                        AddStatusStepError(CLS_Process.StepTypeUpdate.UnzipSatellite)

                    ' Removes the extraction and, unless KeepDownloadedFile is set, the downloaded
                    ' zip, then continues with the compress case.
                    Case CLS_Process.StepTypeUpdate.UnzipSatellite
                        BorrarDescarga()
                        AddStatusStepNotApply(CLS_Process.StepTypeUpdate.UnzipSatellite)
                        AddStatusStepError(CLS_Process.StepTypeUpdate.CompressFiles)

                    ' CompressBackupFiles deleted the loose backup files, so they are re-extracted
                    ' from the newest backup zip before the restore step needs them.
                    Case CLS_Process.StepTypeUpdate.CompressFiles, CLS_Process.StepTypeUpdate.BackupDB
                        CleanHistoryVersion()
                        AddStatusStepNotApply(CLS_Process.StepTypeUpdate.CompressFiles)
                        AddStatusStepError(CLS_Process.StepTypeUpdate.BackupFiles)

                    ' Restores the saved files into MainPath and continues with the download case,
                    ' which ends the chain.
                    Case CLS_Process.StepTypeUpdate.BackupFiles
                        ReEstablecerCopiaSeguridad()
                        AddStatusStepNotApply(CLS_Process.StepTypeUpdate.BackupFiles)
                        AddStatusStepError(CLS_Process.StepTypeUpdate.DownloadSatellite)

                    Case CLS_Process.StepTypeUpdate.DownloadSatellite, CLS_Process.StepTypeUpdate.KillProcess
                        AddStatusStepNotApply(CLS_Process.StepTypeUpdate.DownloadSatellite)
                        AddStatusStepNotApply(CLS_Process.StepTypeUpdate.SearchSatellite)

                End Select
            End Sub

            ''' <summary>
            ''' This is the rollback for install runs, which have no file backup. It moves placed
            ''' files back, then cleans the extraction and download and marks the earlier steps as
            ''' not applicable, without any restore. Steps outside these cases trigger nothing.
            ''' </summary>
            Private Sub AddStatusStepErrorLast(aStep As CLS_Process.StepTypeUpdate)
                ServidorOcupado = False
                Select Case aStep

                    Case CLS_Process.StepTypeUpdate.MoveFiles, CLS_Process.StepTypeUpdate.CHK
                        MassiveDeleteFiles(ListProductosCopiados)
                        AddStatusStepNotApply(CLS_Process.StepTypeUpdate.BackupFiles)
                        AddStatusStepErrorLast(CLS_Process.StepTypeUpdate.UnzipSatellite)

                    Case CLS_Process.StepTypeUpdate.UnzipSatellite
                        BorrarDescarga()
                        AddStatusStepNotApply(CLS_Process.StepTypeUpdate.KillProcess)
                        AddStatusStepNotApply(CLS_Process.StepTypeUpdate.DownloadSatellite)
                        AddStatusStepNotApply(CLS_Process.StepTypeUpdate.SearchSatellite)

                End Select
            End Sub

            ''' <summary>
            ''' Adicionar un paso ejecutado
            ''' </summary>
            ''' <param name="aStep">Paso a evaluar y bajo la información .</param>
            Private Sub AddStatusStepNotApply(aStep As CLS_Process.StepTypeUpdate)
                ' Reports a step as completed at 0% with the text "No Aplica", so the UI shows
                ' rolled-back or skipped steps as closed rather than pending.
                Dim status As New StatusStep With {.CurrentStep = aStep,
                .Status = CLS_Process.StatusStepType._Completed,
                .ProgressAmount = 0,
                .Message = "No Aplica"}
                SetProgressStatus(status)
            End Sub

            ''' <summary>
            ''' Verification statuses go out as a separate "StatusVerify" event, and nothing is sent
            ''' without a callback.
            ''' </summary>
            Public Sub SetRequirementStatus(status As StatusVerifyStep)
                If Me.CallBack IsNot Nothing Then
                    Me.CallBack.FireEvent(New CLS_BackgroundResponseInfo With {.StepCustom = "StatusVerify", .Obj = status})
                End If

            End Sub

            ''' <summary>
            ''' Borra la descarga y la carpeta descomprimida
            ''' </summary>
            Private Sub BorrarDescarga()

                ' The extraction folder and the zip are touched only when the downloaded zip
                ' exists. A failed delete of the folder is ignored, and the download step is
                ' marked as not applicable in every case.
                Try


                    If File.Exists(PathsCar.DownloadFullFileName) Then
                        Try
                            If Directory.Exists(PathsCar.UncompressedFullFolderName) Then
                                Directory.Delete(PathsCar.UncompressedFullFolderName, True)
                            End If
                        Catch
                        End Try
                        If Not KeepDownloadedFile Then
                            File.Delete(PathsCar.DownloadFullFileName)
                        End If
                    End If

                Catch ex As Exception
                    Console.WriteLine(String.Format("Error Deletezip:{0}", ex.Message))
                Finally

                    AddStatusStepNotApply(CLS_Process.StepTypeUpdate.DownloadSatellite)
                End Try
            End Sub

            ''' <summary>
            ''' Devuelve los archivos copiados a la carpeta descomprimida
            ''' </summary>
            ''' <param name="files"></param>
            Private Sub MassiveDeleteFiles(ByVal files As List(Of String))

                ' Moves each recorded file or folder from MainPath back into the extraction
                ' folder, which reverses MoveFiles. Names no longer present in MainPath are
                ' skipped. Any exception from a move is not caught here and rises to the step that
                ' started the rollback.
                Dim mainFilePath As String
                Dim downloadFilePath As String
                Dim fileName As String

                For Each fi As String In files
                    fileName = fi

                    mainFilePath = PathsCar.MainPath + "\" + fileName
                    downloadFilePath = PathsCar.UncompressedFullFolderName + "\" + fileName

                    If File.Exists(mainFilePath) Then
                        File.Move(mainFilePath, downloadFilePath)
                    Else
                        If Directory.Exists(mainFilePath) Then
                            Microsoft.VisualBasic.FileIO.FileSystem.MoveDirectory(mainFilePath, downloadFilePath)
                        End If
                    End If

                Next

                AddStatusStepNotApply(CLS_Process.StepTypeUpdate.DownloadSatellite)
            End Sub

            Private Sub ReEstablecerCopiaSeguridad()

                ' Puts the backed-up files back into MainPath. When a file of the same name is
                ' still there, the backup copy is deleted instead, and when it is missing the
                ' backup copy is moved back. Progress counts down, and the backup folder is
                ' deleted afterwards. Errors on single files are ignored.
                Dim status As New StatusStep With {.CurrentStep = CLS_Process.StepTypeUpdate.BackupFiles,
                                                       .Status = CLS_Process.StatusStepType._Processing,
                                                       .ProgressAmount = 0,
                                                       .Message = Nothing}

                'Ingresando a la carpeta de copia de seguridad
                Dim backupDirectory = New DirectoryInfo(PathsCar.BackupSatelliteFullFolderName)

                If backupDirectory.Exists Then
                    Dim progressCurrents As Double = 0.0
                    Dim progressSaved As Double = 0.0
                    Dim backupFiles = backupDirectory.GetFiles

                    progressCurrents = 100.0 / Math.Max(1, backupFiles.Count)
                    progressSaved = 0.0
                    For Each f As FileInfo In backupFiles


                        Try
                            Dim oldpath As String = Path.Combine(PathsCar.MainPath, f.Name)

                            If File.Exists(oldpath) Then
                                f.Delete()
                            Else
                                f.MoveTo(oldpath)
                            End If
                        Catch
                        End Try

                        progressSaved += progressCurrents

                        status.Status = CLS_Process.StatusStepType._Processing
                        ' The bar counts down from 100. For example, with 4 files it shows 75, 50,
                        ' 25 and then 0.
                        status.ProgressAmount = CInt(100 - progressSaved)
                        status.Message = String.Format("Restaurando el archivo {0}...", f.Name)
                        SetProgressStatus(status)


                    Next

                    Try
                        backupDirectory.Delete(True)
                    Catch ex As Exception
                        'Si no se puede borrar, entonces ignoramos este asunto.
                    End Try

                End If

                status.Status = CLS_Process.StatusStepType._Completed
                status.ProgressAmount = 0
                status.Message = "No Aplica"

                SetProgressStatus(status)

            End Sub

            Private Sub CleanHistoryVersion()

                ' Finds the newest zip in the backup folder whose name starts with
                ' "name_oldversion" and extracts it into the satellite's backup folder, so the
                ' restore step has files to move back. When there is no such zip, an error goes to
                ' the console only, and the step is not marked as not applicable.
                Try

                    'Ingresando a la carpeta de copia de seguridad
                    Dim backupDirectory = PathsCar.BackupFullFolderName
                    Dim backupFullFileName = PathsCar.BackupFullFileName
                    If Not (Directory.Exists(backupDirectory)) Then

                        Directory.CreateDirectory(backupDirectory)

                    End If
                    Dim backupDirectoryInfo As New DirectoryInfo(backupDirectory)
                    ' The prefix is BackupFullFileName without extension, so it also matches the
                    ' timestamped names CompressBackupFiles creates when the plain name is taken.
                    Dim backupFilePrefix As String = Path.GetFileNameWithoutExtension(Path.GetFileName(backupFullFileName))
                    ' The newest zip is chosen by file creation time, not by the timestamp in its
                    ' name.
                    Dim backupDirectoryInformation() As FileInfo = backupDirectoryInfo.GetFiles("*.zip", SearchOption.TopDirectoryOnly).[Where](Function(p) p.Name.StartsWith(backupFilePrefix)).OrderByDescending(Function(p) p.CreationTime).ToArray
                    Dim sourceFile As String
                    If Not backupDirectoryInformation Is Nothing AndAlso backupDirectoryInformation.Length > 0 Then

                        sourceFile = backupDirectoryInformation(0).FullName

                    Else
                        Throw New Exception("El último backup realizado no está listo.")
                    End If
                    If Directory.Exists(backupDirectory) AndAlso File.Exists(sourceFile) Then
                        Using Zip2 As ZipFile = ZipFile.Read(sourceFile)
                            AddHandler Zip2.ExtractProgress, AddressOf RestoreExtractProgress

                            Zip2.ExtractAll(PathsCar.BackupSatelliteFullFolderName, ExtractExistingFileAction.OverwriteSilently)
                            Zip2.Dispose()
                        End Using
                    End If

                    AddStatusStepNotApply(CLS_Process.StepTypeUpdate.CompressFiles)

                Catch ex As Exception
                    Console.WriteLine(String.Format("ERROR:{0}", ex.Message))
                End Try

            End Sub

            Private Sub RestoreExtractProgress(sender As Object, e As ExtractProgressEventArgs)
                If e.EventType = ZipProgressEventType.Extracting_AfterExtractEntry Then
                    ' Progress counts down as entries are restored. For example, 1 of 4 gives 75,
                    ' and 4 of 4 gives 0.
                    Dim updateGUI As Integer = CInt(100 - Math.Round(e.EntriesExtracted * 100 / e.EntriesTotal))
                    Dim status As New StatusStep With {.CurrentStep = CLS_Process.StepTypeUpdate.CompressFiles,
                                                           .Status = CLS_Process.StatusStepType._Processing,
                                                           .ProgressAmount = updateGUI,
                                                           .Message = String.Format("Extrayendo el archivo {0}", If(e.CurrentEntry Is Nothing, Nothing, e.CurrentEntry.FileName))}
                    SetProgressStatus(status)
                End If

            End Sub
#End Region


            ''' <summary>Rutas de los archivos para la actualización del satélite.</summary>
            Public Class CLS_PathFiles
                Private _satelliteName As String

                Private _olddVersion As String

                Private _newVersion As String

                ''' <summary>
                ''' The timestamp is fixed when the object is created, so every log line from one
                ''' Initialize goes into the same file.
                ''' </summary>
                Private ReadOnly _logTimeStamp As String = Now.ToString("__yyyy-MM-dd__HH-mm-ss")

                ''' <summary>"Lorvavex.sys".</summary>
                ''' <remarks>No se elimina de la ruta principal al accualizar un satélite.</remarks>
                Public Const LorvavexSys As String = "Lorvavex.sys"

                Sub New(SatelliteName As String, OldVersion As String, NewVersion As String)
                    'Par todas las rutas
                    Me._satelliteName = SatelliteName
                    Me._olddVersion = OldVersion
                    Me._newVersion = NewVersion

                End Sub

                ''' <summary>Nombres de los directorios a cargar.</summary>
                Public Structure FolderName
                    Public Const Versions As String = "Versions"
                    Public Const Downloads As String = "Downloads"
                    Public Const Backup As String = "Backup"
                End Structure

                ''' <summary>Retorna el archivo de log de la actualización.</summary>
                Public ReadOnly Property LogFullFileName As String
                    Get
                        ' For example, product "Sat" at version 2.0 logs to
                        ' MainPath\Versions\UP_Sat_2.0 followed by this timestamp and ".log".
                        Return Path.Combine(MainPath, FolderName.Versions, String.Format("{0}_{1}_{2}{3}.log", "UP", _satelliteName, _newVersion, _logTimeStamp))
                    End Get
                End Property


                ''' <summary>Retorna la ruta principal de la ejecución de eBook.</summary>
                ''' <returns>C:\LorvavexSys\CHK_Net\Bin</returns>
                ''' <remarks>Teniendo en cuenta que el proyecto se ejecuta desde la carpeta "Bin".</remarks>
                Public ReadOnly Property MainPath As String
                    Get
                        ' Backups and logs live under this application folder, while downloads
                        ' live under the user's application data.
                        Return Path.GetFullPath(Application.StartupPath)
                    End Get
                End Property

                ''' <summary>Retorna la ruta general para las descargas de instaladores de eBook.</summary>
                ''' <returns></returns>
                Public ReadOnly Property AppDataMainPath As String
                    Get
                        ' This is the roaming application data folder of the current user, so each
                        ' user keeps their own downloads.
                        Return Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "LorvavexSys\chk.net")
                    End Get
                End Property


                ''' <summary>Retorna la ruta principal para la descarga y/o guardado del instalador del satélite comprimido, para la actulización.</summary>
                ''' <returns>...\LorvavexSys\chk.net\Versions\Downloads</returns>
                Public ReadOnly Property DownloadFullFolderName As String
                    Get
                        Return Path.Combine(AppDataMainPath, FolderName.Versions, FolderName.Downloads)
                    End Get
                End Property

                ''' <summary>Retorna la ruta principal, archivo con número de versión para la descarga y/o guardado del instalador del satélite comprimido, para la actulización.</summary>
                ''' <returns></returns>
                Public ReadOnly Property DownloadFullFileName() As String
                    Get
                        ' The name is "name_version.zip", the pattern that SortFileArray later
                        ' splits on the first "_".
                        Return Path.Combine(DownloadFullFolderName, String.Format("{0}_{1}.zip", _satelliteName, _newVersion))
                    End Get
                End Property

                ''' <summary>Retorna la ruta descomprimida del satélite dado para la actualización.</summary>
                Public ReadOnly Property UncompressedFullFolderName As String
                    Get
                        ' The extraction folder sits inside the download folder, so DeleteZip's
                        ' folder cleanup also removes it.
                        Return Path.Combine(AppDataMainPath, FolderName.Versions, FolderName.Downloads, _satelliteName)
                    End Get
                End Property


                ''' <summary>Retorna la ruta principal para el backup de los satélites.</summary>
                ''' <returns>...\LorvavexSys\CHK_Net\Bin\Versions\Backup\</returns>
                Public ReadOnly Property BackupFullFolderName As String
                    Get
                        Return Path.Combine(MainPath, FolderName.Versions, FolderName.Backup)
                    End Get
                End Property

                ''' <summary>Retorna la ruta principal para el backup del satélite dado para la actualización.</summary>
                ''' <returns>...\LorvavexSys\CHK_Net\Bin\Versions\Backup\CNC190015</returns>
                Public ReadOnly Property BackupSatelliteFullFolderName As String
                    Get
                        Return Path.Combine(MainPath, FolderName.Versions, FolderName.Backup, _satelliteName)
                    End Get
                End Property

                ''' <summary>Retorna la ruta completa del archivo de respaldo del satélite dado para la actualización.</summary>
                ''' <returns>...\LorvavexSys\CHK_Net\Bin\Versions\Backup\CNC190015_XXXXXX.zip</returns>
                Public ReadOnly Property BackupFullFileName As String
                    Get
                        ' Named after the old version, because it stores the files being replaced.
                        Return Path.Combine(BackupFullFolderName, String.Format("{0}_{1}.zip", _satelliteName, _olddVersion))
                    End Get
                End Property
            End Class

            ''' <summary>Downloads tried so far for this version.</summary>
            Private DownloadAttempts As Integer = 0
            ''' <summary>
            ''' The counter belongs to the process object and is never reset, so all DownloadVersion
            ''' calls on one object share these three attempts.
            ''' </summary>
            Private Const MaxDownloadAttempts As Integer = 3

            ''' <summary>
            ''' Called when a download failed or the file is not a zip: deletes what came down and
            ''' downloads again, up to MaxDownloadAttempts in all; then reports the download step as
            ''' failed and returns False.
            ''' </summary>
            Private Function RetryDownload() As Boolean
                DownloadAttempts += 1
                If PathsCar IsNot Nothing AndAlso File.Exists(PathsCar.DownloadFullFileName) Then File.Delete(PathsCar.DownloadFullFileName)
                If DownloadAttempts < MaxDownloadAttempts Then
                    ' Reset is needed because the event stays signalled after the last download.
                    ' Without it, the next Wait would return before the new download finishes.
                    ' With the limit of 3, the first and second failures retry, and the third
                    ' reports the error.
                    blockFinished.Reset()
                    Return DownloadVersion()
                End If
                Dim status As New StatusStep With {.CurrentStep = CLS_Process.StepTypeUpdate.DownloadSatellite,
                                                   .Status = CLS_Process.StatusStepType._Error,
                                                   .ProgressAmount = 0,
                                                   .Message = "No se pudo descargar el satélite."}
                SetProgressStatus(status, status.Message)
                Return False
            End Function

        End Class
#End Region

        Public Class CLS_ProductInfo
            Inherits CLS_ProductoSatelliteInfo

            ''' <summary>
            ''' NewVersion is filled by GetAllSatellitesUpdates from the server's list, and the
            ''' download and update steps read it as the target version.
            ''' </summary>
            Public Property NewVersion() As String
            'Estatus de la versión de la actualización
            Public Property UpdateCompleted() As Integer

            ''' <summary>
            ''' Copies every writable property of the source onto a new CLS_ProductInfo by
            ''' reflection. Properties are read from the source's runtime type, so a source of an
            ''' unrelated subtype can fail at SetValue. Reference-typed values end up shared by both
            ''' objects. A Nothing source and any error are rethrown with a generic message.
            ''' </summary>
            Public Shared Function Convert(SourceObject As CLS_ProductoSatelliteInfo) As CLS_SatelliteInstaller.CLS_ProductInfo
                Try
                    If SourceObject Is Nothing Then Throw New Exception("El objeto suministrado no está inicializado.")

                    Dim returnObject As New CLS_ProductInfo

                    Dim oInfo As PropertyInfo()
                    oInfo = SourceObject.GetType().GetProperties()

                    If Not oInfo Is Nothing AndAlso oInfo.Length > 0 Then
                        For Each oProp As PropertyInfo In oInfo
                            If oProp.CanWrite Then
                                oProp.SetValue(returnObject, oProp.GetValue(SourceObject, Nothing), Nothing)
                            End If
                        Next
                    End If

                    Return returnObject
                Catch ex As Exception
                    Dim message As String = String.Format("Error. Message: {0}", ex.Message)
                    Console.WriteLine(message)
                    Throw New Exception(message)
                End Try
            End Function
        End Class

        ''' <summary>Satelite info extend classs VerifyED</summary>
        Public Class CLS_ProjectInfo
            Inherits LORVAVEX.MINETRA.CoreFoundation.CHK_NET.EntityObjects.CLS_ProjectInfo

            ''' <summary>
            ''' Products of this project, each with its installed Version, NewVersion and
            ''' UpdateCompleted result.
            ''' </summary>
            Public Property ProductsListInfo() As List(Of CLS_ProductInfo)

            ''' <summary>
            ''' Written by CLS_Processes.BackupPermission and required by
            ''' UpdateSatellite(ProjectInfo). False by default, which skips the project.
            ''' </summary>
            Public Property BackupPermission() As Boolean

            ''' <summary>
            ''' Returns 2 only when every product's UpdateCompleted is 2. A single other value gives
            ''' 3, and a missing or empty list gives 2.
            ''' </summary>
            Public ReadOnly Property UpdateCompleted() As Integer
                Get
                    Dim flagUpdate As Boolean = True

                    If Not Me.ProductsListInfo Is Nothing Then
                        If Me.ProductsListInfo.Count > 0 Then
                            For Each p As CLS_ProductInfo In Me.ProductsListInfo
                                If Not p.UpdateCompleted = 2 Then
                                    flagUpdate = False
                                    Exit For
                                End If
                            Next

                        End If
                    End If

                    Return If(flagUpdate, 2, 3)
                End Get
            End Property

            Private Sub AddStatusStepNotApply(aStep As Integer)

            End Sub

            ''' <summary>
            ''' Read by DiskSpace, BackupPermission and UpdateSatellite(ProjectInfo) to decide
            ''' whether this project's databases are measured, checked and backed up.
            ''' </summary>
            Public Property DoBackup() As Boolean

            ''' <summary>
            ''' Works the same way as CLS_ProductInfo.Convert, copying base project properties by
            ''' reflection. ProductsListInfo, BackupPermission and DoBackup keep their defaults
            ''' unless the source already has them.
            ''' </summary>
            Public Shared Function Convert(SourceObject As LORVAVEX.MINETRA.CoreFoundation.CHK_NET.EntityObjects.CLS_ProjectInfo) As CLS_SatelliteInstaller.CLS_ProjectInfo
                Try
                    If SourceObject Is Nothing Then Throw New Exception("El objeto suministrado no está inicializado.")

                    Dim returnObject As New CLS_ProjectInfo

                    Dim oInfo As PropertyInfo()
                    oInfo = SourceObject.GetType().GetProperties()

                    If Not oInfo Is Nothing AndAlso oInfo.Length > 0 Then
                        For Each oProp As PropertyInfo In oInfo
                            If oProp.CanWrite Then
                                oProp.SetValue(returnObject, oProp.GetValue(SourceObject, Nothing), Nothing)
                            End If
                        Next
                    End If

                    Return returnObject
                Catch ex As Exception
                    Dim message As String = String.Format("Error. Message: {0}", ex.Message)
                    Console.WriteLine(message)
                    Throw New Exception(message)
                End Try
            End Function

        End Class

        ''' <summary>
        ''' Estado del Paso - Descargar-InstalarYConfigurar.
        ''' <remarks>Se deriva cuando se activan los figures de verificación.</remarks>
        ''' </summary>
        Public Class StatusStep
            ''' <summary>Identificador del proyecto a evaluar</summary>
            ''' <returns></returns>
            Public Property ProyectId As Integer
            ''' <summary>
            ''' Nombre del producto
            ''' </summary>
            ''' <returns></returns>
            Public Property ProductName As String

            ''' <summary>
            ''' SetProgressStatus overwrites ProductName, Version and ProyectId on every event, so
            ''' values set by callers do not survive.
            ''' </summary>
            Public Property Version As String

            ''' <summary>Paso a verificar.</summary>
            Public Property CurrentStep() As CLS_Process.StepTypeUpdate

            ''' <summary>Estado del paso a verificar.</summary>
            Public Property Status() As CLS_Process.StatusStepType

            ''' <summary>Porcentajeo de progreso de ejecución.</summary>
            Public Property ProgressAmount() As Integer

            ''' <summary>Mensaje del Estado del  paso a verificar.</summary>
            Public Property Message() As String
        End Class


        ''' <summary>
        ''' The payload of the "StatusVerify" events raised by the verification checks.
        ''' CheckRulesDependencia alone fills ProductName, with the missing dependency.
        ''' </summary>
        Public Class StatusVerifyStep
            ''' <summary>Nombre del producto</summary>
            Public Property ProductName() As String

            ''' <summary>Paso a verificar.</summary>
            Public Property CurrentStep() As CLS_Process.VerifySteps

            ''' <summary>Porcentajeo de progreso de ejecución.</summary>
            Public Property ProgressAmount() As Integer

            ''' <summary>Mensaje del Estado del paso a verificar.</summary>
            Public Property Message() As String

            ''' <summary>Estado del paso a verificar.</summary>
            Public Property Status() As CLS_Process.StatusStepType
        End Class
    End Class
End Namespace
