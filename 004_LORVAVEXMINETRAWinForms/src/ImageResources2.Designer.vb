<Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
 Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "15.0.0.0")>  _
Friend NotInheritable Class ImageResources2

    Private Shared resourceMan As Global.System.Resources.ResourceManager

    Private Shared resourceCulture As Global.System.Globalization.CultureInfo

    '''<summary>
    '''  Returns the cached ResourceManager instance used by this class.
    '''</summary>
    Friend Shared Function GetResourceManager() As Global.System.Resources.ResourceManager
        If Object.ReferenceEquals(resourceMan, Nothing) Then
            Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager(StringTable.a(1297041774), GetType(ImageResources2).Assembly)
            resourceMan = temp
        End If
        Return resourceMan
    End Function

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

    '''<summary>
    '''  Lokalize edilmiş bir System.Drawing.Bitmap türünde bir resim arar.
    '''</summary>
    Friend Shared Function GetImage01() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296868495), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    '''<summary>
    '''  Lokalize edilmiş bir System.Drawing.Bitmap türünde bir resim arar.
    '''</summary>
    Friend Shared Function GetImage02() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296870249), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    '''<summary>
    '''  Lokalize edilmiş bir System.Drawing.Bitmap türünde bir resim arar.
    '''</summary>
    Friend Shared Function GetImage03() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296870238), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    '''<summary>
    '''  Lokalize edilmiş bir System.Drawing.Bitmap türünde bir resim arar.
    '''</summary>
    Friend Shared Function GetImage04() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296870203), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    '''<summary>
    '''  Lokalize edilmiş bir System.Drawing.Bitmap türünde bir resim arar.
    '''</summary>
    Friend Shared Function GetImage05() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1297041763), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    '''<summary>
    '''  Lokalize edilmiş bir System.Drawing.Bitmap türünde bir resim arar.
    '''</summary>
    Friend Shared Function GetImage06() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296870163), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    '''<summary>
    '''  Lokalize edilmiş bir System.Drawing.Bitmap türünde bir resim arar.
    '''</summary>
    Friend Shared Function GetImage07() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296870350), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    '''<summary>
    '''  Lokalize edilmiş bir System.Drawing.Bitmap türünde bir resim arar.
    '''</summary>
    Friend Shared Function GetImage08() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296870308), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    '''<summary>
    '''  Lokalize edilmiş bir System.Drawing.Bitmap türünde bir resim arar.
    '''</summary>
    Friend Shared Function GetImage09() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296870272), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    '''<summary>
    '''  Lokalize edilmiş bir System.Drawing.Bitmap türünde bir resim arar.
    '''</summary>
    Friend Shared Function GetImage10() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296870007), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    '''<summary>
    '''  Lokalize edilmiş bir System.Drawing.Bitmap türünde bir resim arar.
    '''</summary>
    Friend Shared Function GetImage11() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296869972), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    '''<summary>
    '''  Lokalize edilmiş bir System.Drawing.Bitmap türünde bir resim arar.
    '''</summary>
    Friend Shared Function GetImage12() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296869900), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    '''<summary>
    '''  Lokalize edilmiş bir System.Drawing.Bitmap türünde bir resim arar.
    '''</summary>
    Friend Shared Function GetImage13() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296870120), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    '''<summary>
    '''  Lokalize edilmiş bir System.Drawing.Bitmap türünde bir resim arar.
    '''</summary>
    Friend Shared Function GetImage14() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296870111), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    '''<summary>
    '''  Lokalize edilmiş bir System.Drawing.Bitmap türünde bir resim arar.
    '''</summary>
    Friend Shared Function GetImage15() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296870072), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    '''<summary>
    '''  Lokalize edilmiş bir System.Drawing.Bitmap türünde bir resim arar.
    '''</summary>
    Friend Shared Function GetImage16() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296869740), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    '''<summary>
    '''  Lokalize edilmiş bir System.Drawing.Bitmap türünde bir resim arar.
    '''</summary>
    Friend Shared Function GetImage17() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296869705), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    '''<summary>
    '''  Lokalize edilmiş bir System.Drawing.Bitmap türünde bir resim arar.
    '''</summary>
    Friend Shared Function GetImage18() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296869665), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    '''<summary>
    '''  Lokalize edilmiş bir System.Drawing.Bitmap türünde bir resim arar.
    '''</summary>
    Friend Shared Function GetImage19() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296869662), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    '''<summary>
    '''  Lokalize edilmiş bir System.Drawing.Bitmap türünde bir resim arar.
    '''</summary>
    Friend Shared Function GetImage20() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296869878), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    '''<summary>
    '''  Lokalize edilmiş bir System.Drawing.Bitmap türünde bir resim arar.
    '''</summary>
    Friend Shared Function GetImage21() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296869843), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    '''<summary>
    '''  Lokalize edilmiş bir System.Drawing.Bitmap türünde bir resim arar.
    '''</summary>
    Friend Shared Function GetImage22() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296869771), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    '''<summary>
    '''  Lokalize edilmiş bir System.Drawing.Bitmap türünde bir resim arar.
    '''</summary>
    Friend Shared Function GetImage23() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296869480), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    '''<summary>
    '''  Lokalize edilmiş bir System.Drawing.Bitmap türünde bir resim arar.
    '''</summary>
    Friend Shared Function GetImage24() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296869440), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    '''<summary>
    '''  Lokalize edilmiş bir System.Drawing.Bitmap türünde bir resim arar.
    '''</summary>
    Friend Shared Function GetImage25() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296869437), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    '''<summary>
    '''  Lokalize edilmiş bir System.Drawing.Bitmap türünde bir resim arar.
    '''</summary>
    Friend Shared Function GetImage26() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296869397), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    '''<summary>
    '''  Lokalize edilmiş bir System.Drawing.Bitmap türünde bir resim arar.
    '''</summary>
    Friend Shared Function GetImage27() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296869618), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    '''<summary>
    '''  Lokalize edilmiş bir System.Drawing.Bitmap türünde bir resim arar.
    '''</summary>
    Friend Shared Function GetImage28() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1297041729), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    '''<summary>
    '''  Lokalize edilmiş bir System.Drawing.Bitmap türünde bir resim arar.
    '''</summary>
    Friend Shared Function GetImage29() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1297041725), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    '''<summary>
    '''  Lokalize edilmiş bir System.Drawing.Bitmap türünde bir resim arar.
    '''</summary>
    Friend Shared Function GetImage30() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296869546), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    '''<summary>
    '''  Lokalize edilmiş bir System.Drawing.Bitmap türünde bir resim arar.
    '''</summary>
    Friend Shared Function GetImage31() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296869506), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    '''<summary>
    '''  Lokalize edilmiş bir System.Drawing.Bitmap türünde bir resim arar.
    '''</summary>
    Friend Shared Function GetImage32() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296871285), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    '''<summary>
    '''  Lokalize edilmiş bir System.Drawing.Bitmap türünde bir resim arar.
    '''</summary>
    Friend Shared Function GetImage33() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296871255), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    '''<summary>
    '''  Lokalize edilmiş bir System.Drawing.Bitmap türünde bir resim arar.
    '''</summary>
    Friend Shared Function GetImage34() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296871220), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    '''<summary>
    '''  Lokalize edilmiş bir System.Drawing.Bitmap türünde bir resim arar.
    '''</summary>
    Friend Shared Function GetImage35() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296871186), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    '''<summary>
    '''  Lokalize edilmiş bir System.Drawing.Bitmap türünde bir resim arar.
    '''</summary>
    Friend Shared Function GetImage36() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296871375), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    '''<summary>
    '''  Lokalize edilmiş bir System.Drawing.Bitmap türünde bir resim arar.
    '''</summary>
    Friend Shared Function GetImage37() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296871336), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    '''<summary>
    '''  Lokalize edilmiş bir System.Drawing.Bitmap türünde bir resim arar.
    '''</summary>
    Friend Shared Function GetImage38() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296871324), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    '''<summary>
    '''  Lokalize edilmiş bir System.Drawing.Bitmap türünde bir resim arar.
    '''</summary>
    Friend Shared Function GetImage39() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296871038), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    '''<summary>
    '''  Lokalize edilmiş bir System.Drawing.Bitmap türünde bir resim arar.
    '''</summary>
    Friend Shared Function GetImage40() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296871003), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    '''<summary>
    '''  Lokalize edilmiş bir System.Drawing.Bitmap türünde bir resim arar.
    '''</summary>
    Friend Shared Function GetImage41() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296870966), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    '''<summary>
    '''  Lokalize edilmiş bir System.Drawing.Bitmap türünde bir resim arar.
    '''</summary>
    Friend Shared Function GetImage42() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296871148), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    '''<summary>
    '''  Lokalize edilmiş bir System.Drawing.Bitmap türünde bir resim arar.
    '''</summary>
    Friend Shared Function GetImage43() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296871135), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    '''<summary>
    '''  Lokalize edilmiş bir System.Drawing.Bitmap türünde bir resim arar.
    '''</summary>
    Friend Shared Function GetImage44() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296871092), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    '''<summary>
    '''  Lokalize edilmiş bir System.Drawing.Bitmap türünde bir resim arar.
    '''</summary>
    Friend Shared Function GetImage45() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296870761), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    '''<summary>
    '''  Lokalize edilmiş bir System.Drawing.Bitmap türünde bir resim arar.
    '''</summary>
    Friend Shared Function GetImage46() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296870720), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    '''<summary>
    '''  Lokalize edilmiş bir System.Drawing.Bitmap türünde bir resim arar.
    '''</summary>
    Friend Shared Function GetImage47() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296870711), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    '''<summary>
    '''  Lokalize edilmiş bir System.Drawing.Bitmap türünde bir resim arar.
    '''</summary>
    Friend Shared Function GetImage48() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296870885), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    '''<summary>
    '''  Lokalize edilmiş bir System.Drawing.Bitmap türünde bir resim arar.
    '''</summary>
    Friend Shared Function GetImage49() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296870871), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    '''<summary>
    '''  Lokalize edilmiş bir System.Drawing.Bitmap türünde bir resim arar.
    '''</summary>
    Friend Shared Function GetImage50() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296870790), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    '''<summary>
    '''  Lokalize edilmiş bir System.Drawing.Bitmap türünde bir resim arar.
    '''</summary>
    Friend Shared Function GetImage51() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296870525), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    '''<summary>
    '''  Lokalize edilmiş bir System.Drawing.Bitmap türünde bir resim arar.
    '''</summary>
    Friend Shared Function GetImage52() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296870487), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    '''<summary>
    '''  Lokalize edilmiş bir System.Drawing.Bitmap türünde bir resim arar.
    '''</summary>
    Friend Shared Function GetImage53() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296870449), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    '''<summary>
    '''  Lokalize edilmiş bir System.Drawing.Bitmap türünde bir resim arar.
    '''</summary>
    Friend Shared Function GetImage54() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296870635), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    '''<summary>
    '''  Lokalize edilmiş bir System.Drawing.Bitmap türünde bir resim arar.
    '''</summary>
    Friend Shared Function GetImage55() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296870597), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    '''<summary>
    '''  Lokalize edilmiş bir System.Drawing.Bitmap türünde bir resim arar.
    '''</summary>
    Friend Shared Function GetImage56() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296870584), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    '''<summary>
    '''  Lokalize edilmiş bir System.Drawing.Bitmap türünde bir resim arar.
    '''</summary>
    Friend Shared Function GetImage57() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296872303), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    '''<summary>
    '''  Lokalize edilmiş bir System.Drawing.Bitmap türünde bir resim arar.
    '''</summary>
    Friend Shared Function GetImage58() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296872261), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    '''<summary>
    '''  Lokalize edilmiş bir System.Drawing.Bitmap türünde bir resim arar.
    '''</summary>
    Friend Shared Function GetImage59() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296872250), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    '''<summary>
    '''  Lokalize edilmiş bir System.Drawing.Bitmap türünde bir resim arar.
    '''</summary>
    Friend Shared Function GetImage60() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296872215), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    '''<summary>
    '''  Lokalize edilmiş bir System.Drawing.Bitmap türünde bir resim arar.
    '''</summary>
    Friend Shared Function GetImage61() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296872399), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    '''<summary>
    '''  Lokalize edilmiş bir System.Drawing.Bitmap türünde bir resim arar.
    '''</summary>
    Friend Shared Function GetImage62() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296872363), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    '''<summary>
    '''  Lokalize edilmiş bir System.Drawing.Bitmap türünde bir resim arar.
    '''</summary>
    Friend Shared Function GetImage63() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296872322), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    '''<summary>
    '''  Lokalize edilmiş bir System.Drawing.Bitmap türünde bir resim arar.
    '''</summary>
    Friend Shared Function GetImage64() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296872033), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    '''<summary>
    '''  Lokalize edilmiş bir System.Drawing.Bitmap türünde bir resim arar.
    '''</summary>
    Friend Shared Function GetImage65() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296872002), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    '''<summary>
    '''  Lokalize edilmiş bir System.Drawing.Bitmap türünde bir resim arar.
    '''</summary>
    Friend Shared Function GetImage66() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296871997), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    '''<summary>
    '''  Lokalize edilmiş bir System.Drawing.Bitmap türünde bir resim arar.
    '''</summary>
    Friend Shared Function GetImage67() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296871955), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    '''<summary>
    '''  Lokalize edilmiş bir System.Drawing.Bitmap türünde bir resim arar.
    '''</summary>
    Friend Shared Function GetImage68() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296872143), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    '''<summary>
    '''  Lokalize edilmiş bir System.Drawing.Bitmap türünde bir resim arar.
    '''</summary>
    Friend Shared Function GetImage69() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296872107), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    '''<summary>
    '''  Lokalize edilmiş bir System.Drawing.Bitmap türünde bir resim arar.
    '''</summary>
    Friend Shared Function GetImage70() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296872066), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    '''<summary>
    '''  Lokalize edilmiş bir System.Drawing.Bitmap türünde bir resim arar.
    '''</summary>
    Friend Shared Function GetImage71() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296871780), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    '''<summary>
    '''  Lokalize edilmiş bir System.Drawing.Bitmap türünde bir resim arar.
    '''</summary>
    Friend Shared Function GetImage72() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296871745), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    '''<summary>
    '''  Lokalize edilmiş bir System.Drawing.Bitmap türünde bir resim arar.
    '''</summary>
    Friend Shared Function GetImage73() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296871714), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    '''<summary>
    '''  Lokalize edilmiş bir System.Drawing.Bitmap türünde bir resim arar.
    '''</summary>
    Friend Shared Function GetImage74() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296871710), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    '''<summary>
    '''  Lokalize edilmiş bir System.Drawing.Bitmap türünde bir resim arar.
    '''</summary>
    Friend Shared Function GetImage75() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296871933), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    '''<summary>
    '''  Lokalize edilmiş bir System.Drawing.Bitmap türünde bir resim arar.
    '''</summary>
    Friend Shared Function GetImage76() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296871895), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    '''<summary>
    '''  Lokalize edilmiş bir System.Drawing.Bitmap türünde bir resim arar.
    '''</summary>
    Friend Shared Function GetImage77() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296871861), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    '''<summary>
    '''  Lokalize edilmiş bir System.Drawing.Bitmap türünde bir resim arar.
    '''</summary>
    Friend Shared Function GetImage78() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296871534), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    '''<summary>
    '''  Lokalize edilmiş bir System.Drawing.Bitmap türünde bir resim arar.
    '''</summary>
    Friend Shared Function GetImage79() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296871497), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    '''<summary>
    '''  Lokalize edilmiş bir System.Drawing.Bitmap türünde bir resim arar.
    '''</summary>
    Friend Shared Function GetImage80() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296871487), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    '''<summary>
    '''  Lokalize edilmiş bir System.Drawing.Bitmap türünde bir resim arar.
    '''</summary>
    Friend Shared Function GetImage81() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296871454), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    '''<summary>
    '''  Lokalize edilmiş bir System.Drawing.Bitmap türünde bir resim arar.
    '''</summary>
    Friend Shared Function GetImage82() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296871672), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    '''<summary>
    '''  Lokalize edilmiş bir System.Drawing.Bitmap türünde bir resim arar.
    '''</summary>
    Friend Shared Function GetImage83() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296871639), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    '''<summary>
    '''  Lokalize edilmiş bir System.Drawing.Bitmap türünde bir resim arar.
    '''</summary>
    Friend Shared Function GetImage84() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296871601), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    '''<summary>
    '''  Lokalize edilmiş bir System.Drawing.Bitmap türünde bir resim arar.
    '''</summary>
    Friend Shared Function GetImage85() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296871568), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    '''<summary>
    '''  Lokalize edilmiş bir System.Drawing.Bitmap türünde bir resim arar.
    '''</summary>
    Friend Shared Function GetImage86() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296873290), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    '''<summary>
    '''  Lokalize edilmiş bir System.Drawing.Bitmap türünde bir resim arar.
    '''</summary>
    Friend Shared Function GetImage87() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296873257), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    '''<summary>
    '''  Lokalize edilmiş bir System.Drawing.Bitmap türünde bir resim arar.
    '''</summary>
    Friend Shared Function GetImage88() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296873219), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    '''<summary>
    '''  Lokalize edilmiş bir System.Drawing.Bitmap türünde bir resim arar.
    '''</summary>
    Friend Shared Function GetImage89() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296873442), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    '''<summary>
    '''  Lokalize edilmiş bir System.Drawing.Bitmap türünde bir resim arar.
    '''</summary>
    Friend Shared Function GetImage90() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1297041684), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    '''<summary>
    '''  Lokalize edilmiş bir System.Drawing.Bitmap türünde bir resim arar.
    '''</summary>
    Friend Shared Function GetImage91() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1297041906), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    '''<summary>
    '''  Lokalize edilmiş bir System.Drawing.Bitmap türünde bir resim arar.
    '''</summary>
    Friend Shared Function GetImage92() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296873436), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    '''<summary>
    '''  Lokalize edilmiş bir System.Drawing.Bitmap türünde bir resim arar.
    '''</summary>
    Friend Shared Function GetImage93() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296873397), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    '''<summary>
    '''  Lokalize edilmiş bir System.Drawing.Bitmap türünde bir resim arar.
    '''</summary>
    Friend Shared Function GetImage94() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296873065), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    '''<summary>
    '''  Lokalize edilmiş bir System.Drawing.Bitmap türünde bir resim arar.
    '''</summary>
    Friend Shared Function GetImage95() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296873027), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    '''<summary>
    '''  Lokalize edilmiş bir System.Drawing.Bitmap türünde bir resim arar.
    '''</summary>
    Friend Shared Function GetImage96() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296873016), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    '''<summary>
    '''  Lokalize edilmiş bir System.Drawing.Bitmap türünde bir resim arar.
    '''</summary>
    Friend Shared Function GetImage97() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296872978), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    '''<summary>
    '''  Lokalize edilmiş bir System.Drawing.Bitmap türünde bir resim arar.
    '''</summary>
    Friend Shared Function GetImage98() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296873159), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    '''<summary>
    '''  Lokalize edilmiş bir System.Drawing.Bitmap türünde bir resim arar.
    '''</summary>
    Friend Shared Function GetImage99() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296873121), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    '''<summary>
    '''  Lokalize edilmiş bir System.Drawing.Bitmap türünde bir resim arar.
    '''</summary>
    Friend Shared Function GetImage100() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296873110), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    '''<summary>
    '''  Lokalize edilmiş bir System.Drawing.Bitmap türünde bir resim arar.
    '''</summary>
    Friend Shared Function GetImage101() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296872819), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    '''<summary>
    '''  Lokalize edilmiş bir System.Drawing.Bitmap türünde bir resim arar.
    '''</summary>
    Friend Shared Function GetImage102() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296872747), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    '''<summary>
    '''  Lokalize edilmiş bir System.Drawing.Bitmap türünde bir resim arar.
    '''</summary>
    Friend Shared Function GetImage103() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296872717), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    '''<summary>
    '''  Lokalize edilmiş bir System.Drawing.Bitmap türünde bir resim arar.
    '''</summary>
    Friend Shared Function GetImage104() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296872941), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    '''<summary>
    '''  Lokalize edilmiş bir System.Drawing.Bitmap türünde bir resim arar.
    '''</summary>
    Friend Shared Function GetImage105() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296872904), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    '''<summary>
    '''  Lokalize edilmiş bir System.Drawing.Bitmap türünde bir resim arar.
    '''</summary>
    Friend Shared Function GetImage106() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296872869), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    '''<summary>
    '''  Lokalize edilmiş bir System.Drawing.Bitmap türünde bir resim arar.
    '''</summary>
    Friend Shared Function GetImage107() As System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(StringTable.a(1296872836), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

End Class
