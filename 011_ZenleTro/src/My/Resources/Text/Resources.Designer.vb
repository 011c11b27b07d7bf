Option Strict On
Option Explicit On


Namespace My.Resources.Text
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Friend Class BrilavikExeption

        Private Shared resourceMan As Global.System.Resources.ResourceManager

        Private Shared resourceCulture As Global.System.Globalization.CultureInfo

        <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> _
        Friend Sub New()
            MyBase.New()
        End Sub

        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("zenleTro.BrilavikExeption", GetType(BrilavikExeption).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property

        '''<summary>
        '''  Overrides the current thread's CurrentUICulture property for all
        '''  resource lookups using this strongly typed resource class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend Shared Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set(ByVal value As Global.System.Globalization.CultureInfo)
                resourceCulture = value
            End Set
        End Property

        Friend Shared ReadOnly Property _0001() As String
            Get
                Return ResourceManager.GetString("_0001", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0002() As String
            Get
                Return ResourceManager.GetString("_0002", resourceCulture)
            End Get
        End Property
    End Class
End Namespace

Namespace My.Resources.Image
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Friend Class Common

        Private Shared resourceMan As Global.System.Resources.ResourceManager

        Private Shared resourceCulture As Global.System.Globalization.CultureInfo

        <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> _
        Friend Sub New()
            MyBase.New()
        End Sub

        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("zenleTro.Common", GetType(Common).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property

        '''<summary>
        '''  Overrides the current thread's CurrentUICulture property for all
        '''  resource lookups using this strongly typed resource class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend Shared Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set(ByVal value As Global.System.Globalization.CultureInfo)
                resourceCulture = value
            End Set
        End Property

        Friend Shared ReadOnly Property Check() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Check", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property ColorEdit16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ColorEdit16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property ColorEdit32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ColorEdit32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property data_find() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("data_find", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property DefaultSkin128() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("DefaultSkin128", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property DefaultSkin48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("DefaultSkin48", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property document_info() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("document_info", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        Friend Shared ReadOnly Property Empty128() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Empty128", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property Empty48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Empty48", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property EmptyColor() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("EmptyColor", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property EmptyColorFont() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("EmptyColorFont", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property EmptyElementSmallPicture() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("EmptyElementSmallPicture", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property EmptySkin128() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("EmptySkin128", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property EmptySkin48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("EmptySkin48", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property FullScreenOff() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("FullScreenOff", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property FullScreenOn() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("FullScreenOn", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property gear_pause() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("gear_pause", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property gear_run() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("gear_run", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property grid_activate() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grid_activate", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property grid_desactivate() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("grid_desactivate", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property ico_css() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ico_css", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property ico_css_off() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ico_css_off", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property ico_htm() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ico_htm", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property ico_htm_off() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ico_htm_off", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property ico_js() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ico_js", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property ico_js_off() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ico_js_off", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property ico_php() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ico_php", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property ico_php_off() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ico_php_off", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property indexPicture() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("indexPicture", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property Keyharddisk() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Keyharddisk", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property KEYMail() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("KEYMail", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property NullBitmap() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("NullBitmap", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property palette_text() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("palette_text", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property pipette() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("pipette", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        Friend Shared ReadOnly Property RichMsgBoxAbout() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("RichMsgBoxAbout", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property RichMsgBoxError() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("RichMsgBoxError", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property RichMsgBoxForbidden() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("RichMsgBoxForbidden", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property RichMsgBoxHelp() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("RichMsgBoxHelp", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property RichMsgBoxWarning() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("RichMsgBoxWarning", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property satellite_dish_add() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("satellite_dish_add", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property scroll_add() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("scroll_add", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property SiteFont() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SiteFont", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property TE_MouseState() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("TE_MouseState", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property TE_Page() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("TE_Page", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property Tube16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Tube16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property Tube32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Tube32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property window_gear() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("window_gear", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property
    End Class
End Namespace
