Imports LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer.InternalBooks
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer

''' <summary>
''' Es la clase usada para consultar los libros de app User for Assemblies, como la propia aplicación CHK_NETCore
''' </summary>
''' <remarks></remarks>
Public Class CLS_AppExtAssemblyInfo
    ''' <summary>
    ''' Lista los Assemblies instalables desde CHK_NETCore
    ''' </summary>
    ''' <returns>DataTable con los assemblys disponibles para su instalación desde CHK_NETCore</returns>
    ''' <remarks></remarks>
    Public Shared Function GetAssemblies() As DataTable
        Try
            Dim oResult As New DataTable("APPEXTASSEMBLIESBOOKS")
            'Agregando Columnas
            oResult.Columns.Add("BOOKNAME", GetType(String)) 'Nombre Corto del libro
            oResult.Columns.Add("DESCRIPTION", GetType(String)) 'Descripcion del Libro
            oResult.Columns.Add("ICON", GetType(System.Drawing.Image)) 'Icono asociado al libro
            oResult.Columns.Add("QUALIFIEDNAME", GetType(String)) 'Clase completa de la instancia que contiene la estructura del libro a instalar
            oResult.Columns.Add("ISINSTALLED", GetType(Boolean)) 'Booleano que indica si el libro se encuentra instalado en la configuración propuesta 
            oResult.Columns.Add("PROCESINTEGRITY", GetType(String)) 'Informacion del proceso al que genera integridad
            oResult.Columns.Add("REFERENCEPROCESS", GetType(String)) 'Informacion del proceso al que es referenciado
            oResult.Columns.Add("WEBREFERENCE", GetType(String)) 'Información del sitio web donde se puede ampliar información sobre el libro
            Dim oTypes() As Type = System.Reflection.Assembly.GetExecutingAssembly().GetExportedTypes()
            If Not oTypes Is Nothing AndAlso oTypes.Length > 0 Then
                Dim oType As Type = Nothing
                For ix As Integer = 0 To oTypes.Length - 1
                    oType = oTypes(ix)
                    ' Only classes whose direct base type is CLS_AssemblyStructure are listed,
                    ' and only public ones, since the types come from GetExportedTypes. A
                    ' class deriving from one of those is skipped.
                    If oType.IsClass AndAlso GetType(CLS_AssemblyStructure).Equals(oType.BaseType) Then
                        ' The instance is built through its parameterless constructor, once
                        ' per listing call, just to read its name, description, icon and URL.
                        Dim oStr As CLS_AssemblyStructure = System.Reflection.Assembly.GetExecutingAssembly.CreateInstance(oType.FullName)
                        If Not oStr Is Nothing Then
                            Dim oRow As DataRow = oResult.NewRow()
                            oRow("BOOKNAME") = oStr.GetAssemblyName
                            oRow("DESCRIPTION") = oStr.GetAssemblyDescription
                            oRow("QUALIFIEDNAME") = oType.FullName
                            ' The listing never reads any project configuration, so every row
                            ' starts as not installed.
                            oRow("ISINSTALLED") = False
                            oRow("ICON") = oStr.GetAssemblyIcon
                            oRow("WEBREFERENCE") = oStr.GetAssemblyUrl
                            oResult.Rows.Add(oRow)
                        End If
                    End If
                Next
            End If
            Return oResult
        Catch ex As Exception
            ' The original exception is wrapped in a plain System.Exception whose message also
            ' carries the stack trace, so callers cannot catch it by its specific type.
            Dim msgErr As String = String.Format("{0}{1}{1}In: CLS_AppExtAssemblyInfo.GetAssemblies{1}{2}", ex.Message, vbCrLf, ex.StackTrace)
            Console.WriteLine(msgErr)
            Throw New System.Exception(msgErr)
        End Try
    End Function
    ''' <summary>
    ''' Instala un Assembly que ha sido descargado previamente en el Proyecto
    ''' </summary>
    ''' <param name="Project">Objeto de datos con la información del proyecto al que va a ser asociado el libro</param>
    ''' <param name="ClassFullName">Clase donde se encuentra la información a Instalar</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function InstallAssembly(ByVal Project As CoreFoundation.CHK_NET.EntityObjects.CLS_ProjectInfo, ByVal ClassFullName As String, ByVal Progress As Object) As Boolean
        Return InstallAssembly(New CoreFoundation.Chk_Net.BusinessLayer.CLS_Project().GetConnectionStringsObject(Project), ClassFullName, Progress)
    End Function
    Public Shared Function InstallAssembly(ByVal ProjectCfg As EVRERA.BusinessLayer.CLS_Config99, ByVal ClassFullName As String, ByVal Progress As Object) As Boolean
        If Not ProjectCfg Is Nothing AndAlso Not ClassFullName Is Nothing Then
            Dim oAssembly As CLS_AssemblyStructure = System.Reflection.Assembly.GetExecutingAssembly().CreateInstance(ClassFullName)
            If Not oAssembly Is Nothing Then
                ' These process-wide globals are set before any call on the book, so its work
                ' runs against this project and the "TI" user. They stay set after the method
                ' returns.
                EVRERA.[GLOBAL].CONFIG = ProjectCfg
                EVRERA.[GLOBAL].gUsuario = EVRERA.Classes.CLS_USUARIO.GetUsuaurioByLogin_("TI")
                If Not Progress Is Nothing Then
                    ' A progress object of any other type is ignored without error.
                    If (TypeOf Progress Is EVRERA.Data.GeneralTables.ProgressTableDataTable) Then
                        oAssembly.ProgressTable = Progress
                    End If
                End If
                oAssembly.ExecuteAssemblyBookStructure()
                'Registra aplicacion
                Call New CoreFoundation.Chk_Net.BusinessLayer.CLS_SatelliteBAL().RegisterSatellite(oAssembly.GetAssemblyName(), String.Empty)
                ' Any failure in the licence service, including a project code that CDec
                ' cannot convert, is swallowed. The install still reports success once the
                ' local registration has run.
                Try
                    Dim oLicSrv As New CoreFoundation.Chk_Net.BusinessLayer.CLS_LicenseServiceProxy()
                    oLicSrv.LicenseServiceActive()
                    oLicSrv.RegisterSatellite(CDec(ProjectCfg.ProjectCode), oAssembly.GetAssemblyName())
                Catch
                End Try
                ' The result is never False. Every failure surfaces as an exception.
                Return True
            Else
                Throw New System.Exception("Clase No Valida")
            End If
        Else
            Throw New System.ArgumentException("Parametro ProjectCfg y ClassFullName obligatorios")
        End If
    End Function
    ''' <summary>
    ''' Desinstala un Assembly existente en el Proyecto
    ''' </summary>
    ''' <param name="Project">Objeto de datos con la información del proyecto al que va a ser asociado el libro</param>
    ''' <param name="ClassFullName">Clase donde se encuentra la información a Instalar</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function UninstallAssembly(ByVal Project As CoreFoundation.CHK_NET.EntityObjects.CLS_ProjectInfo, ByVal ClassFullName As String) As Boolean
        Return UninstallAssembly(New CoreFoundation.Chk_Net.BusinessLayer.CLS_Project().GetConnectionStringsObject(Project), ClassFullName)
    End Function
    Public Shared Function UninstallAssembly(ByVal ProjectCfg As EVRERA.BusinessLayer.CLS_Config99, ByVal ClassFullName As String) As Boolean
        If Not ProjectCfg Is Nothing AndAlso Not ClassFullName Is Nothing Then
            Dim oAssembly As CLS_AssemblyStructure = System.Reflection.Assembly.GetExecutingAssembly().CreateInstance(ClassFullName)
            If Not oAssembly Is Nothing Then
                EVRERA.[GLOBAL].CONFIG = ProjectCfg
                EVRERA.[GLOBAL].gUsuario = EVRERA.Classes.CLS_USUARIO.GetUsuaurioByLogin_("TI")
                ' CInt rounds a fractional project code and throws OverflowException outside
                ' the Integer range.
                oAssembly.UnInstallSatellite(CInt(ProjectCfg.ProjectCode))
                Return True
            Else
                Throw New System.Exception("Clase No Valida")
            End If
        Else
            Throw New System.ArgumentException("Parametro ProjectCfg y ClassFullName obligatorios")
        End If
    End Function
    ''' <summary>
    ''' Verifica si alguno de los Assemblies instalados en el proyecto, no corresponde 
    ''' a la versión actual, y por ende debe ser actualizado
    ''' </summary>
    ''' <returns>Dimensión de la lista de Assemblies a Actualizar</returns>
    ''' <remarks></remarks>
    Public Shared Function VerifyInstalledAssemblies(ByVal Progress As Object) As Integer
        Dim Lista As DataTable = GetAssemblies()
        Dim iCount As Integer = 0
        If Not Lista Is Nothing AndAlso Lista.Rows.Count > 0 Then
            ' This relies on GLOBAL.CONFIG already holding the project configuration, for
            ' example from an earlier install or uninstall call.
            Dim oListAssembliesInstalled As List(Of String) = CLS_AppExtAssemblyBookConfig.GetInstalledAssemblies(EVRERA.[GLOBAL].CONFIG)
            If Not oListAssembliesInstalled Is Nothing AndAlso oListAssembliesInstalled.Count > 0 Then
                'Verificando Cual Falta Por Instalar
                For Each sAssembly As String In oListAssembliesInstalled
                    ' Installed names with no matching listed book are skipped.
                    Dim oRows() As DataRow = Lista.Select(String.Format("BOOKNAME = '{0}'", sAssembly.Replace("'", "''")), String.Empty, DataViewRowState.CurrentRows)
                    If Not oRows Is Nothing AndAlso oRows.Length > 0 Then
                        ' Only the first match is used when several books share a BOOKNAME.
                        ' Each reinstall sets the globals again and runs the book structure
                        ' again.
                        InstallAssembly(EVRERA.[GLOBAL].CONFIG, oRows(0)("QUALIFIEDNAME").ToString().Trim(), Progress)
                        iCount += 1
                    End If
                Next
            End If
        End If
        Return iCount
    End Function
End Class
