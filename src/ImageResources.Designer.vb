'''<summary>
'''  A strongly-typed resource class, for looking up localized strings, etc.
'''</summary>
<Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "16.0.0.0"), _
 Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
 Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
Friend Module ImageResources

    Private resourceMan As Global.System.Resources.ResourceManager

    Private resourceCulture As Global.System.Globalization.CultureInfo

    '''<summary>
    '''  Returns the cached ResourceManager instance used by this class.
    '''</summary>
    Friend Function ResourceManager() As Global.System.Resources.ResourceManager
        If Object.ReferenceEquals(resourceMan, Nothing) Then
            resourceMan = New PlaceholderResourceManager(StringDecoder.Decode(-151180258), GetType(ImageResources).Assembly)
        End If
        Return resourceMan
    End Function

    Friend Function GetCulture() As Global.System.Globalization.CultureInfo
        Return resourceCulture
    End Function

    '''<summary>
    '''  Overrides the current thread's CurrentUICulture property for all
    '''  resource lookups using this strongly typed resource class.
    '''</summary>
    Friend Sub SetCulture(ByVal value As Global.System.Globalization.CultureInfo)
        resourceCulture = value
    End Sub

    Friend Function Image001() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManager().GetObject(StringDecoder.Decode(-151180053), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function Image002() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManager().GetObject(StringDecoder.Decode(-151180060), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function Image003() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManager().GetObject(StringDecoder.Decode(-151180042), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function Image004() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManager().GetObject(StringDecoder.Decode(-151180096), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function Image005() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManager().GetObject(StringDecoder.Decode(-151137702), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function Image006() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManager().GetObject(StringDecoder.Decode(-151180075), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function Image007() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManager().GetObject(StringDecoder.Decode(-151180123), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function Image008() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManager().GetObject(StringDecoder.Decode(-151180105), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function Image009() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManager().GetObject(StringDecoder.Decode(-151180155), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function Image010() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManager().GetObject(StringDecoder.Decode(-151137753), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function Image011() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManager().GetObject(StringDecoder.Decode(-151180137), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function Image012() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManager().GetObject(StringDecoder.Decode(-151186587), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function Image013() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManager().GetObject(StringDecoder.Decode(-151186576), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function Image014() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManager().GetObject(StringDecoder.Decode(-151186609), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function Image015() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManager().GetObject(StringDecoder.Decode(-151186595), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function Image016() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManager().GetObject(StringDecoder.Decode(-151186648), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function Image017() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManager().GetObject(StringDecoder.Decode(-151146414), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function Image018() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManager().GetObject(StringDecoder.Decode(-151186629), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function Image019() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManager().GetObject(StringDecoder.Decode(-151186677), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function Image020() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManager().GetObject(StringDecoder.Decode(-151186686), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function Image021() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManager().GetObject(StringDecoder.Decode(-151186669), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function Image022() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManager().GetObject(StringDecoder.Decode(-151186457), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function Image023() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManager().GetObject(StringDecoder.Decode(-151186445), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function Image024() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManager().GetObject(StringDecoder.Decode(-151186495), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function Image025() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManager().GetObject(StringDecoder.Decode(-151186479), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function Image026() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManager().GetObject(StringDecoder.Decode(-151186523), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function Image027() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManager().GetObject(StringDecoder.Decode(-151186549), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function Image028() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManager().GetObject(StringDecoder.Decode(-151186531), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function Image029() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManager().GetObject(StringDecoder.Decode(-151186836), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function Image030() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManager().GetObject(StringDecoder.Decode(-151186817), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function Image031() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManager().GetObject(StringDecoder.Decode(-151186865), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function Image032() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManager().GetObject(StringDecoder.Decode(-151186850), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function Image033() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManager().GetObject(StringDecoder.Decode(-151186899), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function Image034() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManager().GetObject(StringDecoder.Decode(-151186905), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function Image035() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManager().GetObject(StringDecoder.Decode(-151186894), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function Image036() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManager().GetObject(StringDecoder.Decode(-151186942), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function Image037() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManager().GetObject(StringDecoder.Decode(-151186923), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function Image038() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManager().GetObject(StringDecoder.Decode(-151186720), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function Image039() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManager().GetObject(StringDecoder.Decode(-151186699), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function Image040() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManager().GetObject(StringDecoder.Decode(-151148857), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function Image041() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManager().GetObject(StringDecoder.Decode(-151186738), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function Image042() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManager().GetObject(StringDecoder.Decode(-151186722), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function Image043() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManager().GetObject(StringDecoder.Decode(-151186771), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function Image044() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManager().GetObject(StringDecoder.Decode(-151148841), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function Image045() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManager().GetObject(StringDecoder.Decode(-151186758), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function Image046() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManager().GetObject(StringDecoder.Decode(-151186807), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function Image047() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManager().GetObject(StringDecoder.Decode(-151186809), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function Image048() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManager().GetObject(StringDecoder.Decode(-151187096), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function Image049() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManager().GetObject(StringDecoder.Decode(-151187085), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function Image050() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManager().GetObject(StringDecoder.Decode(-151187119), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function Image051() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManager().GetObject(StringDecoder.Decode(-151187165), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function Image052() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManager().GetObject(StringDecoder.Decode(-151187192), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function Image053() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManager().GetObject(StringDecoder.Decode(-151187174), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function Image054() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManager().GetObject(StringDecoder.Decode(-151186974), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function Image055() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManager().GetObject(StringDecoder.Decode(-151186995), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function Image056() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManager().GetObject(StringDecoder.Decode(-151186991), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function Image057() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManager().GetObject(StringDecoder.Decode(-151187033), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function Image058() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManager().GetObject(StringDecoder.Decode(-151187063), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function Image059() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManager().GetObject(StringDecoder.Decode(-151187045), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function Image060() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManager().GetObject(StringDecoder.Decode(-151187347), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function Image061() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManager().GetObject(StringDecoder.Decode(-151187330), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function Image062() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManager().GetObject(StringDecoder.Decode(-151187392), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function Image063() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManager().GetObject(StringDecoder.Decode(-151187374), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function Image064() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManager().GetObject(StringDecoder.Decode(-151187424), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function Image065() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManager().GetObject(StringDecoder.Decode(-151187393), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function Image066() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManager().GetObject(StringDecoder.Decode(-151187445), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function Image067() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManager().GetObject(StringDecoder.Decode(-151187450), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function Image068() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManager().GetObject(StringDecoder.Decode(-151187434), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function Image069() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManager().GetObject(StringDecoder.Decode(-151187206), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function Image070() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManager().GetObject(StringDecoder.Decode(-151187264), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function Image071() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManager().GetObject(StringDecoder.Decode(-151187246), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function Image072() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManager().GetObject(StringDecoder.Decode(-151187291), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function Image073() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManager().GetObject(StringDecoder.Decode(-151187276), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function Image074() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManager().GetObject(StringDecoder.Decode(-151187324), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function Image075() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManager().GetObject(StringDecoder.Decode(-151187308), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function Image076() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManager().GetObject(StringDecoder.Decode(-151185562), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function Image077() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManager().GetObject(StringDecoder.Decode(-151185591), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function Image078() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManager().GetObject(StringDecoder.Decode(-151185595), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function Image079() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManager().GetObject(StringDecoder.Decode(-151185570), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function Image080() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManager().GetObject(StringDecoder.Decode(-151137679), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function Image081() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManager().GetObject(StringDecoder.Decode(-151185618), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function Image082() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManager().GetObject(StringDecoder.Decode(-151185602), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function Image083() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManager().GetObject(StringDecoder.Decode(-151185651), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function Image084() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManager().GetObject(StringDecoder.Decode(-151185640), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function Image085() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManager().GetObject(StringDecoder.Decode(-151185641), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function Image086() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManager().GetObject(StringDecoder.Decode(-151185435), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function Image087() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManager().GetObject(StringDecoder.Decode(-151185419), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function Image088() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManager().GetObject(StringDecoder.Decode(-151185458), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function Image089() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManager().GetObject(StringDecoder.Decode(-151185451), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function Image090() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManager().GetObject(StringDecoder.Decode(-151185504), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function Image091() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManager().GetObject(StringDecoder.Decode(-151185476), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function Image092() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManager().GetObject(StringDecoder.Decode(-151185528), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function Image093() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManager().GetObject(StringDecoder.Decode(-151185532), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function Image094() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManager().GetObject(StringDecoder.Decode(-151185514), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function Image095() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManager().GetObject(StringDecoder.Decode(-151185818), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function Image096() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManager().GetObject(StringDecoder.Decode(-151185846), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function Image097() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManager().GetObject(StringDecoder.Decode(-151185840), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function Image098() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManager().GetObject(StringDecoder.Decode(-151185886), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function Image099() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManager().GetObject(StringDecoder.Decode(-151137644), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function Image100() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManager().GetObject(StringDecoder.Decode(-151137990), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function Image101() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManager().GetObject(StringDecoder.Decode(-151185870), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function Image102() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManager().GetObject(StringDecoder.Decode(-151185907), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function Image103() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManager().GetObject(StringDecoder.Decode(-151185894), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function Image104() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManager().GetObject(StringDecoder.Decode(-151185897), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function Image105() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManager().GetObject(StringDecoder.Decode(-151185672), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function Image106() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManager().GetObject(StringDecoder.Decode(-151185718), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function Image107() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManager().GetObject(StringDecoder.Decode(-151185700), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function Image108() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManager().GetObject(StringDecoder.Decode(-151185755), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function Image109() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManager().GetObject(StringDecoder.Decode(-151185784), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function Image110() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManager().GetObject(StringDecoder.Decode(-151185775), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function Image111() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManager().GetObject(StringDecoder.Decode(-151186076), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function Image112() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManager().GetObject(StringDecoder.Decode(-151137950), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function Image113() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManager().GetObject(StringDecoder.Decode(-151156792), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function Image114() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManager().GetObject(StringDecoder.Decode(-151186099), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function Image115() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManager().GetObject(StringDecoder.Decode(-151186083), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function Image116() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManager().GetObject(StringDecoder.Decode(-151186133), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function Image117() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManager().GetObject(StringDecoder.Decode(-151186115), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function Image118() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManager().GetObject(StringDecoder.Decode(-151137584), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function Image119() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManager().GetObject(StringDecoder.Decode(-151186161), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function Image120() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManager().GetObject(StringDecoder.Decode(-151186159), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function Image121() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManager().GetObject(StringDecoder.Decode(-151185938), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function Image122() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManager().GetObject(StringDecoder.Decode(-151185925), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function Image123() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManager().GetObject(StringDecoder.Decode(-151185976), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function Image124() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManager().GetObject(StringDecoder.Decode(-151185977), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function Image125() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManager().GetObject(StringDecoder.Decode(-151185964), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function Image126() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManager().GetObject(StringDecoder.Decode(-151186013), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function Image127() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManager().GetObject(StringDecoder.Decode(-151185998), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function Image128() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManager().GetObject(StringDecoder.Decode(-151186044), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function Image129() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManager().GetObject(StringDecoder.Decode(-151186025), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function Image130() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManager().GetObject(StringDecoder.Decode(-151186319), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function Image131() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManager().GetObject(StringDecoder.Decode(-151186365), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function Image132() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManager().GetObject(StringDecoder.Decode(-151186350), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function Image133() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManager().GetObject(StringDecoder.Decode(-151186394), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function Image134() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManager().GetObject(StringDecoder.Decode(-151186419), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function Image135() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManager().GetObject(StringDecoder.Decode(-151186411), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function Image136() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManager().GetObject(StringDecoder.Decode(-151186204), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function Image137() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManager().GetObject(StringDecoder.Decode(-151186230), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function Image138() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManager().GetObject(StringDecoder.Decode(-151186216), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function Image139() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManager().GetObject(StringDecoder.Decode(-151186263), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function Image140() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManager().GetObject(StringDecoder.Decode(-151186244), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function Image141() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManager().GetObject(StringDecoder.Decode(-151186304), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function Image142() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManager().GetObject(StringDecoder.Decode(-151186275), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function Image143() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManager().GetObject(StringDecoder.Decode(-151184536), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function Image144() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManager().GetObject(StringDecoder.Decode(-151137639), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function Image145() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManager().GetObject(StringDecoder.Decode(-151184541), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function Image146() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManager().GetObject(StringDecoder.Decode(-151184567), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function Image147() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManager().GetObject(StringDecoder.Decode(-151184550), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function Image148() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManager().GetObject(StringDecoder.Decode(-151184596), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function Image149() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManager().GetObject(StringDecoder.Decode(-151184582), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function Image150() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManager().GetObject(StringDecoder.Decode(-151184628), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function Image151() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManager().GetObject(StringDecoder.Decode(-151184624), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function Image152() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManager().GetObject(StringDecoder.Decode(-151184414), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function Image153() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManager().GetObject(StringDecoder.Decode(-151148870), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

    Friend Function Image154() As System.Drawing.Bitmap
        Dim obj As Object = ResourceManager().GetObject(StringDecoder.Decode(-151184393), resourceCulture)
        Return CType(obj, System.Drawing.Bitmap)
    End Function

End Module
