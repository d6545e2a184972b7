' Shows the projects tied to a license in a grid and runs project actions from toolbar buttons:
' open, view, create, delete, repair, back up, copy into a new project and refresh. Every handler
' follows one pattern. It runs only while the shared bEnableEvents flag is True, clears the flag,
' shows a wait cursor and works inside a Try. Its Finally clears the status message, sets the flag
' back and restores the cursor, so a click during work is ignored. The caller must set
' LicenseInfo, LicenseServiceProxy, AdminMode and UserLogin before the form loads, because Load
' uses them to fill the grid and to enable the admin buttons.
Imports DevExpress.LookAndFeel

Imports DevExpress

Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors
Imports DevExpress.XtraLayout
Imports DevExpress.XtraWizard
Imports DevExpress.XtraVerticalGrid
Imports DevExpress.XtraGrid

Imports MinetraPresentation

Imports System.IO

Imports LORVAVEX.MINETRA.CoreFoundation.Chk_Net.BusinessLayer
Imports LORVAVEX.MINETRA.CoreFoundation.CHK_NET.EntityObjects

Namespace Forms
''' <summary>
''' Form whose grid view Vistaminetra1 is bound to a List(Of CLS_ProjectInfo). Each row handler
''' casts the focused row to CLS_ProjectInfo and does nothing when no row is focused.
''' </summary>
Public Class xCNC180010

    Private mExeVersion As String = String.Empty
    ''' <summary>
    ''' Project helper created in Load. The open, delete, repair and backup handlers and lFillGrid
    ''' all call it, so none of them can work until Load has run.
    ''' </summary>
    Private ProjectInfo As LORVAVEX.MINETRA.CoreFoundation.Chk_Net.BusinessLayer.CLS_Project
    Private LicenseObject As LORVAVEX.MINETRA.CoreFoundation.Chk_Net.BusinessLayer.CLS_License

    ''' <summary>
    ''' License the grid is built from. Its SerialKey is sent to the proxy to list projects and to
    ''' check the project quota; when it is Nothing, Load shows an error and skips filling the grid.
    ''' </summary>
    Public Property LicenseInfo As LORVAVEX.MINETRA.CoreFoundation.CHK_NET.EntityObjects.CLS_LicenseInfo
    ''' <summary>
    ''' Read during Load to enable the seven admin buttons and to offer creating a first project, so
    ''' it must be set before the form is shown.
    ''' </summary>
    Public Property AdminMode As Boolean
    ''' <summary>
    ''' Login of the current user. On a successful open it selects which User.&lt;login&gt;.restart
    ''' file is deleted; for admin it is not used.
    ''' </summary>
    Public Property UserLogin As String
    ''' <summary>
    ''' Service proxy used to list, count, create and delete projects. It is also passed on to every
    ''' child form this form opens.
    ''' </summary>
    Public Property LicenseServiceProxy As LORVAVEX.MINETRA.CoreFoundation.Chk_Net.BusinessLayer.CLS_LicenseServiceProxy


    'EVENTOS DEL FORMULARIO
    Private Sub xCNC180010_Load_Initialize(sender As Object, e As System.EventArgs) Handles Me.Load

        ' bStart is cleared before the rest of the body runs, so the load work happens only while
        ' the flag is still True.
        If bStart = True Then
            bStart = False
            If bEnableEvents = True Then
                bEnableEvents = False
                Me.Cursor = Cursors.WaitCursor
                FormNameBarStaticItem.Caption = Me.Name
                UserNameBarStaticItem.Caption = String.Empty
                Try
                    ' The form is shown before the slow checks run, so the user sees it and its
                    ' status messages while the work goes on.
                    Me.Show()
                    'Comprobando disponibilidad del servidor
                    Me.SetProgramMessage("Checking Server status")
                    Me.EstadoDeServicio()
                    Me.SetProgramMessage("Checking database objects")
                    ' The version caption holds the fixed value from me_ExeVersion. The open
                    ' handler later compares it with the server version and writes it into the
                    ' project.
                    VersionBarStaticItem.Caption = me_ExeVersion()
                    Me.LicenseObject = New LORVAVEX.MINETRA.CoreFoundation.Chk_Net.BusinessLayer.CLS_License
                    Me.ProjectInfo = New LORVAVEX.MINETRA.CoreFoundation.Chk_Net.BusinessLayer.CLS_Project

                    ' The grid is filled only when a license was passed in. Otherwise the grid
                    ' stays empty, and lAdminMode will then see zero rows.
                    If Not Me.LicenseInfo Is Nothing Then
                        lFillGrid()
                    Else
                        MessageBox.Show("There is error connecting to license server.")
                    End If

                    ' Runs after the grid is filled, because lAdminMode decides from the row count
                    ' whether to offer creating a first project.
                    If Me.AdminMode = True Then
                        lAdminMode()
                    End If

                Catch ex As Exception
                    ' Any failure while loading ends up here. The Finally below still resets the
                    ' flag and the cursor, so the form stays usable.
                    MessageBox.Show(String.Format("There is an error comunicating with server. {0}", ex.Message))
                Finally
                    Me.SetProgramMessage(String.Empty)
                    bEnableEvents = True
                    Me.Cursor = Cursors.Default
                End Try
            End If
        End If

    End Sub


    ''' <summary>
    ''' Este método permite abrir el proyecto seleccionado, verificar sus bases de datos y guardar la configuración de conexión.
    ''' </summary>
    ''' <param name="sender">Contiene una referencia al control/objeto que generó el evento. </param>	
    ''' <param name="e">Contiene el evento al cual se hace el llamado al método.</param>	
    Private Sub xCNC180010_Open_Project_BarButtonItem_2_ItemClick(ByVal sender As Object, ByVal e As ItemClickEventArgs) Handles xCNC180010_Open_Project_BarButtonItem_2.ItemClick
        If bEnableEvents = True Then
            bEnableEvents = False
            Me.Cursor = Cursors.WaitCursor
            Try
                ' The focused grid row is the project to open. With no row focused, the handler
                ' skips straight to its Finally.
                Dim MyCurrentProjectInfo As CLS_ProjectInfo = CType(Vistaminetra1.GetFocusedRow, CLS_ProjectInfo)
                If Not MyCurrentProjectInfo Is Nothing Then


                    ' The connection settings built from the project are stored in the global
                    ' CONFIG. All later steps in this handler read their connection strings from
                    ' that global.
                    Dim ConfigObject As LORVAVEX.EVRERA.BusinessLayer.CLS_Config99 = Me.ProjectInfo.GetConnectionStringsObject(MyCurrentProjectInfo)
                    LORVAVEX.EVRERA.GLOBAL.CONFIG = ConfigObject
                    Me.SetProgramMessage("Testing connection to some databases")

                    ' VB's Or does not short-circuit, so all three databases are tried even when
                    ' the first one fails. Any single failure throws, which reaches the Catch
                    ' below and stops the open before anything is saved.
                    If LORVAVEX.EVRERA.DataAccess.SqlHelper.VerifyDatabaseConnection(LORVAVEX.EVRERA.GLOBAL.CONFIG.PassConnectionString) = False Or LORVAVEX.EVRERA.DataAccess.SqlHelper.VerifyDatabaseConnection(LORVAVEX.EVRERA.GLOBAL.CONFIG.EstuderConnectionString) = False Or LORVAVEX.EVRERA.DataAccess.SqlHelper.VerifyDatabaseConnection(LORVAVEX.EVRERA.GLOBAL.CONFIG.SystemConnectionString) = False Then
                        Throw New Exception("There is an error connecting to Scirum databases. Please, try repairing the project.")
                    End If

                    Me.SetProgramMessage("Getting current versions installed in the server")
                    'Obtnemos los datos del Config en este caso no hay variables definidas como nuevas en la estructura, si las hay entonces habria que definir segun el servidor 
                    'los datos de esas nuevas variables
                    'los datos son sobre la base de datos desplegada en el servidor
                    Dim LastVersion As LORVAVEX.MINETRA.CoreFoundation.Estuder.EntityObjects.CLS_ProductInfo
                    Dim ProductInfoObject As New LORVAVEX.MINETRA.CoreFoundation.Estuder.BusinessLayer.CLS_ProductInfo
                    ProductInfoObject.ConnectionString = LORVAVEX.EVRERA.GLOBAL.CONFIG.EstuderConnectionString
                    LastVersion = ProductInfoObject.GetEntityObject

                    ' A project already at this version is left as it is. A lower one is updated
                    ' without asking; otherwise the user is asked, and only Yes runs it.
                    If LastVersion.EstuderVersion <> VersionBarStaticItem.Caption AndAlso (LastVersion.EstuderVersion < VersionBarStaticItem.Caption OrElse MessageBox.Show(String.Format("On the Server is running a version of this application with lower version than you are using. " & ControlChars.NewLine & "Server version is [{0}] and yours is [{1}]. To change the version on the server to yours click Yes else click No.", LastVersion.EstuderVersion, me_ExeVersion(), ControlChars.NewLine), "Warning", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes) Then
                        'Se procede a las actualizaciones necesarias para estar al dia con la ultima version
                        Me.SetProgramMessage("Updating the project databases to the current version")
                        ' This CLS_Project comes from a different namespace than the ProjectInfo
                        ' field. Its ProgressTable feeds the progress form and its
                        ' VerifyProjectDatabases does the update.
                        Dim ProjectObject As New LORVAVEX.MINETRA.Chk_Net.BusinessLayer.CLS_Project

                        ' The project is stamped with the local version before verification, so
                        ' VerifyProjectDatabases receives the target version in the project info.
                        MyCurrentProjectInfo.Exe_Version = VersionBarStaticItem.Caption
                        'Establecimiento de enlace con las base de datos indicadas para proceder con la actualización
                        Dim pxFrmProgress As New xFrmProgress(ProjectObject.ProgressTable)


                        'Verificación de disponibilidad de todas las bases de datos en linea
                        Using pxFrmProgress
                            ' The progress form is shown modelessly with this form as owner.
                            ' DoEvents lets it paint before the blocking verification starts.
                            pxFrmProgress.ProgressBarControl1.Properties.Maximum = 100
                            pxFrmProgress.Show(Me)
                            Application.DoEvents()
                            Dim ErrorDescription As String = String.Empty
                            Dim ProjectVersion As Boolean = False
                            ' The verification is retried until it returns True or the user
                            ' answers No. An exception counts as False, and its message is kept to
                            ' show in the prompt.
                            While ProjectVersion = False
                                Try
                                    'Verification of project versions, if some version or database doesn't respond then raise an exception
                                    ProjectVersion = ProjectObject.VerifyProjectDatabases(MyCurrentProjectInfo)
                                Catch ex As Exception
                                    ' ErrorDescription is only overwritten when an exception
                                    ' occurs. If a later try returns False without throwing, the
                                    ' prompt repeats the earlier message.
                                    ErrorDescription = ex.Message
                                End Try
                                If ProjectVersion = False Then
                                    ' Answering No only leaves the loop. The handler still goes on
                                    ' to save the license and the connection settings below,
                                    ' whether or not verification succeeded.
                                    If MessageBox.Show(String.Format("There is an error verifying project versions on one database in the project. Please verify connectivity of " & Evrera.ApplicationResources.ProgramTitle & " to databases.{0}{1}{0}This must be repaired prior to get access to Scirum." & ControlChars.NewLine & "To retry connect push Yes." & ControlChars.NewLine & "To cancel login push No.", ControlChars.NewLine, ErrorDescription), "Warning", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
                                        Exit While
                                    End If
                                Else
                                    Exit While
                                End If
                            End While
                            ' Closed explicitly before the Using block disposes it, so the owner
                            ' window regains focus before the next messages appear.
                            pxFrmProgress.Close()
                        End Using
                    End If

                    Me.SetProgramMessage("Saving connection settings to MS SQL Server.")
                    ' Stores the project and license in the local SQL Server. This runs for every
                    ' open, whether or not an update was done.
                    Me.ProjectInfo.SaveLicenseToLocalServer(MyCurrentProjectInfo, Me.LicenseInfo)

                    Me.SetProgramMessage("Saving connection settings to Scirum application.")
                    ' The schema is loaded, the global CONFIG is written to its store, and then
                    ' read back, so the global holds what was actually saved.
                    LORVAVEX.EVRERA.GLOBAL.CONFIG.LoadXMLSchema()
                    LORVAVEX.EVRERA.GLOBAL.CONFIG.Save()
                    LORVAVEX.EVRERA.GLOBAL.CONFIG.Read()

                    'Se elimina el archivo de usuarios utilizado para registrar el usuario  que entró al último 
                    'a la aplicación
                    If Not String.IsNullOrEmpty(Me.UserLogin) Then
                        ' Trim plus a case-insensitive Compare means " Admin " also counts as
                        ' admin and keeps its restart file.
                        If String.Compare(UserLogin.Trim, "admin", True) <> 0 Then
                            ' The file name is relative, so it is looked up in the process's
                            ' current working directory. A missing file is simply skipped.
                            If File.Exists(String.Format("User.{0}.restart", UserLogin)) Then
                                File.Delete(String.Format("User.{0}.restart", UserLogin))
                            End If
                        End If
                    End If

                    ' The focused row's handle is captured before lFillGrid rebinds the data.
                    ' MoveBy then shifts focus by that many rows to return near the project that
                    ' was open.
                    Dim RowNumber As Integer = Me.Vistaminetra1.GetRowHandle(Me.Vistaminetra1.GetFocusedDataSourceRowIndex)
                    Me.lFillGrid()
                    Me.Vistaminetra1.MoveBy(RowNumber)
                    MessageBox.Show("A project was created with new database structure. Please, execute the application with this icon on the desktop.", "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            Catch ex As Exception
                Dim mErrorDescription As String
                ' Three known server error texts are matched by substring and replaced with
                ' friendlier guidance. Any other error shows its own message.
                If ex.Message.Contains("Cannot receive more than") Then
                    mErrorDescription = String.Format("There was a problem while creating the project (BD error, missing data). Please try to create the project again.")
                ElseIf ex.Message.Contains("Metadata contains a duplicate value") Then
                    mErrorDescription = String.Concat(String.Format("There was a problem while creating the project, some tables don't match in structure. Repair it from the xMinetra Schema Checker.{0}", Environment.NewLine), String.Format("Try opening an existing project, the sample projects are emply (Cero Byts)", Environment.NewLine), String.Format("If the database is correct then notify LORVAVEX.{0}", Environment.NewLine))
                ElseIf ex.Message.Contains("Divisor is equal to zero") Then
                    mErrorDescription = String.Format("There was a problem while creating the project (Empty number or daily string sent to the DB server), please check data pushed from internet, if this problem continues then notify LORVAVEX.")
                Else
                    mErrorDescription = ex.Message
                End If
                MessageBox.Show(String.Format(mErrorDescription), "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Finally
                Me.SetProgramMessage(String.Empty)
                bEnableEvents = True
                Me.Cursor = Cursors.Default
            End Try
        End If
    End Sub

    Private Sub xCNC180010_Edit_Project_BarButtonItem_3_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles xCNC180010_Edit_Project_BarButtonItem_3.ItemClick
        If bEnableEvents = True Then
            bEnableEvents = False
            Me.Cursor = Cursors.WaitCursor
            Try

                Dim MyCurrentProjectInfo As CLS_ProjectInfo = CType(Vistaminetra1.GetFocusedRow, CLS_ProjectInfo)
                If Not MyCurrentProjectInfo Is Nothing Then
                    Using View As New xCNC190010

                        View.ProjectInfo = MyCurrentProjectInfo
                        ' The project editor is opened read-only and modal. The grid is not
                        ' refreshed afterwards because nothing can change.
                        View.[ReadOnly] = True
                        View.LicenseServiceProxy = Me.LicenseServiceProxy
                        View.ShowDialog(Me)
                    End Using
                End If
            Catch ex As Exception
                MessageBox.Show(String.Format("There is an error while reading the Project Config. {0}", ex.Message))
            Finally
                Me.SetProgramMessage(String.Empty)
                bEnableEvents = True
                Me.Cursor = Cursors.Default
            End Try
        End If
    End Sub

    Private Sub xCNC180010_connect_accessdatabases_xMinetra_BarButtonItem_4_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles xCNC180010_connect_accessdatabases_xMinetra_BarButtonItem_4.ItemClick
        If bEnableEvents = True Then
            bEnableEvents = False
            Me.Cursor = Cursors.WaitCursor
            Try

                ' The license service decides whether the serial key still has room for another
                ' project. Without room, only a message is shown.
                If Me.LicenseServiceProxy.CanCreateNewProject(Me.LicenseInfo.SerialKey) Then
                    Dim AddProject As New xCNC230010
                    AddProject.LicenseInfo = Me.LicenseInfo
                    AddProject.LicenseServiceProxy = Me.LicenseServiceProxy
                    AddProject.ShowDialog(Me)
                    ' After the modal create dialog closes, the grid is refilled and the last row
                    ' is focused, whether or not a project was actually created.
                    lFillGrid()
                    Me.Vistaminetra1.MoveLast()
                Else
                    MessageBox.Show("License usage exceed")
                End If
            Catch ex As Exception
                MessageBox.Show(String.Format("An error occurred. {0}", ex.Message))
            Finally
                Me.SetProgramMessage(String.Empty)
                bEnableEvents = True
                Me.Cursor = Cursors.Default
            End Try
        End If
    End Sub

    Private Sub xCNC180010_Delete_Project_BarButtonItem_5_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles xCNC180010_Delete_Project_BarButtonItem_5.ItemClick
        If bEnableEvents = True Then
            bEnableEvents = False
            Me.Cursor = Cursors.WaitCursor
            Try

                Dim MyCurrentProjectInfo As CLS_ProjectInfo = CType(Vistaminetra1.GetFocusedRow, CLS_ProjectInfo)
                If Not MyCurrentProjectInfo Is Nothing Then
                    ' Nothing is backed up or deleted unless the user answers Yes to this prompt.
                    If MessageBox.Show(String.Format("Do you want to delete the Project [{0}]. Continue? Note: Everything in the database will be lost.", MyCurrentProjectInfo.ConfigurationName, ControlChars.NewLine), Evrera.ApplicationResources.ProgramTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then

                        Try
                            Me.SetProgramMessage("Doing backup of previous objects...")
                            ' Backup failures are swallowed so the delete still goes ahead. Per
                            ' the comment below, a failure here only means no earlier backup
                            ' exists.
                            Me.ProjectInfo.BackupProject(MyCurrentProjectInfo.PasswordServer, MyCurrentProjectInfo.PasswordUser, MyCurrentProjectInfo.PasswordPassword, MyCurrentProjectInfo.EbookDatabase, MyCurrentProjectInfo.PasswordDatabase, MyCurrentProjectInfo.EstuderDatabase)
                        Catch
                            'No se utiliza el objeto de error puesto que si devuelve un error esto significaría que no hubo un backup previo
                            'Este backup previo solo es útil cuando se están reutilizando las bases de datos que se crearon en los proyectos.
                        End Try

                        Me.SetProgramMessage("Deleting the Scirum Project...")

                        ' The grid is refreshed and the success message shown only when the
                        ' service reports True. A False result leaves the grid as it was and shows
                        ' no message.
                        If Me.LicenseServiceProxy.DeleteProject(MyCurrentProjectInfo) Then
                            Dim RowNumber As Integer = Me.Vistaminetra1.GetRowHandle(Me.Vistaminetra1.GetFocusedDataSourceRowIndex)
                            Me.lFillGrid()
                            Me.Vistaminetra1.MoveBy(RowNumber)
                            MessageBox.Show("The Server configuration has been deleted.", "Delete Server", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End If

                    End If
                End If
            Catch ex As Exception
                MessageBox.Show(String.Format("While trying to delete Scirum Project there was an error. {0}.", ex.Message))
            Finally
                Me.SetProgramMessage(String.Empty)
                bEnableEvents = True
                Me.Cursor = Cursors.Default
            End Try
        End If
    End Sub

    Private Sub xCNC180010_Modalidad_Administrador_BarButtonItem_8_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles xCNC180010_Modalidad_Administrador_BarButtonItem_8.ItemClick
        If bEnableEvents = True Then
            bEnableEvents = False
            Me.Cursor = Cursors.WaitCursor
            Try
                Dim MyCurrentProjectInfo As CLS_ProjectInfo = CType(Vistaminetra1.GetFocusedRow, CLS_ProjectInfo)
                If Not MyCurrentProjectInfo Is Nothing Then

                    If MessageBox.Show(String.Format("Do you want to FIX the project [{0}]? Continue? When you repair a project this is guaranteed some things, but you should know that just if it is corrupted, this can alter your information.", MyCurrentProjectInfo.ConfigurationName, ControlChars.NewLine), Evrera.ApplicationResources.ProgramTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                        Try
                            Me.SetProgramMessage("Verifying connectivity with the project server databases")
                            ' If any project database cannot be reached, an explanatory text about
                            ' backup and restore is shown and the repair stops.
                            Me.ProjectInfo.VerifyConnectionToProjectDatabases(MyCurrentProjectInfo)
                        Catch
                            MessageBox.Show("1. Project Backup." & ControlChars.NewLine & "Use this option to save the information in external files. The option gives you a backup of the information in different formats that allow you to use them as necessary. The project backup does not generate access to the data stored in the Microsoft SQL Server database, so you can only access the information through the Scirum application." & ControlChars.NewLine & ControlChars.NewLine & "2. Restore the Project from a Backup." & ControlChars.NewLine & "To restore a project from a backup, first you must not have installed Microsoft SQL Server and a project on it. Then, open the Project Configuration, and try to add the project again. Once defined the new database, the project can be restored using the ""Repair Project"" option.")
                            ' Exit Sub is inside the outer Try, so its Finally still runs and
                            ' resets bEnableEvents and the cursor.
                            Exit Sub
                        End Try

                        'Se establece conexión con el servidor de base de datos de Scirum, para verificar si existe o no para 
                        LORVAVEX.EVRERA.GLOBAL.CONFIG = Me.ProjectInfo.GetConnectionStringsObject(MyCurrentProjectInfo)
                        ' The backup and the "updated" message happen only when BackupCanBeDone
                        ' returns True; otherwise the handler ends silently.
                        If Me.ProjectInfo.BackupCanBeDone(MyCurrentProjectInfo.PasswordServer, MyCurrentProjectInfo.PasswordUser, MyCurrentProjectInfo.PasswordPassword, MyCurrentProjectInfo.EbookDatabase, MyCurrentProjectInfo.PasswordDatabase, MyCurrentProjectInfo.EstuderDatabase) Then
                            Me.SetProgramMessage("Doing backup of previous objects...")
                            ' This overload takes the global CONFIG, which the line above has just
                            ' replaced with this project's settings.
                            Me.ProjectInfo.BackupProject(LORVAVEX.EVRERA.GLOBAL.CONFIG)
                            MessageBox.Show("The Project has been updated to the current version of this software." & ControlChars.NewLine & ControlChars.NewLine & "Note: Changes in the structural design of the database and improvements in the overall performance of the application have been made. But it is still your application, and you can continue working.", "Database Updated", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End If
                    End If
                End If
            Catch ex As Exception
                MessageBox.Show(String.Format("Ocurrió un error y la operación no pudo completarse. {0}", ex.Message))
            Finally
                Me.SetProgramMessage(String.Empty)
                bEnableEvents = True
                Me.Cursor = Cursors.Default
            End Try
        End If
    End Sub

    Private Sub xCNC180010_Backup_Project_BarButtonItem_7_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles xCNC180010_Backup_Project_BarButtonItem_7.ItemClick
        If bEnableEvents = True Then
            bEnableEvents = False
            Me.Cursor = Cursors.WaitCursor
            Try
                Dim MyCurrentProjectInfo As CLS_ProjectInfo = CType(Vistaminetra1.GetFocusedRow, CLS_ProjectInfo)
                If Not MyCurrentProjectInfo Is Nothing Then

                    Try
                        Me.SetProgramMessage("Verifying connectivity with the project server databases")
                        ' On a connection failure the user is told to check the internet
                        ' connection, and Exit Sub still runs the outer Finally.
                        Me.ProjectInfo.VerifyConnectionToProjectDatabases(MyCurrentProjectInfo)
                    Catch
                        MessageBox.Show(String.Format("There is a problem connecting to Server {0}, check the connection to internet.", MyCurrentProjectInfo.ConfigurationName))
                        Exit Sub
                    End Try

                    If New Version(MyCurrentProjectInfo.Exe_Version) < New Version("1.0.0.0") AndAlso String.Compare("1.0.2.4", MyCurrentProjectInfo.Exe_Version, True) > 0 Then
                        MessageBox.Show(String.Format("This application is designed for working with projects of versions higher than {0}. This project can be viewed, please open it in read mode to see the content.", "1.0.2.4"), Evrera.ApplicationResources.ProgramTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Exit Sub
                    End If

                    ' The global CONFIG is kept when it already has a system connection string. It
                    ' is rebuilt from the focused project only when it is missing or empty.
                    If LORVAVEX.EVRERA.GLOBAL.CONFIG Is Nothing OrElse String.IsNullOrEmpty(LORVAVEX.EVRERA.GLOBAL.CONFIG.SystemConnectionString) Then
                        LORVAVEX.EVRERA.GLOBAL.CONFIG = Me.ProjectInfo.GetConnectionStringsObject(MyCurrentProjectInfo)
                    End If
                    ' The settings are written to their store before the campaign form opens, so
                    ' that form can rely on the saved configuration.
                    LORVAVEX.EVRERA.GLOBAL.CONFIG.LoadXMLSchema()
                    LORVAVEX.EVRERA.GLOBAL.CONFIG.Save()

                    Using AddCampaign As New xCNC100014
                        AddCampaign.Project = MyCurrentProjectInfo
                        AddCampaign.LicenseServiceProxy = Me.LicenseServiceProxy
                        AddCampaign.ShowDialog()
                    End Using
                End If
            Catch ex As Exception
                MessageBox.Show(String.Format("There is a error reading the Project Info. {0}", ex.Message))
            Finally
                Me.SetProgramMessage(String.Empty)
                bEnableEvents = True
                Me.Cursor = Cursors.Default
            End Try
        End If
    End Sub

    Private Sub xCNC180010_Rename_Project_BarButtonItem_13_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles xCNC180010_Rename_Project_BarButtonItem_13.ItemClick
        If bEnableEvents = True Then
            bEnableEvents = False
            Me.Cursor = Cursors.WaitCursor
            Try
                Dim MyCurrentProjectInfo As CLS_ProjectInfo = CType(Vistaminetra1.GetFocusedRow, CLS_ProjectInfo)
                If Not MyCurrentProjectInfo Is Nothing Then

                    If MessageBox.Show(String.Format("Do you want to update the project [{0}] into a new project? Continue?", MyCurrentProjectInfo.ConfigurationName), "Warning", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                        ' The copy counts as a new project, so it needs the same license room
                        ' check as creating one.
                        If Me.LicenseServiceProxy.CanCreateNewProject(Me.LicenseInfo.SerialKey) Then
                            Using UpdateProject As New xCNC210010 With {.LicenseInfo = Me.LicenseInfo, .SourceProjectInfo = MyCurrentProjectInfo, .LicenseServiceProxy = Me.LicenseServiceProxy}
                                ' The default database is fetched and names are suggested before
                                ' the dialog is shown, so the user starts from prefilled values.
                                UpdateProject.GetNewProjectDefaultDatabase()
                                UpdateProject.SuggestDatabaseNames()
                                ' The grid is refilled only when the dialog ends with OK. Cancel
                                ' leaves the list untouched.
                                If UpdateProject.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                                    lFillGrid()
                                End If
                            End Using
                        Else
                            MessageBox.Show("License usage exceed")
                        End If
                    End If
                End If
            Catch ex As Exception
                MessageBox.Show(String.Format("There is an error while updating the Project. {0}", ex.Message))
            Finally
                Me.SetProgramMessage(String.Empty)
                bEnableEvents = True
                Me.Cursor = Cursors.Default
            End Try
        End If
    End Sub

    Private Sub xCNC180010_Actualizar_BarButtonItem_14_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles xCNC180010_Actualizar_BarButtonItem_14.ItemClick
        If bEnableEvents = True Then
            bEnableEvents = False
            Me.Cursor = Cursors.WaitCursor
            Try
                ' The repair dialog's result is ignored. The grid is refilled and the last row
                ' focused after every close.
                Using RepairProject As New xCNC260010 With {.LicenseServiceProxy = Me.LicenseServiceProxy, .LicenseInfo = Me.LicenseInfo}
                    RepairProject.ShowDialog()
                End Using
                lFillGrid()
                Me.Vistaminetra1.MoveLast()
            Catch ex As Exception
                MessageBox.Show(String.Format("There is an error while repairing the Project. {0}", ex.Message))
            Finally
                Me.SetProgramMessage(String.Empty)
                bEnableEvents = True
                Me.Cursor = Cursors.Default
            End Try
        End If
    End Sub

    Private Sub Vistaminetra1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Vistaminetra1.DoubleClick
        ' A double-click on a row simply clicks the open button, so it takes the same
        ' bEnableEvents guard and the same open path.
        Me.xCNC180010_Open_Project_BarButtonItem_2.PerformClick()
    End Sub

#Region "METODOS Y FUNCIONES"

    ''' <summary>
    ''' Este método permite establecer la versión de la aplicación
    ''' </summary>
    ''' <remarks></remarks>
    Private Shadows Function me_ExeVersion() As String
        ' The client version used throughout the form. It is shown in the status bar, compared
        ' with the server's Estuder version and written into updated projects.
        Return "1.0.2.4"
    End Function

    ''' <summary>
    ''' Esta función permite "llenar" el grid o malla del formulario con los proyectos creados en la base de datos del servidor
    ''' </summary>
    ''' <remarks></remarks>
    Private Function lFillGrid() As Boolean

        ' Any error is shown in a message box and swallowed, so callers do not stop. The function
        ' then returns the default False, because only the success path returns True.
        Try

            Me.SetProgramMessage("Getting information from the Database")
            ' The projects for the license's serial key come from the service proxy. A Nothing
            ' LicenseInfo throws here and is caught below.
            Dim mProjects As List(Of CLS_ProjectInfo) = Me.LicenseServiceProxy.GetProjects(Me.LicenseInfo.SerialKey)

            ' The list is bound as the grid control's data source, and the column widths are then
            ' fitted to the new contents.
            Me.xCNC180010_fill_Fill_Panel.DataSource = mProjects
            Me.Vistaminetra1.BestFitColumns()

            Me.SetProgramMessage("Serializing Project List")
            ' Only a non-empty list is serialized, so an empty or Nothing result leaves the
            ' earlier serialized project list as it was.
            If mProjects IsNot Nothing Then
                If mProjects.Count > 0 Then
                    Me.ProjectInfo.SerializeProjects(mProjects)
                End If
            End If
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Function

    ''' <summary>
    ''' Este método de modalidad privada permite desarrollar acciones generales relacionadas con la disponibilidad de servicios del formulario.
    ''' </summary>
    ''' <remarks></remarks>
    Private Function EstadoDeServicio() As Boolean
        ' Every admin action follows AdminMode. The open button is not in this list, so its state
        ' is never changed here. The Boolean result is never assigned, so the function always
        ' returns False.
        xCNC180010_Edit_Project_BarButtonItem_3.Enabled = Me.AdminMode
        xCNC180010_connect_accessdatabases_xMinetra_BarButtonItem_4.Enabled = Me.AdminMode
        xCNC180010_Delete_Project_BarButtonItem_5.Enabled = Me.AdminMode
        xCNC180010_Rename_Project_BarButtonItem_13.Enabled = Me.AdminMode
        xCNC180010_Backup_Project_BarButtonItem_7.Enabled = Me.AdminMode
        xCNC180010_Modalidad_Administrador_BarButtonItem_8.Enabled = Me.AdminMode
        xCNC180010_Actualizar_BarButtonItem_14.Enabled = Me.AdminMode
    End Function

    ''' <summary>
    ''' Este método perimte crear la base de datos y los objetos necesarios para que se pueda
    ''' gestionar el proyecto y para que sea utilizado por Scirum.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub lAdminMode()


        ' Runs only from Load in admin mode. A grid with no rows means the license has no projects
        ' yet, so creating one is offered.
        If Me.Vistaminetra1.RowCount <= 0 Then
            If MessageBox.Show("You haven't created a project. For creating, verify your licence and if it allow you to create projects. Then click YES to create a project or No to close this windows.", "Warning", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                Dim AddProject = New xCNC230010
                AddProject.LicenseInfo = Me.LicenseInfo
                AddProject.LicenseServiceProxy = Me.LicenseServiceProxy
                ' The create form is shown modelessly, so this method returns at once and does not
                ' refill the grid afterwards.
                AddProject.Show(Me)
            End If
        End If

    End Sub

#End Region


End Class
End Namespace
