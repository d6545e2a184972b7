' Builds DevExpress image combo box editors that show grid status codes as icons with Spanish
' labels, for three domains: process, license and product status. Each domain chains three shared
' functions: an image builder returns a fresh ImageCollection, an item builder returns
' ImageComboBoxItem entries whose value is the status code and whose image index points into that
' collection, and a repository builder combines the two into a RepositoryItemImageComboBox. The
' enums hold the codes those items match, so an enum value, its item value and its image position
' must change together. No state is kept between calls, and every call creates new images and
' items.
Imports Conexion = LORVAVEX.MINETRA.Data.Chk_NetApp
Imports DevExpress.Utils
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Repository

Namespace Classes
Public Class Funciones

#Region "STATUS"

#Region "Status Process"
    ''' <summary>
    ''' Ordinals 0 to 3 equal both the item values and the image positions used by
    ''' GetStatusImageComboBoxItem, so Fail = 3 selects block16.
    ''' </summary>
    Public Enum StatusProcess
        Processing
        Downloading
        Success
        Fail
    End Enum

#End Region

#Region "Status Product"
    ''' <summary>
    ''' Only codes 2 and 4 exist here; GetStatusProductImageComboBoxItem uses each one as both item
    ''' value and image index, so 4 shows ok32, the fifth image.
    ''' </summary>
    Public Enum StatusProduct
        Updated = 2
        UpdateAvailable = 4
    End Enum

#End Region

    Public Shared Function GetStatusImages() As ImageCollection
        Try
            Dim Images As New ImageCollection()
            Images.AddImage(My.Resources.sync16)
            Images.AddImage(My.Resources.code16)
            Images.AddImage(My.Resources.ready16)
            Images.AddImage(My.Resources.block16)
            Return Images
        Catch ex As Exception
            ' Failures are rethrown as a new exception whose message carries only a tag and the
            ' original message.
            Throw New Exception(String.Format("I: GRIDImageHT[{0}]", ex.Message))
        End Try
    End Function

    Public Shared Function GetStatusRepositoryItemImageComboBox(ShowDescription As Boolean) As RepositoryItemImageComboBox
        Try
            Dim Images As ImageCollection = GetStatusImages()
            Dim RI As New RepositoryItemImageComboBox()
            RI.AutoHeight = False
            ' One collection feeds both image lists, so every item image index refers to the
            ' single ordering built by GetStatusImages.
            RI.LargeImages = Images
            RI.SmallImages = Images
            RI.Items.AddRange(GetStatusImageComboBoxItem())

            ' With descriptions hidden, glyphs are centred and labels blanked so cells show only
            ' the icon, while item values still match the status codes.
            If ShowDescription = False Then
                RI.GlyphAlignment = HorzAlignment.Center
                For Each Item As ImageComboBoxItem In RI.Items
                    Item.Description = String.Empty
                Next
            End If

            Return RI
        Catch
            Throw
        End Try
    End Function

    Public Shared Function GetStatusImageComboBoxItem() As ImageComboBoxItem()
        Try
            ' Each item is built as (label, value, image index); for process status the value and
            ' the index are the same number.
            Dim Items As ImageComboBoxItem() = {New ImageComboBoxItem("Procesando...", 0, 0), New ImageComboBoxItem("Descargando...", 1, 1), New ImageComboBoxItem("Actualizado", 2, 2), New ImageComboBoxItem("Bloqueado", 3, 3)}
            Return Items
        Catch ex As Exception
            ' After the warning the function ends without a Return, so it yields Nothing.
            MessageBox.Show(String.Format("I: GRIDImageHTCBI[{0}]", ex.Message), "Mensaje", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Function

#Region "Status Licencia"
    ''' <summary>
    ''' License codes start at 1 while license images start at 0, so
    ''' GetStatusLicenseImageComboBoxItem maps each code to image index code minus one.
    ''' </summary>
    Public Enum StatusLicenseProduct
        Activated = 1
        NearExpired = 2
        Expired = 3
    End Enum

    Public Shared Function GetStatusLicenseImages() As ImageCollection
        Try
            Dim Images As New ImageCollection()
            Images.AddImage(My.Resources.ready16)
            Images.AddImage(My.Resources.ok32)
            Images.AddImage(My.Resources.warning32)
            Return Images
        Catch ex As Exception
            Throw New Exception(String.Format("I: GRIDImageHT[{0}]", ex.Message))
        End Try
    End Function

    ''' <summary>
    ''' Same assembly as GetStatusRepositoryItemImageComboBox, except Plural is passed on to the
    ''' item builder to choose the label forms.
    ''' </summary>
    Public Shared Function GetStatusLicenseRepositoryItemImageComboBox(ShowDescription As Boolean, Plural As Boolean) As RepositoryItemImageComboBox
        Try
            Dim Images As ImageCollection = GetStatusLicenseImages()
            Dim RI As New RepositoryItemImageComboBox()
            RI.AutoHeight = False
            RI.LargeImages = Images
            RI.SmallImages = Images
            RI.Items.AddRange(GetStatusLicenseImageComboBoxItem(Plural))

            If ShowDescription = False Then
                RI.GlyphAlignment = HorzAlignment.Center
                For Each Item As ImageComboBoxItem In RI.Items
                    Item.Description = String.Empty
                Next
            End If

            Return RI
        Catch
            Throw
        End Try
    End Function

    Public Shared Function GetStatusLicenseImageComboBoxItem(Plural As Boolean) As ImageComboBoxItem()
        Try
            ' Value 2 uses image 1 (ok32) and value 3 uses image 2 (warning32); Plural only
            ' changes the label text.
            Dim Items As ImageComboBoxItem() = {New ImageComboBoxItem(If(Plural = True, "BLOQUEADOS", "BLOQUEADO"), 1, 0), New ImageComboBoxItem(If(Plural = True, "POR VENCER", "POR VENCER"), 2, 1), New ImageComboBoxItem(If(Plural = True, "VENCIDOS", "VENCIDO"), 3, 2)}
            Return Items

        Catch ex As Exception
            MessageBox.Show(String.Format("I: GRIDImageHTCBI[{0}]", ex.Message), "Mensaje", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Function
#End Region

#Region "Status Product"

    ''' <summary>
    ''' Five images are added; the product items reference positions 2 and 4.
    ''' </summary>
    Public Shared Function GetStatusProductImages() As ImageCollection
        Try
            Dim Images As New ImageCollection()
            Images.AddImage(My.Resources.clock16)
            Images.AddImage(My.Resources.sync16)
            Images.AddImage(My.Resources.ready16)
            Images.AddImage(My.Resources.warning32)
            Images.AddImage(My.Resources.ok32)
            Return Images
        Catch ex As Exception
            Throw New Exception(String.Format("I: GRIDImageHT[{0}]", ex.Message))
        End Try
    End Function

    Public Shared Function GetStatusProductRepositoryItemImageComboBox(ShowDescription As Boolean, Plural As Boolean) As RepositoryItemImageComboBox
        Try
            Dim Images As ImageCollection = GetStatusProductImages()
            Dim RI As New RepositoryItemImageComboBox()
            RI.AutoHeight = False
            RI.LargeImages = Images
            RI.SmallImages = Images
            RI.Items.AddRange(GetStatusProductImageComboBoxItem(Plural))

            If ShowDescription = False Then
                RI.GlyphAlignment = HorzAlignment.Center
                For Each Item As ImageComboBoxItem In RI.Items
                    Item.Description = String.Empty
                Next
            End If

            Return RI
        Catch
            Throw
        End Try
    End Function

    Public Shared Function GetStatusProductImageComboBoxItem(Plural As Boolean) As ImageComboBoxItem()
        Try
            ' Plural selects the plural label; code 2 maps to image 2 (ready16) and code 4 to
            ' image 4 (ok32).
            Dim Items As ImageComboBoxItem() = {New ImageComboBoxItem(If(Plural = True, "ACTUALIZADOS", "ACTUALIZADO"), 2, 2), New ImageComboBoxItem(If(Plural = True, "SOBRE ESCRITOS", "SOBRE ESCRITO"), 4, 4)}
            Return Items

        Catch ex As Exception
            MessageBox.Show(String.Format("I: GRIDImageHTCBI[{0}]", ex.Message), "Mensaje", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Function

#End Region

#End Region

End Class
End Namespace
