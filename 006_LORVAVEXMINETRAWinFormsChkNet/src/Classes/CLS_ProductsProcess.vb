' Gathers shared helpers for the product checker: a DNS-based internet check, SQL Server queries
' for backup permission, LocalDB detection, and the sizes of the system, Pass and Estuder
' databases and their backups. Product data flows from the SOAP ProductsService into the local
' product table through UpdateTableProducts and UpdateVersionsTableProducts, which use GetProducts
' and GetLastProducts. getProductos then reads that table into a sorted DataTable, adding
' installed versions read from executables in the startup folder. Every service call builds its
' own proxy with an authentication header that carries the two shared credential fields.
' DeleteProductoByWs combines several installation lookups to remove the files of an old satellite
' version that no other installed component still lists.
Imports System.IO
Imports System.Net
Imports System.Text
Imports System.Text.RegularExpressions
Imports LORVAVEX.MINETRA.CoreFoundation.CHK_NET.BusinessLayer
Imports LORVAVEX.MINETRA.CoreFoundation.CHK_NET.EntityObjects
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.BusinessLayer.InternalBooks
Imports LORVAVEX.MINETRA.CoreFoundation.eBook.EntityObjects.InternalBooks
Imports LORVAVEX.MINETRA.Resources
Imports LORVAVEX.EVRERA.BusinessLayer
Imports LORVAVEX.EVRERA.DataAccess
Imports LORVAVEX.EVRERA.GLOBAL

Namespace Classes
Public Class CLS_ProductsProcess
#Region "Constantes para webService"
    ''' <summary>
    ''' Decrypted once, when the class's shared fields are initialised, and kept in plain form. Each
    ''' service call passes them through CLS_Encryption.Encrypt before placing them in the SOAP
    ''' header. A failed decryption here surfaces as a type initialisation error on first use of the
    ''' class.
    ''' </summary>
    Private Shared UserNameWebService As String = CLS_Encryption.AES256_Decrypt(My.MySettings.Default.ProductsServiceUser)
    Private Shared PasswordWebService As String = CLS_Encryption.AES256_Decrypt(My.MySettings.Default.ProductsServicePassword)
#End Region


#Region " Métodos Base Datos "

    ''' <summary>
    ''' check if has internet connection
    ''' </summary>
    ''' <returns></returns>
    Public Shared Function IsConectedToInternet() As Boolean
        Try
            ' Only name resolution of the configured host is attempted, and any exception, such as
            ' no DNS answer, is read as offline. No HTTP request is made, so a host that resolves
            ' while its service is blocked still reports True.
            Dns.GetHostEntry(My.MySettings.Default.InternetCheckHost)
            Return True
        Catch
            Return False
        End Try
    End Function


    Public Shared Function HasBackupPermission() As Boolean
        Try
            ' The first cell of the first row is the answer. An empty result or a NULL cell falls
            ' through to False, while a query failure is rethrown with a Spanish message that
            ' wraps the original text.
            Dim data As DataTable = SqlHelper.ExecuteDatatable("select HAS_BACKUP_DATABASE_PERMISSION() 'HasBackupPermission'", CONFIG.SystemConnectionString)

            If Not data Is Nothing AndAlso data.Rows.Count > 0 AndAlso Not IsDBNull(data.Rows(0)(0)) Then
                Return Convert.ToBoolean(data.Rows(0)(0))
            End If

            Return False

        Catch ex As Exception
            Throw New Exception($"Se produjo un error al validar existencia de permisos para realizar respaldos de bases de datos.{ControlChars.CrLf}{ex.Message}")
        End Try
    End Function

    ''' <summary>
    ''' verifica si se esta usando LocalDB
    ''' </summary>
    ''' <returns></returns>
    Public Shared Function IsLocalDB() As Boolean
        Try
            ' The server returns 1 only when its @@VERSION text contains the given version string;
            ' any other server gives 0, which Convert.ToBoolean turns into False.
            Dim result = SqlHelper.ExecuteScalar("select case when @@VERSION like '%Microsoft SQL Server 11.0%' then 1 else 0 end", CONFIG.SystemConnectionString)
            ' When ExecuteScalar returns Nothing the If is skipped and the function ends without a
            ' Return, which yields the Boolean default False.
            If Not result Is Nothing Then Return Convert.ToBoolean(Convert.ToInt16(result.ToString))

        Catch ex As Exception
            Throw New Exception($"Se produjo un error al verificar SQLServer.{ControlChars.CrLf}{ex.Message}")
        End Try
    End Function

    ''' <summary>
    ''' verifica el tamaño del archivo en MB
    ''' </summary>
    ''' <returns></returns>
    Public Shared Function CheckSizeDB_InMB() As Double
        Try
            Dim sql = New StringBuilder()
            ' The lazy group with a lookahead captures the text between "Database=" and the next
            ' semicolon, e.g. "Server=s;Database=Sales;Trusted=1" gives "Sales". If no semicolon
            ' follows the name, or the key is written in another case, the match is empty and the
            ' name becomes an empty string.
            Dim dbName = Regex.Match(CONFIG.SystemConnectionString, "Database=(.*?)(?=;)").Value.Replace("Database=", String.Empty)
            Dim dbNamePass = Regex.Match(CONFIG.PassConnectionString, "Database=(.*?)(?=;)").Value.Replace("Database=", String.Empty)
            Dim dbNameEstuder = Regex.Match(CONFIG.EstuderConnectionString, "Database=(.*?)(?=;)").Value.Replace("Database=", String.Empty)
            sql.AppendLine("select ")
            ' size counts 8-KB pages, so size * 8 / 1024 gives megabytes. The SQL division is on
            ' integers and truncates per file before summing, e.g. 1000 pages gives 7 MB, not 7.8.
            sql.AppendLine("SUM(size * 8 / 1024)")
            sql.AppendLine("FROM ")
            ' Doubling any closing bracket keeps the name valid inside the [ ] delimiters of the
            ' three-part name.
            sql.AppendFormat("[{0}].sys.database_files", dbName.Replace("]", "]]"))
            ' AppendFormat adds no line break, so this empty AppendLine separates the FROM target
            ' from the WHERE clause.
            sql.AppendLine("")
            ' Only data files are counted; log files are excluded.
            sql.AppendLine(" WHERE type_desc = 'ROWS'")
            ' All three queries run on the system connection and reach the other databases through
            ' the three-part name, so they must live on the same server instance as the system
            ' database.
            Dim result = Convert.ToInt32(SqlHelper.ExecuteScalar(sql.ToString, CONFIG.SystemConnectionString))

            ' Produces the same query text as the first one, only for the Pass database name.
            Dim sqlPass = New StringBuilder("select ")
            sqlPass.AppendLine()
            sqlPass.AppendLine("SUM(size * 8 / 1024)")
            sqlPass.AppendLine("FROM ")
            sqlPass.AppendFormat("[{0}].sys.database_files", dbNamePass.Replace("]", "]]"))
            sqlPass.AppendLine("")
            sqlPass.AppendLine(" WHERE type_desc = 'ROWS'")
            Dim resultPass = Convert.ToInt32(SqlHelper.ExecuteScalar(sqlPass.ToString, CONFIG.SystemConnectionString))

            Dim sqlEstuder = New StringBuilder("select ")
            sqlEstuder.AppendLine()
            sqlEstuder.AppendLine("SUM(size * 8 / 1024)")
            sqlEstuder.AppendLine("FROM ")
            sqlEstuder.AppendFormat("[{0}].sys.database_files", dbNameEstuder.Replace("]", "]]"))
            sqlEstuder.AppendLine("")
            sqlEstuder.AppendLine(" WHERE type_desc = 'ROWS'")
            Dim resultEstuder = Convert.ToInt32(SqlHelper.ExecuteScalar(sqlEstuder.ToString, CONFIG.SystemConnectionString))

            ' The three integer MB totals are added and widened to Double on return.
            Return (result + resultEstuder + resultPass)

        Catch ex As Exception
            Throw New Exception($"Se produjo un error al obtener el tamaño de las bases de datos.{ControlChars.CrLf}{ex.Message}")
        End Try
    End Function

    ''' <summary>
    ''' verifica el tamaño del archivo en GB
    ''' </summary>
    ''' <returns></returns>
    Public Shared Function CheckSizeDB_InGB() As Double
        ' Returns the Integer from CheckSizeDB, so the GB figure is always a whole number even
        ' though the return type is Double.
        Return CheckSizeDB()
    End Function

    ''' <summary>
    ''' verifica el tamaño del archivo en TB
    ''' </summary>
    ''' <returns></returns>
    Public Shared Function CheckSizeDB_InTB() As Double
        ' Divided twice without rounding, so small databases give small fractions, e.g. 512 MB
        ' gives about 0.00049 TB.
        Return CheckSizeDB_InMB() / 1024 / 1024
    End Function

    Public Shared Function CheckSizeDB() As Integer
        Try
            ' CInt rounds to the nearest integer with ties to even, e.g. 1536 MB (1.5) gives 2 and
            ' 2560 MB (2.5) also gives 2. Errors from CheckSizeDB_InMB are wrapped a second time,
            ' so the message carries both prefixes.
            Return CInt(CheckSizeDB_InMB() / 1024)
        Catch ex As Exception
            Throw New Exception($"Se produjo un error al obtener el tamaño de las bases de datos.{ControlChars.CrLf}{ex.Message}")
        End Try
    End Function

    Public Shared Function CheckSizeBackupDB_InMB() As Double
        Try
            Dim dtsParam = New Hashtable()
            dtsParam.Add("@plsNombre_DB", CONFIG.SystemDatabaseName)
            Dim dtsParamEst = New Hashtable()
            dtsParamEst.Add("@plsNombre_DB", CONFIG.DbEstuder)
            Dim dtsParamPass = New Hashtable()
            dtsParamPass.Add("@plsNombre_DB", CONFIG.DbPass)
            ' The size comes from the second result set (Tables(1)), first row, column size_lng.
            ' Only the first run of digits is kept, so a unit suffix or decimal part is dropped,
            ' e.g. "1536.75 KB" gives 1536. A missing row or result set raises an error that the
            ' catch rethrows with its Spanish message.
            Dim size = Convert.ToDouble(Regex.Match(CStr(SqlHelper.GetDataSetFromStoredProcedure("usp_sistema_tamino_DB", dtsParam, CONFIG.SystemConnectionString, 90).Tables(1).AsEnumerable().ElementAtOrDefault(0)("size_lng")), "[0-9]+").Value)
            ' Unlike the data-file query, each backup size is read through that database's own
            ' connection string.
            Dim sizeEst = Convert.ToDouble(Regex.Match(SqlHelper.GetDataSetFromStoredProcedure("usp_sistema_tamino_DB", dtsParamEst, CONFIG.EstuderConnectionString, 90).Tables(1).AsEnumerable().ElementAtOrDefault(0)("size_lng").ToString(), "[0-9]+").Value)
            Dim sizePasword = Convert.ToDouble(Regex.Match(SqlHelper.GetDataSetFromStoredProcedure("usp_sistema_tamino_DB", dtsParamPass, CONFIG.PassConnectionString, 90).Tables(1).AsEnumerable().ElementAtOrDefault(0)("size_lng").ToString(), "[0-9]+").Value)

            ' The three figures are summed, divided by 1024 and rounded to two decimals with
            ' Math.Round's default ties-to-even rule, e.g. a total of 3584 gives 3.5.
            Return Math.Round(((size + sizeEst + sizePasword) / 1024), 2)
        Catch ex As Exception
            Throw New Exception($"Se produjo un error al obtener el tamaño los backups generados.{ControlChars.CrLf}{ex.Message}")
        End Try
    End Function

    Public Shared Function CheckSizeBackupDB() As Double
        Try
            ' Rounded again after a further division by 1024, so the two-decimal rounding of the
            ' MB figure feeds into this one.
            Return Math.Round(CheckSizeBackupDB_InMB() / 1024, 2)
        Catch ex As Exception
            Throw New Exception($"Se produjo un error al obtener el tamaño de las bases de datos.{ControlChars.CrLf}{ex.Message}")
        End Try
    End Function


#End Region


#Region " Productos "

    Public Shared Function getProductos() As DataTable
        Try
            ' OSSinstall, ProductVersion, Message, SerialKey and ExpirationDate are created but not
            ' filled here (the cards fill the key and its expiry from the project). Checked and
            ' IsInstalled always start False.
            Dim ret As New DataTable(DataTableNames.Productos)
            ret.Columns.Add(ConstantsProduct.ProductName, GetType(String))
            ret.Columns.Add(ConstantsProduct.ProductDescription, GetType(String))
            ret.Columns.Add(ConstantsProduct.ProductIcon, GetType(Image))
            ret.Columns.Add(ConstantsProduct.ProductChecked, GetType(Boolean))
            ret.Columns.Add(ConstantsProduct.ProductURL, GetType(String))
            ret.Columns.Add(ConstantsProduct.ProductVersion, GetType(String))
            ret.Columns.Add("OSSinstall", GetType(String))
            ret.Columns.Add("IsInstalled", GetType(Boolean))
            ret.Columns.Add("InstalledVersion", GetType(String))
            ret.Columns.Add("AvailableVersion", GetType(String))
            ret.Columns.Add("Message", GetType(String))
            ret.Columns.Add("SerialKey", GetType(String))
            ret.Columns.Add("ExpirationDate", GetType(String))

            Dim s As New CLS_ProductoSatelliteBAL With {.ConnectionString = CONFIG.SystemConnectionString}
            ' Products are read through CLS_ProductoSatelliteBAL on the system connection, the
            ' same component that UpdateTableProducts saves into. A Nothing or empty list leaves a
            ' table with all columns and no rows.
            Dim dataModules As Generic.List(Of CLS_ProductoSatelliteInfo) = s.GetProductos

            If Not dataModules Is Nothing Then

                If dataModules.Count > 0 Then
                    For Each mod_ As CLS_ProductoSatelliteInfo In dataModules
                        Dim newRow As DataRow = ret.NewRow
                        newRow(ConstantsProduct.ProductName) = mod_.Name
                        ' The installed version is the file version of the product's executable in
                        ' the startup folder, or an empty string when the file is missing.
                        ' AvailableVersion is the version stored for the product.
                        newRow("InstalledVersion") = GetAssemblyVersion(mod_.ExeFile)
                        newRow(ConstantsProduct.ProductDescription) = mod_.Description
                        newRow(ConstantsProduct.ProductChecked) = False
                        newRow("IsInstalled") = False
                        ' The icon is decoded from base64. An empty value gives Nothing, and
                        ' invalid data aborts the whole load through the rethrown error.
                        newRow(ConstantsProduct.ProductIcon) = FromBase64ToImage(mod_.Icon)
                        newRow(ConstantsProduct.ProductURL) = mod_.URL
                        newRow("AvailableVersion") = mod_.Version
                        ret.Rows.Add(newRow)
                    Next
                End If

            End If
            If ret IsNot Nothing AndAlso ret.Rows.Count > 0 Then
                ' Sorting the DefaultView alone would not reorder Rows. ToTable therefore copies
                ' the rows in sorted order into a new table that replaces ret, so callers
                ' iterating Rows see them by product name.
                ret.DefaultView.Sort = ConstantsProduct.ProductName
                Dim tmpRet = ret.DefaultView.ToTable()
                ret = tmpRet
            End If

            Return ret
        Catch ex As Exception
            Throw New Exception($"Se produjo un error al obtener productos.{ControlChars.CrLf}{ex.Message}")
        End Try

    End Function

    Private Shared Function FromBase64ToImage(ByVal base64Data As String) As Image
        Try
            If Not String.IsNullOrEmpty(base64Data) Then
                ' Invalid base64 throws here and is rethrown with the download-image message.
                Dim imageBytes() As Byte = Convert.FromBase64String(base64Data)

                Using ms As New MemoryStream(imageBytes, 0, imageBytes.Length)
                    ' useEmbeddedColorManagement is True, so colour information embedded in the
                    ' image data is applied.
                    Return Image.FromStream(ms, True)
                End Using
            End If

            Return Nothing

        Catch ex As Exception
            Throw New Exception($"Se produjo un error al descargar la imagen del producto.{ControlChars.CrLf}{ex.Message}")
        End Try
    End Function


    ''' <summary>
    ''' get the version of a assemby by name
    ''' </summary>
    ''' <param name="AssemblyName"></param>
    ''' <returns></returns>
    Public Shared Function GetAssemblyVersion(AssemblyName As String) As String
        Try
            If Not String.IsNullOrEmpty(AssemblyName) Then


                ' The comparison is case-insensitive through ToLower, so "AthCore.EXE" is also
                ' redirected, and the version reported for that product is that of
                ' athcoreResource.exe.
                If AssemblyName.ToLower.Equals("athcore.exe") Then
                    AssemblyName = "athcoreResource.exe"
                End If

                With Application.StartupPath
                    ' The path is the startup folder plus the given file name, so only executables
                    ' beside the application are found.
                    Dim fullPathToAssembly As String = $"{ .ToString}\{ AssemblyName}"
                    If File.Exists(fullPathToAssembly) Then
                        ' FileVersion may be Nothing or empty for files without version resources.
                        ' Both fall through to String.Empty, as does a missing file.
                        Dim version As String = System.Diagnostics.FileVersionInfo.GetVersionInfo(fullPathToAssembly).FileVersion
                        If Not String.IsNullOrEmpty(version) Then
                            Return version
                        End If
                    End If
                End With

            End If

            Return String.Empty
        Catch ex As Exception
            Throw New Exception($"Se produjo un error al obtener la versión del módulo.{ControlChars.CrLf}{ex.Message}")
        End Try
    End Function

    Public Shared Function UpdateTableProducts(Project As CLS_ProjectInfo) As Boolean
        Dim result As Boolean = False
        Try
            ' GetProducts returns Nothing when the service has no products, which makes data.Count
            ' throw, and the catch turns that into False like any other failure. Products saved
            ' before a failing save stay saved even though False is returned.
            Dim data = GetProducts(Project)
            If data.Count > 0 Then
                Dim dal As New CLS_ProductoSatelliteBAL With {.ConnectionString = CONFIG.SystemConnectionString}
                For Each item In data
                    ' Each product is written by its name through the business layer on the system
                    ' connection.
                    dal.SaveByName(item)
                Next
                result = True
            End If
        Catch ex As Exception
            result = False
        End Try

        Return result
    End Function

    Public Shared Function UpdateVersionsTableProducts(Project As CLS_ProjectInfo) As Boolean
        Dim result As Boolean = False
        Try
            ' Same flow as UpdateTableProducts, but the list carries only name and version, and
            ' SaveVersionByName is used for each item.
            Dim data = GetLastProducts(Project)
            If data.Count > 0 Then
                Dim dal As New CLS_ProductoSatelliteBAL With {.ConnectionString = CONFIG.SystemConnectionString}
                For Each item In data
                    dal.SaveVersionByName(item)
                Next
                result = True
            End If
        Catch ex As Exception
            result = False
        End Try

        Return result
    End Function

    Public Shared Function GetProducts(Project As CLS_ProjectInfo) As Generic.List(Of CLS_ProductoSatelliteInfo)
        Dim result As Generic.List(Of CLS_ProductoSatelliteInfo) = Nothing
        Try
            ' data is an Object, so the later data.Length is late-bound. The empty list is replaced
            ' by the array the service returns.
            Dim data As Object = New Generic.List(Of ProductsService.CLS_ProductoInfo)
            ' A fresh proxy is built for each call and disposed by Using. Its authentication
            ' header carries the decrypted shared credentials, re-encrypted with
            ' CLS_Encryption.Encrypt.
            Using webService As New ProductsService.Service
                webService.AuthSoapHdValue = New ProductsService.AuthSoapHd
                webService.AuthSoapHdValue.UserName = CLS_Encryption.Encrypt(UserNameWebService)
                webService.AuthSoapHdValue.Password = CLS_Encryption.Encrypt(PasswordWebService)
                data = webService.GetProductos(Project.LicenseSerial, Project.Id)
            End Using
            If Not data Is Nothing AndAlso data.Length > 0 Then
                Dim listData As New Generic.List(Of CLS_ProductoSatelliteInfo)
                ' Service fields (Nombre, Descripcion, EXE, ImageBase64) are mapped onto the local
                ' product entity that UpdateTableProducts saves and getProductos later reads.
                For Each item As ProductsService.CLS_ProductoInfo In data
                    Dim newItem As New CLS_ProductoSatelliteInfo
                    newItem.Name = item.Nombre
                    newItem.URL = item.URL
                    newItem.Version = item.Version
                    newItem.Description = item.Descripcion
                    newItem.ExeFile = item.EXE
                    newItem.Icon = item.ImageBase64
                    listData.Add(newItem)
                Next
                ' An empty service result yields Nothing rather than an empty list.
                If listData.Count > 0 Then
                    result = listData
                End If
            End If

        Catch ex As Exception
            Throw New Exception($"Se produjo un error al obtener los productos.{ControlChars.CrLf}{ex.Message}")
        End Try

        Return result
    End Function

    Public Shared Function GetLastProducts(Project As CLS_ProjectInfo) As Generic.List(Of CLS_ProductoSatelliteInfo)
        Dim result As Generic.List(Of CLS_ProductoSatelliteInfo) = Nothing
        Try
            Dim data As Object = New Generic.List(Of ProductsService.CLS_ProductoInfo)
            Using webService As New ProductsService.Service
                webService.AuthSoapHdValue = New ProductsService.AuthSoapHd
                webService.AuthSoapHdValue.UserName = CLS_Encryption.Encrypt(UserNameWebService)
                webService.AuthSoapHdValue.Password = CLS_Encryption.Encrypt(PasswordWebService)
                data = webService.GetLastProducts(Project.LicenseSerial, Project.Id)
            End Using
            If Not data Is Nothing AndAlso data.Length > 0 Then
                Dim listData As New Generic.List(Of CLS_ProductoSatelliteInfo)
                For Each item As ProductsService.CLS_ProductoInfo In data
                    ' Only Name and Version are filled; the other entity properties stay at their
                    ' defaults, and this is all SaveVersionByName is given.
                    Dim newItem As New CLS_ProductoSatelliteInfo With {.Name = item.Nombre, .Version = item.Version}
                    listData.Add(newItem)
                Next
                If listData.Count > 0 Then
                    result = listData
                End If
            End If

        Catch ex As Exception
            Throw New Exception($"Se produjo un error al obtener los productos.{ControlChars.CrLf}{ex.Message}")
        End Try

        Return result
    End Function

    ''' <summary>
    ''' Obtiene la URL del satélite y versión indicadas
    ''' </summary>
    ''' <param name="Satellite"></param>
    ''' <param name="Version"></param>
    ''' <returns></returns>
    Public Shared Function GetURLBySatelliteVersion(ByVal Satellite As String, ByVal Version As String) As ProductsService.CLS_InstalacionInfo
        Dim result As ProductsService.CLS_InstalacionInfo = Nothing
        Try
            ' Despite the URL in its name, this returns the whole installation record, including
            ' the Archivos file list that DeleteProductoByWs compares.
            result = GetInstalacionRequerida(Satellite, Version)
        Catch
        End Try

        ' Any error, including a network or authentication failure, returns Nothing just like "not
        ' found". In DeleteProductoByWs that means the removed version contributes no deletion
        ' candidates.
        Return result
    End Function

    Private Shared Function GetInstalacionRequerida(ByVal Satellite As String, ByVal Version As String) As ProductsService.CLS_InstalacionInfo
        Using proxyServices As New ProductsService.Service
            proxyServices.AuthSoapHdValue = New ProductsService.AuthSoapHd
            proxyServices.AuthSoapHdValue.UserName = CLS_Encryption.Encrypt(UserNameWebService)
            proxyServices.AuthSoapHdValue.Password = CLS_Encryption.Encrypt(PasswordWebService)
            ' Unlike GetURLBySatelliteVersion, errors are not caught here. DeleteProductoByWs
            ' calls this directly for the nucleus, the new version and the other satellites, so a
            ' failure in any of those ends in its catch before any file is deleted.
            Return proxyServices.GetInstalacion(Satellite, Version)
        End Using
    End Function
    Public Shared Function GetVersiones(ByVal Satellite As String, ByVal OldVersion As String, ByVal NewVersion As String) As ProductsService.CLS_VersionBoletinInfo()
        Dim result As ProductsService.CLS_VersionBoletinInfo() = Nothing
        Try
            Using proxyServices As New ProductsService.Service
                proxyServices.AuthSoapHdValue = New ProductsService.AuthSoapHd
                proxyServices.AuthSoapHdValue.UserName = CLS_Encryption.Encrypt(UserNameWebService)
                proxyServices.AuthSoapHdValue.Password = CLS_Encryption.Encrypt(PasswordWebService)
                ' The service is given the satellite together with both the old and the new
                ' version.
                Dim data As ProductsService.CLS_VersionBoletinInfo() = proxyServices.GetHistorialVersiones(Satellite, OldVersion, NewVersion)
                result = data
            End Using
        Catch

        End Try

        ' Errors are swallowed, so Nothing means either no history or a failed call; callers
        ' cannot tell them apart.
        Return result
    End Function

    ''' <summary>
    ''' Elimina los archivos de la versión indicada que ya no son requeridos
    ''' </summary>
    ''' <param name="programCode"></param>
    ''' <param name="version"></param>
    ''' <returns></returns>
    Public Shared Function DeleteProductoByWs(ByVal programCode As String, ByVal version As String, Optional ByVal newVersion As String = "") As Boolean
        Try
            ' The candidates for deletion are the files listed for the version being removed. A
            ' failed or empty lookup leaves this list Nothing, which ends with False and no
            ' deletion.
            Dim data As ProductsService.CLS_InstalacionInfo = GetURLBySatelliteVersion(programCode, version)
            Dim listaArchivosActuales As ProductsService.CLS_ArchivoInfo() = If(data Is Nothing, Nothing, If(data.Archivos IsNot Nothing AndAlso data.Archivos.Count > 0, data.Archivos, Nothing))

            ' The nucleus version is read from athcoreResource.exe in the startup folder. If that
            ' file is missing, GetVersionInfo throws and the method returns False before deleting
            ' anything.
            Dim versionOficial As String = FileVersionInfo.GetVersionInfo(Path.Combine(Application.StartupPath, "athcoreResource.exe")).FileVersion
            Dim modulesData As ProductsService.CLS_InstalacionInfo = GetInstalacionRequerida(LORVAVEX.MINETRA.WinForms.Chk_Net.Classes.NameSatellites.SatelliteNucleo, versionOficial)
            ' Files required by the installed nucleus go into the protected list, so they are
            ' never deleted.
            Dim listaArchivosNucleoActuales As ProductsService.CLS_ArchivoInfo() = If(modulesData Is Nothing, Nothing, If(modulesData.Archivos IsNot Nothing AndAlso modulesData.Archivos.Count > 0, modulesData.Archivos, Nothing))

            Dim listaArchivosNuevos As ProductsService.CLS_ArchivoInfo() = Nothing
            ' When a new version is given, its file list is also protected, so files shared by the
            ' old and new releases survive the upgrade.
            If Not String.IsNullOrWhiteSpace(newVersion) Then
                Dim dataNew As ProductsService.CLS_InstalacionInfo = GetInstalacionRequerida(programCode, newVersion)
                listaArchivosNuevos = If(dataNew Is Nothing, Nothing, If(dataNew.Archivos IsNot Nothing AndAlso dataNew.Archivos.Count > 0, dataNew.Archivos, Nothing))
            End If

            Dim listArchivosTotalRequeridos As New Generic.List(Of ProductsService.CLS_ArchivoInfo)
            If listaArchivosNucleoActuales IsNot Nothing Then
                listArchivosTotalRequeridos.AddRange(listaArchivosNucleoActuales)
            End If
            If listaArchivosNuevos IsNot Nothing Then
                listArchivosTotalRequeridos.AddRange(listaArchivosNuevos)
            End If

            Dim sats As List(Of CoreFoundation.CHK_NET.EntityObjects.CLS_SatelliteInfo) = New CLS_SatelliteBAL().GetSatellites
            For Each sat In sats
                ' The program being cleaned is skipped, because its still-needed files come from
                ' the newVersion list.
                If sat.ProgramCode <> programCode Then
                    Dim pathExe As String = Path.Combine(Application.StartupPath, sat.ProgramCode + ".exe")
                    ' Satellites whose executable is not in the startup folder, or has no file
                    ' version, add nothing to the protected list.
                    Dim ver As String = If(File.Exists(pathExe), FileVersionInfo.GetVersionInfo(pathExe).FileVersion, Nothing)
                    Dim data2 As ProductsService.CLS_InstalacionInfo = If(ver IsNot Nothing, GetInstalacionRequerida(sat.ProgramCode, ver), Nothing)
                    Dim listArchivosTotalPendientes As ProductsService.CLS_ArchivoInfo() = If(data2 IsNot Nothing AndAlso data2.Archivos IsNot Nothing AndAlso data2.Archivos.Count > 0, data2.Archivos, Nothing)
                    If listArchivosTotalPendientes IsNot Nothing Then
                        listArchivosTotalRequeridos.AddRange(listArchivosTotalPendientes)
                    End If
                End If
            Next

            ' Deletion runs only when there are candidates and at least one protected file is
            ' known. Otherwise False is returned, so an empty protected list never leads to
            ' deleting every candidate.
            If listaArchivosActuales IsNot Nothing AndAlso listaArchivosActuales.Length > 0 AndAlso listArchivosTotalRequeridos IsNot Nothing AndAlso listArchivosTotalRequeridos.Count > 0 Then
                ' With a new version, any candidate whose name contains programCode (ordinal,
                ' case-sensitive) is kept regardless. For programCode "ABC", the file "ABC.exe"
                ' stays, while "shared.dll" goes only if no protected list names it. Without a new
                ' version, only the protected-list check applies.
                For Each archivo As ProductsService.CLS_ArchivoInfo In listaArchivosActuales
                    'Validar que el exe a eliminar no pertenezca a una version nueva
                    If String.IsNullOrWhiteSpace(newVersion) OrElse Not archivo.Nombre.Contains($"{programCode}") Then
                        'Validar que el exe no esta contemplado para emplearse en otro satélite
                        Dim existeEnListadoRequerido = listArchivosTotalRequeridos.Find(Function(a) a.Nombre = archivo.Nombre)
                        ' Files are matched on Nombre alone.
                        If existeEnListadoRequerido Is Nothing Then
                            Dim pathFile = $"{Application.StartupPath}\{archivo.Nombre}"
                            If File.Exists(pathFile) Then
                                ' A delete that fails, for example on a file in use, throws into
                                ' the catch and returns False, while files already deleted stay
                                ' deleted.
                                File.Delete(pathFile)
                            End If
                        End If
                    End If
                Next
                ' True means the comparison ran, not that any file was actually removed.
                Return True
            End If
            Return False
        Catch
            Return False
        End Try
    End Function

#End Region

End Class

End Namespace
