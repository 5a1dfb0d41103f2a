<Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "16.0.0.0"), _
 Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
 Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
Friend Module LocalizedResources

    Private resourceMan As Global.System.Resources.ResourceManager

    Private resourceCulture As Global.System.Globalization.CultureInfo

    '<summary>
    '  Returns the cached ResourceManager instance used by this class.
    '</summary>
    Friend Function GetResourceManager() As Global.System.Resources.ResourceManager
        If Object.ReferenceEquals(resourceMan, Nothing) Then
            Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager(ResourceStrings.Lookup(-419014947), GetType(LocalizedResources).Assembly)
            resourceMan = temp
        End If
        Return resourceMan
    End Function

    '<summary>
    '  Overrides the current thread's CurrentUICulture property for all
    '  resource lookups using this strongly typed resource class.
    '</summary>
    Friend Function GetCulture() As Global.System.Globalization.CultureInfo
        Return resourceCulture
    End Function

    Friend Sub SetCulture(ByVal value As Global.System.Globalization.CultureInfo)
        resourceCulture = value
    End Sub

    Friend Function GetBitmap1() As Global.System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(ResourceStrings.Lookup(-419014960), resourceCulture)
        Return CType(obj, Global.System.Drawing.Bitmap)
    End Function

    Friend Function GetBitmap2() As Global.System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(ResourceStrings.Lookup(-419014973), resourceCulture)
        Return CType(obj, Global.System.Drawing.Bitmap)
    End Function

    Friend Function GetBitmap3() As Global.System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(ResourceStrings.Lookup(-419015003), resourceCulture)
        Return CType(obj, Global.System.Drawing.Bitmap)
    End Function

    Friend Function GetIcon1() As Global.System.Drawing.Icon
        Dim obj As Object = GetResourceManager().GetObject(ResourceStrings.Lookup(-419014788), resourceCulture)
        Return CType(obj, Global.System.Drawing.Icon)
    End Function

    Friend Function GetBitmap4() As Global.System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(ResourceStrings.Lookup(-419014798), resourceCulture)
        Return CType(obj, Global.System.Drawing.Bitmap)
    End Function

    Friend Function GetBitmap5() As Global.System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(ResourceStrings.Lookup(-419014818), resourceCulture)
        Return CType(obj, Global.System.Drawing.Bitmap)
    End Function

    Friend Function GetString1() As String
        Return GetResourceManager().GetString(ResourceStrings.Lookup(-419014848), resourceCulture)
    End Function

    Friend Function GetString2() As String
        Return GetResourceManager().GetString(ResourceStrings.Lookup(-419014875), resourceCulture)
    End Function

    Friend Function GetString3() As String
        Return GetResourceManager().GetString(ResourceStrings.Lookup(-419014900), resourceCulture)
    End Function

    Friend Function GetString4() As String
        Return GetResourceManager().GetString(ResourceStrings.Lookup(-419014657), resourceCulture)
    End Function

    Friend Function GetString5() As String
        Return GetResourceManager().GetString(ResourceStrings.Lookup(-419014681), resourceCulture)
    End Function

    Friend Function GetString6() As String
        Return GetResourceManager().GetString(ResourceStrings.Lookup(-419014701), resourceCulture)
    End Function

    Friend Function GetString7() As String
        Return GetResourceManager().GetString(ResourceStrings.Lookup(-419014723), resourceCulture)
    End Function

    Friend Function GetString8() As String
        Return GetResourceManager().GetString(ResourceStrings.Lookup(-419014746), resourceCulture)
    End Function

    Friend Function GetString9() As String
        Return GetResourceManager().GetString(ResourceStrings.Lookup(-419014766), resourceCulture)
    End Function

    Friend Function GetString10() As String
        Return GetResourceManager().GetString(ResourceStrings.Lookup(-419016579), resourceCulture)
    End Function

    Friend Function GetString11() As String
        Return GetResourceManager().GetString(ResourceStrings.Lookup(-419016601), resourceCulture)
    End Function

    Friend Function GetString12() As String
        Return GetResourceManager().GetString(ResourceStrings.Lookup(-419016622), resourceCulture)
    End Function

    Friend Function GetString13() As String
        Return GetResourceManager().GetString(ResourceStrings.Lookup(-419016641), resourceCulture)
    End Function

    Friend Function GetIcon2() As Global.System.Drawing.Icon
        Dim obj As Object = GetResourceManager().GetObject(ResourceStrings.Lookup(-419016666), resourceCulture)
        Return CType(obj, Global.System.Drawing.Icon)
    End Function

    Friend Function GetBitmap6() As Global.System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(ResourceStrings.Lookup(-419016684), resourceCulture)
        Return CType(obj, Global.System.Drawing.Bitmap)
    End Function

    Friend Function GetBitmap7() As Global.System.Drawing.Bitmap
        Dim obj As Object = GetResourceManager().GetObject(ResourceStrings.Lookup(-419016456), resourceCulture)
        Return CType(obj, Global.System.Drawing.Bitmap)
    End Function

End Module
