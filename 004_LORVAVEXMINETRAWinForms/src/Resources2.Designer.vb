Option Strict On
Option Explicit On

'''<summary>
'''  Clase de recurso fuertemente tipado, para buscar cadenas traducidas, etc.
'''</summary>
<Global.Microsoft.VisualBasic.HideModuleNameAttribute(),  _
 Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
 Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "15.0.0.0")>  _
Friend Module Resources2
    
    Private resourceMan As Global.System.Resources.ResourceManager
    
    Private resourceCulture As Global.System.Globalization.CultureInfo
    
    '''<summary>
    '''  Devuelve la instancia de ResourceManager almacenada en caché utilizada por esta clase.
    '''</summary>
    Friend Function GetResourceManager() As Global.System.Resources.ResourceManager
        If Object.ReferenceEquals(resourceMan, Nothing) Then
            resourceMan = New Global.System.Resources.ResourceManager(StringTable.a(1296872574), GetType(Resources2).Assembly)
        End If
        Return resourceMan
    End Function
    
    '''<summary>
    '''  Devuelve la referencia cultural usada en las búsquedas de recursos.
    '''</summary>
    Friend Function GetResourceCulture() As Global.System.Globalization.CultureInfo
        Return resourceCulture
    End Function
    
    '''<summary>
    '''  Reemplaza la propiedad CurrentUICulture del subproceso actual para todas las
    '''  búsquedas de recursos mediante esta clase de recurso fuertemente tipado.
    '''</summary>
    Friend Sub SetResourceCulture(ByVal culture As Global.System.Globalization.CultureInfo)
        resourceCulture = culture
    End Sub
    
    '''<summary>
    '''  Busca un recurso adaptado de tipo System.Drawing.Bitmap.
    '''</summary>
    Friend Function BitmapResource001() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296872563), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function
    
    '''<summary>
    '''  Busca un recurso adaptado de tipo System.Drawing.Bitmap.
    '''</summary>
    Friend Function BitmapResource002() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296872539), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function
    
    '''<summary>
    '''  Busca un recurso adaptado de tipo System.Drawing.Bitmap.
    '''</summary>
    Friend Function BitmapResource003() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296872531), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function
    
    '''<summary>
    '''  Busca un recurso adaptado de tipo System.Drawing.Bitmap.
    '''</summary>
    Friend Function BitmapResource004() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296872490), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function
    
    '''<summary>
    '''  Busca un recurso adaptado de tipo System.Drawing.Bitmap.
    '''</summary>
    Friend Function BitmapResource005() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296872482), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function
    
    '''<summary>
    '''  Busca una cadena traducida.
    '''</summary>
    Friend Function StringResource1() As String
        Try
            Return GetResourceManager().GetString(StringTable.a(1296872498), resourceCulture)
        Catch ex As Global.System.Resources.MissingManifestResourceException
            ' The resource's name is hidden text, so no resource answers it: its marker stands in.
            Return StringTable.a(1296872498)
        End Try
    End Function
    
    '''<summary>
    '''  Busca un recurso adaptado de tipo System.Drawing.Bitmap.
    '''</summary>
    Friend Function BitmapResource006() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296872479), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function
    
    '''<summary>
    '''  Busca un recurso adaptado de tipo System.Drawing.Bitmap.
    '''</summary>
    Friend Function BitmapResource007() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296872685), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function
    
    '''<summary>
    '''  Busca un recurso adaptado de tipo System.Drawing.Bitmap.
    '''</summary>
    Friend Function BitmapResource008() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296872695), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function
    
    '''<summary>
    '''  Busca un recurso adaptado de tipo System.Drawing.Bitmap.
    '''</summary>
    Friend Function BitmapResource009() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296872647), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function
    
    '''<summary>
    '''  Busca un recurso adaptado de tipo System.Drawing.Bitmap.
    '''</summary>
    Friend Function BitmapResource010() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296872660), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function
    
    '''<summary>
    '''  Busca un recurso adaptado de tipo System.Drawing.Bitmap.
    '''</summary>
    Friend Function BitmapResource011() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296872613), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function
    
    '''<summary>
    '''  Busca un recurso adaptado de tipo System.Drawing.Bitmap.
    '''</summary>
    Friend Function BitmapResource012() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296912757), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function
    
    '''<summary>
    '''  Busca un recurso adaptado de tipo System.Drawing.Bitmap.
    '''</summary>
    Friend Function BitmapResource013() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296872590), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function
    
    '''<summary>
    '''  Busca un recurso adaptado de tipo System.Drawing.Bitmap.
    '''</summary>
    Friend Function BitmapResource014() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296872607), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function
    
    '''<summary>
    '''  Busca un recurso adaptado de tipo System.Drawing.Bitmap.
    '''</summary>
    Friend Function BitmapResource015() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296872592), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function
    
    '''<summary>
    '''  Busca un recurso adaptado de tipo System.Drawing.Bitmap.
    '''</summary>
    Friend Function BitmapResource016() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296874336), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function
    
    '''<summary>
    '''  Busca un recurso adaptado de tipo System.Byte[].
    '''</summary>
    Friend Function ByteArrayResource01() As Byte()
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296874312), resourceCulture)
        Return CType(obj, Byte())
    End Function
    
    '''<summary>
    '''  Busca un recurso adaptado de tipo System.Byte[].
    '''</summary>
    Friend Function ByteArrayResource02() As Byte()
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296874279), resourceCulture)
        Return CType(obj, Byte())
    End Function
    
    '''<summary>
    '''  Busca un recurso adaptado de tipo System.Byte[].
    '''</summary>
    Friend Function ByteArrayResource03() As Byte()
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296874247), resourceCulture)
        Return CType(obj, Byte())
    End Function
    
    '''<summary>
    '''  Busca un recurso adaptado de tipo System.Byte[].
    '''</summary>
    Friend Function ByteArrayResource04() As Byte()
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296874470), resourceCulture)
        Return CType(obj, Byte())
    End Function
    
    '''<summary>
    '''  Busca un recurso adaptado de tipo System.Byte[].
    '''</summary>
    Friend Function ByteArrayResource05() As Byte()
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296874445), resourceCulture)
        Return CType(obj, Byte())
    End Function
    
    '''<summary>
    '''  Busca un recurso adaptado de tipo System.Drawing.Bitmap.
    '''</summary>
    Friend Function BitmapResource017() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296874414), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function
    
    '''<summary>
    '''  Busca un recurso adaptado de tipo System.Drawing.Bitmap.
    '''</summary>
    Friend Function BitmapResource018() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296874419), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function
    
    '''<summary>
    '''  Busca un recurso adaptado de tipo System.Drawing.Bitmap.
    '''</summary>
    Friend Function BitmapResource019() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296874399), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function
    
    '''<summary>
    '''  Busca un recurso adaptado de tipo System.Drawing.Bitmap.
    '''</summary>
    Friend Function BitmapResource020() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296874090), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function
    
    '''<summary>
    '''  Busca un recurso adaptado de tipo System.Drawing.Bitmap.
    '''</summary>
    Friend Function BitmapResource021() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296874102), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function
    
    '''<summary>
    '''  Busca un recurso adaptado de tipo System.Drawing.Bitmap.
    '''</summary>
    Friend Function BitmapResource022() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296874056), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function
    
    '''<summary>
    '''  Busca un recurso adaptado de tipo System.Drawing.Bitmap.
    '''</summary>
    Friend Function BitmapResource023() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296874064), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function
    
    '''<summary>
    '''  Busca un recurso adaptado de tipo System.Drawing.Bitmap.
    '''</summary>
    Friend Function BitmapResource024() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296874043), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function
    
    '''<summary>
    '''  Busca un recurso adaptado de tipo System.Drawing.Bitmap.
    '''</summary>
    Friend Function BitmapResource025() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296873997), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function
    
    '''<summary>
    '''  Busca una cadena traducida.
    '''</summary>
    Friend Function StringResource2() As String
        Return GetResourceManager().GetString(StringTable.a(1296874011), resourceCulture)
    End Function
    
    '''<summary>
    '''  Busca un recurso adaptado de tipo System.Drawing.Bitmap.
    '''</summary>
    Friend Function BitmapResource026() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296874216), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function
    
    '''<summary>
    '''  Busca un recurso adaptado de tipo System.Drawing.Bitmap.
    '''</summary>
    Friend Function BitmapResource027() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296874232), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function
    
    '''<summary>
    '''  Busca un recurso adaptado de tipo System.Drawing.Bitmap.
    '''</summary>
    Friend Function BitmapResource028() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296874191), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function
    
    '''<summary>
    '''  Busca un recurso adaptado de tipo System.Drawing.Bitmap.
    '''</summary>
    Friend Function BitmapResource029() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296874182), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function
    
    '''<summary>
    '''  Busca un recurso adaptado de tipo System.Drawing.Bitmap.
    '''</summary>
    Friend Function BitmapResource030() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296874205), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function
    
    '''<summary>
    '''  Busca un recurso adaptado de tipo System.Drawing.Bitmap.
    '''</summary>
    Friend Function BitmapResource031() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296874196), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function
    
    '''<summary>
    '''  Busca un recurso adaptado de tipo System.Drawing.Bitmap.
    '''</summary>
    Friend Function BitmapResource032() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296874155), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function
    
    '''<summary>
    '''  Busca un recurso adaptado de tipo System.Drawing.Bitmap.
    '''</summary>
    Friend Function BitmapResource033() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296874146), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function
    
    '''<summary>
    '''  Busca un recurso adaptado de tipo System.Drawing.Bitmap.
    '''</summary>
    Friend Function BitmapResource034() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296874169), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function
    
    '''<summary>
    '''  Busca un recurso adaptado de tipo System.Drawing.Bitmap.
    '''</summary>
    Friend Function BitmapResource035() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296874160), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function
    
    '''<summary>
    '''  Busca un recurso adaptado de tipo System.Drawing.Bitmap.
    '''</summary>
    Friend Function BitmapResource036() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296874135), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function
    
    '''<summary>
    '''  Busca un recurso adaptado de tipo System.Drawing.Bitmap.
    '''</summary>
    Friend Function BitmapResource037() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296873851), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function
    
    '''<summary>
    '''  Busca un recurso adaptado de tipo System.Drawing.Bitmap.
    '''</summary>
    Friend Function BitmapResource038() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296873800), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function
    
    '''<summary>
    '''  Busca un recurso adaptado de tipo System.Drawing.Bitmap.
    '''</summary>
    Friend Function BitmapResource039() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296873821), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function
    
    '''<summary>
    '''  Busca un recurso adaptado de tipo System.Drawing.Bitmap.
    '''</summary>
    Friend Function BitmapResource040() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296873810), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function
    
    '''<summary>
    '''  Busca un recurso adaptado de tipo System.Drawing.Bitmap.
    '''</summary>
    Friend Function BitmapResource041() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296873788), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function
    
    '''<summary>
    '''  Busca un recurso adaptado de tipo System.Drawing.Bitmap.
    '''</summary>
    Friend Function BitmapResource042() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296873731), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function
    
    '''<summary>
    '''  Busca un recurso adaptado de tipo System.Drawing.Bitmap.
    '''</summary>
    Friend Function BitmapResource043() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296873963), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function
    
    '''<summary>
    '''  Busca un recurso adaptado de tipo System.Drawing.Bitmap.
    '''</summary>
    Friend Function BitmapResource044() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296873982), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function
    
    '''<summary>
    '''  Busca un recurso adaptado de tipo System.Drawing.Bitmap.
    '''</summary>
    Friend Function BitmapResource045() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296859676), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function
    
    '''<summary>
    '''  Busca un recurso adaptado de tipo System.Drawing.Bitmap.
    '''</summary>
    Friend Function BitmapResource046() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296873968), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function
    
    '''<summary>
    '''  Busca un recurso adaptado de tipo System.Drawing.Bitmap.
    '''</summary>
    Friend Function BitmapResource047() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296873949), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function
    
    '''<summary>
    '''  Busca un recurso adaptado de tipo System.Drawing.Bitmap.
    '''</summary>
    Friend Function BitmapResource048() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296873897), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function
    
    '''<summary>
    '''  Busca un recurso adaptado de tipo System.Drawing.Bitmap.
    '''</summary>
    Friend Function BitmapResource049() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296873915), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function
    
    '''<summary>
    '''  Busca un recurso adaptado de tipo System.Drawing.Bitmap.
    '''</summary>
    Friend Function BitmapResource050() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296873904), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function
    
    '''<summary>
    '''  Busca un recurso adaptado de tipo System.Drawing.Bitmap.
    '''</summary>
    Friend Function BitmapResource051() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296873884), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function
    
    '''<summary>
    '''  Busca un recurso adaptado de tipo System.Drawing.Bitmap.
    '''</summary>
    Friend Function BitmapResource052() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296873573), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function
    
    '''<summary>
    '''  Busca un recurso adaptado de tipo System.Drawing.Bitmap.
    '''</summary>
    Friend Function BitmapResource053() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296873592), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function
    
    '''<summary>
    '''  Busca un recurso adaptado de tipo System.Drawing.Bitmap.
    '''</summary>
    Friend Function BitmapResource054() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296873546), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function
    
    '''<summary>
    '''  Busca un recurso adaptado de tipo System.Drawing.Bitmap.
    '''</summary>
    Friend Function BitmapResource055() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296873558), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function
    
    '''<summary>
    '''  Busca un recurso adaptado de tipo System.Drawing.Bitmap.
    '''</summary>
    Friend Function BitmapResource056() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296873506), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function
    
    '''<summary>
    '''  Busca un recurso adaptado de tipo System.Drawing.Bitmap.
    '''</summary>
    Friend Function BitmapResource057() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296873481), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function
    
    '''<summary>
    '''  Busca un recurso adaptado de tipo System.Drawing.Bitmap.
    '''</summary>
    Friend Function BitmapResource058() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296873710), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function
    
    '''<summary>
    '''  Busca un recurso adaptado de tipo System.Drawing.Bitmap.
    '''</summary>
    Friend Function BitmapResource059() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296873725), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function
    
    '''<summary>
    '''  Busca un recurso adaptado de tipo System.Drawing.Bitmap.
    '''</summary>
    Friend Function BitmapResource060() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296873673), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function
    
    '''<summary>
    '''  Busca un recurso adaptado de tipo System.Drawing.Bitmap.
    '''</summary>
    Friend Function BitmapResource061() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296873691), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function
    
    '''<summary>
    '''  Busca un recurso adaptado de tipo System.Drawing.Bitmap.
    '''</summary>
    Friend Function BitmapResource062() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296873642), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function
    
    '''<summary>
    '''  Busca un recurso adaptado de tipo System.Drawing.Bitmap.
    '''</summary>
    Friend Function BitmapResource063() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296873661), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function
    
    '''<summary>
    '''  Busca un recurso adaptado de tipo System.Drawing.Bitmap.
    '''</summary>
    Friend Function BitmapResource064() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296873612), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function
    
    '''<summary>
    '''  Busca un recurso adaptado de tipo System.Drawing.Bitmap.
    '''</summary>
    Friend Function BitmapResource065() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296873631), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function
    
    '''<summary>
    '''  Busca un recurso adaptado de tipo System.Drawing.Bitmap.
    '''</summary>
    Friend Function BitmapResource066() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296873618), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function
    
    '''<summary>
    '''  Busca un recurso adaptado de tipo System.Drawing.Bitmap.
    '''</summary>
    Friend Function BitmapResource067() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296875389), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function
    
    '''<summary>
    '''  Busca un recurso adaptado de tipo System.Drawing.Bitmap.
    '''</summary>
    Friend Function BitmapResource068() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296875338), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function
    
    '''<summary>
    '''  Busca un recurso adaptado de tipo System.Drawing.Bitmap.
    '''</summary>
    Friend Function BitmapResource069() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296875349), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function
    
    '''<summary>
    '''  Busca un recurso adaptado de tipo System.Drawing.Bitmap.
    '''</summary>
    Friend Function BitmapResource070() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296875323), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function
    
    '''<summary>
    '''  Busca un recurso adaptado de tipo System.Drawing.Bitmap.
    '''</summary>
    Friend Function BitmapResource071() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296875264), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function
    
    '''<summary>
    '''  Busca un recurso adaptado de tipo System.Drawing.Bitmap.
    '''</summary>
    Friend Function BitmapResource072() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296875500), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function
    
    '''<summary>
    '''  Busca un recurso adaptado de tipo System.Drawing.Bitmap.
    '''</summary>
    Friend Function BitmapResource073() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296875470), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function
    
    '''<summary>
    '''  Busca un recurso adaptado de tipo System.Drawing.Bitmap.
    '''</summary>
    Friend Function BitmapResource074() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296875473), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function
    
    '''<summary>
    '''  Busca un recurso adaptado de tipo System.Drawing.Bitmap.
    '''</summary>
    Friend Function BitmapResource075() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296875426), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function
    
    '''<summary>
    '''  Busca un recurso adaptado de tipo System.Drawing.Bitmap.
    '''</summary>
    Friend Function BitmapResource076() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296875440), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function
    
    '''<summary>
    '''  Busca un recurso adaptado de tipo System.Drawing.Bitmap.
    '''</summary>
    Friend Function BitmapResource077() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296875422), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function
    
    '''<summary>
    '''  Busca un recurso adaptado de tipo System.Drawing.Bitmap.
    '''</summary>
    Friend Function BitmapResource078() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296875408), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function
    
    '''<summary>
    '''  Busca un recurso adaptado de tipo System.Drawing.Bitmap.
    '''</summary>
    Friend Function BitmapResource079() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296875135), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function
    
    '''<summary>
    '''  Busca un recurso adaptado de tipo System.Drawing.Bitmap.
    '''</summary>
    Friend Function BitmapResource080() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296875083), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function
End Module
