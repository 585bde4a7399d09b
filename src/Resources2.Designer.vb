Imports System.Globalization
Imports System.Resources

<System.CodeDom.Compiler.GeneratedCode("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"),
 System.Diagnostics.DebuggerNonUserCode(),
 Microsoft.VisualBasic.HideModuleName()>
Friend Module Resources2

    Private resourceMan As ResourceManager

    Private resourceCulture As CultureInfo

    Friend Function GetResourceManager() As ResourceManager
        If Object.ReferenceEquals(resourceMan, Nothing) Then
            Dim temp As ResourceManager = New ResourceManager(ResourceStrings.LookupString(1961108831), GetType(Resources2).Assembly)
            resourceMan = temp
        End If
        Return resourceMan
    End Function

    Friend Function GetCulture() As CultureInfo
        Return resourceCulture
    End Function

    Friend Sub SetCulture(ByVal value As CultureInfo)
        resourceCulture = value
    End Sub

    Friend Function GetBitmap01() As Bitmap
        Dim obj As Object = GetResourceManager().GetObject(ResourceStrings.LookupString(1961108803), resourceCulture)
        Return CType(obj, Bitmap)
    End Function

    Friend Function GetBitmap02() As Bitmap
        Dim obj As Object = GetResourceManager().GetObject(ResourceStrings.LookupString(1961108786), resourceCulture)
        Return CType(obj, Bitmap)
    End Function

    Friend Function GetBitmap03() As Bitmap
        Dim obj As Object = GetResourceManager().GetObject(ResourceStrings.LookupString(1961108761), resourceCulture)
        Return CType(obj, Bitmap)
    End Function

    Friend Function GetBitmap04() As Bitmap
        Dim obj As Object = GetResourceManager().GetObject(ResourceStrings.LookupString(1961108756), resourceCulture)
        Return CType(obj, Bitmap)
    End Function

    Friend Function GetBitmap05() As Bitmap
        Dim obj As Object = GetResourceManager().GetObject(ResourceStrings.LookupString(1961108729), resourceCulture)
        Return CType(obj, Bitmap)
    End Function

    Friend Function GetBitmap06() As Bitmap
        Dim obj As Object = GetResourceManager().GetObject(ResourceStrings.LookupString(1961108717), resourceCulture)
        Return CType(obj, Bitmap)
    End Function

    Friend Function GetBitmap07() As Bitmap
        Dim obj As Object = GetResourceManager().GetObject(ResourceStrings.LookupString(1961108698), resourceCulture)
        Return CType(obj, Bitmap)
    End Function

    Friend Function GetBitmap08() As Bitmap
        Dim obj As Object = GetResourceManager().GetObject(ResourceStrings.LookupString(1961108684), resourceCulture)
        Return CType(obj, Bitmap)
    End Function

    Friend Function GetBitmap09() As Bitmap
        Dim obj As Object = GetResourceManager().GetObject(ResourceStrings.LookupString(1961108668), resourceCulture)
        Return CType(obj, Bitmap)
    End Function

    Friend Function GetBitmap10() As Bitmap
        Dim obj As Object = GetResourceManager().GetObject(ResourceStrings.LookupString(1961108650), resourceCulture)
        Return CType(obj, Bitmap)
    End Function

    Friend Function GetBitmap11() As Bitmap
        Dim obj As Object = GetResourceManager().GetObject(ResourceStrings.LookupString(1961108633), resourceCulture)
        Return CType(obj, Bitmap)
    End Function

    Friend Function GetBitmap12() As Bitmap
        Dim obj As Object = GetResourceManager().GetObject(ResourceStrings.LookupString(1961108628), resourceCulture)
        Return CType(obj, Bitmap)
    End Function

    Friend Function GetBitmap13() As Bitmap
        Dim obj As Object = GetResourceManager().GetObject(ResourceStrings.LookupString(1961108614), resourceCulture)
        Return CType(obj, Bitmap)
    End Function

    Friend Function GetBitmap14() As Bitmap
        Dim obj As Object = GetResourceManager().GetObject(ResourceStrings.LookupString(1961108596), resourceCulture)
        Return CType(obj, Bitmap)
    End Function

    Friend Function GetBitmap15() As Bitmap
        Dim obj As Object = GetResourceManager().GetObject(ResourceStrings.LookupString(1961108569), resourceCulture)
        Return CType(obj, Bitmap)
    End Function

    Friend Function GetBinaryResource01() As Byte()
        Dim obj As Object = GetResourceManager().GetObject(ResourceStrings.LookupString(1961117011), resourceCulture)
        Return CType(obj, Byte())
    End Function

    Friend Function GetBitmap16() As Bitmap
        Dim obj As Object = GetResourceManager().GetObject(ResourceStrings.LookupString(1961108567), resourceCulture)
        Return CType(obj, Bitmap)
    End Function

    Friend Function GetBitmap17() As Bitmap
        Dim obj As Object = GetResourceManager().GetObject(ResourceStrings.LookupString(1961108548), resourceCulture)
        Return CType(obj, Bitmap)
    End Function

    Friend Function GetBitmap18() As Bitmap
        Dim obj As Object = GetResourceManager().GetObject(ResourceStrings.LookupString(1961108532), resourceCulture)
        Return CType(obj, Bitmap)
    End Function

    Friend Function GetBitmap19() As Bitmap
        Dim obj As Object = GetResourceManager().GetObject(ResourceStrings.LookupString(1961108516), resourceCulture)
        Return CType(obj, Bitmap)
    End Function

    Friend Function GetBitmap20() As Bitmap
        Dim obj As Object = GetResourceManager().GetObject(ResourceStrings.LookupString(1961108498), resourceCulture)
        Return CType(obj, Bitmap)
    End Function

    Friend Function GetBitmap21() As Bitmap
        Dim obj As Object = GetResourceManager().GetObject(ResourceStrings.LookupString(1961109496), resourceCulture)
        Return CType(obj, Bitmap)
    End Function

    Friend Function GetBitmap22() As Bitmap
        Dim obj As Object = GetResourceManager().GetObject(ResourceStrings.LookupString(1961109480), resourceCulture)
        Return CType(obj, Bitmap)
    End Function

    Friend Function GetBitmap23() As Bitmap
        Dim obj As Object = GetResourceManager().GetObject(ResourceStrings.LookupString(1961109478), resourceCulture)
        Return CType(obj, Bitmap)
    End Function

    Friend Function GetBitmap24() As Bitmap
        Dim obj As Object = GetResourceManager().GetObject(ResourceStrings.LookupString(1961109460), resourceCulture)
        Return CType(obj, Bitmap)
    End Function

    Friend Function GetBitmap25() As Bitmap
        Dim obj As Object = GetResourceManager().GetObject(ResourceStrings.LookupString(1961109442), resourceCulture)
        Return CType(obj, Bitmap)
    End Function

    Friend Function GetBinaryResource02() As Byte()
        Dim obj As Object = GetResourceManager().GetObject(ResourceStrings.LookupString(1961117034), resourceCulture)
        Return CType(obj, Byte())
    End Function

    Friend Function GetBitmap26() As Bitmap
        Dim obj As Object = GetResourceManager().GetObject(ResourceStrings.LookupString(1961109425), resourceCulture)
        Return CType(obj, Bitmap)
    End Function

    Friend Function GetBitmap27() As Bitmap
        Dim obj As Object = GetResourceManager().GetObject(ResourceStrings.LookupString(1961109422), resourceCulture)
        Return CType(obj, Bitmap)
    End Function

    Friend Function GetBitmap28() As Bitmap
        Dim obj As Object = GetResourceManager().GetObject(ResourceStrings.LookupString(1961109404), resourceCulture)
        Return CType(obj, Bitmap)
    End Function

    Friend Function GetBitmap29() As Bitmap
        Dim obj As Object = GetResourceManager().GetObject(ResourceStrings.LookupString(1961109387), resourceCulture)
        Return CType(obj, Bitmap)
    End Function

    Friend Function GetBitmap30() As Bitmap
        Dim obj As Object = GetResourceManager().GetObject(ResourceStrings.LookupString(1961109369), resourceCulture)
        Return CType(obj, Bitmap)
    End Function

    Friend Function GetBitmap31() As Bitmap
        Dim obj As Object = GetResourceManager().GetObject(ResourceStrings.LookupString(1961109352), resourceCulture)
        Return CType(obj, Bitmap)
    End Function

    Friend Function GetBitmap32() As Bitmap
        Dim obj As Object = GetResourceManager().GetObject(ResourceStrings.LookupString(1961109340), resourceCulture)
        Return CType(obj, Bitmap)
    End Function

    Friend Function GetBitmap33() As Bitmap
        Dim obj As Object = GetResourceManager().GetObject(ResourceStrings.LookupString(1961109324), resourceCulture)
        Return CType(obj, Bitmap)
    End Function

    Friend Function GetBitmap34() As Bitmap
        Dim obj As Object = GetResourceManager().GetObject(ResourceStrings.LookupString(1961109306), resourceCulture)
        Return CType(obj, Bitmap)
    End Function

    Friend Function GetBitmap35() As Bitmap
        Dim obj As Object = GetResourceManager().GetObject(ResourceStrings.LookupString(1961109293), resourceCulture)
        Return CType(obj, Bitmap)
    End Function

    Friend Function GetBitmap36() As Bitmap
        Dim obj As Object = GetResourceManager().GetObject(ResourceStrings.LookupString(1961109277), resourceCulture)
        Return CType(obj, Bitmap)
    End Function

    Friend Function GetBitmap37() As Bitmap
        Dim obj As Object = GetResourceManager().GetObject(ResourceStrings.LookupString(1961109259), resourceCulture)
        Return CType(obj, Bitmap)
    End Function

    Friend Function GetBitmap38() As Bitmap
        Dim obj As Object = GetResourceManager().GetObject(ResourceStrings.LookupString(1961109244), resourceCulture)
        Return CType(obj, Bitmap)
    End Function

    Friend Function GetBitmap39() As Bitmap
        Dim obj As Object = GetResourceManager().GetObject(ResourceStrings.LookupString(1961109226), resourceCulture)
        Return CType(obj, Bitmap)
    End Function

    Friend Function GetBitmap40() As Bitmap
        Dim obj As Object = GetResourceManager().GetObject(ResourceStrings.LookupString(1961109222), resourceCulture)
        Return CType(obj, Bitmap)
    End Function

    Friend Function GetBitmap41() As Bitmap
        Dim obj As Object = GetResourceManager().GetObject(ResourceStrings.LookupString(1961109205), resourceCulture)
        Return CType(obj, Bitmap)
    End Function
End Module
