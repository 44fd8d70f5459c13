Namespace AppResources

    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
    Friend Module ImageResources

        Private resourceMan As Object

        Private resourceCulture As Object

        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend ReadOnly Property Manager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager(StringTable.pjp(0), GetType(ImageResources).Assembly)
                    resourceMan = temp
                End If
                Return CType(resourceMan, Global.System.Resources.ResourceManager)
            End Get
        End Property

        '''<summary>
        '''  Returns the culture used for all resource lookups using this strongly typed resource class.
        '''</summary>
        Friend Function GetCulture() As Global.System.Globalization.CultureInfo
            Return CType(resourceCulture, Global.System.Globalization.CultureInfo)
        End Function

        '''<summary>
        '''  Overrides the current thread's CurrentUICulture property for all
        '''  resource lookups using this strongly typed resource class.
        '''</summary>
        Friend Sub SetCulture(ByVal value As Object)
            resourceCulture = value
        End Sub

        Private Function LoadBitmap(ByVal key As String) As System.Drawing.Bitmap
            Dim obj As Object = Manager.GetObject(key, CType(resourceCulture, Global.System.Globalization.CultureInfo))
            Return CType(obj, System.Drawing.Bitmap)
        End Function

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend Function LoadBitmap36() As System.Drawing.Bitmap
            Return LoadBitmap(StringTable.pjp(36))
        End Function

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend Function LoadBitmap50() As System.Drawing.Bitmap
            Return LoadBitmap(StringTable.pjp(50))
        End Function

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend Function LoadBitmap68() As System.Drawing.Bitmap
            Return LoadBitmap(StringTable.pjp(68))
        End Function

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend Function LoadBitmap90() As System.Drawing.Bitmap
            Return LoadBitmap(StringTable.pjp(90))
        End Function

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend Function LoadBitmap120() As System.Drawing.Bitmap
            Return LoadBitmap(StringTable.pjp(120))
        End Function

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend Function LoadBitmap148() As System.Drawing.Bitmap
            Return LoadBitmap(StringTable.pjp(148))
        End Function

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend Function LoadBitmap176() As System.Drawing.Bitmap
            Return LoadBitmap(StringTable.pjp(176))
        End Function

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend Function LoadBitmap220() As System.Drawing.Bitmap
            Return LoadBitmap(StringTable.pjp(220))
        End Function

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend Function LoadBitmap262() As System.Drawing.Bitmap
            Return LoadBitmap(StringTable.pjp(262))
        End Function

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend Function LoadBitmap284() As System.Drawing.Bitmap
            Return LoadBitmap(StringTable.pjp(284))
        End Function

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend Function LoadBitmap312() As System.Drawing.Bitmap
            Return LoadBitmap(StringTable.pjp(312))
        End Function

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend Function LoadBitmap342() As System.Drawing.Bitmap
            Return LoadBitmap(StringTable.pjp(342))
        End Function

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend Function LoadBitmap368() As System.Drawing.Bitmap
            Return LoadBitmap(StringTable.pjp(368))
        End Function

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend Function LoadBitmap396() As System.Drawing.Bitmap
            Return LoadBitmap(StringTable.pjp(396))
        End Function

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend Function LoadBitmap420() As System.Drawing.Bitmap
            Return LoadBitmap(StringTable.pjp(420))
        End Function

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend Function LoadBitmap454() As System.Drawing.Bitmap
            Return LoadBitmap(StringTable.pjp(454))
        End Function

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend Function LoadBitmap490() As System.Drawing.Bitmap
            Return LoadBitmap(StringTable.pjp(490))
        End Function

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend Function LoadBitmap518() As System.Drawing.Bitmap
            Return LoadBitmap(StringTable.pjp(518))
        End Function

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend Function LoadBitmap542() As System.Drawing.Bitmap
            Return LoadBitmap(StringTable.pjp(542))
        End Function

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend Function LoadBitmap566() As System.Drawing.Bitmap
            Return LoadBitmap(StringTable.pjp(566))
        End Function

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend Function LoadBitmap588() As System.Drawing.Bitmap
            Return LoadBitmap(StringTable.pjp(588))
        End Function

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend Function LoadBitmap610() As System.Drawing.Bitmap
            Return LoadBitmap(StringTable.pjp(610))
        End Function

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend Function LoadBitmap638() As System.Drawing.Bitmap
            Return LoadBitmap(StringTable.pjp(638))
        End Function

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend Function LoadBitmap662() As System.Drawing.Bitmap
            Return LoadBitmap(StringTable.pjp(662))
        End Function

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend Function LoadBitmap694() As System.Drawing.Bitmap
            Return LoadBitmap(StringTable.pjp(694))
        End Function

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend Function LoadBitmap726() As System.Drawing.Bitmap
            Return LoadBitmap(StringTable.pjp(726))
        End Function

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend Function LoadBitmap754() As System.Drawing.Bitmap
            Return LoadBitmap(StringTable.pjp(754))
        End Function

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend Function LoadBitmap778() As System.Drawing.Bitmap
            Return LoadBitmap(StringTable.pjp(778))
        End Function

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend Function LoadBitmap802() As System.Drawing.Bitmap
            Return LoadBitmap(StringTable.pjp(802))
        End Function

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend Function LoadBitmap832() As System.Drawing.Bitmap
            Return LoadBitmap(StringTable.pjp(832))
        End Function

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend Function LoadBitmap868() As System.Drawing.Bitmap
            Return LoadBitmap(StringTable.pjp(868))
        End Function

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend Function LoadBitmap904() As System.Drawing.Bitmap
            Return LoadBitmap(StringTable.pjp(904))
        End Function

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend Function LoadBitmap934() As System.Drawing.Bitmap
            Return LoadBitmap(StringTable.pjp(934))
        End Function

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend Function LoadBitmap958() As System.Drawing.Bitmap
            Return LoadBitmap(StringTable.pjp(958))
        End Function

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend Function LoadBitmap986() As System.Drawing.Bitmap
            Return LoadBitmap(StringTable.pjp(986))
        End Function

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend Function LoadBitmap1018() As System.Drawing.Bitmap
            Return LoadBitmap(StringTable.pjp(1018))
        End Function

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend Function LoadBitmap1050() As System.Drawing.Bitmap
            Return LoadBitmap(StringTable.pjp(1050))
        End Function

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend Function LoadBitmap1078() As System.Drawing.Bitmap
            Return LoadBitmap(StringTable.pjp(1078))
        End Function

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend Function LoadBitmap1106() As System.Drawing.Bitmap
            Return LoadBitmap(StringTable.pjp(1106))
        End Function

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend Function LoadBitmap1142() As System.Drawing.Bitmap
            Return LoadBitmap(StringTable.pjp(1142))
        End Function

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend Function LoadBitmap1174() As System.Drawing.Bitmap
            Return LoadBitmap(StringTable.pjp(1174))
        End Function

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend Function LoadBitmap1206() As System.Drawing.Bitmap
            Return LoadBitmap(StringTable.pjp(1206))
        End Function

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend Function LoadBitmap1234() As System.Drawing.Bitmap
            Return LoadBitmap(StringTable.pjp(1234))
        End Function

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend Function LoadBitmap1270() As System.Drawing.Bitmap
            Return LoadBitmap(StringTable.pjp(1270))
        End Function

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend Function LoadBitmap1306() As System.Drawing.Bitmap
            Return LoadBitmap(StringTable.pjp(1306))
        End Function

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend Function LoadBitmap1342() As System.Drawing.Bitmap
            Return LoadBitmap(StringTable.pjp(1342))
        End Function

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend Function LoadBitmap1378() As System.Drawing.Bitmap
            Return LoadBitmap(StringTable.pjp(1378))
        End Function

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend Function LoadBitmap1418() As System.Drawing.Bitmap
            Return LoadBitmap(StringTable.pjp(1418))
        End Function

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend Function LoadBitmap1434() As System.Drawing.Bitmap
            Return LoadBitmap(StringTable.pjp(1434))
        End Function

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend Function LoadBitmap1462() As System.Drawing.Bitmap
            Return LoadBitmap(StringTable.pjp(1462))
        End Function

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend Function LoadBitmap1490() As System.Drawing.Bitmap
            Return LoadBitmap(StringTable.pjp(1490))
        End Function

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend Function LoadBitmap1518() As System.Drawing.Bitmap
            Return LoadBitmap(StringTable.pjp(1518))
        End Function

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend Function LoadBitmap1552() As System.Drawing.Bitmap
            Return LoadBitmap(StringTable.pjp(1552))
        End Function

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend Function LoadBitmap1586() As System.Drawing.Bitmap
            Return LoadBitmap(StringTable.pjp(1586))
        End Function

        '''<summary>
        '''  Looks up a localized resource of type System.String.
        '''</summary>
        Friend Function LoadText1620() As String
            Return Manager.GetString(StringTable.pjp(1620), CType(resourceCulture, Global.System.Globalization.CultureInfo))
        End Function

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend Function LoadBitmap1634() As System.Drawing.Bitmap
            Return LoadBitmap(StringTable.pjp(1634))
        End Function

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend Function LoadBitmap1654() As System.Drawing.Bitmap
            Return LoadBitmap(StringTable.pjp(1654))
        End Function

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend Function LoadBitmap1674() As System.Drawing.Bitmap
            Return LoadBitmap(StringTable.pjp(1674))
        End Function

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend Function LoadBitmap1694() As System.Drawing.Bitmap
            Return LoadBitmap(StringTable.pjp(1694))
        End Function

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend Function LoadBitmap1714() As System.Drawing.Bitmap
            Return LoadBitmap(StringTable.pjp(1714))
        End Function

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend Function LoadBitmap1734() As System.Drawing.Bitmap
            Return LoadBitmap(StringTable.pjp(1734))
        End Function

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend Function LoadBitmap1746() As System.Drawing.Bitmap
            Return LoadBitmap(StringTable.pjp(1746))
        End Function

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend Function LoadBitmap1764() As System.Drawing.Bitmap
            Return LoadBitmap(StringTable.pjp(1764))
        End Function

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend Function LoadBitmap1790() As System.Drawing.Bitmap
            Return LoadBitmap(StringTable.pjp(1790))
        End Function

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend Function LoadBitmap1822() As System.Drawing.Bitmap
            Return LoadBitmap(StringTable.pjp(1822))
        End Function

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend Function LoadBitmap1874() As System.Drawing.Bitmap
            Return LoadBitmap(StringTable.pjp(1874))
        End Function

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend Function LoadBitmap1912() As System.Drawing.Bitmap
            Return LoadBitmap(StringTable.pjp(1912))
        End Function

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend Function LoadBitmap1940() As System.Drawing.Bitmap
            Return LoadBitmap(StringTable.pjp(1940))
        End Function

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend Function LoadBitmap1968() As System.Drawing.Bitmap
            Return LoadBitmap(StringTable.pjp(1968))
        End Function

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend Function LoadBitmap2012() As System.Drawing.Bitmap
            Return LoadBitmap(StringTable.pjp(2012))
        End Function

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend Function LoadBitmap2062() As System.Drawing.Bitmap
            Return LoadBitmap(StringTable.pjp(2062))
        End Function

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend Function LoadBitmap2080() As System.Drawing.Bitmap
            Return LoadBitmap(StringTable.pjp(2080))
        End Function

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend Function LoadBitmap2092() As System.Drawing.Bitmap
            Return LoadBitmap(StringTable.pjp(2092))
        End Function

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend Function LoadBitmap2110() As System.Drawing.Bitmap
            Return LoadBitmap(StringTable.pjp(2110))
        End Function

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend Function LoadBitmap2128() As System.Drawing.Bitmap
            Return LoadBitmap(StringTable.pjp(2128))
        End Function

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend Function LoadBitmap2146() As System.Drawing.Bitmap
            Return LoadBitmap(StringTable.pjp(2146))
        End Function

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend Function LoadBitmap2168() As System.Drawing.Bitmap
            Return LoadBitmap(StringTable.pjp(2168))
        End Function

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend Function LoadBitmap2178() As System.Drawing.Bitmap
            Return LoadBitmap(StringTable.pjp(2178))
        End Function

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend Function LoadBitmap2200() As System.Drawing.Bitmap
            Return LoadBitmap(StringTable.pjp(2200))
        End Function

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend Function LoadBitmap2216() As System.Drawing.Bitmap
            Return LoadBitmap(StringTable.pjp(2216))
        End Function

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend Function LoadBitmap2228() As System.Drawing.Bitmap
            Return LoadBitmap(StringTable.pjp(2228))
        End Function

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend Function LoadBitmap2240() As System.Drawing.Bitmap
            Return LoadBitmap(StringTable.pjp(2240))
        End Function

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend Function LoadBitmap2258() As System.Drawing.Bitmap
            Return LoadBitmap(StringTable.pjp(2258))
        End Function

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend Function LoadBitmap2270() As System.Drawing.Bitmap
            Return LoadBitmap(StringTable.pjp(2270))
        End Function

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend Function LoadBitmap2290() As System.Drawing.Bitmap
            Return LoadBitmap(StringTable.pjp(2290))
        End Function

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend Function LoadBitmap2316() As System.Drawing.Bitmap
            Return LoadBitmap(StringTable.pjp(2316))
        End Function

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend Function LoadBitmap2336() As System.Drawing.Bitmap
            Return LoadBitmap(StringTable.pjp(2336))
        End Function

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property 百思简单收支() As System.Drawing.Bitmap
            Get
                Dim obj As Object = Manager.GetObject(StringTable.pjp(2362), CType(resourceCulture, Global.System.Globalization.CultureInfo))
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend Function LoadBitmap2378() As System.Drawing.Bitmap
            Return LoadBitmap(StringTable.pjp(2378))
        End Function

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend Function LoadBitmap2396() As System.Drawing.Bitmap
            Return LoadBitmap(StringTable.pjp(2396))
        End Function

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend Function LoadBitmap2418() As System.Drawing.Bitmap
            Return LoadBitmap(StringTable.pjp(2418))
        End Function

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend Function LoadBitmap2442() As System.Drawing.Bitmap
            Return LoadBitmap(StringTable.pjp(2442))
        End Function
    End Module
End Namespace
