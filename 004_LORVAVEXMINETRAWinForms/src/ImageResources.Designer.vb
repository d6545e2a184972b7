Option Strict On
Option Explicit On


'''<summary>
'''  A strongly-typed resource class, for looking up localized strings, etc.
'''</summary>
<Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
 Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "15.0.0.0")> _
Friend NotInheritable Class ImageResources

    Private Shared resourceMan As Global.System.Resources.ResourceManager

    Private Shared resourceCulture As Global.System.Globalization.CultureInfo

    '''<summary>
    '''  Returns the cached ResourceManager instance used by this class.
    '''</summary>
    Friend Shared Function GetResourceManager() As Global.System.Resources.ResourceManager
        If Object.ReferenceEquals(resourceMan, Nothing) Then
            Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager(StringTable.a(1296875101), GetType(ImageResources).Assembly)
            resourceMan = temp
        End If
        Return resourceMan
    End Function

    '''<summary>
    '''  Returns the culture used for resource lookups.
    '''</summary>
    Friend Shared Function GetCulture() As Global.System.Globalization.CultureInfo
        Return resourceCulture
    End Function

    '''<summary>
    '''  Overrides the current thread's CurrentUICulture property for all
    '''  resource lookups using this strongly typed resource class.
    '''</summary>
    Friend Shared Sub SetCulture(ByVal value As Global.System.Globalization.CultureInfo)
        resourceCulture = value
    End Sub

    Friend Shared Function GetBitmapC() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296875090), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Shared Function GetBitmapD() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296875021), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Shared Function GetBitmapE() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296875261), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Shared Function GetBitmapF() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296875226), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Shared Function GetBitmapG() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296875190), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Shared Function GetBitmapH() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296875153), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Shared Function GetBitmapI() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296874831), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Shared Function GetBitmapJ() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296874785), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Shared Function GetBitmapK() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296874782), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Shared Function GetBitmapL() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296875000), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Shared Function GetBitmapM() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296874924), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Shared Function GetBitmapN() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296874882), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Shared Function GetBitmapO() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296874596), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Shared Function GetBitmapP() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296874561), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Shared Function GetBitmapDkf() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296874532), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Shared Function GetBitmapR() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296874498), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Shared Function GetBitmapS() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296874724), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Shared Function GetBitmapT() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296874694), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Shared Function GetBitmapU() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296874660), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Shared Function GetBitmapV() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296874624), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Shared Function GetBitmapW() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1297040249), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Shared Function GetBitmapX() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1297040214), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Shared Function GetBitmapY() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1297040135), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Shared Function GetBitmapZ() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1297040379), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Shared Function GetBitmapUpperA() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1297040303), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Shared Function GetBitmapUpperB() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1297040258), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Shared Function GetBitmapUpperC() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1297039996), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Shared Function GetBitmapUpperD() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1297039953), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Shared Function GetBitmapUpperE() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1297039887), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Shared Function GetBitmapUpperF() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1297040104), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Shared Function GetBitmapUpperG() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1297040067), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Shared Function GetBitmapUpperH() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1297040057), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Shared Function GetBitmapUpperI() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1297040023), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Shared Function GetBitmapUpperJ() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1297039728), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Shared Function GetBitmapUpperK() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1297039659), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Shared Function GetBitmapUpperL() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1297039617), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Shared Function GetBitmapUpperM() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1297039871), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Shared Function GetBitmapUpperN() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1297039832), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Shared Function GetBitmapUpperO() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1297039793), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Shared Function GetBitmapUpperP() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1297039465), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Shared Function GetBitmapUpperQ() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1297039428), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Shared Function GetBitmapUpperR() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1297039422), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Shared Function GetBitmapUpperS() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1297039387), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Shared Function GetBitmapUpperT() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1297039603), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Shared Function GetBitmapUpperU() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1297039530), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Shared Function GetBitmapUpperV() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1297039488), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Shared Function GetBitmapUpperW() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1297041266), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Shared Function GetBitmapUpperX() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1297041232), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Shared Function GetBitmapUpperY() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1297041161), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Shared Function GetBitmapUpperZ() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1297041386), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Shared Function GetBitmapAa() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1297041350), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Shared Function GetBitmapBa() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1297041320), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Shared Function GetBitmapCa() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1297041285), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Shared Function GetBitmapDa() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1297040997), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Shared Function GetBitmapEa() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1297040963), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Shared Function GetBitmapFa() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1297040959), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Shared Function GetBitmapGa() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1297040918), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Shared Function GetBitmapHa() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1297041103), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Shared Function GetBitmapIa() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1297041067), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Shared Function GetBitmapJa() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1297041028), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Shared Function GetBitmapKa() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1297040759), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Shared Function GetBitmapLa() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1297040683), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Shared Function GetBitmapMa() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1297040647), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Shared Function GetBitmapNa() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1297040873), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Shared Function GetBitmapOa() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1297040838), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Shared Function GetBitmapPa() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1297040824), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Shared Function GetBitmapQa() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1297040493), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Shared Function GetBitmapRa() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1297040450), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Shared Function GetBitmapSa() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1297040438), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Shared Function GetBitmapTa() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1297040405), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Shared Function GetBitmapUa() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1297040591), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Shared Function GetBitmapVa() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1297040593), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Shared Function GetBitmapWa() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1297040561), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Shared Function GetBitmapXa() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1297042284), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Shared Function GetBitmapYa() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1297042249), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Shared Function GetBitmapZa() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1297042216), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

End Class
