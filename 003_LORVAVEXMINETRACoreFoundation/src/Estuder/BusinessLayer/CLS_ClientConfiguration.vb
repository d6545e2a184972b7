' Reads and saves the client configuration record through DataLayer.CLS_CONFIG99 and manages two
' images held in it, a background image and a logo, each stored as bytes plus a file name. A file
' name of a single space marks "no image": the Clear methods write that marker. The GetPublished
' methods turn a stored name into a usable local file, writing the stored bytes to disk when
' needed, or else return the marker. The Install methods consult GetPublished first and then save
' the new bytes and path through Save. Failures are logged to the console and rethrown, and the
' Install methods wrap them in a new exception.
Imports LORVAVEX.MINETRA.CoreFoundation.Estuder.EntityObjects
Imports System.ServiceModel

Namespace Estuder.BusinessLayer
Public Class CLS_ClientConfiguration
    Private m_DAL As New DataLayer.CLS_CONFIG99

    Public Property ConnectionString As String
        Get
            Return m_DAL.ConnectionString
        End Get
        Set(ByVal value As String)
            m_DAL.ConnectionString = value
        End Set
    End Property

    ''' <summary>
    ''' The global LoadFromDbMinetra flag decides which store the configuration is read from.
    ''' </summary>
    Public Function GetConfig() As CLS_EstuderConfigurationInfo
        ' Only this overload honours the flag; the image methods below read through
        ' GetConfig(String.Empty) whatever the flag says.
        If (EVRERA.GLOBAL.LoadFromDbMinetra = True) Then
            Return m_DAL.GetConfigDbMinetra()
        Else
            Return m_DAL.GetConfig()
        End If
    End Function

    Public Function GetConfig(ByVal UserName As String) As CLS_EstuderConfigurationInfo
        Return m_DAL.GetConfig(UserName)
    End Function

    Public Function Save(ByVal ConfigInfo As CLS_EstuderConfigurationInfo) As Integer
        ' An Id of 0 marks a record not yet stored, so it is inserted; any other Id, negatives
        ' included, goes to Update. The data layer's return value is passed back unchanged.
        If ConfigInfo.Id = 0 Then
            Return m_DAL.Insert(ConfigInfo)
        Else
            Return m_DAL.Update(ConfigInfo)
        End If
    End Function

#Region "Imagen de fondo"

    ''' <summary>
    ''' Elimina la imagen de fondo de la configuración
    ''' </summary>
    ''' <returns>1=OK</returns>
    ''' <remarks></remarks>
    Public Function ClearImage() As Integer
        Try
            ' Reads with an empty user name, the same lookup the install methods use. When nothing
            ' is found or Id is not positive, the function falls through and returns 0 rather than
            ' 1.
            Dim ConfigInfo = m_DAL.GetConfig(String.Empty)

            If Not ConfigInfo Is Nothing Then
                If ConfigInfo.Id > 0 Then
                    'SOLO un espacio
                    Dim EmptyImage() As Byte = {}
                    ConfigInfo.Image = EmptyImage
                    ConfigInfo.ImageName = " "
                    m_DAL.Update(ConfigInfo)
                    Return 1
                End If
            End If
        Catch ex As Exception
            Console.WriteLine($"Error al limpiar la imagen de fondo. {ex.Message}")
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Returns a readable path for the background image or the single-space marker. Names are
    ''' compared to the marker case-insensitively, and a null config throws before any file work.
    ''' </summary>
    Public Function GetPublishedImageName(ByVal ConfigInfo As CLS_EstuderConfigurationInfo) As String
        Const EMPTY_IMAGE = " "

        Dim result As String = EMPTY_IMAGE

        Try
            If Not ConfigInfo Is Nothing Then


                If (String.Compare(ConfigInfo.ImageName, EMPTY_IMAGE, True) <> 0) Then
                    Dim ServerFullPath As String = ConfigInfo.ImageName

                    ' A stored path that is missing on this machine is mapped to a file of the
                    ' same name in the current directory, so "\\srv\img\fondo.jpg" becomes
                    ' "<CurrentDirectory>\fondo.jpg". That local copy is reused when present.
                    ' Otherwise the database bytes are written there, and with no bytes the result
                    ' stays the marker.
                    If Not System.IO.File.Exists(ServerFullPath) Then
                        Dim localImagePath As String

                        'Generar el archivo temporal con la imagen
                        localImagePath = System.IO.Path.Combine(Environment.CurrentDirectory, ServerFullPath.Substring(ServerFullPath.LastIndexOf("\") + 1))

                        'Si la imagen existe, no importa, se respeta
                        If System.IO.File.Exists(localImagePath) Then
                            result = localImagePath
                        Else
                            'Si existe una imagen se publica
                            Dim imageData = m_DAL.GetImageData()
                            If Not imageData Is Nothing AndAlso imageData.Length > 0 Then
                                'Publicar archivo de imagen
                                EVRERA.BusinessLayer.CLS_FileAccess.WriteFile(localImagePath, imageData)
                                result = localImagePath
                            End If
                        End If
                    Else
                        result = ConfigInfo.ImageName
                    End If
                Else
                    ' With the marker set, the embedded lorvavex resource is written as a JPEG
                    ' into the current directory and that path is returned.
                    If Not System.IO.File.Exists(EMPTY_IMAGE) Then
                        Dim localImagePath As String = System.IO.Path.Combine(Environment.CurrentDirectory, EMPTY_IMAGE)

                        Dim imgMinetra = EVRERA.BusinessLayer.CLS_Image.ConvertImageToByteArray(My.Resources.lorvavex, Drawing.Imaging.ImageFormat.Jpeg)

                        EVRERA.BusinessLayer.CLS_FileAccess.WriteFile(localImagePath, imgMinetra)
                        result = localImagePath
                    End If
                End If
            Else
                Throw New Exception("La configuración se encuentra vacía.")
            End If
        Catch ex As Exception
            Console.WriteLine($"Error al generar información de la imagen de fondo. {ex.Message}")
            Throw ex
        End Try

        Return result
    End Function

    ''' <summary>
    ''' Returns True only after a save. It returns False without an error when the file does not
    ''' exist or when the published name holds no space.
    ''' </summary>
    Public Function InstallBackgroundImage(ByVal ImageFullPath As String) As Boolean
        Try
            If System.IO.File.Exists(ImageFullPath) Then
                Dim ConfigInfo = m_DAL.GetConfig(String.Empty)

                If Not ConfigInfo Is Nothing AndAlso ConfigInfo.Id > 0 Then
                    ' The check passes when the published name contains any space, which covers
                    ' the marker and also any path with a space in it. Calling
                    ' GetPublishedImageName here can itself write image files to disk.
                    If InStr(GetPublishedImageName(ConfigInfo), " ", CompareMethod.Binary) > 0 Then

                        ConfigInfo.Image = EVRERA.BusinessLayer.CLS_FileAccess.GetFileAsByteArray(ImageFullPath)
                        ConfigInfo.ImageName = ImageFullPath
                        ' Id is positive here, so Save always updates rather than inserts.
                        Save(ConfigInfo)

                        Return True
                    End If
                Else
                    Throw New Exception("Error en la estructura de información de la configuración")
                End If
            End If
        Catch ex As Exception
            ' Every failure, the configuration-structure error above included, is reported with
            ' the "not a valid file" text. Only the original message is kept, not the inner
            ' exception.
            Dim exBody As String = String.Format("La imagen de fondo que desea instalar no es un archivo válido. {0}", ex.Message)
            Console.WriteLine(exBody)

            Throw New Exception(exBody)
        End Try
    End Function
    ''' <summary>
    ''' Same flow as the path overload, but the caller supplies the bytes and name. No
    ''' file-existence check is made, and the name is stored without being read from disk.
    ''' </summary>
    Public Function InstallBackgroundImage(ByVal ImageBytes() As Byte, ByVal ImagePath As String) As Boolean
        Try

            Dim ConfigInfo = m_DAL.GetConfig(String.Empty)

            If Not ConfigInfo Is Nothing AndAlso ConfigInfo.Id > 0 Then
                If InStr(GetPublishedImageName(ConfigInfo), " ", CompareMethod.Binary) > 0 Then

                    ConfigInfo.Image = ImageBytes
                    ConfigInfo.ImageName = ImagePath
                    Save(ConfigInfo)

                    Return True
                End If
            Else
                Throw New Exception("Error en la estructura de información de la configuración")
            End If
        Catch ex As Exception
            Dim exBody As String = String.Format("La imagen de fondo que desea instalar no es un archivo válido. {0}", ex.Message)
            Console.WriteLine(exBody)

            Throw New Exception(exBody)
        End Try
    End Function

#End Region

#Region "Minetra Logo"
    ''' <summary>
    ''' Mirrors ClearImage for the logo fields: returns 1 after writing the marker, and 0 when no
    ''' configuration with a positive Id is found.
    ''' </summary>
    Public Function ClearLogoImage() As Integer
        Try
            Dim ConfigInfo = m_DAL.GetConfig(String.Empty)

            If Not ConfigInfo Is Nothing Then
                If ConfigInfo.Id > 0 Then
                    'SOLO un espacio
                    Dim EmptyImage() As Byte = {}
                    ConfigInfo.LogoFileData = EmptyImage
                    ConfigInfo.LogoFileName = " "

                    m_DAL.Update(ConfigInfo)
                    Return 1
                End If
            End If
        Catch ex As Exception
            Console.WriteLine($"Error al eliminar imagen de logo. {ex.Message}")
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Unlike the background version, a missing logo is written back to its stored path itself
    ''' rather than to the current directory. The marker case writes nothing and returns the marker.
    ''' </summary>
    Public Function GetPublishedLogoImageName(ByVal ConfigInfo As CLS_EstuderConfigurationInfo) As String
        Const EMPTY_IMAGE As String = " "

        Dim result As String = EMPTY_IMAGE

        Try
            If Not ConfigInfo Is Nothing Then

                If String.Compare(ConfigInfo.LogoFileName, EMPTY_IMAGE, True) <> 0 Then
                    Dim imagePath As String = ConfigInfo.LogoFileName

                    If Not System.IO.File.Exists(imagePath) Then
                        'Si existe una imagen se publica

                        Dim imageData = m_DAL.GetLogoFileData()
                        ' When the database holds no logo bytes, the result stays the marker even
                        ' though a name was stored.
                        If Not imageData Is Nothing AndAlso imageData.Length > 0 Then
                            'Publicar archivo de imagen
                            EVRERA.BusinessLayer.CLS_FileAccess.WriteFile(imagePath, imageData)
                            result = ConfigInfo.LogoFileName
                        End If
                    Else
                        result = ConfigInfo.LogoFileName
                    End If
                End If
            Else
                Throw New Exception("La configuración se encuentra vacía.")
            End If
        Catch ex As Exception
            Console.WriteLine($"Error al generar información de la imagen del logo {ex.Message}")
            Throw ex
        End Try

        Return result
    End Function

    Public Function GetLogoFileData() As Byte()
        Return m_DAL.GetLogoFileData()
    End Function

    ''' <summary>
    ''' Follows InstallBackgroundImage for the logo: a missing file returns False, and a failed
    ''' space check on the published logo name returns False without saving.
    ''' </summary>
    Public Function InstallLogoImage(ByVal LogoFullPath As String) As Boolean
        Try
            If System.IO.File.Exists(LogoFullPath) Then
                Dim ConfigInfo = m_DAL.GetConfig(String.Empty)

                If Not ConfigInfo Is Nothing AndAlso ConfigInfo.Id > 0 Then
                    If InStr(GetPublishedLogoImageName(ConfigInfo), " ", CompareMethod.Binary) > 0 Then

                        ConfigInfo.LogoFileData = EVRERA.BusinessLayer.CLS_FileAccess.GetFileAsByteArray(LogoFullPath)
                        ConfigInfo.LogoFileName = LogoFullPath
                        Save(ConfigInfo)

                        Return True
                    End If
                Else
                    Throw New Exception("Error en la estructura de información de la configuración")
                End If
            End If
        Catch ex As Exception
            Dim exBody As String = String.Format("El logo que desea instalar no es un archivo válido. {0}", ex.Message)
            Console.WriteLine(exBody)

            Throw New Exception(exBody)
        End Try

    End Function

#End Region

    Public Function UpdateTrainingProject(ByVal LastProductionProjectId As Integer) As Boolean
        Return m_DAL.UpdateTrainingProject(LastProductionProjectId)
    End Function

    Public Function GetOptionType() As Integer
        Return m_DAL.GetOptionType()
    End Function

    Public Function UpdateOptionTypeId() As Integer
        Return m_DAL.UpdateOptionTypeId()
    End Function

End Class
End Namespace
